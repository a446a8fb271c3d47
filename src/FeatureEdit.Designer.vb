Partial Public Class FeatureEdit
    Inherits System.Windows.Forms.UserControl

	'UserControl overrides dispose to clean up the component list.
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	Friend WithEvents btnEditFeature As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFeature As System.Windows.Forms.Button
    Friend WithEvents btnAddFeature As System.Windows.Forms.Button
    Friend WithEvents lstFeatures As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents picTexture As System.Windows.Forms.PictureBox
    Friend WithEvents tvwProperties As System.Windows.Forms.TreeView
    Friend WithEvents btnLoadTexture As System.Windows.Forms.Button
    Friend WithEvents imlTreeviewImages As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FeatureEdit))
        Me.picTexture = New System.Windows.Forms.PictureBox
        Me.btnEditFeature = New System.Windows.Forms.Button
        Me.tvwProperties = New System.Windows.Forms.TreeView
        Me.imlTreeviewImages = New System.Windows.Forms.ImageList(Me.components)
        Me.btnRemoveFeature = New System.Windows.Forms.Button
        Me.btnAddFeature = New System.Windows.Forms.Button
        Me.lstFeatures = New System.Windows.Forms.ListBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnLoadTexture = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'picTexture
        '
        Me.picTexture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTexture.Location = New System.Drawing.Point(120, 0)
        Me.picTexture.Name = "picTexture"
        Me.picTexture.Size = New System.Drawing.Size(100, 98)
        Me.picTexture.TabIndex = 14
        Me.picTexture.TabStop = False
        '
        'btnEditFeature
        '
        Me.btnEditFeature.BackColor = System.Drawing.SystemColors.Control
        Me.btnEditFeature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEditFeature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnEditFeature.Location = New System.Drawing.Point(144, 136)
        Me.btnEditFeature.Name = "btnEditFeature"
        Me.btnEditFeature.Size = New System.Drawing.Size(77, 29)
        Me.btnEditFeature.TabIndex = 13
        Me.btnEditFeature.Text = "Edit"
        '
        'tvwProperties
        '
        Me.tvwProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvwProperties.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwProperties.ImageList = Me.imlTreeviewImages
        Me.tvwProperties.Location = New System.Drawing.Point(0, 176)
        Me.tvwProperties.Name = "tvwProperties"
        Me.tvwProperties.ShowLines = False
        Me.tvwProperties.ShowPlusMinus = False
        Me.tvwProperties.ShowRootLines = False
        Me.tvwProperties.Size = New System.Drawing.Size(219, 216)
        Me.tvwProperties.TabIndex = 12
        '
        'imlTreeviewImages
        '
        Me.imlTreeviewImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlTreeviewImages.ImageStream = CType(resources.GetObject("imlTreeviewImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTreeviewImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnRemoveFeature
        '
        Me.btnRemoveFeature.BackColor = System.Drawing.SystemColors.Control
        Me.btnRemoveFeature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveFeature.Location = New System.Drawing.Point(64, 136)
        Me.btnRemoveFeature.Name = "btnRemoveFeature"
        Me.btnRemoveFeature.Size = New System.Drawing.Size(72, 29)
        Me.btnRemoveFeature.TabIndex = 11
        Me.btnRemoveFeature.Text = "Remove"
        '
        'btnAddFeature
        '
        Me.btnAddFeature.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddFeature.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAddFeature.Location = New System.Drawing.Point(0, 136)
        Me.btnAddFeature.Name = "btnAddFeature"
        Me.btnAddFeature.Size = New System.Drawing.Size(60, 29)
        Me.btnAddFeature.TabIndex = 10
        Me.btnAddFeature.Text = "Add"
        '
        'lstFeatures
        '
        Me.lstFeatures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lstFeatures.Location = New System.Drawing.Point(0, 0)
        Me.lstFeatures.Name = "lstFeatures"
        Me.lstFeatures.ScrollAlwaysVisible = True
        Me.lstFeatures.Size = New System.Drawing.Size(110, 132)
        Me.lstFeatures.TabIndex = 9
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnLoadTexture)
        Me.Panel1.Controls.Add(Me.btnEditFeature)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(224, 408)
        Me.Panel1.TabIndex = 15
        '
        'btnLoadTexture
        '
        Me.btnLoadTexture.BackColor = System.Drawing.SystemColors.Control
        Me.btnLoadTexture.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadTexture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLoadTexture.Location = New System.Drawing.Point(120, 104)
        Me.btnLoadTexture.Name = "btnLoadTexture"
        Me.btnLoadTexture.Size = New System.Drawing.Size(101, 24)
        Me.btnLoadTexture.TabIndex = 14
        Me.btnLoadTexture.Text = "New Texture"
        '
        'FeatureEdit
        '
        Me.Controls.Add(Me.picTexture)
        Me.Controls.Add(Me.tvwProperties)
        Me.Controls.Add(Me.btnRemoveFeature)
        Me.Controls.Add(Me.btnAddFeature)
        Me.Controls.Add(Me.lstFeatures)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FeatureEdit"
        Me.Size = New System.Drawing.Size(224, 408)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
