Public Module DrawingFunctions

    ''' <summary>
    ''' Returns the distance from the point (px, py, pz) to the line through (lx, ly, lz) along (dx, dy, dz).
    ''' horz is set True when the nearest point of the line lies outside the segment from (lx, ly, lz) to
    ''' (lx + dx, ly + dy, lz + dz), and False when it lies on it. A zero direction measures to (lx, ly, lz).
    ''' </summary>
    Public Function DistPointToLine(ByVal px As Single, ByVal py As Single, ByVal pz As Single, _
            ByVal lx As Single, ByVal ly As Single, ByVal lz As Single, _
            ByVal dx As Single, ByVal dy As Single, ByVal dz As Single, ByRef horz As Boolean) As Single
        Dim lengthSquared As Single = dx * dx + dy * dy + dz * dz
        ' t is the position of the nearest point along the segment: 0 at its start, 1 at its end.
        Dim t As Single = 0
        If lengthSquared > 0 Then
            t = ((px - lx) * dx + (py - ly) * dy + (pz - lz) * dz) / lengthSquared
        End If
        horz = t < 0 OrElse t > 1

        Dim ex As Single = lx + t * dx - px
        Dim ey As Single = ly + t * dy - py
        Dim ez As Single = lz + t * dz - pz
        Return CSng(Math.Sqrt(ex * ex + ey * ey + ez * ez))
    End Function

    ''' <summary>
    ''' Returns the outline of a band width wide along the path's points, which GraphicsPath.Widen would
    ''' give where GDI+ implements it (Mono's does not): each side runs half the width from the line,
    ''' and the sides meet at each bend. A path of fewer than two distinct points comes back as it is.
    ''' </summary>
    Public Function WidenPath(ByVal gPath As Drawing2D.GraphicsPath, ByVal width As Single) As Drawing2D.GraphicsPath
        Dim pts As New List(Of PointF)
        If gPath.PointCount > 0 Then
            For Each pt As PointF In gPath.PathPoints
                If pts.Count = 0 OrElse pts(pts.Count - 1) <> pt Then pts.Add(pt)
            Next
        End If
        If pts.Count < 2 Then Return gPath

        Dim last As Integer = pts.Count - 1
        Dim leftSide(last), rightSide(last) As PointF
        For i As Integer = 0 To last
            Dim before As PointF = UnitNormal(pts(Math.Max(i - 1, 0)), pts(Math.Max(i, 1)))
            Dim after As PointF = UnitNormal(pts(Math.Min(i, last - 1)), pts(Math.Min(i + 1, last)))
            ' The offset along the mean of the two normals that keeps each side half the width from
            ' both segments; a line that turns right back is offset along the first normal.
            Dim mx As Single = before.X + after.X
            Dim my As Single = before.Y + after.Y
            Dim dot As Single = mx * before.X + my * before.Y
            If dot < 0.1 Then
                mx = before.X * 2
                my = before.Y * 2
                dot = 2
            End If
            Dim offset As New PointF(mx * width / 2 / dot, my * width / 2 / dot)
            leftSide(i) = New PointF(pts(i).X + offset.X, pts(i).Y + offset.Y)
            rightSide(i) = New PointF(pts(i).X - offset.X, pts(i).Y - offset.Y)
        Next
        Array.Reverse(rightSide)

        Dim band As New Drawing2D.GraphicsPath
        band.AddLines(leftSide)
        band.AddLines(rightSide)
        band.CloseFigure()
        Return band
    End Function

    Private Function UnitNormal(ByVal a As PointF, ByVal b As PointF) As PointF
        Dim length As Single = CSng(Math.Sqrt((b.X - a.X) ^ 2 + (b.Y - a.Y) ^ 2))
        Return New PointF(-(b.Y - a.Y) / length, (b.X - a.X) / length)
    End Function

End Module
