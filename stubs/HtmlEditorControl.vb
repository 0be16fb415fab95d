' Stand-in for the HTML editor control of Microsoft Consulting Services that frmSignature
' hosts. It is a toolbar and a text box holding the HTML as it is written.
Namespace Global.Microsoft.ConsultingServices.HtmlEditor

    Public Class HtmlEditorControl
        Inherits UserControl

        Private mToolbar As New ToolStrip
        Private mFileMenu As New ToolStripDropDownButton("File")
        Private mHtml As New TextBox
        Private mEnableVisualStyles As Boolean

        Public Sub New()
            mFileMenu.DropDownItems.Add("New", Nothing, Sub(sender As Object, e As EventArgs) mHtml.Clear())
            mToolbar.Items.Add(mFileMenu)
            mHtml.Multiline = True
            mHtml.ScrollBars = ScrollBars.Both
            mHtml.Dock = DockStyle.Fill
            Me.Controls.Add(mHtml)
            Me.Controls.Add(mToolbar)
        End Sub

        ''' <summary>
        ''' Where the toolbar docks. Fill would leave the text no room, so it docks on top then.
        ''' </summary>
        Public Property ToolbarDock() As DockStyle
            Get
                Return mToolbar.Dock
            End Get
            Set(ByVal value As DockStyle)
                If value = DockStyle.Fill Then value = DockStyle.Top
                mToolbar.Dock = value
            End Set
        End Property

        Public Property EnableVisualStyles() As Boolean
            Get
                Return mEnableVisualStyles
            End Get
            Set(ByVal value As Boolean)
                mEnableVisualStyles = value
                If value Then mToolbar.RenderMode = ToolStripRenderMode.ManagerRenderMode Else mToolbar.RenderMode = ToolStripRenderMode.System
            End Set
        End Property

        Public Property InnerHtml() As String
            Get
                Return mHtml.Text
            End Get
            Set(ByVal value As String)
                mHtml.Text = value
            End Set
        End Property

        ''' <summary>
        ''' The text of the HTML: tags dropped, a BR as a line break, entities decoded.
        ''' </summary>
        Public Property InnerText() As String
            Get
                Dim Text As String = System.Text.RegularExpressions.Regex.Replace(mHtml.Text, "<br\s*/?>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Text = System.Text.RegularExpressions.Regex.Replace(Text, "<[^>]*>", "")
                Return System.Web.HttpUtility.HtmlDecode(Text)
            End Get
            Set(ByVal value As String)
                mHtml.Text = System.Web.HttpUtility.HtmlEncode(value)
            End Set
        End Property

        Public Sub DisableFileMenuItems()
            For Each Item As ToolStripItem In mFileMenu.DropDownItems
                Item.Enabled = False
            Next
        End Sub

        Public Sub TextCut()
            mHtml.Cut()
        End Sub

        Public Sub TextCopy()
            mHtml.Copy()
        End Sub

        Public Sub TextPaste()
            mHtml.Paste()
        End Sub

        Public Sub TextSelectAll()
            mHtml.Focus()
            mHtml.SelectAll()
        End Sub

    End Class

End Namespace
