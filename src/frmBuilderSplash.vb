''' <summary>
''' Splash form that draws the running assembly's version onto a new bitmap at load, shows it in the
''' picture box, and hides itself on a timer tick or a click.
''' </summary>
Public Class frmBuilderSplash

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmBuilderSplash_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim img As Image
        Dim g As Graphics
        Dim version As String

        img = New Bitmap(picMapDisplay.Width, picMapDisplay.Height)
        g = Graphics.FromImage(img)

        ' Revision is padded to four digits, so revision 7 shows as "0007".
        version = "Version: " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Major & _
            "." & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Minor & _
            "." & Format(System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Revision, "0000")

        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        ' Y comes from the form height, not the bitmap height, placing the text 40 pixels above
        ' the form's bottom.
        g.DrawString(version, Me.Font, Brushes.WhiteSmoke, 10, Me.Height - 40)
        picMapDisplay.Image = img

        ' The bitmap, now held by the picture box, keeps the drawn pixels after the Graphics is
        ' released.
        g.Dispose()

    End Sub

    Private Sub tmrGoAway_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrGoAway.Tick
        Me.Hide()
    End Sub

    Private Sub picMapDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picMapDisplay.Click
        Me.Hide()
    End Sub

End Class
