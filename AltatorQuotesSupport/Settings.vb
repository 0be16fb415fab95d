''' <summary>
''' The program's settings, kept under its key in the current user's registry. A key that was
''' never saved gets its default from the appSettings that ship with the program, else "".
''' </summary>
Public Class Settings

    Private Const CKey As String = "Software\AltaTor\Quotes"
    Private Const CRunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Private Const CRunName As String = "Quotes"

    Public Function Read(ByVal key As String) As String
        Dim Value As Object = Nothing

        Using Store As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(CKey)
            If Store IsNot Nothing Then Value = Store.GetValue(key)
        End Using
        If Value Is Nothing Then Value = System.Configuration.ConfigurationManager.AppSettings(key)
        If Value Is Nothing Then Value = ""
        Return CStr(Value)
    End Function

    Public Sub Save(ByVal key As String, ByVal value As String)
        Using Store As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CKey)
            Store.SetValue(key, value)
        End Using
    End Sub

    ''' <summary>
    ''' Removes every saved setting; reads give the shipped defaults again.
    ''' </summary>
    Public Sub Remove()
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(CKey, False)
    End Sub

    ''' <summary>
    ''' Starts quotes.exe with Windows, or no longer, through the current user's Run key.
    ''' </summary>
    Public Sub SetQuotesOnStartup(ByVal enabled As Boolean)
        Using Run As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(CRunKey)
            If enabled Then
                Run.SetValue(CRunName, """" & AppDomain.CurrentDomain.BaseDirectory & "quotes.exe""")
            Else
                Run.DeleteValue(CRunName, False)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Outlook's signature folder, ending in "Signatures\".
    ''' </summary>
    Public ReadOnly Property OutlookSignaturePath() As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Microsoft\Signatures\"
        End Get
    End Property

End Class
