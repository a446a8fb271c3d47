' Lets the user set a map scale as a pixel count and a number of units per that many pixels,
' showing the map's resulting width and height in those units. The constructor loads the scale
' into two numeric controls, stores the map's pixel size and unit name, then computes the labels.
' Any change or focus on either control recomputes them through TotalSize. OK copies the controls
' into PixelCount and MilesPerPixelCount, and Cancel sets Cancelled, for the caller to read after
' closing.
Imports FMPLib01

Public Class frmSetScale

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " frmSetScale "

    Private mapWidth, mapHeight As Integer
    ''' <summary>
    ''' These are filled from the controls only when OK is clicked; otherwise they keep zero or
    ''' whatever the caller set through the properties.
    ''' </summary>
    Private m_PixelCount, m_MilesPerPixelCount As Integer
    Private m_Cancelled As Boolean = False
    Private _unitname As String

    Public Sub New(ByRef MapScale As FMPLib01.FMPScale, ByVal fmpWidth As Integer, ByVal fmpHeight As Integer, ByVal unitname As String)
        Me.New()

        Try
            numPixelCount.Value = MapScale.PixelCount
            numMilesPerPixelCount.Value = MapScale.MilesPerPixelCount
            _unitname = unitname
            mapWidth = fmpWidth
            mapHeight = fmpHeight
            ' This call is needed because setting the control values above can raise ValueChanged
            ' before the map size and unit name are stored, which leaves labels built from zero
            ' sizes.
            TotalSize()
        Catch ex As Exception
            HandleException("frmSetScale", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Converts pixels to units: a map 800 pixels wide at 5 units per 100 pixels gives 800 / 100 *
    ''' 5 = 40, and the Decimal result is rounded to Integer on assignment.
    ''' </summary>
    Private Sub TotalSize()
        Dim width, height As Integer
        width = (CDec(mapWidth) / numPixelCount.Value) * numMilesPerPixelCount.Value
        height = (CDec(mapHeight) / numPixelCount.Value) * numMilesPerPixelCount.Value
        lblMilesWide.Text = "This map is " & width & " " & _unitname & " wide."
        lblMilesHeight.Text = "This map has a height of " & height & " " & _unitname & "."
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_PixelCount = numPixelCount.Value
        m_MilesPerPixelCount = numMilesPerPixelCount.Value
        Me.Close()
    End Sub

    Property PixelCount() As Integer
        Get
            Return m_PixelCount
        End Get
        Set(ByVal Value As Integer)
            m_PixelCount = Value
        End Set
    End Property

    Property MilesPerPixelCount() As Integer
        Get
            Return m_MilesPerPixelCount
        End Get
        Set(ByVal Value As Integer)
            m_MilesPerPixelCount = Value
        End Set
    End Property

    ''' <summary>
    ''' Closing the window without either button leaves this False.
    ''' </summary>
    ReadOnly Property Cancelled() As Boolean
        Get
            Return m_Cancelled
        End Get
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_Cancelled = True
        Me.Close()
    End Sub

    Private Sub numPixelCount_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPixelCount.ValueChanged
        TotalSize()
    End Sub

    Private Sub numMilesPerPixelCount_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMilesPerPixelCount.ValueChanged
        TotalSize()
    End Sub

    Private Sub numPixelCount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles numPixelCount.Enter
        TotalSize()
    End Sub

    Private Sub numMilesPerPixelCount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMilesPerPixelCount.Enter
        TotalSize()
    End Sub

#End Region

End Class
