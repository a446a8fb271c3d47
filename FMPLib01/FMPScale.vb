''' <summary>
''' The map's scale: PixelCount pixels stand for MilesPerPixelCount of the map's units.
''' </summary>
Public Class FMPScale
    Public PixelCount As Integer = 100
    Public MilesPerPixelCount As Integer = 1
End Class
