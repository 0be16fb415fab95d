''' <summary>
''' The signature editor and the dialog that names a new signature.
''' </summary>
Public Class SignatureEditorTests

    <Fact>
    Public Sub ANewSignatureIsNamedAndWrittenWithTheQuote()
        Dim Folder As String = TempFolder()
        Dim Editor As frmSignature
        Fresh()
        ' The save writes gQuote in the place of the placeholder into both files.
        gQuote = "Saved saying."
        Editor = frmSignature.Singleton()
        ' The placeholder sits in the HTML as escaped entities, as the editor holds it.
        Editor.HTMLSignature.InnerHtml = "Hi, &lt;Quote will be inserted here&gt;"
        ' The naming dialog is modal, so it is filled in and confirmed from a timer; mnuSave's
        ' click returns only after it closes.
        WhenShown(Of frmSaveSignature)(Sub(Dialog)
                                           Dialog.txtSignatureName.Text = "Home"
                                           Dialog.txtSigFolderPath.Text = Folder
                                           Dialog.cmdYes.PerformClick()
                                       End Sub)

        Editor.mnuSave.PerformClick()

        Assert.Equal("Home", New Signature().Name(1))
        Assert.Equal("Hi, Saved saying.", File.ReadAllText(Folder & "/Home.htm"))
        Assert.Equal("Hi, Saved saying.", File.ReadAllText(Folder & "/Home.txt"))
        ' After the save, the new name is the one selected in the editor's list.
        Assert.Equal("Home", Editor.lstSignatures.Text)
        Editor.Dispose()
    End Sub

    <Fact>
    Public Sub ChoosingAQuoteFileInTheListGivesTheSignatureItsOwnQuotes()
        Dim Editor As frmSignature
        Fresh("A saying.")
        Call New Signature().Add(TempFolder() & "/Mine", "", "", "")
        Editor = frmSignature.Singleton()

        ' Entry 1 of the list is the first quote file, mine.txt; entry 0 stores an empty quote
        ' file, that is, no file of its own.
        Editor.cmbQuotesFiles.SelectedIndex = 1
        Assert.Equal(FilesFolder & "mine.txt", New Signature().QuoteFile(1))
        Editor.cmbQuotesFiles.SelectedIndex = 0
        Assert.Equal("", New Signature().QuoteFile(1))
        Editor.Dispose()
    End Sub

    <Fact>
    Public Sub AnEmptyOrTakenNameIsRefused()
        Dim Dialog As frmSaveSignature
        Fresh()
        Call New Signature().Add(TempFolder() & "/Work", "", "", "")
        Dialog = New frmSaveSignature
        Dialog.Show()

        ' The name check ignores case, so "work" clashes with the saved "Work" and gets message
        ' 78.
        Dialog.txtSignatureName.Text = "work"
        Dialog.cmdYes.PerformClick()
        Assert.Equal(Language(78), Dialog.ErrorProvider.GetError(Dialog.txtSignatureName))

        Dialog.txtSignatureName.Text = ""
        Dialog.cmdYes.PerformClick()
        Assert.Equal(Language(79), Dialog.ErrorProvider.GetError(Dialog.txtSignatureName))
        ' While the name is refused, the dialog does not close with Yes.
        Assert.NotEqual(DialogResult.Yes, Dialog.DialogResult)
        Dialog.Dispose()
    End Sub

End Class
