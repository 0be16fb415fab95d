' Lets the user create, switch between, save and delete stored e-mail signatures, each edited as
' HTML in one shared form instance. mIndex holds the 1-based position of the signature in the
' editor, and every handler reads it. Each path that switches to a different signature first calls
' CheckSaved, so the outgoing one is written before mIndex moves. The signature menu, signature
' list, quote-file menu and combo are rebuilt from a new Data.Signature after each change. Two
' flags keep the selection-changed handlers quiet while the form sets selections itself.
Imports System.Web
Imports AltaTor.Quotes
Imports AltaTor.Quotes.Support
Imports AltaTor.Quotes.Data

Public Class frmSignature

    ''' <summary>
    ''' 1-based position of the edited signature in Data.Signature. The list row and the signature
    ''' menu item for it sit at mIndex - 1. mRemove treats 0 as no signature.
    ''' </summary>
    Private mIndex As Integer
    ''' <summary>
    ''' Starting HTML for every new signature, built once. The placeholder is HTML-encoded so its
    ''' angle brackets show as text instead of being parsed as a tag.
    ''' </summary>
    Private mDefaultSignature As String
    ''' <summary>
    ''' True only while ChangeSelectedSignature moves the list selection, so
    ''' lstSignatures_SelectedIndexChanged does not treat that move as a user choice and save or
    ''' reload.
    ''' </summary>
    Private mSelectingSignature As Boolean
    ''' <summary>
    ''' True while AddQuoteMenuAndDrops refills the combo, so cmbQuotesFiles_IndexChanged does not
    ''' write QuoteFile back and start another rebuild. It is cleared on both the normal and the
    ''' error path.
    ''' </summary>
    Private mSettingsmenus As Boolean

#Region " Singleton code "

    Private Shared mSingleton As frmSignature

    ''' <summary>
    ''' Creates the form on the first call and returns that same instance afterward, so its mIndex
    ''' and editor content carry over between openings.
    ''' </summary>
    Public Shared Function Singleton() As frmSignature
        If mSingleton Is Nothing Then
            mSingleton = New frmSignature
        End If
        Return mSingleton
    End Function

    ''' <summary>
    ''' Private, so the form can only be created through Singleton.
    ''' </summary>
    Private Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            Dim lSignature As Data.Signature = New AltaTor.Quotes.Data.Signature()
            Me.ShowInTaskbar = False
            Me.Icon = New System.Drawing.Icon(AppDomain.CurrentDomain.BaseDirectory & "quotes.ico")
            Me.HTMLSignature.ToolbarDock = DockStyle.Fill
            Me.HTMLSignature.DisableFileMenuItems()
            mDefaultSignature = "<FONT face=tahoma size=2>" & Language(56) & "<BR><BR>" & HttpUtility.HtmlEncode("<Quote will be inserted here>") & "<BR></FONT>"
            ' Stored signatures exist, so editing starts at the first one. Otherwise NewSignature
            ' adds a manual one and sets mIndex through ConnectHelper.
            If lSignature.Count > 0 Then
                mIndex = 1
                Me.HTMLSignature.InnerHtml = lSignature.Read(Data.Signature.eSignatureType.Html, mIndex)
                Me.Text = Language(56)
            Else
                NewSignature()
            End If
            ' Runs after mIndex is set, because the quote-file rebuild inside reads
            ' QuoteFile(mIndex) to mark the bound file.
            BuildMenu()
            ChangeSelectedSignature()

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region " Add menus "

    ''' <summary>
    ''' Sets each caption from the Language table and fills the two dynamic lists. The signatures go
    ''' in before the quote files.
    ''' </summary>
    Private Sub BuildMenu()

        mnuFile.Text = Language(20)
        mnuNew.Text = Language(21)
        mnuOpen.Text = Language(22)
        mnuSave.Text = Language(23)
        mnuSaveAs.Text = Language(24)
        mnuSelect.Text = Language(72)
        mnuRemove.Text = Language(34)
        mnuExit.Text = Language(25)
        AddSignatures()
        mnuEdit.Text = Language(26)
        mnuCut.Text = Language(33)
        mnuCopy.Text = Language(27)
        mnuPaste.Text = Language(28)
        mnuSelectAll.Text = Language(29)
        mnuActions.Text = Language(32)
        mnuInsertQuote.Text = Language(36)
        mnuWindowsMail.Text = Language(82)
        mnuOutlook.Text = Language(73)
        mnuOutlookExpress.Text = Language(77)
        mnuThunderbird.Text = Language(80)
        mnuChooseDataFile.Text = Language(55)
        linkNewSignature.Text = Language(21)
        linkInsertQuote.Text = Language(36)
        lblChooseQuotes.Text = Language(55)
        AddQuoteMenuAndDrops()
        mnuRootHelp.Text = Language(37)
        mnuHelp.Text = Language(37)

    End Sub

    ''' <summary>
    ''' Fills the quote menu and combo side by side. The menu holds the no-file entry at 0, a
    ''' separator at 1 and files from 2 on. The combo has no separator, so menu position k matches
    ''' combo position k - 1, for example menu 3 and combo 2 for the second file.
    ''' </summary>
    Private Sub AddQuoteMenuAndDrops()

        Dim lQuotes As New Data.Quotes
        Dim lIndex As Integer
        Dim lSignature As New Data.Signature
        Dim lFile As String
        Dim lMenuItem As MenuItem

        Try
            mSettingsmenus = True
            ' Detaches the click handler from each old item before the items are cleared, so
            ' removed items no longer call On_Select_Quote.
            For Each lMenuItem In Me.mnuChooseDataFile.MenuItems
                RemoveHandler lMenuItem.Click, AddressOf On_Select_Quote
            Next
            Me.mnuChooseDataFile.MenuItems.Clear()
            Me.cmbQuotesFiles.Items.Clear()
            lMenuItem = Me.mnuChooseDataFile.MenuItems.Add(Language(4))
            lIndex = Me.cmbQuotesFiles.Items.Add(Language(4))
            ' Selects the no-file entry first. A matching file in the loop below overrides it.
            Me.cmbQuotesFiles.SelectedIndex = lIndex
            AddHandler lMenuItem.Click, AddressOf On_Select_Quote
            If lSignature.QuoteFile(mIndex) = "" Then
                lMenuItem.Checked = True
            End If
            Me.mnuChooseDataFile.MenuItems.Add("-")
            For Each lFile In lQuotes.FileNames
                lMenuItem = Me.mnuChooseDataFile.MenuItems.Add(lFile)
                AddHandler lMenuItem.Click, AddressOf On_Select_Quote
                lIndex = Me.cmbQuotesFiles.Items.Add(lFile)
                ' QuoteFile stores a full path ending in "files\" and the file name, so the bare
                ' name from FileNames is matched as a substring of it.
                If lSignature.QuoteFile(mIndex).IndexOf(lFile) > 0 Then
                    Me.cmbQuotesFiles.SelectedIndex = lIndex
                    lMenuItem.Checked = True
                End If
            Next
            mSettingsmenus = False
        Catch ex As Exception
            mSettingsmenus = False
            ' Rethrows with only the message text, so the caller's ReportError gets neither the
            ' original exception type nor its stack.
            Throw New Exception(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Lists the signatures in storage order in both the menu and the list. Item i in either one is
    ''' signature i + 1, which is what On_Select_Signature and lstSignatures_SelectedIndexChanged
    ''' rely on.
    ''' </summary>
    Private Sub AddSignatures()

        Dim lIndex As Integer
        Dim lMenuItem As MenuItem
        Dim lSignature As New Data.Signature

        Me.lstSignatures.Items.Clear()
        For Each lMenuItem In Me.mnuSelect.MenuItems
            RemoveHandler lMenuItem.Click, AddressOf On_Select_Signature
        Next
        Me.mnuSelect.MenuItems.Clear()
        For lIndex = 1 To lSignature.Count
            lMenuItem = Me.mnuSelect.MenuItems.Add(lSignature.Name(lIndex))
            AddHandler lMenuItem.Click, AddressOf On_Select_Signature
            Me.lstSignatures.Items.Add(lSignature.Name(lIndex))
        Next

    End Sub

#End Region

#Region " Functions "

    ''' <summary>
    ''' Adds a signature of the manual type and highlights it in the list.
    ''' </summary>
    Private Sub NewSignature()

        ConnectHelper(Data.Signature.eMailerType.Manual)
        ChangeSelectedSignature()

    End Sub

    ''' <summary>
    ''' Each switch away from the current signature goes through this call. A False result makes the
    ''' caller stay on the current signature.
    ''' </summary>
    Private Function CheckSaved() As Boolean

        Return SaveSignature()

    End Function

    ''' <summary>
    ''' False when saving failed, so callers keep the signature in the editor.
    ''' </summary>
    Private Function SaveSignature() As Boolean

        Dim lSignature As New AltaTor.Quotes.Data.Signature
        Dim lSignatureName, lFilePath As String
        Try
            ' Saves nothing when mIndex is past the stored count, for example 0 after the last
            ' removal.
            If lSignature.Count >= mIndex Then
                ' A signature stored under this exact name counts as unnamed, so the user picks a
                ' name and folder before it is kept.
                If lSignature.Name(mIndex) = "A new signature" Then
                    Dim lDialog As New frmSaveSignature
                    If lDialog.ShowDialog(Me) = Windows.Forms.DialogResult.Yes Then
                        lSignatureName = lDialog.SignatureName
                        lFilePath = lDialog.FilePath
                        lDialog.Dispose()
                        ' For an unused name, the entry is removed and added again under
                        ' folder\name. Add returns its new position, which becomes mIndex, and the
                        ' lists are rebuilt to match. For a name already in use, the content is
                        ' saved in place under the old name.
                        If Not lSignature.Exists(lSignatureName) Then
                            lSignature.Remove(mIndex)
                            mIndex = lSignature.Add(lFilePath & "\" & lSignatureName, Me.HTMLSignature.InnerHtml, Me.HTMLSignature.InnerText, gQuote)
                            AddSignatures()
                            ChangeSelectedSignature()
                        Else
                            lSignature.Save(mIndex, Me.HTMLSignature.InnerHtml, Me.HTMLSignature.InnerText, gQuote)
                        End If
                    Else
                        lDialog.Dispose()
                    End If
                Else
                    lSignature.Save(mIndex, Me.HTMLSignature.InnerHtml, Me.HTMLSignature.InnerText, gQuote)
                End If
            End If
            ' Cancelling the name dialog also lands here as success, leaving the signature
            ' unsaved.
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves the current signature, resets the editor to the default HTML and stores a new entry of
    ''' the given mailer type. A returned position of 0 or less leaves mIndex and the lists
    ''' unchanged, although the editor already shows the default.
    ''' </summary>
    Private Sub ConnectHelper(ByVal Type As Signature.eMailerType)

        Dim lSignature As New Signature
        Dim lIndex As Integer

        If Not CheckSaved() Then Exit Sub
        ' Filled before Add, so InnerText gives the plain-text form of the default HTML for the
        ' text copy.
        Me.HTMLSignature.InnerHtml = mDefaultSignature
        lIndex = lSignature.Add(Type, mDefaultSignature, Me.HTMLSignature.InnerText, gQuote)
        If lIndex > 0 Then
            mIndex = lIndex
            AddSignatures()
        End If

    End Sub

    ''' <summary>
    ''' With mIndex 3 the list selects row 2. With mIndex 0 the index is -1, which clears the
    ''' selection.
    ''' </summary>
    Private Sub ChangeSelectedSignature()

        mSelectingSignature = True
        Me.lstSignatures.SelectedIndex = mIndex - 1
        mSelectingSignature = False

    End Sub

    ''' <summary>
    ''' Puts the placeholder text on the clipboard and pastes it through a simulated Ctrl+V. The
    ''' keystroke goes to the focused control, so the editor must have focus. The previous clipboard
    ''' content is put back afterward.
    ''' </summary>
    Private Sub InsertQuote()

        Dim lOldValue As String
        Dim lOldData As New DataObject
        Dim lFormat As String

        If Clipboard.GetDataObject IsNot Nothing Then
            If Clipboard.GetDataObject().GetDataPresent(DataFormats.Text) Then
                lOldValue = CStr(Clipboard.GetDataObject().GetData(DataFormats.Text))
            End If
            ' Copies every format the clipboard holds into lOldData, which is used when no plain
            ' text was present.
            For Each lFormat In Clipboard.GetDataObject().GetFormats(False)
                lOldData.SetData(lFormat, Clipboard.GetDataObject().GetData(lFormat))
            Next
        End If
        System.Windows.Forms.Clipboard.SetDataObject("<Quote will be inserted here>")
        ' SendWait blocks until the keystroke is processed, so the paste reads the placeholder
        ' before the clipboard is restored.
        SendKeys.SendWait("^v")
        ' Puts back the user's previous clipboard text. If there was none, whatever else it held
        ' goes back, or the clipboard is left empty.
        If lOldValue IsNot Nothing Then
            System.Windows.Forms.Clipboard.SetDataObject(lOldValue)
        Else
            System.Windows.Forms.Clipboard.SetDataObject(lOldData)
        End If

    End Sub

#End Region

#Region " Handlers "

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        Try
            NewSignature()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub linkNewSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkNewSignature.Click
        Try
            NewSignature()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Try
            SaveSignature()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A menu position above 1 skips the no-file entry and the separator. The stored value is the
    ''' full path under the application's files folder.
    ''' </summary>
    Private Sub On_Select_Quote(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim lMenuItem As MenuItem
        Dim lSubMenuItem As MenuItem
        Dim lSignature As New Data.Signature

        Try
            For Each lSubMenuItem In Me.mnuChooseDataFile.MenuItems
                lSubMenuItem.Checked = False
            Next
            lMenuItem = CType(sender, MenuItem)
            If lMenuItem.Index > 1 Then
                lSignature.QuoteFile(mIndex) = AppDomain.CurrentDomain().BaseDirectory & "files\" & lMenuItem.Text
            Else
                lSignature.QuoteFile(mIndex) = ""
            End If
            ' The rebuild creates fresh items and checks the one matching the new QuoteFile.
            AddQuoteMenuAndDrops()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub cmbQuotesFiles_IndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQuotesFiles.SelectedIndexChanged
        Dim lSignature As New Data.Signature

        Try
            If Not mSettingsmenus Then
                ' The list has no separator, so its quote files start at index 1.
                If Me.cmbQuotesFiles.SelectedIndex > 0 Then
                    ' The combo text is a bare file name from FileNames, so it is stored with the
                    ' same path prefix as the menu uses.
                    lSignature.QuoteFile(mIndex) = AppDomain.CurrentDomain().BaseDirectory & "files\" & Me.cmbQuotesFiles.Text
                Else
                    lSignature.QuoteFile(mIndex) = ""
                End If
                AddQuoteMenuAndDrops()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The menu position maps to the signature number. The third item, at position 2, loads
    ''' signature 3. The current signature is saved first, and nothing changes if that save fails.
    ''' </summary>
    Private Sub On_Select_Signature(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim lMenuItem As MenuItem
        Dim Signature As New Data.Signature

        Try
            If Not CheckSaved() Then Exit Sub
            lMenuItem = CType(sender, MenuItem)
            mIndex = lMenuItem.Index + 1
            Me.HTMLSignature.InnerHtml = Signature.Read(Data.Signature.eSignatureType.Html, mIndex)
            ChangeSelectedSignature()
            ' Refreshes the quote-file choices, since they belong to the newly loaded signature.
            AddQuoteMenuAndDrops()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub lstSignatures_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSignatures.SelectedIndexChanged

        Dim Signature As New Data.Signature

        Try
            If Not mSelectingSignature Then
                ' Saves the outgoing signature before mIndex is changed to the new selection. If that
                ' fails, the list goes back to the signature in the editor.
                If Not CheckSaved() Then
                    ChangeSelectedSignature()
                    Exit Sub
                End If
                ' List row 0 maps to mIndex 1, matching the order set by AddSignatures.
                mIndex = Me.lstSignatures.SelectedIndex + 1
                Me.HTMLSignature.InnerHtml = Signature.Read(Data.Signature.eSignatureType.Html, mIndex)
                AddQuoteMenuAndDrops()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the current signature and shows the first remaining one. When none remain, a new
    ''' manual one is created. Removing signature 2 of three loads the old signature 3, now numbered
    ''' 2? No: it loads signature 1.
    ''' </summary>
    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click

        Dim Signature As New Data.Signature

        Try
            If mIndex <> 0 Then
                Signature.Remove(mIndex)
                AddSignatures()
                ' AddSignatures has already refreshed the list, so the count here is the count
                ' after the removal.
                If Signature.Count = 0 Then
                    NewSignature()
                Else
                    mIndex = 1
                    Me.HTMLSignature.InnerHtml = Signature.Read(Data.Signature.eSignatureType.Html, mIndex)
                End If
                ChangeSelectedSignature()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Try
            ' Saves before closing, so unsaved edits are kept or the user is asked to name a new
            ' signature. The form stays open when saving fails.
            If Not CheckSaved() Then Exit Sub
            Me.Close()
            ' Disposes after closing, so the next Singleton call gets back this disposed instance.
            Me.Dispose()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Try
            ' Cut, copy, paste and select-all pass straight to the editor control's own text
            ' commands.
            Me.HTMLSignature.TextCut()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Try
            Me.HTMLSignature.TextCopy()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Try
            Me.HTMLSignature.TextPaste()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Try
            Me.HTMLSignature.TextSelectAll()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuInsertQuote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInsertQuote.Click
        Try
            InsertQuote()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub linkInsertQuote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linkInsertQuote.Click
        Try
            InsertQuote()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each mailer entry adds a signature of its type through ConnectHelper. Highlighting and the
    ''' quote-file rebuild follow, so both reflect the new mIndex.
    ''' </summary>
    Private Sub mnuOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutlook.Click
        Try
            ConnectHelper(Data.Signature.eMailerType.MSOutlook)
            ChangeSelectedSignature()
            AddQuoteMenuAndDrops()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub mnuOutlookExpress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOutlookExpress.Click
        Try
            ConnectHelper(Data.Signature.eMailerType.OutlookExpress)
            ChangeSelectedSignature()
            AddQuoteMenuAndDrops()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuThunderbird_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuThunderbird.Click
        Try
            ConnectHelper(Data.Signature.eMailerType.Thunderbird)
            ChangeSelectedSignature()
            AddQuoteMenuAndDrops()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuWindowsMail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuWindowsMail.Click
        Try
            ConnectHelper(Data.Signature.eMailerType.WindowsMail)
            ChangeSelectedSignature()
            AddQuoteMenuAndDrops()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

        Dim lMisc As New Support.Misc

        Try
            ' Opens the help page through Support.Misc.StartProgram. Failures are reported instead
            ' of thrown.
            lMisc.StartProgram("http://www.vendor.example/quotes/")
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

End Class
