Namespace Global.AltaTor.Quotes.Data

    ''' <summary>
    ''' The quote files: plain text in the program's "files" folder, one quote a line. Which of
    ''' them are in use is kept in the settings, by full path.
    ''' </summary>
    Public Class Quotes

        Private mSettings As New Support.Settings

        ''' <summary>
        ''' The names, without folder, of the quote files.
        ''' </summary>
        Public Function FileNames() As String()
            Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory & "files\"
            Dim Names As New List(Of String)

            If Directory.Exists(Folder) Then
                For Each FileName As String In Directory.GetFiles(Folder)
                    Names.Add(LastPart(FileName))
                Next
            End If
            Names.Sort()
            Return Names.ToArray()
        End Function

        Public Sub AddFile(ByVal path As String)
            Dim Files As List(Of String) = Selected()
            If Not IsSelected(path) Then
                Files.Add(path)
                mSettings.Save("QuoteFiles", String.Join("|", Files.ToArray()))
            End If
        End Sub

        Public Sub RemoveFile(ByVal path As String)
            Dim Files As List(Of String) = Selected()
            Files.RemoveAll(Function(Item As String) String.Compare(Item, path, True) = 0)
            mSettings.Save("QuoteFiles", String.Join("|", Files.ToArray()))
        End Sub

        Public Function IsSelected(ByVal path As String) As Boolean
            Return Selected().Exists(Function(Item As String) String.Compare(Item, path, True) = 0)
        End Function

        ''' <summary>
        ''' Appends the text as one more quote, so its line breaks become spaces.
        ''' </summary>
        Public Sub AddToFile(ByVal path As String, ByVal text As String)
            Dim Existing As String = ""
            If File.Exists(path) Then Existing = File.ReadAllText(path)
            If Existing <> "" And Not Existing.EndsWith(vbLf) Then Existing = vbCrLf Else Existing = ""
            File.AppendAllText(path, Existing & text.Replace(vbCrLf, " ").Replace(vbLf, " ") & vbCrLf)
        End Sub

        ''' <summary>
        ''' The quote after the one at (file, pos), through the selected files in turn and round
        ''' again; file and pos are moved to it. An empty file starts after the quote that was
        ''' read last, so every run of the program gives the next one.
        ''' </summary>
        Public Function Read(ByRef file As String, ByRef pos As Integer) As String
            If file = "" Then
                file = mSettings.Read("QuoteFile")
                pos = CInt(Val(mSettings.Read("QuotePos")))
            End If
            Read = NextQuote(Selected().ToArray(), file, pos)
            mSettings.Save("QuoteFile", file)
            mSettings.Save("QuotePos", CStr(pos))
        End Function

        ''' <summary>
        ''' pos is the 1-based line of the quote in file; a file not in files starts at the
        ''' first one. Nothing to read gives "".
        ''' </summary>
        Friend Shared Function NextQuote(ByVal files() As String, ByRef file As String, ByRef pos As Integer) As String
            Dim Current As String = file
            Dim Start As Integer = Array.FindIndex(files, Function(Item As String) String.Compare(Item, Current, True) = 0)
            Dim Lines() As String
            Dim Line As Integer

            If files.Length = 0 Then Return ""
            If Start < 0 Then Start = 0 : pos = 0
            ' The first file is visited twice: after its end, and once more from its top.
            For Count As Integer = 0 To files.Length
                Lines = QuoteLines(files((Start + Count) Mod files.Length))
                If Count = 0 Then Line = pos Else Line = 0
                If Line < Lines.Length Then
                    file = files((Start + Count) Mod files.Length)
                    pos = Line + 1
                    Return Lines(Line)
                End If
            Next
            Return ""
        End Function

        ''' <summary>
        ''' The part of a path after its last separator, "\" or "/".
        ''' </summary>
        Friend Shared Function LastPart(ByVal path As String) As String
            Return path.Substring(path.LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)
        End Function

        Private Function Selected() As List(Of String)
            Return New List(Of String)(mSettings.Read("QuoteFiles").Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries))
        End Function

        Private Shared Function QuoteLines(ByVal path As String) As String()
            If Not File.Exists(path) Then Return New String() {}
            Return Array.FindAll(File.ReadAllLines(path), Function(Line As String) Line.Trim() <> "")
        End Function

    End Class

End Namespace
