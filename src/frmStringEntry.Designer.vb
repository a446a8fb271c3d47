Partial Class frmStringEntry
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
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtString As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cldColors As System.Windows.Forms.ColorDialog
    Friend WithEvents lblLabelForeColor As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLabelBackColor As System.Windows.Forms.LinkLabel
    Friend WithEvents lblClickToChange As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmStringEntry))
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.txtString = New System.Windows.Forms.TextBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.cldColors = New System.Windows.Forms.ColorDialog
        Me.lblLabelForeColor = New System.Windows.Forms.LinkLabel
        Me.lblLabelBackColor = New System.Windows.Forms.LinkLabel
        Me.lblClickToChange = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(320, 56)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(240, 56)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'txtString
        '
        Me.txtString.Location = New System.Drawing.Point(8, 24)
        Me.txtString.Name = "txtString"
        Me.txtString.Size = New System.Drawing.Size(384, 20)
        Me.txtString.TabIndex = 0
        Me.txtString.Text = "Label"
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(8, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(384, 16)
        Me.lblTitle.TabIndex = 3
        Me.lblTitle.Text = "Enter a value"
        '
        'lblLabelForeColor
        '
        Me.lblLabelForeColor.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.lblLabelForeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelForeColor.LinkColor = System.Drawing.Color.Black
        Me.lblLabelForeColor.Location = New System.Drawing.Point(8, 48)
        Me.lblLabelForeColor.Name = "lblLabelForeColor"
        Me.lblLabelForeColor.Size = New System.Drawing.Size(104, 16)
        Me.lblLabelForeColor.TabIndex = 4
        Me.lblLabelForeColor.TabStop = True
        Me.lblLabelForeColor.Text = "Label Text Color"
        '
        'lblLabelBackColor
        '
        Me.lblLabelBackColor.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.lblLabelBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabelBackColor.LinkColor = System.Drawing.Color.Black
        Me.lblLabelBackColor.Location = New System.Drawing.Point(8, 67)
        Me.lblLabelBackColor.Name = "lblLabelBackColor"
        Me.lblLabelBackColor.Size = New System.Drawing.Size(104, 16)
        Me.lblLabelBackColor.TabIndex = 5
        Me.lblLabelBackColor.TabStop = True
        Me.lblLabelBackColor.Text = "Label Background"
        '
        'lblClickToChange
        '
        Me.lblClickToChange.Location = New System.Drawing.Point(118, 59)
        Me.lblClickToChange.Name = "lblClickToChange"
        Me.lblClickToChange.Size = New System.Drawing.Size(88, 16)
        Me.lblClickToChange.TabIndex = 6
        Me.lblClickToChange.Text = "Click To Change"
        '
        'frmStringEntry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(400, 86)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblClickToChange, Me.lblLabelBackColor, Me.lblLabelForeColor, Me.lblTitle, Me.txtString, Me.btnOK, Me.btnCancel})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmStringEntry"
        Me.Text = "Text Value"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
