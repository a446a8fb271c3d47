''' <summary>
''' A road segment on the map, in map coordinates.
''' </summary>
Public Class Road
    Public StartPoint As Point
    Public EndPoint As Point
    ''' <summary>
    ''' True for a major road, False for a minor one.
    ''' </summary>
    Public MajorRoad As Boolean
End Class
