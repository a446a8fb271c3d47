Imports System.Drawing.Drawing2D

''' <summary>
''' Shows a FlexMap: RedrawMap renders FMPData into a picture the size of the map, with its roads,
''' bridges, labels, scale and grid, on the display; paths, vertices and lines being edited are drawn
''' straight onto the display.
''' </summary>
Public Class FlexMapViewerC
    Inherits System.Windows.Forms.UserControl

    Protected WithEvents picDisplay As New PictureBox
    Protected WithEvents tmrGeneral As New System.Windows.Forms.Timer

    ' Placeholder art for the four kinds of bridge.
    Protected picTempBridge As New PictureBox
    Protected picSmallBridge As New PictureBox
    Protected picBridge As New PictureBox
    Protected picHeavyBridge As New PictureBox

    Protected FMP As FlexMapData
    ''' <summary>
    ''' True once RedrawMap has made the first picture, which BMP then holds.
    ''' </summary>
    Protected Rendered_b As Boolean
    Protected BMP As Bitmap

    Public Event MapScroll()
    Public Event EnterPressed()
    Public Event BackspacePressed()

    Public Property ZoomFactor As Single = 1
    Public Property OffSetX As Integer
    Public Property OffSetY As Integer
    Public Property ShowPaths As Boolean
    Public Property ShowLabels As Boolean
    Public Property ShowScale As Boolean
    Public Property ShowGrid As Boolean
    Public Property Topographic As Boolean
    Public Property VertexSize As Short = 3
    Public Property VertexColor As Color = Color.AntiqueWhite
    Public Property FeaturePathOutlineColor As Color = Color.Yellow
    Public Property LabelSize As Single = 16
    Public Property LabelColor As Color = Color.Yellow
    Public Property SelectedBridge As FlexMapData.Bridge

    Public Sub New()
        picTempBridge.Image = BlankBridge()
        picSmallBridge.Image = BlankBridge()
        picBridge.Image = BlankBridge()
        picHeavyBridge.Image = BlankBridge()
        AutoScroll = True
        Controls.Add(picDisplay)
    End Sub

    ''' <summary>
    ''' A plain white 24 by 12 bridge with a black edge, standing in for the bridge art.
    ''' </summary>
    Private Shared Function BlankBridge() As Bitmap
        Dim bm As New Bitmap(24, 12)
        Dim g As Graphics = Graphics.FromImage(bm)
        g.Clear(Color.White)
        g.DrawRectangle(Pens.Black, 0, 0, bm.Width - 1, bm.Height - 1)
        g.Dispose()
        Return bm
    End Function

    Public Property FMPData() As FlexMapData
        Get
            Return FMP
        End Get
        Set(ByVal value As FlexMapData)
            FMP = value
        End Set
    End Property

    ''' <summary>
    ''' The last rendered picture of the map, at the map's size.
    ''' </summary>
    Public ReadOnly Property MapBitmap() As Bitmap
        Get
            Return BMP
        End Get
    End Property

    ''' <summary>
    ''' Setting False drops the selected bridge and redraws the map without its highlight.
    ''' </summary>
    Public Property BridgeSelected() As Boolean
        Get
            Return SelectedBridge IsNot Nothing
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                SelectedBridge = Nothing
                RedrawMap()
            End If
        End Set
    End Property

    Public Sub OpenMap(ByVal fileName As String)
        FMP = FlexMapData.LoadMap(fileName)
    End Sub

    ''' <summary>
    ''' Renders the map again; a map without a size has nothing to render.
    ''' </summary>
    Public Sub RedrawMap()
        If FMP Is Nothing OrElse FMP.Width <= 0 OrElse FMP.Height <= 0 Then Exit Sub
        If BMP Is Nothing Then BMP = New Bitmap(FMP.Width, FMP.Height)
        picDisplay.Size = New Size(FMP.Width, FMP.Height)
        Rendered_b = True
        RenderToDisplay()
    End Sub

    ''' <summary>
    ''' Puts the display back at the map's origin and redraws.
    ''' </summary>
    Public Sub ResetPosition()
        picDisplay.Location = New Point(0, 0)
        OffSetX = 0
        OffSetY = 0
        RedrawMap()
    End Sub

    Public Overridable Sub RenderToDisplay()
        If FMP Is Nothing OrElse Not Rendered_b Then Exit Sub
        Dim picture As New Bitmap(FMP.Width, FMP.Height)
        Dim g As Graphics = Graphics.FromImage(picture)
        FMP.Render(g, g.VisibleClipBounds, ShowPaths, ShowPaths, ZoomFactor, ZoomFactor, 0, 0, True, True, Topographic)
        DrawRoads(g)
        DrawBridges(g)
        DrawLabels(g)
        DrawScale(g)
        DrawGrid(g)
        g.Dispose()
        BMP.Dispose()
        BMP = picture
        picDisplay.BackgroundImage = BMP
    End Sub

#Region "Map layers"

    ''' <summary>
    ''' Major roads are drawn wide and dark, minor roads narrow and light.
    ''' </summary>
    Protected Sub DrawRoads(ByRef g As Graphics)
        g.SmoothingMode = SmoothingMode.AntiAlias
        For Each rd As Road In FMP.Roads
            Dim pe As Pen
            If rd.MajorRoad Then
                pe = New Pen(Color.Sienna, 6)
            Else
                pe = New Pen(Color.BurlyWood, 3)
            End If
            pe.StartCap = LineCap.Round
            pe.EndCap = LineCap.Round
            g.DrawLine(pe, rd.StartPoint, rd.EndPoint)
            pe.Dispose()
        Next
        g.SmoothingMode = SmoothingMode.Default
    End Sub

    ''' <summary>
    ''' Each bridge's picture is drawn centred on its point.
    ''' </summary>
    Protected Sub DrawBridges(ByRef g As Graphics)
        Dim pictures() As PictureBox = {picTempBridge, picSmallBridge, picBridge, picHeavyBridge}
        For Each br As FlexMapData.Bridge In FMP.Bridges
            Dim bm As Image = pictures(br.type).Image
            g.DrawImage(bm, br.x - bm.Width \ 2, br.y - bm.Height \ 2)
        Next
    End Sub

    ''' <summary>
    ''' With ShowLabels, each label's text is drawn at LabelSize in its colour over a box of its
    ''' background colour, from its point.
    ''' </summary>
    Protected Sub DrawLabels(ByRef g As Graphics)
        If Not ShowLabels Then Exit Sub
        For Each lb As FlexMapData.MapLabel In FMP.Labels
            Dim gp As New GraphicsPath
            gp.AddString(lb.text, FontFamily.GenericSerif, 0, LabelSize, New PointF(lb.x, lb.y), StringFormat.GenericDefault)
            Dim box As RectangleF = gp.GetBounds()
            Dim back As New SolidBrush(lb.backgroundColor)
            Dim fore As New SolidBrush(lb.foreColor)
            g.FillRectangle(back, box.X - 1, box.Y - 1, box.Width + 3, box.Height + 3)
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillPath(fore, gp)
            g.SmoothingMode = SmoothingMode.Default
            back.Dispose()
            fore.Dispose()
            gp.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' With ShowScale, a bar of MapScale.PixelCount pixels at the top left of the map, marked with
    ''' MilesPerPixelCount and the unit name.
    ''' </summary>
    Protected Sub DrawScale(ByRef g As Graphics)
        If Not ShowScale Then Exit Sub
        Dim text As String = FMP.MapScale.MilesPerPixelCount & " " & FMP.unitName
        Dim textSize As SizeF = g.MeasureString(text, Font)
        g.FillRectangle(Brushes.White, 10, 10, textSize.Width, textSize.Height)
        g.DrawString(text, Font, Brushes.Black, 10, 10)
        Dim bar As New Rectangle(10, 12 + CInt(textSize.Height), FMP.MapScale.PixelCount, 6)
        g.FillRectangle(Brushes.White, bar)
        g.DrawRectangle(Pens.Black, bar)
    End Sub

    ''' <summary>
    ''' With ShowGrid, lines across the map every MapScale.PixelCount pixels.
    ''' </summary>
    Protected Sub DrawGrid(ByRef g As Graphics)
        If Not ShowGrid Then Exit Sub
        Dim pe As New Pen(Color.FromArgb(128, Color.Black))
        For x As Integer = FMP.MapScale.PixelCount To FMP.Width Step FMP.MapScale.PixelCount
            g.DrawLine(pe, x, 0, x, FMP.Height)
        Next
        For y As Integer = FMP.MapScale.PixelCount To FMP.Height Step FMP.MapScale.PixelCount
            g.DrawLine(pe, 0, y, FMP.Width, y)
        Next
        pe.Dispose()
    End Sub

#End Region

#Region "Drawing on the display"

    ''' <summary>
    ''' A square of the given size centred on the point.
    ''' </summary>
    Public Sub DrawVertex(ByVal g As Graphics, ByVal pnt As PointF, ByVal vertexSize As Short, ByVal vertexColor As Color)
        Dim pe As New Pen(vertexColor)
        g.DrawRectangle(pe, pnt.X - vertexSize / 2.0F, pnt.Y - vertexSize / 2.0F, vertexSize, vertexSize)
        pe.Dispose()
    End Sub

    Public Sub DrawFeaturePath(ByVal gPath As GraphicsPath)
        DrawFeaturePath(gPath, FeaturePathOutlineColor, VertexColor, VertexSize)
    End Sub

    Public Sub DrawFeaturePath(ByVal gPath As GraphicsPath, ByVal pathColor As Color, ByVal vertexColor As Color, ByVal vertexSize As Short)
        Dim g As Graphics = picDisplay.CreateGraphics()
        DrawFeaturePath(g, gPath, pathColor, vertexColor, vertexSize)
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Outlines the path and marks each of its points with a vertex square.
    ''' </summary>
    Public Sub DrawFeaturePath(ByVal g As Graphics, ByVal gPath As GraphicsPath, ByVal pathColor As Color, ByVal vertexColor As Color, ByVal vertexSize As Short)
        If gPath.PointCount = 0 Then Exit Sub
        Dim pe As New Pen(pathColor)
        g.DrawPath(pe, gPath)
        pe.Dispose()
        For Each pnt As PointF In gPath.PathPoints
            DrawVertex(g, pnt, vertexSize, vertexColor)
        Next
    End Sub

    Public Sub DrawSimpleLine(ByVal point1 As PointF, ByVal point2 As PointF, ByVal lineColor As Color, ByVal lineWidth As Single)
        Dim g As Graphics = picDisplay.CreateGraphics()
        DrawSimpleLine(g, point1, point2, lineColor, lineWidth)
        g.Dispose()
    End Sub

    Public Sub DrawSimpleLine(ByVal g As Graphics, ByVal point1 As PointF, ByVal point2 As PointF, ByVal lineColor As Color, ByVal lineWidth As Single)
        Dim pe As New Pen(lineColor, lineWidth)
        g.DrawLine(pe, point1, point2)
        pe.Dispose()
    End Sub

#End Region

    Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
        MyBase.OnScroll(se)
        RaiseEvent MapScroll()
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Select Case e.KeyCode
            Case Keys.Enter
                RaiseEvent EnterPressed()
            Case Keys.Back
                RaiseEvent BackspacePressed()
        End Select
    End Sub

End Class
