Option Explicit On

Imports FMPLib01

Class ElevationManager
    'PURPOSE: Iterate through all 'Elevation' type features in the current FlexMap ' and add extra levels to match the 6 level maximum, rather than allow for three.

    Shared Sub CreateElevationFeatures(ByRef fmp As Type2FlexMapData, _
            Optional ByVal numberOfElevations As Integer = 6)
        'PURPOSE: Iterate through all 'Elevation' type features in the current FlexMap ' and add extra levels to match the 6 level maximum, rather than allow for three.
        Dim f As Feature
        Dim currentNumberElevations As Integer
        Dim numberOfNewElevations As Integer
        Dim i As Integer
        Dim e As Elevation

        ' A missing map is treated as nothing to do, and no error is raised.
        If fmp Is Nothing Then
            Exit Sub
        End If

        ' Determine the current number of elevation features.
        For Each f In fmp.Features
            ' Only features whose runtime type is Elevation or derives from it are counted. Other
            ' feature kinds do not affect the total.
            If TypeOf f Is Elevation Then
                currentNumberElevations += 1
            End If
        Next

        ' Determine the number of elevations to add.
        numberOfNewElevations = numberOfElevations - currentNumberElevations
        ' Maps already at or above the requested count are left unchanged. Existing levels are
        ' never removed or renumbered.
        If numberOfNewElevations <= 0 Then
            ' Nothing to do.
            Exit Sub
        End If

        ' Add the new elevations.
        For i = currentNumberElevations To numberOfElevations - 1
            e = New Elevation
            ' New ranks continue from the count of existing levels. With 3 levels, the first added
            ' one gets rank 3 and the name "Level 3".
            e.ElevationRank = i
            e.featureName = "Level " & i
            fmp.Features.Add(e)
        Next
    End Sub

End Class
