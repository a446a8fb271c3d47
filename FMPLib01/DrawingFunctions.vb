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

End Module
