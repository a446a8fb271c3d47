''' <summary>
''' Shared helper: XYDistance gives Euclidean distance truncated down, e.g. (0,0) to (3,4) gives 5.
''' </summary>
Module modFlexmapBuilderCommon

    ''' <summary>
    ''' Both X coordinates come first, then both Y coordinates.
    ''' </summary>
    Function XYDistance(ByVal X1 As Int32, ByVal X2 As Int32, ByVal Y1 As Int32, ByVal Y2 As Int32) As Int32
        Return Int(Math.Abs(Math.Sqrt(((X1 - X2) * (X1 - X2)) + ((Y1 - Y2) * (Y1 - Y2)))))
    End Function

End Module
