''' <summary>
''' A kind of terrain on a map: its name, descriptions, combat and movement values, the texture it is
''' drawn with and the areas it covers, each a GraphicsPath in map coordinates.
''' </summary>
Public Class Feature
    Public featureName As String = ""
    Public description As String = ""
    Public sdescription As String = ""
    Public defensive As Short
    Public LOS As Short
    Public moveValue As Short
    ''' <summary>
    ''' Index into the map's MoveClassLookup.
    ''' </summary>
    Public moveClass As Short
    Public isCoveringTerrain As Boolean
    Public texture As Image
    Public graphPaths As New ArrayList

    ''' <summary>
    ''' Lists show a feature by its name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return featureName
    End Function
End Class

''' <summary>
''' A feature that stands at a height, from 0 to 255.
''' </summary>
Public Class ElevationFeature
    Inherits Feature
    Public Elevation As Integer
End Class

''' <summary>
''' One of the map's elevation levels, counted by its rank from 0.
''' </summary>
Public Class Elevation
    Inherits Feature
    Public ElevationRank As Integer
End Class
