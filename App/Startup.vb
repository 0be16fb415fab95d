' Runs the application's startup. Main reads the first command-line argument and either starts the
' single background instance or runs a one-shot action: refresh the quote in every signature and
' in the messenger status, paste the current signature, or pop up the quote. On a first run, or
' when the stored version differs from the assembly version, InitQuotes unpacks a default quote
' file and runs WizardControl. WizardControl loads a wizard definition from an embedded XML
' resource, fills in dynamic questions from the current settings, and on finish writes the answers
' back to Settings, Quotes and Signature. Module-level fields such as gQuote, gAsk and QuotesForm
' carry state between these routines and the forms.
Option Explicit On

Imports AltaTor.Quotes
Imports System.IO
Imports System.Xml
Imports System.Threading
Imports System.Reflection
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports AltaTor.Quotes.Data
Imports AltaTor.Quotes.Support
Imports AltaTor.Quotes.Support.Misc
Imports AltaTor.Quotes.UI

''' <summary>
''' Wraps the shared wizard. Its flow is: enrich the XML definition before showing it, then walk the
''' returned page chain and dispatch each page's answers by page type and ID.
''' </summary>
Public Class WizardControl
	Private WithEvents Wizard As UI.Wizard.Pages

	Public Sub Show(ByVal WizardFileXML As String)
		'Init wizard
		Try
			Wizard = UI.Wizard.Pages.Singleton()
			Dim WizardReader As StreamReader
			' The argument is a manifest resource name in the entry assembly, so the wizard XML
			' ships inside the executable and is not read from disk.
			Dim WizardFile As Stream = Assembly.GetEntryAssembly.GetManifestResourceStream(WizardFileXML)
			WizardReader = New StreamReader(WizardFile)
			' The wizard receives the XML only after EnrichData has added dynamic questions and
			' preset answers, and it opens at the page named "Introduction".
			Wizard.Show(EnrichData(WizardReader.ReadToEnd), "Introduction")
			WizardReader.Close()
		Catch ex As Exception
			ReportError(ex)
		End Try
	End Sub

	''' <summary>
	''' For "ChangeSignature" the wizard is closed first, and the signature form is opened modally
	''' only if it is not already on screen; it is disposed once the dialog returns.
	''' </summary>
	Private Sub Wizard_TextClicked(ByVal CallBackIdentifier As String) Handles Wizard.TextClicked
		Dim Signature As frmSignature

		Select Case CallBackIdentifier
			Case Is = "ChangeSignature"
				Wizard.Close()
				Signature = frmSignature.Singleton()
				If Signature.Visible = False Then
					Signature.ShowDialog()
					Signature.Dispose()
				End If
		End Select
	End Sub

	''' <summary>
	''' Each page's next page is found as its child "Page" element, so the pages are nested inside
	''' one another rather than listed as siblings. The loop ends when a page has no child page.
	''' </summary>
	Private Sub Wizard_Finished(ByVal Results As String) Handles Wizard.Finished
		Dim WizardData As New XmlDocument
		Dim Page As XmlElement

		WizardData.LoadXml(Results)
		'Process answers for pages
		Page = CType(WizardData.SelectSingleNode("Wizards/Wizard/Page"), XmlElement)
		Do Until Page Is Nothing
			If Page.GetAttribute("Type") = "Check" Then
				CheckHelper(Page.GetAttribute("ID"), Page.SelectNodes("Question"))
			End If
			If Page.GetAttribute("Type") = "Radio" Then
				RadioHelper(Page.GetAttribute("ID"), Page.SelectNodes("Question"))
			End If
			Page = CType(Page.SelectSingleNode("Page"), XmlElement)
		Loop

		' QuotesForm stays Nothing until InitQuotes creates the tray form, so the menus are
		' rebuilt only when that form exists.
		If QuotesForm IsNot Nothing Then QuotesForm.InitMenus()

	End Sub

	''' <summary>
	''' Uses the same nested-page walk as Wizard_Finished and returns the modified XML as a string.
	''' </summary>
	Private Function EnrichData(ByVal data As String) As String
		Dim Doc As New XmlDocument
		Dim Page As XmlElement
		Dim Questions As XmlElement

		Doc.LoadXml(data)
		'Check if there are pages with dynamic questions
		Page = CType(Doc.SelectSingleNode("Wizards/Wizard/Page"), XmlElement)
		Do Until Page Is Nothing
			Questions = CType(Page.SelectSingleNode("DynamicQuestions"), XmlElement)
			'Page with dynamic questions?
			If Questions IsNot Nothing Then AddQuestions(Doc, Questions)
			' Reading a missing DynamicAnswers attribute gives an empty string, which does not
			' equal "true", so such pages are left unchanged.
			If Page.GetAttribute("DynamicAnswers").ToLower = "true" Then AddAnswers(Page)
			Page = CType(Page.SelectSingleNode("Page"), XmlElement)
		Loop
		EnrichData = Doc.InnerXml
	End Function

	''' <summary>
	''' The generated questions are appended to the page (the parent of DynamicQuestions), and then
	''' the placeholder node is removed. The removal happens even for IDs that have no handler.
	''' </summary>
	Private Sub AddQuestions(ByRef wizardData As XmlDocument, ByRef dynamicQuestions As XmlElement)
		Select Case dynamicQuestions.GetAttribute("ID")
			Case Is = "SelectQuotes"
				SelectQuotes(wizardData, dynamicQuestions)
			Case Else

		End Select
		'Remove questions node as to not disturb if used
		dynamicQuestions.ParentNode.RemoveChild(dynamicQuestions)
	End Sub

	Private Sub AddAnswers(ByRef wizardPage As XmlElement)
		Select Case wizardPage.GetAttribute("ID")
			Case Is = "Update"
				AddInterval(wizardPage)
			Case Else

		End Select
	End Sub

	''' <summary>
	''' Adds one Question per quote file. Each gets Value set to the file name, a display text from
	''' PimpFileName, and Answer="true" when that file under files\ is already selected.
	''' </summary>
	Private Sub SelectQuotes(ByRef wizardData As XmlDocument, ByVal dynamicQuestions As XmlElement)
		Dim Quotes As New Quotes
		Dim Question As XmlElement
		Dim File As String

		For Each File In Quotes.FileNames()
			Question = wizardData.CreateElement("Question")
			Question.SetAttribute("Value", File)
			Question.InnerXml = PimpFileName(File)
			If Quotes.IsSelected(AppDomain.CurrentDomain.BaseDirectory & "files\" & File) Then Question.SetAttribute("Answer", "true")
			dynamicQuestions.ParentNode.AppendChild(Question)
		Next
	End Sub

	''' <summary>
	''' Preselects the radio option whose Value equals the stored Interval setting. If none matches,
	''' no option is preselected.
	''' </summary>
	Private Sub AddInterval(ByRef wizardPage As XmlElement)
		Dim Questions As XmlNodeList = wizardPage.SelectNodes("Question")
		Dim Question As XmlElement
		Dim Settings As New Settings

		For Each Question In Questions
			If Settings.Read("Interval") = Question.GetAttribute("Value") Then
				Question.SetAttribute("Answer", "true")
			End If
		Next
	End Sub

	''' <summary>
	''' Turns a file name into a display name by uppercasing the first letter and dropping the
	''' extension. For example, "wisdom.txt" has its last dot at 6, so Substring(1, 5) gives "isdom"
	''' and the result is "Wisdom".
	''' </summary>
	Private Function PimpFileName(ByVal fileName As String) As String
		'We don't really care if this fails
		On Error Resume Next

		' With no dot or an empty name, Substring raises an error that On Error Resume Next skips,
		' so the function returns Nothing.
		PimpFileName = fileName.Substring(0, 1).ToUpper & fileName.Substring(1, fileName.LastIndexOf(".") - 1)
	End Function

	Private Sub RadioHelper(ByVal PageID As String, ByVal answers As XmlNodeList)
		Dim answer As XmlElement
		Dim Settings As New Settings

		Select Case PageID
			Case Is = "Update"
				For Each answer In answers
					Console.WriteLine(answer.OuterXml)
					' Every option marked true is saved in turn, so if more than one comes back
					' true, the last one wins.
					If answer.GetAttribute("Answer").ToLower() = "true" Then
						Settings.Save("Interval", answer.GetAttribute("Value"))
					End If
				Next
			Case Else
				'if all answers are received, this clause is redundant
		End Select
	End Sub

	''' <summary>
	''' Routes checkbox pages by their ID. Pages with an unlisted ID are ignored.
	''' </summary>
	Private Sub CheckHelper(ByVal PageID As String, ByVal answers As XmlNodeList)
		Select Case PageID
			Case Is = "Config"
				ConfigHelper(answers)
			Case Is = "Quotes"
				QuotesHelper(answers)
			Case Is = "Signatures"
				SignatureHelper(answers)
			Case Else
				'if all answers are received, this clause is redundant
		End Select
	End Sub

	Private Sub ConfigHelper(ByVal answers As XmlNodeList)
		Dim answer As XmlElement
		Dim Settings As New Settings

		For Each answer In answers
			' Each question's Value is used as the setting key and its Answer as the stored value.
			' GetAttribute returns an empty string when Answer is absent, so that empty string is
			' what gets saved.
			Settings.Save(answer.GetAttribute("Value"), answer.GetAttribute("Answer"))
		Next
	End Sub

	Private Sub QuotesHelper(ByVal answers As XmlNodeList)
		Dim answer As XmlElement
		Dim Quotes As New Quotes

		For Each answer In answers
			If answer.GetAttribute("Answer").ToLower = "true" Then
				' Checked files are added to the selection and unchecked ones are removed, both by
				' full path under the application's files folder.
				Quotes.AddFile(AppDomain.CurrentDomain.BaseDirectory & "files\" & answer.GetAttribute("Value"))
			Else
				Quotes.RemoveFile(AppDomain.CurrentDomain.BaseDirectory & "files\" & answer.GetAttribute("Value"))
			End If
		Next
	End Sub

	''' <summary>
	''' Creates a placeholder signature for each checked mail client. HtmlEncode turns the angle
	''' brackets of the marker into entities, so the HTML version shows the marker as literal text.
	''' </summary>
	Private Sub SignatureHelper(ByVal answers As XmlNodeList)
		Dim answer As XmlElement
		Dim Signature As New Signature
		Dim HtmlText As String
		Dim Text As String

		'base text
		HtmlText = "<FONT face=tahoma size=2>Change signature<BR><BR>" & System.Web.HttpUtility.HtmlEncode("<Quote will be inserted here>") & _
		 "<BR></FONT>"

		Text = "Change signature" & vbCrLf & vbCrLf & "<Quote will be inserted here>"

		For Each answer In answers
			If answer.GetAttribute("Answer").ToLower = "true" Then
				' Answer values map to eMailerType members, and one value maps to a member with a
				' different name (Exchange). Unknown values add nothing.
				Select Case answer.GetAttribute("Value")
					Case Is = "OutlookExpress"
						Signature.Add(Signature.eMailerType.OutlookExpress, HtmlText, Text, "")
					Case Is = "Outlook"
						Signature.Add(Signature.eMailerType.Exchange, HtmlText, Text, "")
					Case Is = "Thunderbird"
						Signature.Add(Signature.eMailerType.Thunderbird, HtmlText, Text, "")
					Case Is = "WindowsMail"
						Signature.Add(Signature.eMailerType.WindowsMail, HtmlText, Text, "")
				End Select
			End If
		Next

	End Sub


End Class

Module Startup
	''' <summary>
	''' Holds the current quote text, shared by ChangeQuote, ChangeMessenger, InvokeSignature and
	''' the showquote mode of Main.
	''' </summary>
	Public gQuote As String
	Public gQuoteFile As String
	Public gQuotePos As Integer

	'Quotes options
	Public gAsk As Boolean
	''' <summary>
	''' gAsk carries the outcome of the confirmation dialog, and gAskKey tells that dialog which
	''' setting is being asked about.
	''' </summary>
	Public gAskKey As String

	''' <summary>
	''' Holds a resource ID base from ENUM_LANGUAGE; Language adds the string offset to it.
	''' </summary>
	Public gSelectedLanguage As Integer

	'IO paths
	Public Const CHomepage As String = "http://www.vendor.example/quotes/"
	Public Const CFilePage As String = "http://www.vendor.example/quotefreak"
	Private Const CVersionPage As String = "http://www.vendor.example/quotes/version.xml"
	Private Const CUpdatePage As String = "http://www.vendor.example/quotes/update.htm"

	'Support constants
	Private Const CQUOTESNAME As String = "Quotes 2006"
	Private Const CUnexpectedErrorMessage As String = "An unexpected error occured in Quotes, do you want to send AltaTor an email containing the error?"

	'Error reporting
	Private Const CSubjectError As String = "quotes2006/error"
	Private Const CEMail As String = "support@vendor.example"

	''' <summary>
	''' Kept in a module field so the mutex stays referenced for as long as the process runs.
	''' </summary>
	Public singleInstance As Mutex
	Public QuotesForm As frmQuote

	<STAThread()> _
	Public Function Main(ByVal CmdArgs() As String) As Integer
		Application.EnableVisualStyles()
		Application.DoEvents()
		Dim Notifier As UI.TaskBarNotifier

		Try
			' With no arguments, only the first instance starts; a later one ends the process at
			' once. An unrecognised first argument does nothing.
			If CmdArgs.Length = 0 Then
				If QuotesAlreadyRunning() Then
					End
				Else
					InitQuotes()
				End If
			Else
				Select Case CmdArgs(0).ToLower()
					Case "changesignature"
						ChangeQuote()
					Case "invokesignature"
						InvokeSignature()
					Case "showquote"
						Notifier = New UI.TaskBarNotifier
						ChangeQuote()
						Notifier.Show("", gQuote, 0, 5000, 500, True)
						Application.Run(Form.ActiveForm)
				End Select
			End If
		Catch ex As Exception
			ReportError(ex)
		End Try
	End Function

	''' <summary>
	''' Reads a new quote, writes it into every stored signature (indexes run from 1 to Count), and
	''' then updates the messenger status.
	''' </summary>
	Public Sub ChangeQuote()
		Dim MySignature As New Signature
		Dim count As Integer

		'Change text in Outlook signature
		'Create a new quote
		gQuote = GetQuote()
		If MySignature.Count > 0 Then
			'There is only and will ever be 1 Quotes 2004 signature :)
            For count = 1 To MySignature.Count
                MySignature.ChangeQuote(count, gQuote)
            Next count
        End If

		'Change text in msn
		ChangeMessenger()

	End Sub

	''' <summary>
	''' Shows a checking notice first. Only when a newer version is found does it show a second,
	''' clickable notice whose click opens the update page through Notify_OnClick.
	''' </summary>
	Public Sub CheckUpdates()
		Dim notifier As New UI.TaskBarNotifier
		Dim Version As String

		notifier.Show("", Language(2))

		' Has a new beta version been posted?
		If UpdateAvailable(Version) Then
			notifier = New UI.TaskBarNotifier
			notifier.TextClickEnabled = True
			AddHandler notifier.TextClick, AddressOf Notify_OnClick
			notifier.Show("", Language(8) & " " & Version & " " & Language(9), 500, 15000, 500)
		End If

	End Sub

	''' <summary>
	''' Splits the quote at the first occurrence of the separator stored in the CRLF setting. For
	''' example, with quote "A|B" and separator "|", index is 1, so the text after it is "B" and the
	''' text before it is "A". An index of 0 or -1 falls to the Else branch.
	''' </summary>
	Public Sub ChangeMessenger()
		Dim Settings As New Settings
		Dim Messenger As Messenger
		Dim tmpMessage As String
		Dim tmpMessage2 As String
		Dim index As Integer

		'only do stuff if allowed
		If Settings.Read("Messenger").ToLower = "true" Then

			Messenger = New Messenger
			index = gQuote.IndexOf(Settings.Read("CRLF"))
			If index > 0 Then
				tmpMessage = gQuote.Remove(0, index + Settings.Read("CRLF").Length)
				tmpMessage2 = gQuote.Remove(index, gQuote.Length - index)
			Else
				tmpMessage = ""
				tmpMessage2 = gQuote
			End If

			' The part after the separator is passed first and the part before it second.
			Messenger.Quote(tmpMessage, tmpMessage2)
		End If
	End Sub

	''' <summary>
	''' Dir returns an empty string for a missing file, so nothing happens unless the target quote
	''' file exists under files\.
	''' </summary>
	Public Sub AddClipboardToFile(ByVal FileName As String)
		Dim Settings As New Settings
		Dim Quotes As New Quotes

		'Only do something if the target exists
		If Dir(AppDomain.CurrentDomain.BaseDirectory & "files\" & FileName, FileAttribute.Normal) <> "" Then
			'Here's what needs to be done if this should be asked
			If Settings.Read("AddClipboard") = "ask" Then
				' gAsk is reset to False before the dialog, so nothing is added unless the dialog
				' sets it to True.
				gAsk = False
				gAskKey = "AddClipboard"
				frmMSG.DefInstance.ShowDialog()
				frmMSG.DefInstance.Dispose()
			Else
				gAsk = True
			End If

			If gAsk = True Then
				' Comparing Nothing with "" is true in VB, so the append is also skipped when the
				' clipboard holds no text.
				If Not (Clipboard.GetDataObject.GetData("Text") = "") Then
					Quotes.AddToFile(AppDomain.CurrentDomain.BaseDirectory & "files\" & FileName, CStr(Clipboard.GetDataObject.GetData("Text")))
				End If
			End If
		End If
    End Sub

	''' <summary>
	''' Pastes the first signature into the active window through the clipboard and then puts the
	''' user's previous text and HTML clipboard contents back.
	''' </summary>
	Public Sub InvokeSignature()
		Dim HasSignature As Boolean
		Dim Clip As New DataObject
		Dim ClipPut As New DataObject
		Dim Signature As New Signature
		Dim Text As String
		Dim Html As String

		On Error Resume Next

		' When another instance is running, this process does not have that instance's gQuote, so
		' the signature is read from its saved files; otherwise a quote is generated here.
		If QuotesAlreadyRunning() Then
			If Signature.Count > 0 Then
				'Get html text
				Clip.SetData(DataFormats.Html, GetSignature(Signature, Signature.eSignatureType.Rich))
				'Get pure text
				Clip.SetData(DataFormats.Text, GetSignature(Signature, Signature.eSignatureType.Other))
				HasSignature = True
			End If
		Else
			'Create signature
			If Signature.Count > 0 Then
				If gQuote Is Nothing Then gQuote = GetQuote()
				Clip.SetData(DataFormats.Html, Signature.Read(Signature.eSignatureType.Rich, 1, gQuote))
				Clip.SetData(DataFormats.Text, Signature.Read(Signature.eSignatureType.Other, 1, gQuote))
				HasSignature = True
			End If
		End If

		'If items are on the clipboard, then save them
		If HasSignature Then
			' The current clipboard is captured before SetDataObject replaces it; otherwise the
			' restore would write back the signature.
			Text = CStr(Clipboard.GetDataObject.GetData(DataFormats.Text))
			Html = CStr(Clipboard.GetDataObject.GetData(DataFormats.Html))

			'Copy signature to clipboard
			Clipboard.SetDataObject(Clip)
			'Now insert the signature
			SendKeys.SendWait("^v")
			'Restore the clipboard
			ClipPut.SetData(DataFormats.Text, Text)
			ClipPut.SetData(DataFormats.Html, Html)
			' Passing True keeps the restored data on the clipboard after this process exits.
			Clipboard.SetDataObject(ClipPut, True)
		End If
    End Sub

	''' <summary>
	''' Resource IDs are grouped in blocks of 100 per language. For example, German (300) with id 2
	''' loads string 302; if that fails, the language falls back to English and loads 102.
	''' </summary>
	Public Function Language(ByRef id As Integer) As String
		'base to 100
		On Error Resume Next
		If gSelectedLanguage = 0 Then gSelectedLanguage = ENUM_LANGUAGE.LANGUAGE_ENGLISH
		Language = LoadResString(gSelectedLanguage + id)
		If (Err.Number <> 0) Then
			gSelectedLanguage = ENUM_LANGUAGE.LANGUAGE_ENGLISH
			Language = LoadResString(gSelectedLanguage + id)
		End If
		On Error GoTo 0
	End Function

	''' <summary>
	''' Logs the message and stack trace to the event log and then offers to email them. When there
	''' is an inner exception, its message is sent together with the outer stack trace.
	''' </summary>
	Public Sub ReportError(ByVal ex As Exception)
		Dim MSG As New Misc
		EventLog.WriteEntry(CQUOTESNAME, ex.Message & vbCrLf & ex.StackTrace, EventLogEntryType.Error)
		If MsgBox(CUnexpectedErrorMessage, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
			If ex.InnerException Is Nothing Then
				MSG.SendEmail(CEMail, CSubjectError, ex.Message & vbCrLf & ex.StackTrace)
			Else
				MSG.SendEmail(CEMail, CSubjectError, ex.InnerException.Message & vbCrLf & ex.StackTrace)
			End If

		End If
	End Sub

	Private Sub Notify_OnClick(ByVal sender As Object, ByVal e As EventArgs)
		Dim Html As New Misc
		
		Try
			Html.StartProgram(CUpdatePage)
		Catch ex As Exception
			ReportError(ex)
		End Try
	End Sub

    ''' <summary>
    ''' Reads the file behind signature 1 for the given type and returns Nothing if that file does
    ''' not exist.
    ''' </summary>
    Private Function GetSignature(ByRef Signature As Signature, ByVal Type As Signature.eSignatureType) As String
        Dim File As String
        Dim Reader As System.IO.StreamReader
        Dim Value As String

        File = Signature.File(Type, 1)
        If System.IO.File.Exists(File) Then
            Reader = New System.IO.StreamReader(File)
            Value = Reader.ReadToEnd
            Reader.Close()
        End If

        Return Value
    End Function

	''' <summary>
	''' Compares the stored version with the entry assembly version, so the setup steps and the
	''' wizard run on a first start and after any version change.
	''' </summary>
	Private Sub InitQuotes()
		Dim quotes As Quotes
        Dim Settings As New Settings
		Dim Wizard As New WizardControl

		If LCase(Settings.Read("version")) <> Version Then
			quotes = New Quotes
			Settings.Save("version", Version)
			SaveQuoteFileHelper("wisdom.txt")
			quotes.AddFile(AppDomain.CurrentDomain.BaseDirectory & "files\wisdom.txt")
			Wizard.Show("wizard_init.xml")
			Settings.SetQuotesOnStartup(True)
		End If

		'kickstart program
		gSelectedLanguage = CInt(Settings.Read("LANGUAGE"))
		ChangeQuote()
		QuotesForm = New frmQuote
		QuotesForm.AddIcon()
		QuotesForm.Visible = False
		QuotesForm.Hide()
		' Starts a message loop without a main form; the hidden tray form created above stays
		' alive within this loop.
		Application.Run()

	End Sub

	''' <summary>
	''' Copies an embedded resource with the same name into the files folder, creating the folder if
	''' needed. An existing file is never overwritten.
	''' </summary>
	Private Sub SaveQuoteFileHelper(ByVal fileName As String)
		Dim Config As System.IO.Stream
		Dim ConfigFile As System.IO.StreamReader
		Dim PubConfig As System.IO.StreamWriter

		If Not System.IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "files\" & fileName) Then
			If Not System.IO.Directory.Exists(AppDomain.CurrentDomain.BaseDirectory & "files") Then System.IO.Directory.CreateDirectory(AppDomain.CurrentDomain.BaseDirectory & "files")
			Config = Assembly.GetEntryAssembly.GetManifestResourceStream(fileName)
			ConfigFile = New StreamReader(Config)
			PubConfig = New StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "files\" & fileName)
			PubConfig.Write(ConfigFile.ReadToEnd)
			Config.Close()
			ConfigFile.Close()
			PubConfig.Close()
		End If
    End Sub

	Private Function GetQuote() As String
		Dim Quotes As New Quotes

		GetQuote = Quotes.Read(gQuoteFile, gQuotePos)

    End Function

    ''' <summary>
    ''' Waits 1 ms for a named mutex; failing to acquire it means another process holds it. Any
    ''' error leaves the result at its default of False.
    ''' </summary>
    Private Function QuotesAlreadyRunning() As Boolean
        On Error Resume Next

        singleInstance = New Mutex(False, UniqueIdentifier)
        If Not singleInstance.WaitOne(1, True) Then
            QuotesAlreadyRunning = True
        End If
    End Function

    Private ReadOnly Property UniqueIdentifier() As String
        Get
            Dim Name As String = ""
            Dim Version As String = "0.0.0.0"
            Dim Entry As System.Reflection.Assembly = Reflection.Assembly.GetEntryAssembly
            If Not Entry Is Nothing Then
                Dim EntryName As AssemblyName = Entry.GetName()
                If Not EntryName Is Nothing Then
                    Name = EntryName.Name
                    Version = EntryName.Version.ToString
                End If
            End If
            Return String.Format("SingleInstanceMutex-{0}-{1}", Name, Version)
        End Get
    End Property

	Private ReadOnly Property Version() As String
		Get
			Dim RetVal As String = "0.0.0.0"
			Dim Entry As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly
			If Not Entry Is Nothing Then
				Dim EntryName As AssemblyName = Entry.GetName()
				If Not EntryName Is Nothing Then
					RetVal = EntryName.Version.ToString
				End If
			End If
			Return RetVal
		End Get
	End Property

	Private Function UpdateAvailable(ByRef latestVersion As String) As Boolean
		Dim Ver As System.Version
		Dim newversion As System.Version

		Ver = Reflection.Assembly.GetExecutingAssembly.GetName.Version

		Dim xmlDoc As New XmlDocument
		Dim Updatenode As XmlElement
		' Any failure here makes the function return False: no network, a missing Quotes element,
		' or a version that does not parse. latestVersion may still have been set when that happens.
		Try
			Dim ReaderSettings As New XmlReaderSettings
			ReaderSettings.DtdProcessing = DtdProcessing.Prohibit
			Using Reader As XmlReader = XmlReader.Create(CVersionPage, ReaderSettings)
				xmlDoc.Load(Reader)
			End Using
			If Not xmlDoc Is Nothing Then
				Updatenode = CType(xmlDoc.SelectSingleNode("Quotes"), XmlElement)
				latestVersion = Updatenode.GetAttribute("version")
				newversion = New System.Version(latestVersion)

				If Ver < newversion Then
					Return True
				End If
			End If
		Catch ex As Exception
		End Try

	End Function

    ''' <summary>
    ''' Each member is the resource ID base for its language, spaced 100 apart to match the offsets
    ''' used by Language.
    ''' </summary>
    Public Enum ENUM_LANGUAGE
        LANGUAGE_ENGLISH = 100
        LANGUAGE_SPANISH = 200
        LANGUAGE_GERMAN = 300
        LANGUAGE_FRENCH = 400
        LANGUAGE_DUTCH = 500
    End Enum

End Module
