Namespace Global.AltaTor.Quotes.UI

    ''' <summary>
    ''' A borderless window showing an image, kept by name so that it can be closed by name.
    ''' </summary>
    Public Class AboutDialog
        Inherits System.Windows.Forms.Form

        Private Shared mDialogs As New Dictionary(Of String, AboutDialog)
        Private mCloseOnClick As Boolean

        ''' <summary>
        ''' Shows the image, not modal; with closeOnClick a click on it closes it.
        ''' </summary>
        Public Shared Function ShowAbout(ByVal name As String, ByVal image As Image, ByVal closeOnClick As Boolean) As AboutDialog
            Dim About As New AboutDialog

            About.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            About.StartPosition = FormStartPosition.CenterScreen
            About.ShowInTaskbar = False
            About.BackgroundImage = image
            About.ClientSize = image.Size
            About.mCloseOnClick = closeOnClick
            mDialogs(name) = About
            About.Show()
            Return About
        End Function

        Public Shared Sub CloseAbout(ByVal name As String)
            If mDialogs.ContainsKey(name) Then
                mDialogs(name).Close()
                mDialogs.Remove(name)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If mCloseOnClick Then Close()
        End Sub

    End Class

End Namespace
