' Extends the base map viewer with an editing layer. It renders the map into an off-screen bitmap,
' draws roads, bridges, labels, scale, grid and the current selection over it, and hands the
' result to the display as its background image. Mouse handlers on the display subtract the viewer
' offsets and re-raise the events, so the host decides whether a press selects a road, label,
' bridge or feature path, places a structure, or edits a vertex. Vertex dragging and two-point
' distance drawing share the general timer: each tick invalidates only the area around the moving
' vertex or line and draws a preview, optionally mirrored on a second picture box at its own zoom.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Math

Public Class FlexMapViewerFB
    Inherits FMPLib01.FlexMapViewerC

    ''' <summary>
    ''' Passed to the unexpected-exception handler as the source name for failures in vertex
    ''' selection and vertex dropping.
    ''' </summary>
    Private c_Module As String = "FlexmapViewFB"
    ''' <summary>
    ''' Pixel radius for picking a path vertex on mouse-down. The nearest vertex strictly inside
    ''' this radius wins, in both TestSelectVertex overloads.
    ''' </summary>
    Public c_VertexSelectRange As Short = 20

    ''' <summary>
    ''' Builds a complete frame. The base map is rendered at ZoomFactor into a new bitmap sized to
    ''' FMP, and the overlays are drawn on top. A clone of the result then becomes the display
    ''' background. Nothing happens until Rendered_b is already true, so a first render elsewhere
    ''' must set it.
    ''' </summary>
    Public Overrides Sub RenderToDisplay()
        'This will render the view to the location of the picDisplay control
        If Not FMP Is Nothing Then
            If Not Rendered_b Then
                Exit Sub
            End If

            Dim g As Graphics
            Dim TempImage As Image
            TempImage = New Bitmap(FMP.Width, FMP.Height)
            g = Graphics.FromImage(TempImage)

            ' For a Graphics made from a bitmap, VisibleClipBounds is the whole bitmap, so the map
            ' fills the temporary image.
            FMP.Render(g, g.VisibleClipBounds, ShowPaths, ShowPaths, ZoomFactor, ZoomFactor, 0, 0, True, True, Topographic)

            ' Order matters because each call paints over the earlier ones. The selection
            ' highlights and the type 2 structures therefore end up above the plain roads, labels,
            ' scale and grid.
            DrawRoads(g)
            MyBase.DrawBridges(g)
            MyBase.DrawLabels(g)
            MyBase.DrawScale(g)
            MyBase.DrawGrid(g)
            DrawSelectedPath(g)
            DrawSelectedRoad(g)
            DrawSelectedBridge(g)
            DrawSelectedLabel(g)
            DrawType2Structures(g)

            ' BMP must already hold an image on entry, because it is disposed without a check
            ' before the new frame replaces it.
            BMP.Dispose()

            ' The frame is shown through BackgroundImage, and any foreground Image on the box is
            ' disposed on every render.
            If MyBase.picDisplay.Image IsNot Nothing Then
                MyBase.picDisplay.Image.Dispose()
            End If

            ' The clone is kept because TempImage and g are disposed further down, while the
            ' display must still hold a live bitmap.
            BMP = TempImage.Clone()
            picDisplay.BackgroundImage = BMP
            Rendered_b = True
            RaiseEvent Rendered()
            ' Raised on every render with the current path. The path can still be Nothing if no
            ' feature path has been picked yet.
            RaiseEvent FeaturePathSelected(m_selectedPath)

            g.Dispose()
            TempImage.Dispose()
            ' A full collection runs after every frame, and iFrames counts the frames completed.
            GC.Collect()
            iFrames += 1

        End If
    End Sub

    Public Event Rendered()
    ''' <summary>
    ''' DisplayClick, DisplayMouseMove and DisplayMouseDown carry copies of the mouse arguments with
    ''' OffSetX and OffSetY subtracted. Handlers therefore never see raw picture box positions.
    ''' </summary>
    Public Event DisplayClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event DisplayMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event DisplayMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event FeaturePathSelected(ByVal featurePath As Drawing2D.GraphicsPath)
    ''' <summary>
    ''' Raised from a mouse-down while distance drawing is on, and from either DistanceDrawMode
    ''' overload when it is switched off.
    ''' </summary>
    Public Event DualPointDistanceDrawComplete(ByVal point1 As PointF, ByVal point2 As PointF)
    Public Event DualPointDistanceDrawing(ByVal distance As Integer)

    Private m_featureSelected As Boolean = False
    ''' <summary>
    ''' The feature that owns m_selectedPath. SelectFeaturePath sets both together, and
    ''' DeleteSelectedPath uses this feature to remove the path.
    ''' </summary>
    Private m_selectedFeature As FMPLib01.Feature
    Private m_selectionMode As Boolean = False

    ''' <summary>
    ''' A reference to a GraphicsPath inside a feature's graphPaths, not a separate copy. DropVertex
    ''' therefore changes the feature's own geometry, and DeleteSelectedPath finds it by reference.
    ''' </summary>
    Private m_selectedPath As Drawing2D.GraphicsPath
    Private m_pathSelected As Boolean

    'Vertex editing variables
    Private m_vertexEditing As Boolean
    Private m_DistanceDrawLength As Integer
    Private m_SelectedRoad As FMPLib01.Road
    Private m_SelectedLabel As FMPLib01.FlexMapData.MapLabel
    Private m_vertexSelected As Boolean
    ''' <summary>
    ''' Where the held vertex was when picked. It stays fixed during a drag so DropVertex can find
    ''' the same point again by exact coordinates.
    ''' </summary>
    Private oldVertexCoord As PointF
    ''' <summary>
    ''' The neighbours of the held vertex, wrapping around the closed path. Previews draw lines from
    ''' the drag position to these two points.
    ''' </summary>
    Private oldVertexPrevious As PointF
    Private oldVertexNext As PointF
    ''' <summary>
    ''' Current drag position. It starts equal to oldVertexCoord and is moved by TestMoveVertex.
    ''' </summary>
    Private newVertexCoord As PointF

    Private m_distancePointSet As Boolean = False
    Private m_distancePointStart As PointF
    Private m_distancePointEnd As PointF
    Private m_distanceDrawOn As Boolean

    ''' <summary>
    ''' When true, timer previews are also drawn on displayG, scaled by displayGZoomFactor. Only the
    ''' picTarget overloads set it.
    ''' </summary>
    Private useDisplayG As Boolean = False
    Private displayG As PictureBox
    Private displayGZoomFactor As Single

    Private ptStated As PointF
    Private iFrames As Long
    Private lastPoint As PointF

    ''' <summary>
    ''' Highlights the selected path with a translucent fill and an outline. In vertex editing mode
    ''' it also marks every point in yellow. While a vertex is held, it adds a white marker at the
    ''' drag position with lines to both neighbours, previewing the edited shape.
    ''' </summary>
    Private Sub DrawSelectedPath(ByRef g As Graphics)
        If m_pathSelected Then
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim pe As Pen = New Pen(Color.Blue)
            ' Alpha 100 out of 255 lets the map under the selected area show through.
            Dim br As New SolidBrush(Color.FromArgb(100, 100, 100, 200))

            If Not m_vertexEditing Then
                g.FillPath(br, m_selectedPath)
                g.DrawPath(pe, m_selectedPath)
            Else
                pe.Color = Color.DarkRed
                br.Color = Color.FromArgb(100, 200, 100, 100)
                g.FillPath(br, m_selectedPath)
                g.DrawPath(pe, m_selectedPath)
                Dim pt As PointF
                For Each pt In m_selectedPath.PathPoints
                    DrawVertex(g, pt, 3, System.Drawing.Color.Yellow)
                Next

                If VertexSelected Then
                    DrawVertex(g, newVertexCoord, VertexSize * 2, Color.White)
                    g.DrawLine(Pens.White, oldVertexPrevious, newVertexCoord)
                    g.DrawLine(Pens.White, oldVertexNext, newVertexCoord)
                End If
            End If

            pe.Dispose()
            br.Dispose()
            g.SmoothingMode = SmoothingMode.Default
        End If
    End Sub

    ''' <summary>
    ''' Draws a 5-pixel WhiteSmoke line with a 1-pixel CadetBlue line over it, so the selected road
    ''' appears as a bordered band.
    ''' </summary>
    Private Sub DrawSelectedRoad(ByRef g As Graphics)
        If Not m_SelectedRoad Is Nothing Then
            'Draw boundary and color
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim pe As New Pen(Color.WhiteSmoke, 5)
            g.DrawLine(pe, m_SelectedRoad.StartPoint, m_SelectedRoad.EndPoint)
            g.DrawLine(Pens.CadetBlue, m_SelectedRoad.StartPoint, m_SelectedRoad.EndPoint)
            pe.Dispose()
            g.SmoothingMode = SmoothingMode.Default
        End If
    End Sub

    ''' <summary>
    ''' Redraws the selected label as a text path in GenericSerif at LabelSize, with its origin at
    ''' the label's x and y. The bounds grow by 1 on the left and top and by 3 in size, so bounds of
    ''' (10,20,40,12) become (9,19,43,15). A yellow 6 by 6 handle is then centred on that corner, at
    ''' (6,16,6,6).
    ''' </summary>
    Private Sub DrawSelectedLabel(ByRef g As Graphics)
        If m_SelectedLabel Is Nothing Then Exit Sub
        Dim ptf As PointF

        Dim gp As New GraphicsPath

        ptf = New PointF(m_SelectedLabel.x, m_SelectedLabel.y)

        ' Style 0 is FontStyle.Regular, and the text is added as outlines so it can be filled with
        ' the label's fore colour.
        gp.AddString(m_SelectedLabel.text, FontFamily.GenericSerif, 0, LabelSize, ptf, StringFormat.GenericDefault)

        'Draw background
        Dim rect As RectangleF = gp.GetBounds

        Dim br1 As New SolidBrush(m_SelectedLabel.backgroundColor)
        rect.X -= 1
        rect.Y -= 1
        rect.Width += 3
        rect.Height += 3

        Dim convRect As Rectangle
        Dim convRect2 As Rectangle

        Dim rectTopLeft As New RectangleF(rect.X - 3, rect.Y - 3, 6, 6)

        Dim brVert As New SolidBrush(Color.Yellow)
        ' DrawRectangle has no RectangleF overload. The handle and the box are therefore converted
        ' to integer rectangles, and each Single is rounded to the nearest whole number.
        convRect = New Rectangle(rectTopLeft.X, rectTopLeft.Y, rectTopLeft.Width, rectTopLeft.Height)


        g.FillRectangle(brVert, rectTopLeft)
        g.DrawRectangle(Pens.Black, convRect)
        brVert.Dispose()

        convRect2 = New Rectangle(rect.X, rect.Y, rect.Width, rect.Height)

        g.FillRectangle(br1, rect)
        g.DrawRectangle(Pens.Black, convRect2)
        br1.Dispose()

        Dim Brush1 As New SolidBrush(m_SelectedLabel.foreColor)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        g.FillPath(Brush1, gp)
        g.SmoothingMode = SmoothingMode.Default
        Brush1.Dispose()
    End Sub

    ''' <summary>
    ''' Highlights the selected bridge by drawing its type's icon, centred on the bridge position,
    ''' over a yellow ellipse. A 20 by 10 icon at (100,50) is drawn from (90,45), and the ellipse
    ''' starts at (87,42) and is 25 by 15.
    ''' </summary>
    Private Sub DrawSelectedBridge(ByRef g As Graphics)
        Dim bm As Bitmap
        If Not SelectedBridge Is Nothing Then
            Dim bridgeCoord As Point
            bridgeCoord = New Point(SelectedBridge.x, SelectedBridge.y)

            Select Case SelectedBridge.type
                Case FMPLib01.FlexMapData.BridgeType.TempBridge
                    bm = picTempBridge.Image
                Case FMPLib01.FlexMapData.BridgeType.SmallBridge
                    bm = picSmallBridge.Image
                Case FMPLib01.FlexMapData.BridgeType.Bridge
                    bm = picBridge.Image
                Case FMPLib01.FlexMapData.BridgeType.HeavyBridge
                    bm = picHeavyBridge.Image
            End Select

            ' bm refers to the picture box's own image, so setting magenta as transparent changes
            ' that shared bitmap itself.
            bm.MakeTransparent(Color.FromArgb(255, 0, 255))
            bridgeCoord.X -= bm.Width / 2
            bridgeCoord.Y -= bm.Height / 2

            Dim brSelect As New SolidBrush(Color.Yellow)
            Dim ptfSelect As New PointF(bridgeCoord.X - 3, bridgeCoord.Y - 3)

            g.SmoothingMode = SmoothingMode.AntiAlias
            g.FillEllipse(brSelect, ptfSelect.X, ptfSelect.Y, bm.Width + 5, bm.Height + 5)
            g.SmoothingMode = SmoothingMode.Default

            g.DrawImage(bm, bridgeCoord.X, bridgeCoord.Y)
        End If
    End Sub

    ''' <summary>
    ''' Structures are drawn only for Type2FlexMapData.
    ''' </summary>
    Private Sub DrawType2Structures(ByRef g As Graphics)
        'Draws the type 2 structures on the map
        'Types below 24 are steel blue, below 48 green, the rest light gray
        If Not TypeOf FMPData Is FMPLib01.Type2FlexMapData Then Exit Sub

        ' Each structure is a 20 by 20 square centred on its location, so one at (50,80) fills
        ' from (40,70) to (60,90).
        Dim clr As Color
        Dim t2s As FMPLib01.Type2Structure
        For Each t2s In DirectCast(FMPData, FMPLib01.Type2FlexMapData).Structures
            Dim st As FMPLib01.Type2FlexMapData.Type2Structures_t2s = t2s.StructureType
            ' The comparisons use the enum's numeric order, so which colour band a type falls in
            ' depends on where it is declared relative to FieldStructure and Building.
            If st < FMPLib01.Type2FlexMapData.Type2Structures_t2s.FieldStructure Then
                clr = Color.SteelBlue
            ElseIf st < FMPLib01.Type2FlexMapData.Type2Structures_t2s.Building Then
                clr = Color.Green
            Else
                clr = Color.LightGray

            End If
            Dim br As New SolidBrush(clr)
            g.FillRectangle(br, New Rectangle(t2s.XLocation - 10, t2s.YLocation - 10, 20, 20))
            br.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Last cursor position in screen coordinates. It is used to measure how far the mouse moved
    ''' between MouseMove events.
    ''' </summary>
    Dim oldMousePos As Point
    Public Sub picDisplay_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDisplay.MouseMove
        'Allows for the map to be dragged
        Dim oldLocation As Point

        ' A right-button drag moves the picture box itself. MousePosition is in screen
        ' coordinates, so the delta is not affected by the box moving under the cursor. A move
        ' from (300,200) to (310,195) shifts the box 10 right and 5 up.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            picDisplay.Left += MousePosition.X - oldMousePos.X
            picDisplay.Top += MousePosition.Y - oldMousePos.Y
        End If

        ' Same offset conversion as mouse down, so listeners get map coordinates.
        oldLocation.X = e.X - OffSetX
        oldLocation.Y = e.Y - OffSetY
        Dim mouseArgs As New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, oldLocation.X, oldLocation.Y, e.Delta)

        ' Updated on every move, not only while dragging, so the first drag step after a press
        ' measures from the last known position.
        oldMousePos.X = MousePosition.X
        oldMousePos.Y = MousePosition.Y
        RaiseEvent DisplayMouseMove(mouseArgs)
    End Sub

    ''' <summary>
    ''' Converts the press to offset-adjusted coordinates. In vertex editing it tries to pick a
    ''' vertex with the single-display overload. If distance drawing is active, it ends the drawing,
    ''' stores the end point and raises the completion event. DisplayMouseDown is raised in every
    ''' case.
    ''' </summary>
    Public Sub picDisplay_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDisplay.MouseDown
        Dim loc As Point
        loc.X = e.X - OffSetX
        loc.Y = e.Y - OffSetY
        Dim mouseArgs As New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, loc.X, loc.Y, e.Delta)

        If VertexEditing Then
            TestSelectVertex(mouseArgs)
        End If

        If DistanceDrawOn Then
            DistanceDrawOn = False
            DistancePointSet = False
            ' The end point takes the unshifted picture box position, unlike mouseArgs.
            m_distancePointEnd.X = e.X
            m_distancePointEnd.Y = e.Y
            RaiseEvent DualPointDistanceDrawComplete(DistancePointStart, DistancePointEnd)
        End If
        RaiseEvent DisplayMouseDown(mouseArgs)

    End Sub

    ''' <summary>
    ''' Re-raised as DisplayClick with the original sender and offset-adjusted coordinates.
    ''' </summary>
    Public Sub picDisplay_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDisplay.MouseUp
        Dim loc As Point
        loc.X = e.X - OffSetX
        loc.Y = e.Y - OffSetY

        Dim mouseArgs As New System.Windows.Forms.MouseEventArgs(e.Button, e.Clicks, loc.X, loc.Y, e.Delta)
        RaiseEvent DisplayClick(sender, mouseArgs)

    End Sub

    Private Sub DrawDistance(ByVal e As System.Windows.Forms.MouseEventArgs)
        'When the DistancePointSet is set to true, this will seta active end point for the distance line
        If DistancePointSet Then
            m_distancePointEnd.X = e.X
            m_distancePointEnd.Y = e.Y
        End If

    End Sub

    ''' <summary>
    ''' Picks the path point nearest the press inside c_VertexSelectRange. Because the threshold
    ''' shrinks to each hit's distance, a later point must be strictly closer to replace the current
    ''' pick. With a range of 20, points at 12 and then 8 end on the second, and a further point at
    ''' 8 does not replace it. The method then finds that point's index and records its neighbours,
    ''' wrapping because the path is closed.
    ''' </summary>
    Private Sub TestSelectVertex(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim mouseDown As PointF
        mouseDown = New PointF(e.X, e.Y)

        Dim vertexHit As Short

        'Use for mouse/vertex distance check
        Dim currentVertexWidth As Integer = c_VertexSelectRange

        VertexSelected = False
        Try
            Dim pt As PointF

            For Each pt In SelectedPath.PathPoints
                If XYDistance(pt.X, mouseDown.X, pt.Y, mouseDown.Y) < currentVertexWidth Then
                    currentVertexWidth = XYDistance(pt.X, mouseDown.X, pt.Y, mouseDown.Y)
                    oldVertexCoord.X = pt.X
                    oldVertexCoord.Y = pt.Y
                    VertexSelected = True
                    newVertexCoord.X = oldVertexCoord.X
                    newVertexCoord.Y = oldVertexCoord.Y
                End If
            Next

            Dim pathData As PathData
            pathData = SelectedPath.PathData

            Dim ptArray() As PointF
            ptArray = pathData.Points
            Dim ptIndex As Short
            For ptIndex = ptArray.GetLowerBound(0) To ptArray.GetUpperBound(0)
                ' Equals compares exact coordinates. The match works because oldVertexCoord was
                ' copied from these same points.
                If oldVertexCoord.Equals(ptArray(ptIndex)) Then
                    vertexHit = ptIndex
                    Exit For
                End If
            Next

            ' The ends wrap around. In a four-point path, a hit at 0 takes point 3 as previous and
            ' point 1 as next, and a hit at 3 takes point 2 and point 0.
            If vertexHit = 0 Then
                oldVertexPrevious = ptArray(ptArray.GetUpperBound(0))
                oldVertexNext = ptArray(vertexHit + 1)
            ElseIf vertexHit = ptArray.GetUpperBound(0) Then
                oldVertexPrevious = ptArray(vertexHit - 1)
                oldVertexNext = ptArray(0)
            Else
                oldVertexPrevious = ptArray(vertexHit - 1)
                oldVertexNext = ptArray(vertexHit + 1)
            End If
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try

        ' The timer draws the drag preview, so it runs only once a vertex is actually held.
        If VertexSelected Then
            tmrGeneral.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Moves the drag target while a vertex is held and ignores calls otherwise. The caller must
    ''' pass coordinates in the same space used for the selection.
    ''' </summary>
    Public Sub TestMoveVertex(ByVal e As System.Windows.Forms.MouseEventArgs)
        If VertexSelected Then
            newVertexCoord.X = e.X
            newVertexCoord.Y = e.Y
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Commits a drag. The first point equal to oldVertexCoord is set to newVertexCoord, and the
    ''' path is then rebuilt from the point array alone. Any curves or separate figures in the
    ''' original path data are therefore lost, and the result is one closed figure of straight
    ''' segments.
    ''' </summary>
    Public Sub DropVertex(ByVal e As System.Windows.Forms.MouseEventArgs)
        'Replaces the moved vertex, then rebuilds the path
        Try
            Dim ptIndex As Short
            Dim pathData As PathData
            pathData = SelectedPath.PathData

            Dim ptArray() As PointF
            ptArray = pathData.Points

            For ptIndex = ptArray.GetLowerBound(0) To ptArray.GetUpperBound(0)
                If ptArray(ptIndex).X = oldVertexCoord.X And ptArray(ptIndex).Y = oldVertexCoord.Y Then
                    ptArray(ptIndex) = newVertexCoord
                    Exit For
                End If
            Next

            ' Reset empties the shared path, which is why the points were copied out first. The
            ' edited points exist only in ptArray at this moment.
            SelectedPath.Reset()

            ' Points A, B, C, D give the segments A-B, B-C and C-D, and CloseFigure adds D-A.
            For ptIndex = ptArray.GetLowerBound(0) + 1 To ptArray.GetUpperBound(0)
                SelectedPath.AddLine(ptArray(ptIndex - 1), ptArray(ptIndex))
            Next

            SelectedPath.CloseFigure()

        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        Finally
            VertexSelected = False
            RedrawMap()
        End Try
        useDisplayG = False
    End Sub

    ''' <summary>
    ''' Draws previews while dragging or measuring. The vertex preview invalidates a square centred
    ''' on the original vertex, sized by the largest of three distances: drag point to original
    ''' position, and drag point to each neighbour. A vertex at (100,100) dragged to (110,100), with
    ''' neighbours (150,100) and (110,40), gives 10, 40 and 60. With offsets of 5, the square is
    ''' (45,45,120,120).
    ''' </summary>
    Private Sub tmrGeneral_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGeneral.Tick
        ' This will be used to redraw only what needs to be re-drawn
        If VertexSelected Then
            Dim gp As New Drawing2D.GraphicsPath
            gp.AddLine(newVertexCoord, oldVertexNext)
            gp.AddLine(newVertexCoord, oldVertexPrevious)

            Dim vertRange2, vertRange3 As Integer
            vertRange2 = XYDistance(newVertexCoord.X, oldVertexCoord.X, newVertexCoord.Y, oldVertexCoord.Y)
            vertRange3 = XYDistance(newVertexCoord.X, oldVertexNext.X, newVertexCoord.Y, oldVertexNext.Y)
            If vertRange3 > vertRange2 Then vertRange2 = vertRange3
            vertRange3 = XYDistance(newVertexCoord.X, oldVertexPrevious.X, newVertexCoord.Y, oldVertexPrevious.Y)
            If vertRange3 > vertRange2 Then vertRange2 = vertRange3

            Dim recOffsets As Rectangle
            ' The offsets move the square from map coordinates into picture box coordinates,
            ' because Invalidate works on the control's own area.
            recOffsets = New Rectangle(oldVertexCoord.X - vertRange2 + OffSetX, oldVertexCoord.Y - vertRange2 + OffSetY, vertRange2 * 2, vertRange2 * 2)

            Dim reg2 As New Region(recOffsets)
            MyBase.picDisplay.Invalidate(reg2)
            DrawFeaturePath(gp, Color.White, Color.White, VertexSize)

            ' The mirror scales both the region and the preview segments by displayGZoomFactor, so
            ' a zoom of 2 turns (45,45,120,120) into (90,90,240,240). It draws through
            ' CreateGraphics, so the preview lasts only until that box repaints.
            If useDisplayG Then
                Dim gp2 As New Drawing2D.GraphicsPath
                Dim gVertexEditing As Graphics

                Dim r2 As Rectangle
                r2 = New Rectangle(recOffsets.X * displayGZoomFactor, recOffsets.Y * displayGZoomFactor, recOffsets.Width * displayGZoomFactor, recOffsets.Height * displayGZoomFactor)
                Dim reg3 As New Region(r2)

                Dim pt1, pt2 As PointF
                Dim ptIndex As Short
                ' Copies every consecutive pair of preview points with scaling, rebuilding both
                ' segments in the second display's scale.
                For ptIndex = 1 To gp.PathPoints.GetUpperBound(0)
                    pt1 = New PointF(gp.PathPoints(ptIndex - 1).X * displayGZoomFactor, gp.PathPoints(ptIndex - 1).Y * displayGZoomFactor)
                    pt2 = New PointF(gp.PathPoints(ptIndex).X * displayGZoomFactor, gp.PathPoints(ptIndex).Y * displayGZoomFactor)
                    gp2.AddLine(pt1, pt2)
                Next
                gVertexEditing = displayG.CreateGraphics()
                gVertexEditing.SmoothingMode = SmoothingMode.AntiAlias
                displayG.Invalidate(reg3)
                DrawFeaturePath(gVertexEditing, gp2, Color.White, Color.White, VertexSize)
                gVertexEditing.Dispose()
                gp2.Dispose()
                reg3.Dispose()
            End If

            gp.Dispose()
            reg2.Dispose()
        ElseIf DistanceDrawOn Then
            If Not DistancePointSet Then Exit Sub
            Dim distanceRange As Integer

            distanceRange = XYDistance(DistancePointStart.X, DistancePointEnd.X, DistancePointStart.Y, DistancePointEnd.Y)

            Dim recOffsets As Rectangle
            recOffsets = New Rectangle(DistancePointStart.X - distanceRange + OffSetX, DistancePointStart.Y - distanceRange + OffSetY, (distanceRange) * 2, (distanceRange) * 2)

            Dim reg2 As New Region(recOffsets)
            MyBase.picDisplay.Invalidate(reg2)
            DrawSimpleLine(DistancePointStart, DistancePointEnd, Color.WhiteSmoke, 2)

            If useDisplayG Then
                displayG.Invalidate(reg2)
                Dim gVertexEditing As Graphics

                gVertexEditing = displayG.CreateGraphics
                ' On the second display, the start is marked by a 30-pixel circle whose top-left
                ' corner is at the start point. The region and points here are not scaled by the
                ' zoom factor.
                gVertexEditing.DrawEllipse(Pens.Black, New Rectangle(DistancePointStart.X, DistancePointStart.Y, 30, 30))
                DrawSimpleLine(gVertexEditing, DistancePointStart, DistancePointEnd, Color.White, 2)
                gVertexEditing.Dispose()
            End If

            reg2.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Runs the same nearest-vertex search and neighbour wrap as the single-argument overload. It
    ''' also records the target box and its zoom and turns on mirroring, so each tick also draws the
    ''' preview on picTarget.
    ''' </summary>
    Public Sub TestSelectVertex(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal picTarget As PictureBox, ByVal Zoomfactor As Single)
        Dim mouseDown As PointF
        mouseDown = New PointF(e.X, e.Y)

        Dim vertexHit As Short
        'Use for mouse/vertex distance check
        Dim currentVertexWidth As Integer = c_VertexSelectRange

        VertexSelected = False
        displayGZoomFactor = Zoomfactor
        Try
            Dim pt As PointF

            For Each pt In SelectedPath.PathPoints
                If XYDistance(pt.X, mouseDown.X, pt.Y, mouseDown.Y) < currentVertexWidth Then
                    currentVertexWidth = XYDistance(pt.X, mouseDown.X, pt.Y, mouseDown.Y)
                    oldVertexCoord.X = pt.X
                    oldVertexCoord.Y = pt.Y
                    VertexSelected = True

                    newVertexCoord.X = oldVertexCoord.X
                    newVertexCoord.Y = oldVertexCoord.Y
                End If
            Next

            Dim pathData As PathData
            pathData = SelectedPath.PathData

            Dim ptArray() As PointF
            ptArray = pathData.Points
            Dim ptIndex As Short
            For ptIndex = ptArray.GetLowerBound(0) To ptArray.GetUpperBound(0)
                If oldVertexCoord.Equals(ptArray(ptIndex)) Then
                    vertexHit = ptIndex
                    Exit For
                End If
            Next

            If vertexHit = 0 Then
                oldVertexPrevious = ptArray(ptArray.GetUpperBound(0))
                oldVertexNext = ptArray(vertexHit + 1)
            ElseIf vertexHit = ptArray.GetUpperBound(0) Then
                oldVertexPrevious = ptArray(vertexHit - 1)
                oldVertexNext = ptArray(0)
            Else
                oldVertexPrevious = ptArray(vertexHit - 1)
                oldVertexNext = ptArray(vertexHit + 1)
            End If

            ' The target and flag are set only after the neighbour lookup succeeds. An exception
            ' leaves the previous target and flag unchanged.
            displayG = picTarget
            useDisplayG = True
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try

        If VertexSelected Then
            tmrGeneral.Enabled = True 'Draw timer will be used to draw the changes to the display
        End If

    End Sub

    ''' <summary>
    ''' Adds one structure of the given type at the pressed position, only when the map data is type
    ''' 2. It does not redraw, so the structure appears on the next render.
    ''' </summary>
    Public Sub PlaceStructures(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal structtype As FMPLib01.Type2FlexMapData.Type2Structures_t2s)
        If TypeOf FMPData Is FMPLib01.Type2FlexMapData Then
            Dim t2s As New FMPLib01.Type2Structure
            t2s.StructureType = structtype
            t2s.XLocation = e.X
            t2s.YLocation = e.Y
            DirectCast(FMPData, FMPLib01.Type2FlexMapData).Structures.Add(t2s)
        End If
    End Sub

    Public Property SelectedLabel() As FMPLib01.FlexMapData.MapLabel
        Get
            Return m_SelectedLabel
        End Get
        Set(ByVal value As FMPLib01.FlexMapData.MapLabel)
            m_SelectedLabel = value
        End Set
    End Property

    Public Property SelectedRoad() As FMPLib01.Road
        Get
            Return m_SelectedRoad
        End Get
        Set(ByVal value As FMPLib01.Road)
            m_SelectedRoad = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also starts or stops the shared timer. Switching vertex editing off therefore
    ''' also stops the timer that distance previews rely on.
    ''' </summary>
    Public Property VertexEditing() As Boolean
        Get
            Return m_vertexEditing
        End Get
        Set(ByVal value As Boolean)
            m_vertexEditing = value
            If m_vertexEditing Then
                MyBase.tmrGeneral.Enabled = True
            Else
                MyBase.tmrGeneral.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clears only the flag. The path reference stays, so SelectedPath still returns the last
    ''' picked path.
    ''' </summary>
    Public Sub DeselectPath()
        m_pathSelected = False
    End Sub

    Public Property PathSelected() As Boolean
        Get
            Return m_pathSelected
        End Get
        Set(ByVal value As Boolean)
            m_pathSelected = value
        End Set
    End Property

    ''' <summary>
    ''' Only SelectFeaturePath changes the path returned here, and DropVertex edits that path in
    ''' place.
    ''' </summary>
    Public ReadOnly Property SelectedPath() As Drawing2D.GraphicsPath
        Get
            Return m_selectedPath
        End Get
    End Property

    Public ReadOnly Property SelectedFeature() As FMPLib01.Feature
        Get
            Return m_selectedFeature
        End Get
    End Property

    Public Property DistancePointStart() As PointF
        Get
            Return m_distancePointStart
        End Get
        Set(ByVal value As PointF)
            m_distancePointStart = value
        End Set
    End Property

    Public Property DistancePointEnd() As PointF
        Get
            Return m_distancePointEnd
        End Get
        Set(ByVal value As PointF)
            m_distancePointEnd = value
        End Set
    End Property

    Public Property DistanceDrawOn() As Boolean
        Get
            Return m_distanceDrawOn
        End Get
        Set(ByVal value As Boolean)
            m_distanceDrawOn = value
        End Set
    End Property

    Public Property DistancePointSet() As Boolean
        Get
            Return m_distancePointSet
        End Get
        Set(ByVal value As Boolean)
            m_distancePointSet = value
        End Set
    End Property

    Public Property VertexSelected() As Boolean
        Get
            Return m_vertexSelected
        End Get
        Set(ByVal value As Boolean)
            m_vertexSelected = value
        End Set
    End Property

    Public Sub DistanceDrawUpdate(ByVal pt As PointF)
    End Sub

    ''' <summary>
    ''' Switching on stores pt as the start and starts the timer for previews. Switching off stores
    ''' pt as the end and raises the completion event, and the timer stays enabled.
    ''' </summary>
    Public Property DistanceDrawMode(ByVal pt As PointF) As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
            DistanceDrawOn = value
            If DistanceDrawOn Then
                DistancePointStart = pt
                DistancePointSet = True
                MyBase.tmrGeneral.Enabled = True
            Else
                DistancePointSet = False
                DistancePointEnd = pt
                RaiseEvent DualPointDistanceDrawComplete(DistancePointStart, DistancePointEnd)
                MyBase.tmrGeneral.Enabled = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Works like the single-point overload but also mirrors the preview on picTarget. Switching
    ''' off stops mirroring and disables the timer.
    ''' </summary>
    Public Property DistanceDrawMode(ByVal pt As PointF, ByVal picTarget As PictureBox) As Boolean
        Get
        End Get
        Set(ByVal value As Boolean)
            DistanceDrawOn = value
            If DistanceDrawOn Then
                displayG = picTarget
                useDisplayG = True
                m_distancePointStart = pt
                m_distancePointSet = True
                MyBase.tmrGeneral.Enabled = True
            Else
                useDisplayG = False
                m_distancePointSet = False
                DistancePointEnd = pt
                RaiseEvent DualPointDistanceDrawComplete(DistancePointStart, DistancePointEnd)
                MyBase.tmrGeneral.Enabled = False
            End If
        End Set
    End Property


    ''' <summary>
    ''' Removes the selected road from the map data, clears the selection and redraws. It does
    ''' nothing when no road is selected.
    ''' </summary>
    Public Sub DeleteSelectedRoad()
        If m_SelectedRoad Is Nothing Then Exit Sub
        FMPData.Roads.Remove(m_SelectedRoad)
        m_SelectedRoad = Nothing
        RedrawMap()
    End Sub

    Public Sub DeleteSelectedBridge()
        If SelectedBridge Is Nothing Then Exit Sub
        FMPData.Bridges.Remove(SelectedBridge)
        SelectedBridge = Nothing
        RedrawMap()
    End Sub

    Public Sub DeleteSelectedLabel()
        If m_SelectedLabel Is Nothing Then Exit Sub
        FMPData.Labels.Remove(m_SelectedLabel)
        m_SelectedLabel = Nothing
        RedrawMap()
    End Sub

    ''' <summary>
    ''' Finds the selected path among the owning feature's paths by reference, then removes and
    ''' disposes it. The method exits right after Remove, so the loop never continues over the
    ''' changed collection.
    ''' </summary>
    Public Sub DeleteSelectedPath()
        If Not m_pathSelected Then Exit Sub

        Dim gp As Drawing2D.GraphicsPath

        For Each gp In m_selectedFeature.graphPaths
            If gp Is m_selectedPath Then
                m_selectedFeature.graphPaths.Remove(gp)
                m_pathSelected = False
                gp.Dispose()
                RedrawMap()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Selects the first road whose distance from the press, as reported by DistPointToLine, is
    ''' under 5 with horz false. The road is passed as a start point plus the direction from start
    ''' to end, with zero depth. A miss clears the road selection, and both outcomes re-render.
    ''' </summary>
    Public Sub SelectRoad(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim rd As FMPLib01.Road
        Dim pt As Point = New Point(e.X, e.Y)
        Dim distToLine As Single
        Dim horz As Boolean
        Dim rdCoord1 As Point, rdCoord2 As Point
        Dim slopeX, slopeY As Single

        For Each rd In FMPData.Roads
            rdCoord1 = rd.StartPoint
            rdCoord2 = rd.EndPoint

            slopeX = rdCoord2.X - rdCoord1.X
            slopeY = rdCoord2.Y - rdCoord1.Y

            distToLine = FMPLib01.DrawingFunctions.DistPointToLine(pt.X, pt.Y, 0, rdCoord1.X, rdCoord1.Y, 0, slopeX, slopeY, 0, horz)

            If distToLine < 5 AndAlso Not horz Then
                SelectedRoad = rd
                RenderToDisplay()
                Exit Sub
            End If
        Next
        m_SelectedRoad = Nothing
        RenderToDisplay()
    End Sub

    ''' <summary>
    ''' Selects the first label whose anchor lies within 6 of the press. The anchor is also the text
    ''' origin in DrawSelectedLabel, so the press must be near that corner, not anywhere on the
    ''' text.
    ''' </summary>
    Public Sub SelectLabel(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pt As Point = New Point(e.X, e.Y)
        Dim lb As FMPLib01.FlexMapData.MapLabel

        m_SelectedLabel = Nothing

        For Each lb In FMPData.Labels

            If XYDistance(pt.X, lb.x, pt.Y, lb.y) <= 6 Then
                m_SelectedLabel = lb
                Exit For
            End If
        Next
        RenderToDisplay()

    End Sub

    ''' <summary>
    ''' Selects the first bridge within 6 of the press, measured from the point on which
    ''' DrawSelectedBridge centres the icon. A miss leaves no bridge selected.
    ''' </summary>
    Public Sub SelectBridge(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pt As Point = New Point(e.X, e.Y)
        Dim bridge As FMPLib01.FlexMapData.Bridge

        SelectedBridge = Nothing

        For Each bridge In FMPData.Bridges

            If XYDistance(pt.X, bridge.x, pt.Y, bridge.y) <= 6 Then
                SelectedBridge = bridge
                Exit For
            End If
        Next
        RenderToDisplay()

    End Sub

    ''' <summary>
    ''' Finds the path under the press. Features are searched from last to first, so later features
    ''' in the list win, and within a feature the first path containing the point is taken. The
    ''' selection is cleared first, so a miss leaves nothing selected, and the map is redrawn either
    ''' way.
    ''' </summary>
    Public Overloads Sub SelectFeaturePath(ByVal e As System.Windows.Forms.MouseEventArgs)

        m_pathSelected = False
        m_featureSelected = False

        Dim feature As FMPLib01.Feature
        Dim featureIndex, pathIndex As Short

        For featureIndex = FMPData.Features.Count - 1 To 0 Step -1
            feature = FMPData.Features.Item(featureIndex)

            For pathIndex = 0 To feature.graphPaths.Count - 1

                ' A new Region is infinite, so intersecting it with the path leaves exactly the
                ' path's filled area for the point test. The region is disposed on both the hit
                ' branch and the miss branch.
                Dim gpRegion As New Region
                Dim gp As Drawing2D.GraphicsPath
                gp = feature.graphPaths.Item(pathIndex)
                gpRegion.Intersect(gp)

                If gpRegion.IsVisible(e.X, e.Y) Then
                    gpRegion.Dispose()
                    m_selectedPath = gp
                    m_pathSelected = True
                    m_selectedFeature = feature
                    m_featureSelected = True
                    Exit For

                End If
                gpRegion.Dispose()
            Next

            ' Stops the outer search once the inner loop has found a path.
            If m_pathSelected Then Exit For
        Next
        RedrawMap()

    End Sub
End Class
