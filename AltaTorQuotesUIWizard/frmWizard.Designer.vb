<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWizard
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWizard))
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.chkLbl1 = New System.Windows.Forms.CheckBox
        Me.chkLbl2 = New System.Windows.Forms.CheckBox
        Me.chkLbl3 = New System.Windows.Forms.CheckBox
        Me.chkLbl4 = New System.Windows.Forms.CheckBox
        Me.chkLbl5 = New System.Windows.Forms.CheckBox
        Me.chkLbl6 = New System.Windows.Forms.CheckBox
        Me.lblHeader = New System.Windows.Forms.Label
        Me.lblDescription = New System.Windows.Forms.Label
        Me.lblUp = New System.Windows.Forms.Label
        Me.lblDown = New System.Windows.Forms.Label
        Me.lblNext = New System.Windows.Forms.Label
        Me.lblBack = New System.Windows.Forms.Label
        Me.lblSave = New System.Windows.Forms.Label
        Me.rdLbl1 = New System.Windows.Forms.RadioButton
        Me.rdLbl2 = New System.Windows.Forms.RadioButton
        Me.rdLbl3 = New System.Windows.Forms.RadioButton
        Me.rdLbl4 = New System.Windows.Forms.RadioButton
        Me.rdLbl5 = New System.Windows.Forms.RadioButton
        Me.rdLbl6 = New System.Windows.Forms.RadioButton
        Me.lblExit = New System.Windows.Forms.Label
        Me.lblNav = New System.Windows.Forms.Label
        Me.lblBullet1 = New System.Windows.Forms.Label
        Me.lblBullet2 = New System.Windows.Forms.Label
        Me.lblBullet3 = New System.Windows.Forms.Label
        Me.lblBullet4 = New System.Windows.Forms.Label
        Me.lblBullet5 = New System.Windows.Forms.Label
        Me.lblBullet6 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.ForeColor = System.Drawing.Color.White
        Me.lbl1.Location = New System.Drawing.Point(254, 101)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(275, 28)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "Label1"
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.White
        Me.lbl2.Location = New System.Drawing.Point(254, 130)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(275, 28)
        Me.lbl2.TabIndex = 1
        Me.lbl2.Text = "Label2"
        '
        'lbl3
        '
        Me.lbl3.BackColor = System.Drawing.Color.Transparent
        Me.lbl3.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.ForeColor = System.Drawing.Color.White
        Me.lbl3.Location = New System.Drawing.Point(254, 159)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(275, 28)
        Me.lbl3.TabIndex = 2
        Me.lbl3.Text = "Label3"
        '
        'lbl4
        '
        Me.lbl4.BackColor = System.Drawing.Color.Transparent
        Me.lbl4.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl4.ForeColor = System.Drawing.Color.White
        Me.lbl4.Location = New System.Drawing.Point(254, 188)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(275, 28)
        Me.lbl4.TabIndex = 3
        Me.lbl4.Text = "Label4"
        '
        'lbl5
        '
        Me.lbl5.BackColor = System.Drawing.Color.Transparent
        Me.lbl5.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl5.ForeColor = System.Drawing.Color.White
        Me.lbl5.Location = New System.Drawing.Point(254, 217)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(275, 28)
        Me.lbl5.TabIndex = 4
        Me.lbl5.Text = "Label5"
        '
        'lbl6
        '
        Me.lbl6.BackColor = System.Drawing.Color.Transparent
        Me.lbl6.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl6.ForeColor = System.Drawing.Color.White
        Me.lbl6.Location = New System.Drawing.Point(254, 246)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(275, 28)
        Me.lbl6.TabIndex = 5
        Me.lbl6.Text = "Label6"
        '
        'chkLbl1
        '
        Me.chkLbl1.BackColor = System.Drawing.Color.Transparent
        Me.chkLbl1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLbl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.chkLbl1.Location = New System.Drawing.Point(224, 101)
        Me.chkLbl1.Name = "chkLbl1"
        Me.chkLbl1.Size = New System.Drawing.Size(28, 28)
        Me.chkLbl1.TabIndex = 1
        Me.chkLbl1.UseVisualStyleBackColor = False
        '
        'chkLbl2
        '
        Me.chkLbl2.BackColor = System.Drawing.Color.Transparent
        Me.chkLbl2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLbl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.chkLbl2.Location = New System.Drawing.Point(224, 130)
        Me.chkLbl2.Name = "chkLbl2"
        Me.chkLbl2.Size = New System.Drawing.Size(28, 28)
        Me.chkLbl2.TabIndex = 2
        Me.chkLbl2.UseVisualStyleBackColor = False
        '
        'chkLbl3
        '
        Me.chkLbl3.BackColor = System.Drawing.Color.Transparent
        Me.chkLbl3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLbl3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.chkLbl3.Location = New System.Drawing.Point(224, 159)
        Me.chkLbl3.Name = "chkLbl3"
        Me.chkLbl3.Size = New System.Drawing.Size(28, 28)
        Me.chkLbl3.TabIndex = 3
        Me.chkLbl3.UseVisualStyleBackColor = False
        '
        'chkLbl4
        '
        Me.chkLbl4.BackColor = System.Drawing.Color.Transparent
        Me.chkLbl4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLbl4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.chkLbl4.Location = New System.Drawing.Point(224, 188)
        Me.chkLbl4.Name = "chkLbl4"
        Me.chkLbl4.Size = New System.Drawing.Size(28, 28)
        Me.chkLbl4.TabIndex = 4
        Me.chkLbl4.UseVisualStyleBackColor = False
        '
        'chkLbl5
        '
        Me.chkLbl5.BackColor = System.Drawing.Color.Transparent
        Me.chkLbl5.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLbl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLbl5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.chkLbl5.Location = New System.Drawing.Point(224, 217)
        Me.chkLbl5.Name = "chkLbl5"
        Me.chkLbl5.Size = New System.Drawing.Size(28, 28)
        Me.chkLbl5.TabIndex = 5
        Me.chkLbl5.UseVisualStyleBackColor = False
        '
        'chkLbl6
        '
        Me.chkLbl6.BackColor = System.Drawing.Color.Transparent
        Me.chkLbl6.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkLbl6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkLbl6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.chkLbl6.Location = New System.Drawing.Point(224, 246)
        Me.chkLbl6.Name = "chkLbl6"
        Me.chkLbl6.Size = New System.Drawing.Size(28, 28)
        Me.chkLbl6.TabIndex = 6
        Me.chkLbl6.UseVisualStyleBackColor = False
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Trebuchet MS", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.White
        Me.lblHeader.Location = New System.Drawing.Point(218, 24)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(344, 48)
        Me.lblHeader.TabIndex = 12
        Me.lblHeader.Text = "Interval"
        '
        'lblDescription
        '
        Me.lblDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblDescription.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescription.ForeColor = System.Drawing.Color.White
        Me.lblDescription.Location = New System.Drawing.Point(224, 69)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(336, 27)
        Me.lblDescription.TabIndex = 13
        Me.lblDescription.Text = "bla bla bla bla blabla blabla bla blabla blabla "
        '
        'lblUp
        '
        Me.lblUp.BackColor = System.Drawing.Color.Transparent
        Me.lblUp.Font = New System.Drawing.Font("Trebuchet MS", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUp.ForeColor = System.Drawing.Color.White
        Me.lblUp.Image = CType(resources.GetObject("lblUp.Image"), System.Drawing.Image)
        Me.lblUp.Location = New System.Drawing.Point(536, 104)
        Me.lblUp.Name = "lblUp"
        Me.lblUp.Size = New System.Drawing.Size(20, 16)
        Me.lblUp.TabIndex = 14
        '
        'lblDown
        '
        Me.lblDown.BackColor = System.Drawing.Color.Transparent
        Me.lblDown.Font = New System.Drawing.Font("Trebuchet MS", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDown.ForeColor = System.Drawing.Color.White
        Me.lblDown.Image = CType(resources.GetObject("lblDown.Image"), System.Drawing.Image)
        Me.lblDown.Location = New System.Drawing.Point(532, 243)
        Me.lblDown.Name = "lblDown"
        Me.lblDown.Size = New System.Drawing.Size(32, 32)
        Me.lblDown.TabIndex = 15
        '
        'lblNext
        '
        Me.lblNext.BackColor = System.Drawing.Color.Transparent
        Me.lblNext.Font = New System.Drawing.Font("Trebuchet MS", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNext.ForeColor = System.Drawing.Color.White
        Me.lblNext.Image = CType(resources.GetObject("lblNext.Image"), System.Drawing.Image)
        Me.lblNext.Location = New System.Drawing.Point(528, 286)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(40, 32)
        Me.lblNext.TabIndex = 16
        '
        'lblBack
        '
        Me.lblBack.BackColor = System.Drawing.Color.Transparent
        Me.lblBack.Font = New System.Drawing.Font("Trebuchet MS", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBack.ForeColor = System.Drawing.Color.White
        Me.lblBack.Image = CType(resources.GetObject("lblBack.Image"), System.Drawing.Image)
        Me.lblBack.Location = New System.Drawing.Point(432, 286)
        Me.lblBack.Name = "lblBack"
        Me.lblBack.Size = New System.Drawing.Size(40, 32)
        Me.lblBack.TabIndex = 17
        '
        'lblSave
        '
        Me.lblSave.BackColor = System.Drawing.Color.Transparent
        Me.lblSave.Font = New System.Drawing.Font("Trebuchet MS", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSave.ForeColor = System.Drawing.Color.White
        Me.lblSave.Image = CType(resources.GetObject("lblSave.Image"), System.Drawing.Image)
        Me.lblSave.Location = New System.Drawing.Point(384, 289)
        Me.lblSave.Name = "lblSave"
        Me.lblSave.Size = New System.Drawing.Size(56, 28)
        Me.lblSave.TabIndex = 20
        '
        'rdLbl1
        '
        Me.rdLbl1.BackColor = System.Drawing.Color.Transparent
        Me.rdLbl1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdLbl1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.rdLbl1.Location = New System.Drawing.Point(224, 101)
        Me.rdLbl1.Name = "rdLbl1"
        Me.rdLbl1.Size = New System.Drawing.Size(28, 28)
        Me.rdLbl1.TabIndex = 1
        Me.rdLbl1.Tag = "1"
        Me.rdLbl1.UseVisualStyleBackColor = False
        '
        'rdLbl2
        '
        Me.rdLbl2.BackColor = System.Drawing.Color.Transparent
        Me.rdLbl2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdLbl2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.rdLbl2.Location = New System.Drawing.Point(224, 130)
        Me.rdLbl2.Name = "rdLbl2"
        Me.rdLbl2.Size = New System.Drawing.Size(28, 28)
        Me.rdLbl2.TabIndex = 2
        Me.rdLbl2.Tag = "2"
        Me.rdLbl2.UseVisualStyleBackColor = False
        '
        'rdLbl3
        '
        Me.rdLbl3.BackColor = System.Drawing.Color.Transparent
        Me.rdLbl3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdLbl3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.rdLbl3.Location = New System.Drawing.Point(224, 159)
        Me.rdLbl3.Name = "rdLbl3"
        Me.rdLbl3.Size = New System.Drawing.Size(28, 28)
        Me.rdLbl3.TabIndex = 3
        Me.rdLbl3.Tag = "3"
        Me.rdLbl3.UseVisualStyleBackColor = False
        '
        'rdLbl4
        '
        Me.rdLbl4.BackColor = System.Drawing.Color.Transparent
        Me.rdLbl4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdLbl4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.rdLbl4.Location = New System.Drawing.Point(224, 188)
        Me.rdLbl4.Name = "rdLbl4"
        Me.rdLbl4.Size = New System.Drawing.Size(28, 28)
        Me.rdLbl4.TabIndex = 4
        Me.rdLbl4.Tag = "4"
        Me.rdLbl4.UseVisualStyleBackColor = False
        '
        'rdLbl5
        '
        Me.rdLbl5.BackColor = System.Drawing.Color.Transparent
        Me.rdLbl5.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdLbl5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdLbl5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.rdLbl5.Location = New System.Drawing.Point(224, 217)
        Me.rdLbl5.Name = "rdLbl5"
        Me.rdLbl5.Size = New System.Drawing.Size(28, 28)
        Me.rdLbl5.TabIndex = 5
        Me.rdLbl5.Tag = "5"
        Me.rdLbl5.UseVisualStyleBackColor = False
        '
        'rdLbl6
        '
        Me.rdLbl6.BackColor = System.Drawing.Color.Transparent
        Me.rdLbl6.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdLbl6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdLbl6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(19, Byte), Integer), CType(CType(18, Byte), Integer), CType(CType(88, Byte), Integer))
        Me.rdLbl6.Location = New System.Drawing.Point(224, 246)
        Me.rdLbl6.Name = "rdLbl6"
        Me.rdLbl6.Size = New System.Drawing.Size(28, 28)
        Me.rdLbl6.TabIndex = 6
        Me.rdLbl6.Tag = "6"
        Me.rdLbl6.UseVisualStyleBackColor = False
        '
        'lblExit
        '
        Me.lblExit.BackColor = System.Drawing.Color.Transparent
        Me.lblExit.Location = New System.Drawing.Point(576, 8)
        Me.lblExit.Name = "lblExit"
        Me.lblExit.Size = New System.Drawing.Size(24, 32)
        Me.lblExit.TabIndex = 27
        '
        'lblNav
        '
        Me.lblNav.BackColor = System.Drawing.Color.Transparent
        Me.lblNav.Font = New System.Drawing.Font("Trebuchet MS", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNav.ForeColor = System.Drawing.Color.White
        Me.lblNav.Location = New System.Drawing.Point(465, 291)
        Me.lblNav.Name = "lblNav"
        Me.lblNav.Size = New System.Drawing.Size(71, 24)
        Me.lblNav.TabIndex = 28
        Me.lblNav.Text = "10 / 10"
        Me.lblNav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBullet1
        '
        Me.lblBullet1.BackColor = System.Drawing.Color.Transparent
        Me.lblBullet1.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBullet1.ForeColor = System.Drawing.Color.White
        Me.lblBullet1.Image = CType(resources.GetObject("lblBullet1.Image"), System.Drawing.Image)
        Me.lblBullet1.Location = New System.Drawing.Point(232, 108)
        Me.lblBullet1.Name = "lblBullet1"
        Me.lblBullet1.Size = New System.Drawing.Size(12, 12)
        Me.lblBullet1.TabIndex = 29
        '
        'lblBullet2
        '
        Me.lblBullet2.BackColor = System.Drawing.Color.Transparent
        Me.lblBullet2.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBullet2.ForeColor = System.Drawing.Color.White
        Me.lblBullet2.Image = CType(resources.GetObject("lblBullet2.Image"), System.Drawing.Image)
        Me.lblBullet2.Location = New System.Drawing.Point(232, 137)
        Me.lblBullet2.Name = "lblBullet2"
        Me.lblBullet2.Size = New System.Drawing.Size(12, 12)
        Me.lblBullet2.TabIndex = 30
        '
        'lblBullet3
        '
        Me.lblBullet3.BackColor = System.Drawing.Color.Transparent
        Me.lblBullet3.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBullet3.ForeColor = System.Drawing.Color.White
        Me.lblBullet3.Image = CType(resources.GetObject("lblBullet3.Image"), System.Drawing.Image)
        Me.lblBullet3.Location = New System.Drawing.Point(232, 166)
        Me.lblBullet3.Name = "lblBullet3"
        Me.lblBullet3.Size = New System.Drawing.Size(12, 12)
        Me.lblBullet3.TabIndex = 31
        '
        'lblBullet4
        '
        Me.lblBullet4.BackColor = System.Drawing.Color.Transparent
        Me.lblBullet4.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBullet4.ForeColor = System.Drawing.Color.White
        Me.lblBullet4.Image = CType(resources.GetObject("lblBullet4.Image"), System.Drawing.Image)
        Me.lblBullet4.Location = New System.Drawing.Point(232, 195)
        Me.lblBullet4.Name = "lblBullet4"
        Me.lblBullet4.Size = New System.Drawing.Size(12, 12)
        Me.lblBullet4.TabIndex = 32
        '
        'lblBullet5
        '
        Me.lblBullet5.BackColor = System.Drawing.Color.Transparent
        Me.lblBullet5.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBullet5.ForeColor = System.Drawing.Color.White
        Me.lblBullet5.Image = CType(resources.GetObject("lblBullet5.Image"), System.Drawing.Image)
        Me.lblBullet5.Location = New System.Drawing.Point(232, 224)
        Me.lblBullet5.Name = "lblBullet5"
        Me.lblBullet5.Size = New System.Drawing.Size(12, 12)
        Me.lblBullet5.TabIndex = 33
        '
        'lblBullet6
        '
        Me.lblBullet6.BackColor = System.Drawing.Color.Transparent
        Me.lblBullet6.Font = New System.Drawing.Font("Trebuchet MS", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBullet6.ForeColor = System.Drawing.Color.White
        Me.lblBullet6.Image = CType(resources.GetObject("lblBullet6.Image"), System.Drawing.Image)
        Me.lblBullet6.Location = New System.Drawing.Point(232, 253)
        Me.lblBullet6.Name = "lblBullet6"
        Me.lblBullet6.Size = New System.Drawing.Size(12, 12)
        Me.lblBullet6.TabIndex = 34
        '
        'frmWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(600, 342)
        Me.Controls.Add(Me.lblBullet6)
        Me.Controls.Add(Me.lblBullet5)
        Me.Controls.Add(Me.lblBullet4)
        Me.Controls.Add(Me.lblBullet3)
        Me.Controls.Add(Me.lblBullet2)
        Me.Controls.Add(Me.lblBullet1)
        Me.Controls.Add(Me.lblNav)
        Me.Controls.Add(Me.lblExit)
        Me.Controls.Add(Me.rdLbl6)
        Me.Controls.Add(Me.rdLbl5)
        Me.Controls.Add(Me.rdLbl4)
        Me.Controls.Add(Me.rdLbl3)
        Me.Controls.Add(Me.rdLbl2)
        Me.Controls.Add(Me.rdLbl1)
        Me.Controls.Add(Me.lblSave)
        Me.Controls.Add(Me.lblBack)
        Me.Controls.Add(Me.lblNext)
        Me.Controls.Add(Me.lblDown)
        Me.Controls.Add(Me.lblUp)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.lblHeader)
        Me.Controls.Add(Me.chkLbl6)
        Me.Controls.Add(Me.chkLbl5)
        Me.Controls.Add(Me.chkLbl4)
        Me.Controls.Add(Me.chkLbl3)
        Me.Controls.Add(Me.chkLbl2)
        Me.Controls.Add(Me.chkLbl1)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmWizard"
        Me.ResumeLayout(False)

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblUp As System.Windows.Forms.Label
    Friend WithEvents lblDown As System.Windows.Forms.Label
    Friend WithEvents lblNext As System.Windows.Forms.Label
    Friend WithEvents chkLbl1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLbl2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLbl3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLbl4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLbl5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkLbl6 As System.Windows.Forms.CheckBox
    Friend WithEvents lblBack As System.Windows.Forms.Label
    Friend WithEvents lblSave As System.Windows.Forms.Label
    Friend WithEvents rdLbl1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLbl2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLbl3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLbl4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLbl5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdLbl6 As System.Windows.Forms.RadioButton
    Friend WithEvents lblExit As System.Windows.Forms.Label
    Friend WithEvents lblNav As System.Windows.Forms.Label
    Friend WithEvents lblBullet1 As System.Windows.Forms.Label
    Friend WithEvents lblBullet2 As System.Windows.Forms.Label
    Friend WithEvents lblBullet3 As System.Windows.Forms.Label
    Friend WithEvents lblBullet4 As System.Windows.Forms.Label
    Friend WithEvents lblBullet5 As System.Windows.Forms.Label
    Friend WithEvents lblBullet6 As System.Windows.Forms.Label
#End Region
End Class
