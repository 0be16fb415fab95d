''' <summary>
''' Dialog that collects a signature name and a target folder. On construction it sets localized
''' captions, creates the default folder under the user's application-data directory if needed, and
''' fills it in. Yes accepts only when both fields are filled and Signature.Exists reports the name
''' as unused; it then sets DialogResult to Yes and hides the form. The caller reads SignatureName
''' and FilePath afterwards. The folder buttons replace the path with a browsed, default or
''' Outlook-based location.
''' </summary>
Public Class frmSaveSignature
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        NameMenus()
    End Sub

#Region "Anders"
    Private mSigName As String 'holds Signature
    Private mFilePath As String ' holds path for created file
    ''' <summary>
    ''' Starts with a backslash because it is appended straight to the application-data path, which
    ''' has no trailing separator.
    ''' </summary>
    Const CSigDir As String = "\Quotes\Signatures"  'Outlook directory and .htm directory

    Private Sub NameMenus()
        Me.Text = Language(23)
        Me.lblDirectoryPath.Text = Language(5)
        Me.lblSignatureName.Text = Language(51)
        Me.btnDefault.Text = Language(4)

        ' CHeck if default directory String exists else make it
        If Not System.IO.Directory.Exists(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & CSigDir) Then
            ' Created here so the default path shown, and later passed to the folder browser,
            ' already exists.
            System.IO.Directory.CreateDirectory(System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & CSigDir)
        End If
        'set Default directory String
        txtSigFolderPath.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & CSigDir

        Me.cmdYes.Text = "&" & Language(16)
        Me.cmdNo.Text = "&" & Language(17)
    End Sub
    Public ReadOnly Property SignatureName() As String
        Get
            Return mSigName
        End Get
    End Property
    Public ReadOnly Property FilePath() As String
        Get
            Return mFilePath
        End Get
    End Property
    Private Sub cmdNo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNo.Click
        Me.Hide()
    End Sub
    Private Sub cmdYes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdYes.Click
        Dim oSig As New AltaTor.Quotes.Data.Signature
        'Set tmp vars
        Me.mSigName = Me.txtSignatureName.Text
        ' Both values are stored before validation, so the properties hold the last attempt even
        ' when the dialog stays open.
        Me.mFilePath = Me.txtSigFolderPath.Text
        'check if both fields arent empty
        If Me.mSigName <> "" And Me.mFilePath <> "" Then
            If Not oSig.Exists(Me.mSigName) Then
                Me.DialogResult = DialogResult.Yes
                Me.Hide()
            Else
                Me.ErrorProvider.SetError(Me.txtSignatureName, Language(78))
            End If
        Else
            Me.ErrorProvider.SetError(txtSignatureName, Language(79))
        End If
    End Sub
    Private Sub txtSignatureName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSignatureName.TextChanged
        ' Clears any error as soon as the name is edited.
        Me.ErrorProvider.SetError(Me.txtSignatureName, "")
    End Sub
    Private Sub cmdOutlook_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOutlook.Click

        Dim s As New AltaTor.Quotes.Support.Settings
        Dim sOutlookSig As String
        If System.IO.Directory.Exists(s.OutlookSignaturePath) Then
            sOutlookSig = s.OutlookSignaturePath
        Else
            ' If the configured folder is missing, falls back to its parent, e.g.
            ' "C:\Mail\Signatures\" becomes "C:\Mail\"; without "Signatures\" the path is
            ' unchanged.
            sOutlookSig = s.OutlookSignaturePath.Replace("Signatures\", "")
        End If
        txtSigFolderPath.Text = sOutlookSig
    End Sub
    Private Sub btnFolderPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolderPath.Click
        Me.FolderBrowserDialog.RootFolder = System.Environment.SpecialFolder.MyComputer
        ' Browsing opens at the current path; the MyComputer root allows any drive.
        Me.FolderBrowserDialog.SelectedPath = Me.txtSigFolderPath.Text
        If (Me.FolderBrowserDialog.ShowDialog(Me) = DialogResult.OK) Then
            Me.txtSigFolderPath.Text = FolderBrowserDialog.SelectedPath
        End If
    End Sub
    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefault.Click
        txtSigFolderPath.Text = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & CSigDir
    End Sub
#End Region

End Class
