Imports System.Drawing.Drawing2D
Imports System.IO

''' <summary>
''' A FlexMap battle map: its size, names, scale and movement charts, the features that cover it,
''' and its bridges, labels and roads. The first feature is the base feature, covering the whole map.
''' </summary>
Public Class FlexMapData

    Public Enum BridgeType
        TempBridge
        SmallBridge
        Bridge
        HeavyBridge
    End Enum

    Public Class Bridge
        Public x As Integer
        Public y As Integer
        Public integrity As Integer
        Public name As String = ""
        Public type As BridgeType

        Public Overrides Function ToString() As String
            Return name
        End Function
    End Class

    Public Class MapLabel
        Public x As Integer
        Public y As Integer
        Public text As String = ""
        Public foreColor As Color
        Public backgroundColor As Color

        Public Overrides Function ToString() As String
            Return text
        End Function
    End Class

    ' The first string of every map file.
    Private Const c_FileTag As String = "FlexMap"

    Public Features As New ArrayList
    Public Bridges As New ArrayList
    Public Labels As New ArrayList
    Public Roads As New ArrayList

    Public MapName As String = ""
    Public MapDescription As String = ""
    Public unitName As String = "mi."
    Public Width As Short
    Public Height As Short
    Public ReadOnly MaxMapDimensions As Short = 4000
    Public ReadOnly MinMapDimension As Short = 100
    Public MapScale As New FMPScale

    Public MoveTypeLookup() As String
    Public MoveClassLookup() As String
    ''' <summary>
    ''' MovementValues(class, moveType): the percent taken off that move type's speed in that move
    ''' class; 11 makes the class impassable to it.
    ''' </summary>
    Public MovementValues(,) As Short

    Public Sub New()
        ResetDefaults()
    End Sub

    ''' <summary>
    ''' Restores the movement types, classes and costs that a new map starts with.
    ''' </summary>
    Public Sub ResetDefaults()
        MoveTypeLookup = New String() {"Inf", "Mch", "Fst", "Mnt", "Skm", "Whl", "Trk", "Hvy", "Mxd", "Rvr", "Sea"}
        MoveClassLookup = New String() {"Open", "Rough", "Woods", "Urban", "Marsh", "Water"}
        MovementValues = New Short(,) { _
            {0, 0, 0, 0, 0, 0, 0, 0, 0, 11, 11}, _
            {10, 30, 40, 0, 10, 50, 30, 40, 30, 11, 11}, _
            {20, 50, 60, 10, 10, 70, 50, 60, 40, 11, 11}, _
            {10, 20, 30, 10, 10, 10, 20, 30, 20, 11, 11}, _
            {40, 70, 80, 40, 30, 11, 70, 11, 60, 11, 11}, _
            {11, 11, 11, 11, 11, 11, 11, 11, 11, 0, 0}}
    End Sub

#Region "Features"

    ''' <summary>
    ''' Makes the first feature the base of the map: its one path covers the whole map.
    ''' </summary>
    Public Sub BuildBaseTerrain()
        If Features.Count = 0 Then Exit Sub
        CType(Features(0), Feature).graphPaths = New ArrayList
        ResizeBaseFeature()
    End Sub

    ''' <summary>
    ''' Sets the base feature's first path to the rectangle of the map's width and height.
    ''' </summary>
    Public Sub ResizeBaseFeature()
        If Features.Count = 0 Then Exit Sub
        Dim paths As ArrayList = CType(Features(0), Feature).graphPaths
        Dim mapArea As New GraphicsPath
        mapArea.AddRectangle(New Rectangle(0, 0, Width, Height))
        If paths.Count = 0 Then
            paths.Add(mapArea)
        Else
            paths(0) = mapArea
        End If
    End Sub

    ''' <summary>
    ''' Puts the features in drawing order: the base feature stays first, the others follow by rising
    ''' elevation, and covering features come last. Features that tie keep their order.
    ''' </summary>
    Public Sub ZOrderFeatures()
        If Features.Count < 2 Then Exit Sub
        Dim others() As Feature = Features.Cast(Of Feature)().Skip(1) _
            .OrderBy(Function(f) f.isCoveringTerrain).ThenBy(Function(f) ElevationOf(f)).ToArray()
        Features.RemoveRange(1, others.Length)
        Features.AddRange(others)
    End Sub

    ''' <summary>
    ''' The height of a feature from 0 to 255; the ranks of Elevation levels are spread over that range.
    ''' </summary>
    Private Shared Function ElevationOf(ByVal feat As Feature) As Integer
        If TypeOf feat Is ElevationFeature Then Return CType(feat, ElevationFeature).Elevation
        If TypeOf feat Is Elevation Then Return Math.Min(255, CType(feat, Elevation).ElevationRank * 51)
        Return 0
    End Function

    ''' <summary>
    ''' Draws the features in list order within bounds, scaled by the zoom and moved by the offset: each
    ''' path filled with its feature's texture, or in topographic view with a grey as light as its
    ''' elevation, and outlined and marked at its points when asked.
    ''' </summary>
    Public Sub Render(ByVal g As Graphics, ByVal bounds As RectangleF, ByVal showPaths As Boolean, _
            ByVal showVertices As Boolean, ByVal zoomX As Single, ByVal zoomY As Single, _
            ByVal offsetX As Single, ByVal offsetY As Single, ByVal fillTextures As Boolean, _
            ByVal showCovering As Boolean, ByVal topographic As Boolean)
        Dim state As GraphicsState = g.Save()
        g.SetClip(bounds)
        g.TranslateTransform(offsetX, offsetY)
        g.ScaleTransform(zoomX, zoomY)

        For Each feat As Feature In Features
            If feat.isCoveringTerrain AndAlso Not showCovering Then Continue For
            Dim fill As Brush = Nothing
            If topographic Then
                ' Height 0 is dark grey and 255 white.
                Dim level As Integer = 64 + ElevationOf(feat) * 191 \ 255
                fill = New SolidBrush(Color.FromArgb(level, level, level))
            ElseIf fillTextures AndAlso feat.texture IsNot Nothing Then
                fill = New TextureBrush(feat.texture)
            End If

            For Each gp As GraphicsPath In feat.graphPaths
                If gp.PointCount = 0 Then Continue For
                If fill IsNot Nothing Then g.FillPath(fill, gp)
                If showPaths Then g.DrawPath(Pens.Black, gp)
                If showVertices Then
                    For Each pt As PointF In gp.PathPoints
                        g.DrawRectangle(Pens.Black, pt.X - 1, pt.Y - 1, 2, 2)
                    Next
                End If
            Next
            If fill IsNot Nothing Then fill.Dispose()
        Next
        g.Restore(state)
    End Sub

#End Region

#Region "Map file"

    ''' <summary>
    ''' Writes the whole map to one file: its size, names, scale and movement charts, every feature with
    ''' its kind, properties, texture (as PNG) and paths, the bridges, labels and roads, and for a Type 2
    ''' map its structures.
    ''' </summary>
    Public Sub SaveMap(ByVal fileName As String)
        Dim type2Map As Type2FlexMapData = TryCast(Me, Type2FlexMapData)
        Using w As New BinaryWriter(File.Create(fileName))
            w.Write(c_FileTag)
            w.Write(If(type2Map Is Nothing, 1, 2))
            w.Write(Width)
            w.Write(Height)
            w.Write(MapName)
            w.Write(MapDescription)
            w.Write(unitName)
            w.Write(MapScale.PixelCount)
            w.Write(MapScale.MilesPerPixelCount)

            WriteStrings(w, MoveTypeLookup)
            WriteStrings(w, MoveClassLookup)
            For moveClass As Integer = 0 To MovementValues.GetUpperBound(0)
                For moveType As Integer = 0 To MovementValues.GetUpperBound(1)
                    w.Write(MovementValues(moveClass, moveType))
                Next
            Next

            w.Write(Features.Count)
            For Each feat As Feature In Features
                WriteFeature(w, feat)
            Next

            w.Write(Bridges.Count)
            For Each br As Bridge In Bridges
                w.Write(br.x)
                w.Write(br.y)
                w.Write(br.integrity)
                w.Write(br.name)
                w.Write(CInt(br.type))
            Next

            w.Write(Labels.Count)
            For Each lb As MapLabel In Labels
                w.Write(lb.x)
                w.Write(lb.y)
                w.Write(lb.text)
                w.Write(lb.foreColor.ToArgb())
                w.Write(lb.backgroundColor.ToArgb())
            Next

            w.Write(Roads.Count)
            For Each rd As Road In Roads
                w.Write(rd.StartPoint.X)
                w.Write(rd.StartPoint.Y)
                w.Write(rd.EndPoint.X)
                w.Write(rd.EndPoint.Y)
                w.Write(rd.MajorRoad)
            Next

            If type2Map IsNot Nothing Then
                w.Write(type2Map.Structures.Count)
                For Each t2s As Type2Structure In type2Map.Structures
                    w.Write(CInt(t2s.StructureType))
                    w.Write(t2s.XLocation)
                    w.Write(t2s.YLocation)
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads a map that SaveMap wrote: a Type2FlexMapData for a Type 2 map, else a FlexMapData. A file
    ''' that is not a map raises an exception.
    ''' </summary>
    Public Shared Function LoadMap(ByVal fileName As String) As FlexMapData
        Using r As New BinaryReader(File.OpenRead(fileName))
            If r.ReadString() <> c_FileTag Then
                Throw New InvalidDataException(fileName & " is not a FlexMap file.")
            End If
            Dim mapType As Integer = r.ReadInt32()
            Dim map As FlexMapData = If(mapType = 2, New Type2FlexMapData, New FlexMapData)
            map.Width = r.ReadInt16()
            map.Height = r.ReadInt16()
            map.MapName = r.ReadString()
            map.MapDescription = r.ReadString()
            map.unitName = r.ReadString()
            map.MapScale.PixelCount = r.ReadInt32()
            map.MapScale.MilesPerPixelCount = r.ReadInt32()

            map.MoveTypeLookup = ReadStrings(r)
            map.MoveClassLookup = ReadStrings(r)
            ReDim map.MovementValues(map.MoveClassLookup.GetUpperBound(0), map.MoveTypeLookup.GetUpperBound(0))
            For moveClass As Integer = 0 To map.MovementValues.GetUpperBound(0)
                For moveType As Integer = 0 To map.MovementValues.GetUpperBound(1)
                    map.MovementValues(moveClass, moveType) = r.ReadInt16()
                Next
            Next

            For i As Integer = 1 To r.ReadInt32()
                map.Features.Add(ReadFeature(r))
            Next

            For i As Integer = 1 To r.ReadInt32()
                Dim br As New Bridge
                br.x = r.ReadInt32()
                br.y = r.ReadInt32()
                br.integrity = r.ReadInt32()
                br.name = r.ReadString()
                br.type = CType(r.ReadInt32(), BridgeType)
                map.Bridges.Add(br)
            Next

            For i As Integer = 1 To r.ReadInt32()
                Dim lb As New MapLabel
                lb.x = r.ReadInt32()
                lb.y = r.ReadInt32()
                lb.text = r.ReadString()
                lb.foreColor = Color.FromArgb(r.ReadInt32())
                lb.backgroundColor = Color.FromArgb(r.ReadInt32())
                map.Labels.Add(lb)
            Next

            For i As Integer = 1 To r.ReadInt32()
                Dim rd As New Road
                rd.StartPoint = New Point(r.ReadInt32(), r.ReadInt32())
                rd.EndPoint = New Point(r.ReadInt32(), r.ReadInt32())
                rd.MajorRoad = r.ReadBoolean()
                map.Roads.Add(rd)
            Next

            If mapType = 2 Then
                For i As Integer = 1 To r.ReadInt32()
                    Dim t2s As New Type2Structure
                    t2s.StructureType = CType(r.ReadInt32(), Type2FlexMapData.Type2Structures_t2s)
                    t2s.XLocation = r.ReadInt32()
                    t2s.YLocation = r.ReadInt32()
                    CType(map, Type2FlexMapData).Structures.Add(t2s)
                Next
            End If
            Return map
        End Using
    End Function

    Private Shared Sub WriteStrings(ByVal w As BinaryWriter, ByVal values() As String)
        w.Write(values.Length)
        For Each value As String In values
            w.Write(value)
        Next
    End Sub

    Private Shared Function ReadStrings(ByVal r As BinaryReader) As String()
        Dim values(r.ReadInt32() - 1) As String
        For i As Integer = 0 To values.GetUpperBound(0)
            values(i) = r.ReadString()
        Next
        Return values
    End Function

    ''' <summary>
    ''' A feature is written as its kind (Feature, ElevationFeature or Elevation) and level, its
    ''' properties, its texture as PNG bytes (length 0 for none) and its paths' points and point types.
    ''' </summary>
    Private Shared Sub WriteFeature(ByVal w As BinaryWriter, ByVal feat As Feature)
        w.Write(feat.GetType().Name)
        If TypeOf feat Is ElevationFeature Then
            w.Write(CType(feat, ElevationFeature).Elevation)
        ElseIf TypeOf feat Is Elevation Then
            w.Write(CType(feat, Elevation).ElevationRank)
        Else
            w.Write(0)
        End If
        w.Write(feat.featureName)
        w.Write(feat.description)
        w.Write(feat.sdescription)
        w.Write(feat.defensive)
        w.Write(feat.LOS)
        w.Write(feat.moveValue)
        w.Write(feat.moveClass)
        w.Write(feat.isCoveringTerrain)

        If feat.texture Is Nothing Then
            w.Write(0)
        Else
            Dim png As New MemoryStream
            feat.texture.Save(png, Imaging.ImageFormat.Png)
            w.Write(CInt(png.Length))
            w.Write(png.ToArray())
        End If

        w.Write(feat.graphPaths.Count)
        For Each gp As GraphicsPath In feat.graphPaths
            w.Write(gp.PointCount)
            If gp.PointCount > 0 Then
                Dim points() As PointF = gp.PathPoints
                Dim types() As Byte = gp.PathTypes
                For i As Integer = 0 To points.GetUpperBound(0)
                    w.Write(points(i).X)
                    w.Write(points(i).Y)
                    w.Write(types(i))
                Next
            End If
        Next
    End Sub

    Private Shared Function ReadFeature(ByVal r As BinaryReader) As Feature
        Dim feat As Feature
        Dim kind As String = r.ReadString()
        Dim level As Integer = r.ReadInt32()
        Select Case kind
            Case "ElevationFeature"
                feat = New ElevationFeature
                CType(feat, ElevationFeature).Elevation = level
            Case "Elevation"
                feat = New Elevation
                CType(feat, Elevation).ElevationRank = level
            Case Else
                feat = New Feature
        End Select
        feat.featureName = r.ReadString()
        feat.description = r.ReadString()
        feat.sdescription = r.ReadString()
        feat.defensive = r.ReadInt16()
        feat.LOS = r.ReadInt16()
        feat.moveValue = r.ReadInt16()
        feat.moveClass = r.ReadInt16()
        feat.isCoveringTerrain = r.ReadBoolean()

        Dim textureLength As Integer = r.ReadInt32()
        If textureLength > 0 Then
            feat.texture = New Bitmap(New MemoryStream(r.ReadBytes(textureLength)))
        End If

        For p As Integer = 1 To r.ReadInt32()
            Dim points(r.ReadInt32() - 1) As PointF
            Dim types(points.GetUpperBound(0)) As Byte
            For i As Integer = 0 To points.GetUpperBound(0)
                points(i) = New PointF(r.ReadSingle(), r.ReadSingle())
                types(i) = r.ReadByte()
            Next
            feat.graphPaths.Add(If(points.Length = 0, New GraphicsPath, New GraphicsPath(points, types)))
        Next
        Return feat
    End Function

#End Region

End Class
