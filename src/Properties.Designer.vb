Partial Class Properties
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Required for Windows Form Designer support
    Friend WithEvents picTexture As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkCoveringFeature As System.Windows.Forms.CheckBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtShortDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents btnLoadTexture As System.Windows.Forms.Button
    Friend WithEvents cmbMoveClass As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents numDefense As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMoveCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblMT0 As System.Windows.Forms.Label
    Friend WithEvents lblMT1 As System.Windows.Forms.Label
    Friend WithEvents lblMT2 As System.Windows.Forms.Label
    Friend WithEvents lblMT5 As System.Windows.Forms.Label
    Friend WithEvents lblMT4 As System.Windows.Forms.Label
    Friend WithEvents lblMT3 As System.Windows.Forms.Label
    Friend WithEvents lblMT8 As System.Windows.Forms.Label
    Friend WithEvents lblMT7 As System.Windows.Forms.Label
    Friend WithEvents lblMT6 As System.Windows.Forms.Label
    Friend WithEvents lblMT9 As System.Windows.Forms.Label
    Friend WithEvents lblMove1 As System.Windows.Forms.Label
    Friend WithEvents lblMove2 As System.Windows.Forms.Label
    Friend WithEvents lblMove3 As System.Windows.Forms.Label
    Friend WithEvents lblMove6 As System.Windows.Forms.Label
    Friend WithEvents lblMove5 As System.Windows.Forms.Label
    Friend WithEvents lblMove4 As System.Windows.Forms.Label
    Friend WithEvents lblMove9 As System.Windows.Forms.Label
    Friend WithEvents lblMove8 As System.Windows.Forms.Label
    Friend WithEvents lblMove7 As System.Windows.Forms.Label
    Friend WithEvents lblMove10 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMT10 As System.Windows.Forms.Label
    Friend WithEvents lblMove11 As System.Windows.Forms.Label
    Friend WithEvents cboLOSText As System.Windows.Forms.ComboBox
    Friend WithEvents numLOSCost As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblElevationLevel As System.Windows.Forms.Label
    Friend WithEvents numElevation As System.Windows.Forms.NumericUpDown
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Properties))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.picTexture = New System.Windows.Forms.PictureBox
        Me.chkCoveringFeature = New System.Windows.Forms.CheckBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.txtShortDescription = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.btnLoadTexture = New System.Windows.Forms.Button
        Me.cmbMoveClass = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.numDefense = New System.Windows.Forms.NumericUpDown
        Me.numMoveCost = New System.Windows.Forms.NumericUpDown
        Me.lblMove1 = New System.Windows.Forms.Label
        Me.lblMove2 = New System.Windows.Forms.Label
        Me.lblMove3 = New System.Windows.Forms.Label
        Me.lblMove6 = New System.Windows.Forms.Label
        Me.lblMove5 = New System.Windows.Forms.Label
        Me.lblMove4 = New System.Windows.Forms.Label
        Me.lblMove9 = New System.Windows.Forms.Label
        Me.lblMove8 = New System.Windows.Forms.Label
        Me.lblMove7 = New System.Windows.Forms.Label
        Me.lblMove10 = New System.Windows.Forms.Label
        Me.lblMT0 = New System.Windows.Forms.Label
        Me.lblMT1 = New System.Windows.Forms.Label
        Me.lblMT2 = New System.Windows.Forms.Label
        Me.lblMT5 = New System.Windows.Forms.Label
        Me.lblMT4 = New System.Windows.Forms.Label
        Me.lblMT3 = New System.Windows.Forms.Label
        Me.lblMT8 = New System.Windows.Forms.Label
        Me.lblMT7 = New System.Windows.Forms.Label
        Me.lblMT6 = New System.Windows.Forms.Label
        Me.lblMT9 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblMove11 = New System.Windows.Forms.Label
        Me.lblMT10 = New System.Windows.Forms.Label
        Me.cboLOSText = New System.Windows.Forms.ComboBox
        Me.numLOSCost = New System.Windows.Forms.NumericUpDown
        Me.numElevation = New System.Windows.Forms.NumericUpDown
        Me.lblElevationLevel = New System.Windows.Forms.Label
        CType(Me.picTexture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numDefense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMoveCost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.numLOSCost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numElevation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(304, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(69, 21)
        Me.btnCancel.TabIndex = 10
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        Me.btnCancel.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(376, 480)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(69, 21)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'picTexture
        '
        Me.picTexture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTexture.Image = CType(resources.GetObject("picTexture.Image"), System.Drawing.Image)
        Me.picTexture.Location = New System.Drawing.Point(328, 23)
        Me.picTexture.Name = "picTexture"
        Me.picTexture.Size = New System.Drawing.Size(117, 121)
        Me.picTexture.TabIndex = 2
        Me.picTexture.TabStop = False
        '
        'chkCoveringFeature
        '
        Me.chkCoveringFeature.Location = New System.Drawing.Point(24, 256)
        Me.chkCoveringFeature.Name = "chkCoveringFeature"
        Me.chkCoveringFeature.Size = New System.Drawing.Size(124, 23)
        Me.chkCoveringFeature.TabIndex = 8
        Me.chkCoveringFeature.Text = "Covering Feature"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(22, 376)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(426, 91)
        Me.txtDescription.TabIndex = 6
        '
        'txtShortDescription
        '
        Me.txtShortDescription.Location = New System.Drawing.Point(22, 320)
        Me.txtShortDescription.Name = "txtShortDescription"
        Me.txtShortDescription.Size = New System.Drawing.Size(418, 20)
        Me.txtShortDescription.TabIndex = 5
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(144, 24)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(168, 20)
        Me.txtName.TabIndex = 1
        Me.txtName.Text = "Unnamed"
        '
        'btnLoadTexture
        '
        Me.btnLoadTexture.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadTexture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadTexture.Location = New System.Drawing.Point(392, 149)
        Me.btnLoadTexture.Name = "btnLoadTexture"
        Me.btnLoadTexture.Size = New System.Drawing.Size(52, 21)
        Me.btnLoadTexture.TabIndex = 7
        Me.btnLoadTexture.Text = "Load"
        Me.btnLoadTexture.UseVisualStyleBackColor = False
        '
        'cmbMoveClass
        '
        Me.cmbMoveClass.Location = New System.Drawing.Point(144, 119)
        Me.cmbMoveClass.Name = "cmbMoveClass"
        Me.cmbMoveClass.Size = New System.Drawing.Size(168, 21)
        Me.cmbMoveClass.TabIndex = 19
        Me.cmbMoveClass.Text = "Open"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Feature Name"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 20)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Defense %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(16, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 20)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Line Of Sight Modifier"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(24, 352)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 20)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Description"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(16, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 20)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Move Cost %"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(16, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Move Class"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(24, 296)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 20)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Short Description"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'numDefense
        '
        Me.numDefense.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numDefense.Location = New System.Drawing.Point(144, 48)
        Me.numDefense.Name = "numDefense"
        Me.numDefense.Size = New System.Drawing.Size(168, 20)
        Me.numDefense.TabIndex = 27
        Me.numDefense.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'numMoveCost
        '
        Me.numMoveCost.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numMoveCost.Location = New System.Drawing.Point(144, 96)
        Me.numMoveCost.Name = "numMoveCost"
        Me.numMoveCost.Size = New System.Drawing.Size(168, 20)
        Me.numMoveCost.TabIndex = 29
        Me.numMoveCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMove1
        '
        Me.lblMove1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove1.Location = New System.Drawing.Point(0, 16)
        Me.lblMove1.Name = "lblMove1"
        Me.lblMove1.Size = New System.Drawing.Size(37, 24)
        Me.lblMove1.TabIndex = 30
        Me.lblMove1.Tag = "0"
        Me.lblMove1.Text = "100%"
        Me.lblMove1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove2
        '
        Me.lblMove2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove2.Location = New System.Drawing.Point(40, 16)
        Me.lblMove2.Name = "lblMove2"
        Me.lblMove2.Size = New System.Drawing.Size(37, 24)
        Me.lblMove2.TabIndex = 31
        Me.lblMove2.Tag = "1"
        Me.lblMove2.Text = "100"
        Me.lblMove2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove3
        '
        Me.lblMove3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove3.Location = New System.Drawing.Point(80, 16)
        Me.lblMove3.Name = "lblMove3"
        Me.lblMove3.Size = New System.Drawing.Size(37, 24)
        Me.lblMove3.TabIndex = 32
        Me.lblMove3.Tag = "2"
        Me.lblMove3.Text = "100"
        Me.lblMove3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove6
        '
        Me.lblMove6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove6.Location = New System.Drawing.Point(200, 16)
        Me.lblMove6.Name = "lblMove6"
        Me.lblMove6.Size = New System.Drawing.Size(37, 24)
        Me.lblMove6.TabIndex = 35
        Me.lblMove6.Tag = "5"
        Me.lblMove6.Text = "100"
        Me.lblMove6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove5
        '
        Me.lblMove5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove5.Location = New System.Drawing.Point(160, 16)
        Me.lblMove5.Name = "lblMove5"
        Me.lblMove5.Size = New System.Drawing.Size(37, 24)
        Me.lblMove5.TabIndex = 34
        Me.lblMove5.Tag = "4"
        Me.lblMove5.Text = "100"
        Me.lblMove5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove4
        '
        Me.lblMove4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove4.Location = New System.Drawing.Point(120, 16)
        Me.lblMove4.Name = "lblMove4"
        Me.lblMove4.Size = New System.Drawing.Size(37, 24)
        Me.lblMove4.TabIndex = 33
        Me.lblMove4.Tag = "3"
        Me.lblMove4.Text = "100"
        Me.lblMove4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove9
        '
        Me.lblMove9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove9.Location = New System.Drawing.Point(320, 16)
        Me.lblMove9.Name = "lblMove9"
        Me.lblMove9.Size = New System.Drawing.Size(37, 24)
        Me.lblMove9.TabIndex = 38
        Me.lblMove9.Tag = "8"
        Me.lblMove9.Text = "100"
        Me.lblMove9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove8
        '
        Me.lblMove8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove8.Location = New System.Drawing.Point(280, 16)
        Me.lblMove8.Name = "lblMove8"
        Me.lblMove8.Size = New System.Drawing.Size(37, 24)
        Me.lblMove8.TabIndex = 37
        Me.lblMove8.Tag = "7"
        Me.lblMove8.Text = "100"
        Me.lblMove8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove7
        '
        Me.lblMove7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove7.Location = New System.Drawing.Point(240, 16)
        Me.lblMove7.Name = "lblMove7"
        Me.lblMove7.Size = New System.Drawing.Size(37, 24)
        Me.lblMove7.TabIndex = 36
        Me.lblMove7.Tag = "6"
        Me.lblMove7.Text = "100"
        Me.lblMove7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMove10
        '
        Me.lblMove10.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove10.Location = New System.Drawing.Point(360, 16)
        Me.lblMove10.Name = "lblMove10"
        Me.lblMove10.Size = New System.Drawing.Size(37, 24)
        Me.lblMove10.TabIndex = 39
        Me.lblMove10.Tag = "9"
        Me.lblMove10.Text = "100"
        Me.lblMove10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT0
        '
        Me.lblMT0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT0.Location = New System.Drawing.Point(0, 1)
        Me.lblMT0.Name = "lblMT0"
        Me.lblMT0.Size = New System.Drawing.Size(37, 16)
        Me.lblMT0.TabIndex = 40
        Me.lblMT0.Text = "Inf"
        Me.lblMT0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT1
        '
        Me.lblMT1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT1.Location = New System.Drawing.Point(40, 1)
        Me.lblMT1.Name = "lblMT1"
        Me.lblMT1.Size = New System.Drawing.Size(37, 16)
        Me.lblMT1.TabIndex = 41
        Me.lblMT1.Text = "Mch"
        Me.lblMT1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT2
        '
        Me.lblMT2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT2.Location = New System.Drawing.Point(80, 1)
        Me.lblMT2.Name = "lblMT2"
        Me.lblMT2.Size = New System.Drawing.Size(37, 16)
        Me.lblMT2.TabIndex = 42
        Me.lblMT2.Text = "Fst"
        Me.lblMT2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT5
        '
        Me.lblMT5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT5.Location = New System.Drawing.Point(200, 1)
        Me.lblMT5.Name = "lblMT5"
        Me.lblMT5.Size = New System.Drawing.Size(37, 16)
        Me.lblMT5.TabIndex = 45
        Me.lblMT5.Text = "Whl"
        Me.lblMT5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT4
        '
        Me.lblMT4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT4.Location = New System.Drawing.Point(160, 1)
        Me.lblMT4.Name = "lblMT4"
        Me.lblMT4.Size = New System.Drawing.Size(37, 16)
        Me.lblMT4.TabIndex = 44
        Me.lblMT4.Text = "Skm"
        Me.lblMT4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT3
        '
        Me.lblMT3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT3.Location = New System.Drawing.Point(120, 1)
        Me.lblMT3.Name = "lblMT3"
        Me.lblMT3.Size = New System.Drawing.Size(37, 16)
        Me.lblMT3.TabIndex = 43
        Me.lblMT3.Text = "Mnt"
        Me.lblMT3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT8
        '
        Me.lblMT8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT8.Location = New System.Drawing.Point(320, 1)
        Me.lblMT8.Name = "lblMT8"
        Me.lblMT8.Size = New System.Drawing.Size(37, 16)
        Me.lblMT8.TabIndex = 48
        Me.lblMT8.Text = "Mxd"
        Me.lblMT8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT7
        '
        Me.lblMT7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT7.Location = New System.Drawing.Point(280, 1)
        Me.lblMT7.Name = "lblMT7"
        Me.lblMT7.Size = New System.Drawing.Size(37, 16)
        Me.lblMT7.TabIndex = 47
        Me.lblMT7.Text = "Hvy"
        Me.lblMT7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT6
        '
        Me.lblMT6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT6.Location = New System.Drawing.Point(240, 1)
        Me.lblMT6.Name = "lblMT6"
        Me.lblMT6.Size = New System.Drawing.Size(37, 16)
        Me.lblMT6.TabIndex = 46
        Me.lblMT6.Text = "Trk"
        Me.lblMT6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT9
        '
        Me.lblMT9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT9.Location = New System.Drawing.Point(360, 1)
        Me.lblMT9.Name = "lblMT9"
        Me.lblMT9.Size = New System.Drawing.Size(37, 16)
        Me.lblMT9.TabIndex = 49
        Me.lblMT9.Text = "Rvr"
        Me.lblMT9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblMove11)
        Me.Panel1.Controls.Add(Me.lblMT10)
        Me.Panel1.Controls.Add(Me.lblMT5)
        Me.Panel1.Controls.Add(Me.lblMove6)
        Me.Panel1.Controls.Add(Me.lblMove5)
        Me.Panel1.Controls.Add(Me.lblMove4)
        Me.Panel1.Controls.Add(Me.lblMove3)
        Me.Panel1.Controls.Add(Me.lblMT0)
        Me.Panel1.Controls.Add(Me.lblMove1)
        Me.Panel1.Controls.Add(Me.lblMT3)
        Me.Panel1.Controls.Add(Me.lblMove2)
        Me.Panel1.Controls.Add(Me.lblMove9)
        Me.Panel1.Controls.Add(Me.lblMove8)
        Me.Panel1.Controls.Add(Me.lblMT2)
        Me.Panel1.Controls.Add(Me.lblMove10)
        Me.Panel1.Controls.Add(Me.lblMT1)
        Me.Panel1.Controls.Add(Me.lblMT8)
        Me.Panel1.Controls.Add(Me.lblMT7)
        Me.Panel1.Controls.Add(Me.lblMT6)
        Me.Panel1.Controls.Add(Me.lblMove7)
        Me.Panel1.Controls.Add(Me.lblMT9)
        Me.Panel1.Controls.Add(Me.lblMT4)
        Me.Panel1.Location = New System.Drawing.Point(8, 184)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(440, 40)
        Me.Panel1.TabIndex = 50
        '
        'lblMove11
        '
        Me.lblMove11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblMove11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMove11.Location = New System.Drawing.Point(400, 16)
        Me.lblMove11.Name = "lblMove11"
        Me.lblMove11.Size = New System.Drawing.Size(37, 24)
        Me.lblMove11.TabIndex = 50
        Me.lblMove11.Tag = "9"
        Me.lblMove11.Text = "100"
        Me.lblMove11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMT10
        '
        Me.lblMT10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMT10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMT10.Location = New System.Drawing.Point(400, 1)
        Me.lblMT10.Name = "lblMT10"
        Me.lblMT10.Size = New System.Drawing.Size(37, 16)
        Me.lblMT10.TabIndex = 51
        Me.lblMT10.Text = "Sea"
        Me.lblMT10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboLOSText
        '
        Me.cboLOSText.Items.AddRange(New Object() {"None", "Very Little", "Very Low", "Low", "Moderate", "Significant", "Considerable", "High", "Very High", "Extremely High", "Impenatrable"})
        Me.cboLOSText.Location = New System.Drawing.Point(144, 72)
        Me.cboLOSText.Name = "cboLOSText"
        Me.cboLOSText.Size = New System.Drawing.Size(168, 21)
        Me.cboLOSText.TabIndex = 51
        Me.cboLOSText.Text = "None"
        '
        'numLOSCost
        '
        Me.numLOSCost.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numLOSCost.Location = New System.Drawing.Point(144, 256)
        Me.numLOSCost.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numLOSCost.Name = "numLOSCost"
        Me.numLOSCost.Size = New System.Drawing.Size(168, 20)
        Me.numLOSCost.TabIndex = 28
        Me.numLOSCost.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numLOSCost.Visible = False
        '
        'numElevation
        '
        Me.numElevation.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numElevation.Location = New System.Drawing.Point(144, 144)
        Me.numElevation.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.numElevation.Name = "numElevation"
        Me.numElevation.Size = New System.Drawing.Size(168, 20)
        Me.numElevation.TabIndex = 53
        Me.numElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblElevationLevel
        '
        Me.lblElevationLevel.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.lblElevationLevel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblElevationLevel.Location = New System.Drawing.Point(16, 144)
        Me.lblElevationLevel.Name = "lblElevationLevel"
        Me.lblElevationLevel.Size = New System.Drawing.Size(120, 20)
        Me.lblElevationLevel.TabIndex = 52
        Me.lblElevationLevel.Text = "Elevation (0-255)"
        Me.lblElevationLevel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Properties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(456, 510)
        Me.Controls.Add(Me.numElevation)
        Me.Controls.Add(Me.lblElevationLevel)
        Me.Controls.Add(Me.cboLOSText)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.numMoveCost)
        Me.Controls.Add(Me.numLOSCost)
        Me.Controls.Add(Me.numDefense)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbMoveClass)
        Me.Controls.Add(Me.btnLoadTexture)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtShortDescription)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.chkCoveringFeature)
        Me.Controls.Add(Me.picTexture)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Properties"
        Me.Text = "Properties"
        CType(Me.picTexture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numDefense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMoveCost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.numLOSCost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numElevation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
