<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.TrayIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.QuoteTimer = New System.Windows.Forms.Timer(Me.components)
        '
        'frmQuote
        '
        Me.ClientSize = New System.Drawing.Size(120, 40)
        Me.Name = "frmQuote"
        Me.ShowInTaskbar = False
        Me.Text = "Quotes"
    End Sub

    Friend WithEvents TrayIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents QuoteTimer As System.Windows.Forms.Timer

End Class
