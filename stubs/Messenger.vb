' Stand-in for MSN Messenger's personal message. It writes what Messenger would show to
' "Messenger\personal message.txt" in the user's data folder, replacing the last one.
Namespace Global.AltaTor.Quotes

    Public Class Messenger

        Public Sub Quote(ByVal first As String, ByVal second As String)
            Dim Folder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Messenger"
            Directory.CreateDirectory(Folder)
            File.WriteAllText(Folder & "\personal message.txt", first & vbCrLf & second)
        End Sub

    End Class

End Namespace
