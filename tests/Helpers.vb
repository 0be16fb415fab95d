''' <summary>
''' Runs quotes.exe in the test's own domain, as the user starts it, and answers its windows
''' from a timer on the same thread while they are shown.
''' </summary>
Module Helpers

    ReadOnly Property FilesFolder() As String
        Get
            Return AppDomain.CurrentDomain.BaseDirectory & "files\"
        End Get
    End Property

    ''' <summary>
    ''' Starts quotes.exe's Main with these arguments; it becomes the entry assembly, as the
    ''' program's resources are read from there.
    ''' </summary>
    Sub RunQuotes(ParamArray args() As String)
        ' The runner gives this domain its folder without the separator that the program's has.
        Dim Setup As AppDomainSetup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        If Not Setup.ApplicationBase.EndsWith("/") Then Setup.ApplicationBase &= "/"
        AppDomain.CurrentDomain.ExecuteAssembly(GetType(frmQuote).Assembly.Location, args)
    End Sub

    ''' <summary>
    ''' No settings, signatures or quote files, and the pointer out of the way of the wizard.
    ''' </summary>
    Sub Fresh(ParamArray quotes() As String)
        Call New Signature().RemoveAll()
        Call New Settings().Remove()
        If Directory.Exists(FilesFolder) Then Directory.Delete(FilesFolder, True)
        File.Delete(OpenerLog)
        gQuote = Nothing
        gQuoteFile = Nothing
        gQuotePos = 0
        Cursor.Position = New Point(0, 0)
        RunQuotes("none")
        If quotes.Length > 0 Then
            Directory.CreateDirectory(FilesFolder)
            File.WriteAllLines(FilesFolder & "mine.txt", quotes)
            Call New Quotes().AddFile(FilesFolder & "mine.txt")
        End If
    End Sub

    Function TempFolder() As String
        TempFolder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(TempFolder)
    End Function

    ''' <summary>
    ''' Once the condition holds, the action runs, from the loop of whatever window is shown.
    ''' </summary>
    Sub WhenTrue(ByVal condition As Func(Of Boolean), ByVal action As Action)
        Dim Check As New Timer With {.Interval = 100}
        AddHandler Check.Tick, Sub()
                                   If condition() Then
                                       Check.Dispose()
                                       action()
                                   End If
                               End Sub
        Check.Start()
    End Sub

    Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        WhenTrue(Function() Shown(Of T)() IsNot Nothing, Sub() action(Shown(Of T)()))
    End Sub

    Function Shown(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(Item) Item.Visible)
    End Function

    ''' <summary>
    ''' Answers the next message box; its text goes to the list.
    ''' </summary>
    Sub AnswerMessageBox(ByVal answer As DialogResult, ByVal texts As List(Of String))
        Dim Box As Func(Of Form) = Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(Item) Item.GetType().Name = "MessageBoxForm" And Item.Visible)
        WhenTrue(Function() Box() IsNot Nothing, Sub()
                                                     texts.Add(CStr(Box().GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box())))
                                                     Box().DialogResult = answer
                                                 End Sub)
    End Sub

    ''' <summary>
    ''' The keys as the wizard form takes them from the keyboard.
    ''' </summary>
    Sub Press(ByVal target As Form, ParamArray keys() As Keys)
        For Each Key As Keys In keys
            GetType(Form).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {New Message(), Key})
        Next
    End Sub

    ''' <summary>
    ''' A mouse click on a control that has no PerformClick.
    ''' </summary>
    Sub Click(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    ReadOnly Property OpenerLog() As String
        Get
            Return Environment.GetEnvironmentVariable("HOME") & "/xdg-open.log"
        End Get
    End Property

    ''' <summary>
    ''' What the desktop opener stand-in was handed, waiting a while for it.
    ''' </summary>
    Function Opened(ByVal address As String) As Boolean
        For Attempt As Integer = 1 To 50
            If File.Exists(OpenerLog) AndAlso File.ReadAllText(OpenerLog).Contains(address) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

End Module
