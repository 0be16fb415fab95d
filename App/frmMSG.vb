''' <summary>
''' Asks the question for gAskKey; Yes sets gAsk to True, No leaves it as it is.
''' </summary>
Public Class frmMSG

    Private Shared mDefInstance As frmMSG

    ''' <summary>
    ''' The live instance; a new one once it has been disposed.
    ''' </summary>
    Public Shared ReadOnly Property DefInstance() As frmMSG
        Get
            If mDefInstance Is Nothing OrElse mDefInstance.IsDisposed Then mDefInstance = New frmMSG
            Return mDefInstance
        End Get
    End Property

    Private Sub frmMSG_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Text = Language(1)
        Select Case gAskKey
            Case "AddClipboard"
                Me.lblMessage.Text = Language(18)
        End Select
        ' The "&" makes the first letter the access key.
        Me.cmdYes.Text = "&" & Language(16)
        Me.cmdNo.Text = "&" & Language(17)
    End Sub

    Private Sub cmdYes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdYes.Click
        gAsk = True
        Me.Close()
    End Sub

    Private Sub cmdNo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNo.Click
        Me.Close()
    End Sub

End Class
