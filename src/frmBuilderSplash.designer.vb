Partial Class frmBuilderSplash
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents picMapDisplay As System.Windows.Forms.PictureBox
    Friend WithEvents tmrGoAway As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmBuilderSplash))
        Me.picMapDisplay = New System.Windows.Forms.PictureBox
        Me.tmrGoAway = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'picMapDisplay
        '
        Me.picMapDisplay.BackgroundImage = CType(resources.GetObject("picMapDisplay.BackgroundImage"), System.Drawing.Bitmap)
        Me.picMapDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picMapDisplay.Name = "picMapDisplay"
        Me.picMapDisplay.Size = New System.Drawing.Size(644, 484)
        Me.picMapDisplay.TabIndex = 0
        Me.picMapDisplay.TabStop = False
        '
        'tmrGoAway
        '
        Me.tmrGoAway.Enabled = True
        Me.tmrGoAway.Interval = 8000
        '
        'frmBuilderSplash
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(10, 22)
        Me.ClientSize = New System.Drawing.Size(642, 482)
        Me.ControlBox = False
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.picMapDisplay})
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmBuilderSplash"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub
End Class
