''' <summary>
''' The rules of the support library: settings, quote files, signatures and the installer.
''' </summary>
Public Class SupportTests

    <Fact>
    Public Sub SettingsFallBackOnTheShippedDefaults()
        Dim Settings As New Settings
        Fresh()
        ' LANGUAGE has a shipped default of "100", and Interval has none, so it reads as "".
        Assert.Equal("100", Settings.Read("LANGUAGE"))
        Assert.Equal("", Settings.Read("Interval"))

        Settings.Save("LANGUAGE", "300")
        Assert.Equal("300", Settings.Read("LANGUAGE"))
        ' Remove drops the saved values, so reads fall back on the defaults again.
        Settings.Remove()
        Assert.Equal("100", Settings.Read("LANGUAGE"))
    End Sub

    <Fact>
    Public Sub QuotesGoThroughTheSelectedFilesInTurnAndWrapRound()
        Dim Quotes As New Quotes
        Dim File As String = Nothing
        Dim Pos As Integer
        Fresh()
        ' With no quote file selected, Read gives "".
        Assert.Equal("", Quotes.Read(File, Pos))
        Fresh("A1", "", "A2")
        IO.File.WriteAllLines(FilesFolder & "other.txt", {"B1"})
        Quotes.AddFile(FilesFolder & "other.txt")

        ' The blank line is skipped, the files are read in the order they were added, and after B1
        ' the reading wraps round to the first line of mine.txt.
        Assert.Equal({"A1", "A2", "B1", "A1"}, Enumerable.Range(1, 4).Select(Function(Item) Quotes.Read(File, Pos)).ToArray())
        Assert.Equal(FilesFolder & "mine.txt", File)
        ' After A1, the first line, has been read again, the position is 1.
        Assert.Equal(1, Pos)

        Quotes.RemoveFile(FilesFolder & "mine.txt")
        ' The removed file is no longer selected, so the reading goes on in other.txt.
        Assert.Equal("B1", Quotes.Read(File, Pos))
    End Sub

    <Fact>
    Public Sub AnIndexOutOfRangeIsNoSignature()
        Dim Signature As New Signature
        Fresh()
        ' Index 0, and index 1 while there are no signatures, are out of range; Save, ChangeQuote
        ' and Remove do nothing with them and throw nothing.
        Signature.Save(0, "html", "text", "quote")
        Signature.ChangeQuote(1, "quote")
        Signature.Remove(1)

        Assert.Equal(0, Signature.Count)
        Assert.Equal("", Signature.Name(0))
        Assert.Equal("", Signature.Read(Signature.eSignatureType.Rich, 1, "quote"))
        Assert.Equal("", Signature.File(Signature.eSignatureType.Other, 2))
        Assert.Equal("", Signature.QuoteFile(-1))
    End Sub

    <Fact>
    Public Sub AMailProgramGetsOneSignatureOnly()
        Dim Signature As New Signature
        Fresh()
        ' Indexes start at 1, and 0 means the Add was refused: after the Exchange signature, the
        ' MSOutlook one is refused, while Manual may be added more than once.
        Assert.Equal(1, Signature.Add(Signature.eMailerType.Exchange, "", "", ""))
        Assert.Equal(0, Signature.Add(Signature.eMailerType.MSOutlook, "", "", ""))
        Assert.Equal(2, Signature.Add(Signature.eMailerType.Manual, "", "", ""))
        Assert.Equal(3, Signature.Add(Signature.eMailerType.Manual, "", "", ""))
        ' A signature added without a name of its own is called "A new signature".
        Assert.Equal("A new signature", Signature.Name(3))
    End Sub

    <Fact>
    Public Sub RemovingASignatureDeletesItsFilesAndMovesTheNextUp()
        Dim Folder As String = TempFolder()
        Dim Signature As New Signature
        Fresh()
        For Each Name As String In {"A", "B", "C"}
            ' Each signature's files are named by the folder and the signature's name, so B's
            ' plain text goes to B.txt.
            Signature.Add(Folder & "/" & Name, "", Name & " text", "")
        Next

        ' Removing index 2 deletes B's files, and C moves up to index 2.
        Signature.Remove(2)

        Assert.Equal(2, Signature.Count)
        Assert.Equal("C", Signature.Name(2))
        Assert.Equal("C text", Signature.Read(Signature.eSignatureType.Other, 2))
        Assert.False(File.Exists(Folder & "/B.txt"))
        Assert.True(File.Exists(Folder & "/C.txt"))
    End Sub

    <Fact>
    Public Sub ASignatureWithItsOwnQuoteFileTakesItsQuotesFromThere()
        Dim Signature As New Signature
        Fresh("Common.")
        IO.File.WriteAllLines(FilesFolder & "own.txt", {"Own one.", "Own two."})
        Signature.Add(TempFolder() & "/Mine", "", "<Quote will be inserted here>", "")
        ' Once a signature has its own quote file, the quote passed to ChangeQuote is ignored, and
        ' the lines of that file are used in turn: the first call writes "Own one." and the second
        ' "Own two.".
        Signature.QuoteFile(1) = FilesFolder & "own.txt"

        Signature.ChangeQuote(1, "Common.")
        Signature.ChangeQuote(1, "Common.")

        Assert.Equal("Own two.", File.ReadAllText(Signature.File(Signature.eSignatureType.Other, 1)))
    End Sub

    ''' <summary>
    ''' A step of the installer, called as Mono's installutil calls it.
    ''' </summary>
    Private Sub InstallUtil(ByVal stepName As String)
        ' The install steps are protected members of the Installer base class, so they are reached
        ' by reflection and given an empty state table.
        GetType(Configuration.Install.Installer).GetMethod(stepName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(New Altator.Quotes.Support.Installer(), New Object() {New Hashtable})
    End Sub

    <Fact>
    Public Sub UninstallRemovesSignaturesSettingsAndQuoteFilesOnlyWhenTheAnswerIsYes()
        Dim Folder As String = TempFolder()
        Dim Signature As New Signature
        Dim Texts As New List(Of String)
        Fresh()
        Signature.Add(Folder & "/Mine", "", "", "")
        ' A quote file is placed under this absolute folder, which uninstall is expected to delete
        ' when the answer is Yes.
        Directory.CreateDirectory("/altator/quotes/files")
        File.WriteAllText("/altator/quotes/files/mine.txt", "A saying.")

        AnswerMessageBox(DialogResult.No, Texts)
        InstallUtil("OnAfterUninstall")
        ' Answered No, uninstall leaves the signature in place.
        Assert.Equal(1, Signature.Count)

        AnswerMessageBox(DialogResult.Yes, Texts)
        InstallUtil("OnAfterUninstall")
        Assert.Equal(0, Signature.Count)
        Assert.False(File.Exists(Folder & "/Mine.htm"))
        ' Answered Yes, it removes the signature's files, the Signatures setting and the folder of
        ' quote files.
        Assert.Equal("", New Settings().Read("Signatures"))
        Assert.False(Directory.Exists("/altator/quotes/files"))
    End Sub

    <Fact>
    Public Sub InstallSaysHowToStartQuotesWhenItIsNotInProgramFiles()
        Dim Texts As New List(Of String)
        If Directory.Exists("/altator") Then Directory.Delete("/altator", True)

        AnswerMessageBox(DialogResult.OK, Texts)
        InstallUtil("OnAfterInstall")

        ' Single demands that the install showed exactly one message box.
        Assert.StartsWith("The installer cannot start Quotes automatically", Texts.Single())
    End Sub

End Class
