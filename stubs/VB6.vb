' Stand-in for LoadResString of the Visual Basic 6 compatibility library, which is not to be
' had here. It reads the string table "strings.txt" that the program embeds: one string a
' line, as "id=text".
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Module ResourceStrings

        ''' <summary>
        ''' The string with this id; an id the table lacks throws.
        ''' </summary>
        Public Function LoadResString(ByVal ID As Integer) As String
            Using Table As New StreamReader(System.Reflection.Assembly.GetEntryAssembly().GetManifestResourceStream("strings.txt"))
                Do Until Table.EndOfStream
                    Dim Line As String = Table.ReadLine()
                    If Line.StartsWith(ID & "=") Then Return Line.Substring(Line.IndexOf("=") + 1)
                Loop
            End Using
            Throw New ArgumentException("No string with the id " & ID)
        End Function

    End Module

End Namespace
