''' <summary>
''' The wizard: its pages, driven by keys and mouse, and what its answers change.
''' </summary>
Public Class WizardTests

    Private Sub ShowWizard(ByVal drive As Action(Of frmWizard))
        ' The handler is armed before Show, because Show returns only once the wizard has closed.
        WhenShown(Of frmWizard)(drive)
        Call New WizardControl().Show("wizard_init.xml")
    End Sub

    <Fact>
    Public Sub SaveAppliesTheAnswersGivenByKeys()
        Fresh()
        ' mine.txt is written but not added, so it is selected only if the wizard's answers select
        ' it.
        Directory.CreateDirectory(FilesFolder)
        File.WriteAllText(FilesFolder & "mine.txt", "A saying.")

        ' Right goes to the next page, Space answers the item under the cursor, Down moves the
        ' cursor and Enter saves; the asserts below are what these answers set.
        ShowWizard(Sub(Wizard) Press(Wizard, Keys.Right, Keys.Space, Keys.Right, Keys.Space, Keys.Right, Keys.Space, Keys.Right, Keys.Down, Keys.Space, Keys.Enter))

        Assert.Equal("True", New Settings().Read("Messenger"))
        Assert.True(New Quotes().IsSelected(FilesFolder & "mine.txt"))
        Assert.True(New Signature().Exists("Outlook"))
        Assert.True(File.Exists(New Settings().OutlookSignaturePath & "Quotes.htm"))
        Assert.Equal("5", New Settings().Read("Interval"))
    End Sub

    <Fact>
    Public Sub EscapeCancelsAndAppliesNothing()
        Fresh()

        ' The same kind of answers, ended with Escape, save nothing: Messenger stays unset and no
        ' signature is added.
        ShowWizard(Sub(Wizard) Press(Wizard, Keys.Right, Keys.Space, Keys.Right, Keys.Right, Keys.Space, Keys.Escape))

        Assert.Equal("", New Settings().Read("Messenger"))
        Assert.Equal(0, New Signature().Count)
    End Sub

    <Fact>
    Public Sub TextItemsOpenTheirLinkOrOpenTheSignatureEditor()
        Dim EditorShown As Boolean
        Fresh()
        WhenShown(Of frmSignature)(Sub(Editor)
                                       EditorShown = True
                                       Editor.Close()
                                   End Sub)

        ' Space on a text item runs its action: the first press opens a web page, and the second
        ' opens the signature editor, which the handler above closes.
        ShowWizard(Sub(Wizard) Press(Wizard, Keys.Down, Keys.Down, Keys.Down, Keys.Space, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Right, Keys.Space))

        Assert.True(Opened("http://www.vendor.example/quotes/"))
        Assert.True(EditorShown)
    End Sub

    <Fact>
    Public Sub KeysScrollPastSixItemsAndAnswerTheOneUnderTheCursor()
        Dim Result As New Xml.XmlDocument
        ' Finished hands over the answers as an XML string, which is loaded here for the asserts.
        Dim Wizard As Pages = Pages.Singleton()
        Fresh()
        AddHandler Wizard.Finished, Sub(Results) Result.LoadXml(Results)
        WhenShown(Of frmWizard)(Sub(Form)
                                    ' Six rows are visible for the eight items: seven Downs move
                                    ' the cursor from Item 1 to Item 8, so the list scrolls by
                                    ' two, Item 3 shows at the top, and the up mark appears.
                                    Press(Form, Keys.Down, Keys.Down, Keys.Down, Keys.Down, Keys.Down, Keys.Down, Keys.Down)
                                    Assert.Equal("Item 3", Form.lbl1.Text)
                                    Assert.True(Form.lblUp.Visible)
                                    ' Space answers Item 8, the item under the cursor, not the top
                                    ' row, and Right goes to the page nested in this one.
                                    Press(Form, Keys.Space, Keys.Right)
                                    ' The next page starts at its own first question.
                                    Assert.Equal("Other", Form.lbl1.Text)
                                    Press(Form, Keys.Space, Keys.Enter)
                                End Sub)

        ' A Page inside a Page is the one that Right moves to next.
        Wizard.Show("<Wizards><Wizard Name='Test'><Page Type='Check' ID='List'>" & String.Concat(Enumerable.Range(1, 8).Select(Function(Item) "<Question Value='" & Item & "'>Item " & Item & "</Question>")) &
                    "<Page Type='Check' ID='Short'><Question Value='9'>Other</Question></Page></Page></Wizard></Wizards>", "Test")

        Assert.Equal({"8", "9"}, Result.SelectNodes("//Question[@Answer='True']").Cast(Of Xml.XmlElement)().Select(Function(Item) Item.GetAttribute("Value")))
        ' Only the two answered questions carry an Answer attribute at all; the other items are
        ' left without one.
        Assert.Equal(2, Result.SelectNodes("//Question[@Answer]").Count)
    End Sub

    <Fact>
    Public Sub MouseAnswersARadioPageAndClicksACallback()
        Dim Result As New Xml.XmlDocument
        Dim Callback As String = ""
        Dim Wizard As Pages = Pages.Singleton()
        AddHandler Wizard.Finished, Sub(Results) Result.LoadXml(Results)
        AddHandler Wizard.TextClicked, Sub(Identifier) Callback = Identifier
        Fresh()
        WhenShown(Of frmWizard)(Sub(Form)
                                    ' Clicking the second radio row answers "Often"; on the text
                                    ' page, the mouse entering lbl2 is raised before its click, as
                                    ' a real pointer would do, and the click there raises
                                    ' TextClicked.
                                    Click(Form.lbl2)
                                    Click(Form.lblNext)
                                    GetType(Control).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form.lbl2, New Object() {EventArgs.Empty})
                                    Click(Form.lbl2)
                                    Click(Form.lblSave)
                                End Sub)

        Wizard.Show("<Wizards><Wizard Name='Test'><Page Type='Radio' ID='Update'><Question Value='0'>Never</Question><Question Value='5'>Often</Question>" &
                    "<Page Type='Text'><Question>Plain</Question><Question Callback='Go'>Go</Question></Page></Page></Wizard></Wizards>", "Test")

        Assert.Equal("5", CType(Result.SelectSingleNode("//Question[@Answer='True']"), Xml.XmlElement).GetAttribute("Value"))
        ' TextClicked hands over the item's Callback attribute as the identifier.
        Assert.Equal("Go", Callback)
    End Sub

End Class
