''' <summary>
''' Hands addresses, documents and programs to the desktop.
''' </summary>
Public Class Misc

    ''' <summary>
    ''' Opens a web or mail address, a document or a program as the desktop opens it. Mono's
    ''' shell start does not reach the desktop's opener on Linux, so that is called there.
    ''' </summary>
    Public Sub StartProgram(ByVal target As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            Process.Start("xdg-open", """" & target & """")
        Else
            Process.Start(target)
        End If
    End Sub

    ''' <summary>
    ''' Opens a new mail with this subject and body in the user's mail program.
    ''' </summary>
    Public Sub SendEmail(ByVal address As String, ByVal subject As String, ByVal body As String)
        StartProgram("mailto:" & address & "?subject=" & Uri.EscapeDataString(subject) & "&body=" & Uri.EscapeDataString(body))
    End Sub

End Class
