Partial Public Class frmSaveSignature
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents Frame1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdYes As System.Windows.Forms.Button
    Public WithEvents cmdNo As System.Windows.Forms.Button
    Friend WithEvents txtSignatureName As System.Windows.Forms.TextBox
    Friend WithEvents lblDirectoryPath As System.Windows.Forms.Label
    Friend WithEvents lblSignatureName As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmdOutlook As System.Windows.Forms.Button
    Friend WithEvents txtSigFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents btnFolderPath As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnDefault As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Frame1 = New System.Windows.Forms.GroupBox
        Me.cmdOutlook = New System.Windows.Forms.Button
        Me.lblDirectoryPath = New System.Windows.Forms.Label
        Me.lblSignatureName = New System.Windows.Forms.Label
        Me.txtSignatureName = New System.Windows.Forms.TextBox
        Me.cmdYes = New System.Windows.Forms.Button
        Me.cmdNo = New System.Windows.Forms.Button
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider
        Me.txtSigFolderPath = New System.Windows.Forms.TextBox
        Me.btnFolderPath = New System.Windows.Forms.Button
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog
        Me.btnDefault = New System.Windows.Forms.Button
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.btnDefault)
        Me.Frame1.Controls.Add(Me.btnFolderPath)
        Me.Frame1.Controls.Add(Me.txtSigFolderPath)
        Me.Frame1.Controls.Add(Me.cmdOutlook)
        Me.Frame1.Controls.Add(Me.lblDirectoryPath)
        Me.Frame1.Controls.Add(Me.lblSignatureName)
        Me.Frame1.Controls.Add(Me.txtSignatureName)
        Me.Frame1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(5, 0)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(379, 114)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        '
        'cmdOutlook
        '
        Me.cmdOutlook.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOutlook.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOutlook.Location = New System.Drawing.Point(174, 73)
        Me.cmdOutlook.Name = "cmdOutlook"
        Me.cmdOutlook.Size = New System.Drawing.Size(72, 24)
        Me.cmdOutlook.TabIndex = 11
        Me.cmdOutlook.Text = "Outlook"
        '
        'lblDirectoryPath
        '
        Me.lblDirectoryPath.Location = New System.Drawing.Point(8, 48)
        Me.lblDirectoryPath.Name = "lblDirectoryPath"
        Me.lblDirectoryPath.Size = New System.Drawing.Size(96, 23)
        Me.lblDirectoryPath.TabIndex = 9
        Me.lblDirectoryPath.Text = "Path"
        '
        'lblSignatureName
        '
        Me.lblSignatureName.Location = New System.Drawing.Point(8, 19)
        Me.lblSignatureName.Name = "lblSignatureName"
        Me.lblSignatureName.Size = New System.Drawing.Size(96, 23)
        Me.lblSignatureName.TabIndex = 7
        Me.lblSignatureName.Text = "Name"
        '
        'txtSignatureName
        '
        Me.txtSignatureName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSignatureName.Location = New System.Drawing.Point(104, 17)
        Me.txtSignatureName.Name = "txtSignatureName"
        Me.txtSignatureName.Size = New System.Drawing.Size(248, 20)
        Me.txtSignatureName.TabIndex = 0
        Me.txtSignatureName.Text = ""
        '
        'cmdYes
        '
        Me.cmdYes.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdYes.BackColor = System.Drawing.SystemColors.Control
        Me.cmdYes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdYes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdYes.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cmdYes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdYes.Location = New System.Drawing.Point(210, 121)
        Me.cmdYes.Name = "cmdYes"
        Me.cmdYes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdYes.Size = New System.Drawing.Size(81, 25)
        Me.cmdYes.TabIndex = 3
        Me.cmdYes.Tag = "0"
        Me.cmdYes.Text = "&Yes"
        '
        'cmdNo
        '
        Me.cmdNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNo.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cmdNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNo.Location = New System.Drawing.Point(298, 121)
        Me.cmdNo.Name = "cmdNo"
        Me.cmdNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNo.Size = New System.Drawing.Size(81, 25)
        Me.cmdNo.TabIndex = 4
        Me.cmdNo.Text = "&No"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'txtSigFolderPath
        '
        Me.txtSigFolderPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtSigFolderPath.Location = New System.Drawing.Point(104, 46)
        Me.txtSigFolderPath.Name = "txtSigFolderPath"
        Me.txtSigFolderPath.Size = New System.Drawing.Size(248, 20)
        Me.txtSigFolderPath.TabIndex = 12
        Me.txtSigFolderPath.Text = ""
        '
        'btnFolderPath
        '
        Me.btnFolderPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolderPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFolderPath.Location = New System.Drawing.Point(328, 73)
        Me.btnFolderPath.Name = "btnFolderPath"
        Me.btnFolderPath.Size = New System.Drawing.Size(24, 24)
        Me.btnFolderPath.TabIndex = 13
        Me.btnFolderPath.Text = "..."
        '
        'btnDefault
        '
        Me.btnDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDefault.Location = New System.Drawing.Point(251, 73)
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(72, 24)
        Me.btnDefault.TabIndex = 14
        Me.btnDefault.Text = "Default"
        '
        'frmSaveSignature
        '
        Me.AcceptButton = Me.cmdYes
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdNo
        Me.ClientSize = New System.Drawing.Size(386, 152)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdNo)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdYes)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaveSignature"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save signature"
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
