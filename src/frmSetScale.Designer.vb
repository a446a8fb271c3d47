Partial Class frmSetScale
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents numPixelCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents numMilesPerPixelCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMilesWide As System.Windows.Forms.Label
    Friend WithEvents lblMilesHeight As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.numPixelCount = New System.Windows.Forms.NumericUpDown
        Me.numMilesPerPixelCount = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblMilesWide = New System.Windows.Forms.Label
        Me.lblMilesHeight = New System.Windows.Forms.Label
        CType(Me.numPixelCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numMilesPerPixelCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'numPixelCount
        '
        Me.numPixelCount.Location = New System.Drawing.Point(8, 40)
        Me.numPixelCount.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numPixelCount.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numPixelCount.Name = "numPixelCount"
        Me.numPixelCount.Size = New System.Drawing.Size(64, 20)
        Me.numPixelCount.TabIndex = 0
        Me.numPixelCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numPixelCount.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'numMilesPerPixelCount
        '
        Me.numMilesPerPixelCount.Location = New System.Drawing.Point(128, 40)
        Me.numMilesPerPixelCount.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.numMilesPerPixelCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numMilesPerPixelCount.Name = "numMilesPerPixelCount"
        Me.numMilesPerPixelCount.Size = New System.Drawing.Size(72, 20)
        Me.numMilesPerPixelCount.TabIndex = 1
        Me.numMilesPerPixelCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numMilesPerPixelCount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "pixels is"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(200, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "miles."
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(152, 128)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(64, 128)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 24)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Set the number of pixels that represent 'units'."
        '
        'lblMilesWide
        '
        Me.lblMilesWide.Location = New System.Drawing.Point(8, 72)
        Me.lblMilesWide.Name = "lblMilesWide"
        Me.lblMilesWide.Size = New System.Drawing.Size(216, 16)
        Me.lblMilesWide.TabIndex = 7
        Me.lblMilesWide.Text = "This map has a width of x 'units'."
        '
        'lblMilesHeight
        '
        Me.lblMilesHeight.Location = New System.Drawing.Point(8, 96)
        Me.lblMilesHeight.Name = "lblMilesHeight"
        Me.lblMilesHeight.Size = New System.Drawing.Size(216, 16)
        Me.lblMilesHeight.TabIndex = 8
        Me.lblMilesHeight.Text = "This map has a height of x 'units'."
        '
        'frmSetScale
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(238, 156)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMilesHeight, Me.lblMilesWide, Me.Label3, Me.btnOK, Me.btnCancel, Me.Label2, Me.Label1, Me.numMilesPerPixelCount, Me.numPixelCount})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmSetScale"
        Me.Text = "Set Map Scale"
        CType(Me.numPixelCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numMilesPerPixelCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
