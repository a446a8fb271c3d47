''' <summary>
''' A Type 2 map: a FlexMap that also holds structures placed on it.
''' </summary>
Public Class Type2FlexMapData
    Inherits FlexMapData

    ''' <summary>
    ''' Structure kinds, in three bands that the viewer colours apart: below 24, below 48 and the rest.
    ''' </summary>
    Public Enum Type2Structures_t2s
        WaterStructure = 0
        FieldStructure = 24
        Building = 48
    End Enum

    Public Structures As New ArrayList
End Class

''' <summary>
''' A structure of a Type 2 map, at its location in map coordinates.
''' </summary>
Public Class Type2Structure
    Public StructureType As Type2FlexMapData.Type2Structures_t2s
    Public XLocation As Integer
    Public YLocation As Integer
End Class
