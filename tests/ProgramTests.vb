''' <summary>
''' The jobs that quotes.exe does from its start.
''' </summary>
Public Class ProgramTests

    ''' <summary>
    ''' RunQuotes only returns when the program's message loop ends, so the wizard and the tray have
    ''' to be handled from timers that are armed before it starts.
    ''' </summary>
    <Fact>
    Public Sub FirstStartCopiesWisdomShowsTheWizardAndPutsTheIconInTheTray()
        Dim WizardShown As Boolean
        Fresh()
        ' The wizard is answered with Escape as soon as it is visible, so the first start goes on
        ' past it with nobody at the keyboard.
        WhenShown(Of AltaTor.Quotes.UI.Wizard.frmWizard)(Sub(Wizard)
                                                             WizardShown = True
                                                             Press(Wizard, Keys.Escape)
                                                         End Sub)
        ' A visible tray icon is the sign that the first start has finished its setup; ExitThread
        ' then ends the loop that Main runs, so RunQuotes returns and the asserts below can run.
        WhenTrue(Function() QuotesForm IsNot Nothing AndAlso QuotesForm.TrayIcon.Visible, Sub() Application.ExitThread())

        ' With no arguments this is the plain start, unlike the "none" run that Fresh makes.
        RunQuotes()

        Assert.True(WizardShown)
        Assert.True(File.Exists(FilesFolder & "wisdom.txt"))
        Assert.True(New Quotes().IsSelected(FilesFolder & "wisdom.txt"))
        ' Contains takes the expected part first, so the current quote must hold the first line of
        ' the copied wisdom.txt.
        Assert.Contains(File.ReadAllLines(FilesFolder & "wisdom.txt")(0), gQuote)
        ' The start also puts a Run entry for Quotes under the current user's registry, pointing
        ' at quotes.exe.
        Assert.Contains("quotes.exe", CStr(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run").GetValue("Quotes")))
        ' Mono's NotifyIcon leaves itself out of the form's components, so it goes by itself.
        QuotesForm.TrayIcon.Dispose()
        ' Setting the global back to Nothing keeps a later test's check of QuotesForm from seeing
        ' this disposed form.
        QuotesForm.Dispose()
        QuotesForm = Nothing
    End Sub

    <Fact>
    Public Sub ChangeSignatureWritesTheNextQuoteEachRunAndIntoMessenger()
        Dim Signature As New Signature
        Fresh("Look before you leap.", "Sleep on it.")
        ' The rich template holds the placeholder as escaped entities, and the plain one holds it
        ' as it is; both forms must be replaced by the quote.
        Signature.Add(Signature.eMailerType.Thunderbird, "<B>&lt;Quote will be inserted here&gt;</B>", "-- <Quote will be inserted here>", "")
        ' With Messenger on, each changesignature run also writes the quote into the Messenger
        ' personal message file checked at the end.
        Call New Settings().Save("Messenger", "True")

        RunQuotes("changesignature")
        Assert.Equal("-- Look before you leap.", File.ReadAllText(Signature.File(Signature.eSignatureType.Other, 1)))
        ' Only the file is cleared between the runs, and the position stays; the second run is
        ' expected to give the second line, "Sleep on it.".
        gQuoteFile = Nothing
        RunQuotes("changesignature")

        Assert.Equal("<B>Sleep on it.</B>", File.ReadAllText(Signature.File(Signature.eSignatureType.Rich, 1)))
        Assert.Equal("-- Sleep on it.", File.ReadAllText(Signature.File(Signature.eSignatureType.Other, 1)))
        Assert.Contains("Sleep on it.", File.ReadAllText(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "/Messenger/personal message.txt"))
    End Sub

    <Fact>
    Public Sub InvokeSignaturePastesTheSignatureAndGivesTheClipboardBack()
        ' The multiline box fills a form of its own and holds the focus, so it is where the
        ' program's paste lands.
        Dim Target As New Form
        Dim Box As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill}
        Fresh("Measure twice.")
        Call New Signature().Add(TempFolder() & "/Mine", "<I>&lt;Quote will be inserted here&gt;</I>", "Me - <Quote will be inserted here>", "")
        ' The user's clipboard holds both text and HTML, so the test can see that the program
        ' gives it back after using it for the paste.
        Dim Users As New DataObject
        Users.SetData(DataFormats.Text, "the user's own text")
        Users.SetData(DataFormats.Html, "<B>the user's own text</B>")
        Clipboard.SetDataObject(Users)
        Target.Controls.Add(Box)
        ' Showing, activating, focusing and pumping the messages puts the focus in the box before
        ' the program sends its paste.
        Target.Show()
        Target.Activate()
        Box.Focus()
        Application.DoEvents()

        RunQuotes("invokesignature")
        ' The pasted input reaches the box only once the queued messages have been handled.
        Application.DoEvents()

        Assert.Equal("Me - Measure twice.", Box.Text)
        Assert.Equal("the user's own text", Clipboard.GetDataObject().GetData(DataFormats.Text))
        Target.Dispose()
    End Sub

    <Fact>
    Public Sub ShowQuoteShowsTheQuoteFiveSecondsAndEnds()
        Dim ShownText As String = ""
        ' The clock starts before Fresh, so the upper bound of 12 seconds also covers the "none"
        ' start and this run's own start.
        Dim Started As DateTime = DateTime.Now
        Fresh("Haste makes waste.")
        ' The notifier's shown text is all of its labels' texts joined in order.
        WhenShown(Of TaskBarNotifier)(Sub(Notifier) ShownText = String.Join("", Notifier.Controls.OfType(Of Label)().Select(Function(Item) Item.Text)))

        RunQuotes("showquote")

        Assert.Equal("Haste makes waste.", ShownText)
        ' The notifier stays for five seconds, so the run cannot end sooner than that.
        Assert.InRange((DateTime.Now - Started).TotalSeconds, 5, 12)
        Assert.Empty(Application.OpenForms.OfType(Of TaskBarNotifier)())
    End Sub

    <Fact>
    Public Sub TrayMenuAddsTheClipboardToAQuoteFileWhenTheAnswerIsYes()
        Dim Tray As New frmQuote
        Dim AddToMine As MenuItem
        Fresh("A first saying.")
        ' InitMenus builds the tray menu on its own, without running the program; the second top
        ' item has one entry for each quote file.
        Tray.InitMenus()
        AddToMine = Tray.TrayIcon.ContextMenu.MenuItems(1).MenuItems.Cast(Of MenuItem)().Single(Function(Item) Item.Text = "mine.txt")
        Clipboard.SetText("A clipped saying.")

        ' PerformClick blocks while the question is shown modally, so the answer comes from the
        ' timer armed just before the click.
        WhenShown(Of frmMSG)(Sub(Question) Question.cmdNo.PerformClick())
        AddToMine.PerformClick()
        Assert.DoesNotContain("A clipped saying.", File.ReadAllText(FilesFolder & "mine.txt"))

        WhenShown(Of frmMSG)(Sub(Question) Question.cmdYes.PerformClick())
        AddToMine.PerformClick()
        ' Yes appends the clipboard text as a new last line of the file.
        Assert.Equal({"A first saying.", "A clipped saying."}, File.ReadAllLines(FilesFolder & "mine.txt"))

        ' With AddClipboard set to always, no question may appear; nothing is armed to answer one,
        ' so a question would block the click.
        Call New Settings().Save("AddClipboard", "always")
        Clipboard.SetText("Asked no more.")
        AddToMine.PerformClick()
        Assert.Equal("Asked no more.", File.ReadAllLines(FilesFolder & "mine.txt").Last())
        Tray.TrayIcon.Dispose()
        Tray.Dispose()
    End Sub

    <Fact>
    Public Sub TrayChangesTheQuoteEveryIntervalMinutesOnlyWhenOneIsSet()
        Dim Tray As New frmQuote
        Fresh("One.")
        Tray.InitMenus()
        ' InitMenus reads Interval again on each call: empty or 0 leaves the timer off, and 5
        ' gives 5 × 60000 = 300000 ms.
        Assert.False(Tray.QuoteTimer.Enabled)

        Call New Settings().Save("Interval", "5")
        Tray.InitMenus()
        Assert.True(Tray.QuoteTimer.Enabled)
        Assert.Equal(5 * 60000, Tray.QuoteTimer.Interval)

        Call New Settings().Save("Interval", "0")
        Tray.InitMenus()
        Assert.False(Tray.QuoteTimer.Enabled)
        Tray.TrayIcon.Dispose()
        Tray.Dispose()
    End Sub

    <Fact>
    Public Sub CheckForUpdatesTellsOfTheNewerVersionAndOpensTheUpdatePage()
        Dim Text As Label
        Dim VersionPage As String = Environment.GetEnvironmentVariable("HOME") & "/www/quotes/version.xml"
        ' The page is kept so that it can be written back after the second check changes it.
        Dim Page As String = File.ReadAllText(VersionPage)
        Fresh()

        CheckUpdates()

        ' The last open notifier is the one that this check has just shown.
        Text = Application.OpenForms.OfType(Of TaskBarNotifier)().Last().Controls.OfType(Of Label)().First()
        Assert.Equal("Quotes 1.1.0.0 is available, click here to download it.", Text.Text)
        ' Label has no PerformClick, so OnClick is raised; the page then opens through the desktop
        ' opener, whose log Opened reads.
        Click(Text)
        Assert.True(Opened("http://www.vendor.example/quotes/update.htm"))
        ' ToArray takes a copy, because closing a form changes OpenForms while it is being walked.
        For Each Item As TaskBarNotifier In Application.OpenForms.OfType(Of TaskBarNotifier)().ToArray()
            Item.Close()
        Next

        ' An older version with a two-digit part is no update.
        File.WriteAllText(VersionPage, "<Quotes version=""0.9.12.0""/>")
        CheckUpdates()
        ' The page is put back before the assert, so a failing check does not leave it changed;
        ' Single then demands that exactly one notifier was shown for the older version.
        File.WriteAllText(VersionPage, Page)
        Assert.Single(Application.OpenForms.OfType(Of TaskBarNotifier)()).Close()
    End Sub

    <Fact>
    Public Sub ReportErrorMailsTheErrorOnlyWhenTheAnswerIsYes()
        Dim Texts As New List(Of String)
        Fresh()

        ' Each AnswerMessageBox answers one box only, so one is armed before each ReportError,
        ' which blocks while its box is shown.
        AnswerMessageBox(DialogResult.No, Texts)
        ReportError(New Exception("Not mailed"))
        AnswerMessageBox(DialogResult.Yes, Texts)
        ReportError(New Exception("Outer", New IOException("Disk full")))

        Assert.Equal(2, Texts.Count)
        ' Texts(1) is the text of the second box, the one that was answered Yes.
        Assert.StartsWith("An unexpected error occured in Quotes", Texts(1))
        ' The mail that is opened carries the inner exception's message, percent-encoded, and not
        ' the outer one's.
        Assert.True(Opened("mailto:support@vendor.example?subject=quotes2006%2Ferror&body=Disk%20full"))
        ' The first report, answered No, must have opened nothing.
        Assert.DoesNotContain("Not%20mailed", File.ReadAllText(OpenerLog))
    End Sub

End Class
