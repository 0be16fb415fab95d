Partial Class frmSignature
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            mSingleton = Nothing
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSelect = New System.Windows.Forms.MenuItem
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.mnuActions = New System.Windows.Forms.MenuItem
        Me.mnuInsertQuote = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.mnuOutlook = New System.Windows.Forms.MenuItem
        Me.mnuWindowsMail = New System.Windows.Forms.MenuItem
        Me.mnuOutlookExpress = New System.Windows.Forms.MenuItem
        Me.mnuThunderbird = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuChooseDataFile = New System.Windows.Forms.MenuItem
        Me.mnuRootHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.lstSignatures = New System.Windows.Forms.ListBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.ToolStrip = New System.Windows.Forms.ToolStrip
        Me.linkNewSignature = New System.Windows.Forms.ToolStripLabel
        Me.linkInsertQuote = New System.Windows.Forms.ToolStripLabel
        Me.lblChooseQuotes = New System.Windows.Forms.ToolStripLabel
        Me.cmbQuotesFiles = New System.Windows.Forms.ToolStripComboBox
        Me.HTMLSignature = New Microsoft.ConsultingServices.HtmlEditor.HtmlEditorControl
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu
        '
        Me.MainMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuActions, Me.mnuRootHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem6, Me.mnuSelect, Me.mnuRemove, Me.MenuItem10, Me.mnuExit})
        Me.mnuFile.Text = "File"
        '
        'mnuNew
        '
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "New"
        '
        'mnuOpen
        '
        Me.mnuOpen.Enabled = False
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Text = "Open"
        Me.mnuOpen.Visible = False
        '
        'mnuSave
        '
        Me.mnuSave.Index = 2
        Me.mnuSave.Text = "Save"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Enabled = False
        Me.mnuSaveAs.Index = 3
        Me.mnuSaveAs.Text = "Save as"
        Me.mnuSaveAs.Visible = False
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.Text = "-"
        '
        'mnuSelect
        '
        Me.mnuSelect.Index = 5
        Me.mnuSelect.Text = "Select"
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 6
        Me.mnuRemove.Text = "Remove"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 8
        Me.mnuExit.Text = "Exit"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuSelectAll})
        Me.mnuEdit.Text = "Edit"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 0
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 1
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 2
        Me.mnuPaste.Text = "Paste"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 3
        Me.mnuSelectAll.Text = "Select all"
        '
        'mnuActions
        '
        Me.mnuActions.Index = 2
        Me.mnuActions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInsertQuote, Me.MenuItem18, Me.mnuOutlook, Me.mnuWindowsMail, Me.mnuOutlookExpress, Me.mnuThunderbird, Me.MenuItem1, Me.mnuChooseDataFile})
        Me.mnuActions.Text = "Actions"
        '
        'mnuInsertQuote
        '
        Me.mnuInsertQuote.Index = 0
        Me.mnuInsertQuote.Text = "Insert Quote"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 1
        Me.MenuItem18.Text = "-"
        '
        'mnuOutlook
        '
        Me.mnuOutlook.Index = 2
        Me.mnuOutlook.Text = "Connect Outlook"
        '
        'mnuWindowsMail
        '
        Me.mnuWindowsMail.Index = 3
        Me.mnuWindowsMail.Text = "Connect Windows Mail"
        '
        'mnuOutlookExpress
        '
        Me.mnuOutlookExpress.Index = 4
        Me.mnuOutlookExpress.Text = "Connect Outlook Express"
        '
        'mnuThunderbird
        '
        Me.mnuThunderbird.Index = 5
        Me.mnuThunderbird.Text = "Connect Thunderbird"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "-"
        '
        'mnuChooseDataFile
        '
        Me.mnuChooseDataFile.Index = 7
        Me.mnuChooseDataFile.Text = "Choose Quotes datafile"
        '
        'mnuRootHelp
        '
        Me.mnuRootHelp.Index = 3
        Me.mnuRootHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp})
        Me.mnuRootHelp.Text = "Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "Help"
        '
        'lstSignatures
        '
        Me.lstSignatures.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstSignatures.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSignatures.FormattingEnabled = True
        Me.lstSignatures.ItemHeight = 16
        Me.lstSignatures.Location = New System.Drawing.Point(3, 3)
        Me.lstSignatures.Name = "lstSignatures"
        Me.lstSignatures.Size = New System.Drawing.Size(138, 244)
        Me.lstSignatures.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstSignatures)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.HTMLSignature)
        Me.SplitContainer1.Size = New System.Drawing.Size(735, 260)
        Me.SplitContainer1.SplitterDistance = 144
        Me.SplitContainer1.TabIndex = 2
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.linkNewSignature, Me.linkInsertQuote, Me.lblChooseQuotes, Me.cmbQuotesFiles})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(738, 25)
        Me.ToolStrip.TabIndex = 3
        Me.ToolStrip.Text = "Connect"
        '
        'linkNewSignature
        '
        Me.linkNewSignature.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.linkNewSignature.IsLink = True
        Me.linkNewSignature.Name = "linkNewSignature"
        Me.linkNewSignature.Size = New System.Drawing.Size(88, 22)
        Me.linkNewSignature.Text = "New Signature"
        '
        'linkInsertQuote
        '
        Me.linkInsertQuote.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.linkInsertQuote.IsLink = True
        Me.linkInsertQuote.Name = "linkInsertQuote"
        Me.linkInsertQuote.Size = New System.Drawing.Size(78, 22)
        Me.linkInsertQuote.Text = "Insert Quote"
        '
        'lblChooseQuotes
        '
        Me.lblChooseQuotes.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lblChooseQuotes.Name = "lblChooseQuotes"
        Me.lblChooseQuotes.Size = New System.Drawing.Size(139, 22)
        Me.lblChooseQuotes.Text = "Choose Quotes Data file"
        '
        'cmbQuotesFiles
        '
        Me.cmbQuotesFiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbQuotesFiles.DropDownWidth = 90
        Me.cmbQuotesFiles.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.cmbQuotesFiles.Name = "cmbQuotesFiles"
        Me.cmbQuotesFiles.Size = New System.Drawing.Size(90, 25)
        '
        'HTMLSignature
        '
        Me.HTMLSignature.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.HTMLSignature.EnableVisualStyles = True
        Me.HTMLSignature.Font = New System.Drawing.Font("Tahoma", 9.75!)
        Me.HTMLSignature.InnerText = Nothing
        Me.HTMLSignature.Location = New System.Drawing.Point(3, 3)
        Me.HTMLSignature.Name = "HTMLSignature"
        Me.HTMLSignature.Size = New System.Drawing.Size(581, 254)
        Me.HTMLSignature.TabIndex = 0
        '
        'frmSignature
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(738, 286)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Menu = Me.MainMenu
        Me.Name = "frmSignature"
        Me.Text = "Signature"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

    Friend WithEvents MainMenu As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents HTMLSignature As Microsoft.ConsultingServices.HtmlEditor.HtmlEditorControl
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelect As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInsertQuote As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOutlookExpress As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRootHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOutlook As System.Windows.Forms.MenuItem
    Friend WithEvents mnuChooseDataFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWindowsMail As System.Windows.Forms.MenuItem
    Friend WithEvents lstSignatures As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents linkNewSignature As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblChooseQuotes As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbQuotesFiles As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents linkInsertQuote As System.Windows.Forms.ToolStripLabel
    Friend WithEvents mnuThunderbird As System.Windows.Forms.MenuItem

End Class
