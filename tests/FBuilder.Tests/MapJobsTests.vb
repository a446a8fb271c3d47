Imports System.Drawing.Drawing2D
Imports System.IO

''' <summary>
''' The jobs that work on the whole map: saving and opening it, its properties, scale and view,
''' z order, movement charts, textures, elevation levels and the error log.
''' </summary>
Public Class MapJobsTests

    ''' <summary>
    ''' The helper folder is created under the system temp folder if it is missing, so each test can
    ''' write its files there.
    ''' </summary>
    Private Shared Function TempPath(ByVal name As String) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "fbuilder-tests")
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, name)
    End Function

    ''' <summary>
    ''' AddRectangle adds four points, starting at (x,y). The round-trip test compares both the
    ''' points and the point types of this shape.
    ''' </summary>
    Private Shared Function Square(ByVal x As Integer, ByVal y As Integer, ByVal size As Integer) As GraphicsPath
        Dim gp As New GraphicsPath
        gp.AddRectangle(New Rectangle(x, y, size, size))
        Return gp
    End Function

    ''' <summary>
    ''' A map with a feature of each kind, a bridge, a label, a major road, a changed chart and scale,
    ''' and for a Type 2 map a structure.
    ''' </summary>
    Private Shared Sub FillMap(ByVal map As FlexMapData)
        ' The hill sets every field that the round-trip test reads back, and it keeps a single 40
        ' by 40 square at (20,30).
        Dim hill As New ElevationFeature
        hill.featureName = "Hill"
        hill.Elevation = 120
        hill.description = "A hill"
        hill.sdescription = "hill"
        hill.defensive = 20
        hill.LOS = 300
        hill.moveValue = 15
        hill.moveClass = 1
        hill.isCoveringTerrain = True
        hill.texture = SolidImage(Color.Green)
        hill.graphPaths.Add(Square(20, 30, 40))
        map.Features.Add(hill)
        Dim level As New Elevation
        level.featureName = "Level 0"
        level.ElevationRank = 4
        map.Features.Add(level)

        Dim br As New FlexMapData.Bridge
        br.x = 50
        br.y = 60
        br.integrity = 70
        br.name = "Old Bridge"
        br.type = FlexMapData.BridgeType.HeavyBridge
        map.Bridges.Add(br)
        Dim lb As New FlexMapData.MapLabel
        lb.x = 80
        lb.y = 90
        lb.text = "Ford"
        lb.foreColor = Color.Navy
        lb.backgroundColor = Color.Wheat
        map.Labels.Add(lb)
        Dim rd As New Road
        rd.StartPoint = New Point(1, 2)
        rd.EndPoint = New Point(150, 160)
        rd.MajorRoad = True
        map.Roads.Add(rd)

        map.MapName = "Valley"
        map.MapDescription = "Two hills"
        map.unitName = "km"
        map.MapScale.PixelCount = 40
        map.MapScale.MilesPerPixelCount = 3
        ' One cell of the chart and one entry in each lookup table are edited, so the chart and
        ' the lookups checked after reopening include edited values.
        map.MovementValues(2, 5) = 33
        map.MoveTypeLookup(0) = "Infantry"
        map.MoveClassLookup(1) = "Broken"
        ' A structure is added only to a Type 2 map, and only a Type 2 map is checked for one
        ' after reopening.
        If TypeOf map Is Type2FlexMapData Then
            Dim t2s As New Type2Structure
            t2s.StructureType = Type2FlexMapData.Type2Structures_t2s.Building
            t2s.XLocation = 11
            t2s.YLocation = 12
            CType(map, Type2FlexMapData).Structures.Add(t2s)
        End If
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SaveThenOpenBringsTheWholeMapBack(ByVal type2 As Boolean)
        RunBuilder(Sub(builder)
                ' With type2 set, the map that NewMap made is saved as it stands, and the test
                ' expects a Type2FlexMapData back.
                NewMap(builder, 200, 150, Color.Red)
                Dim saved As FlexMapData = builder.fmvMap.FMPData
                If Not type2 Then
                    ' A Type 1 map, as an older file holds.
                    Dim type1 As New FlexMapData
                    type1.Width = saved.Width
                    type1.Height = saved.Height
                    type1.Features.Add(saved.Features(0))
                    saved = type1
                    builder.fmvMap.FMPData = type1
                End If
                FillMap(saved)
                ' The data was changed directly rather than through the builder, so the map is
                ' redrawn before saving.
                builder.fmvMap.RedrawMap()
                ' The Type 1 map is saved with the extension typed in capitals.
                Dim file As String = TempPath(If(type2, "valley.fmp", "older.FMP"))
                ' Any earlier map file and its picture are deleted first, so the existence check
                ' below proves that this save wrote them.
                IO.File.Delete(file)
                IO.File.Delete(IO.Path.ChangeExtension(file, ".png"))

                AnswerFileDialog("Save As", file)
                ClickTool(builder, "Save")
                ' A save also writes a PNG with the map file's name beside it.
                Assert.True(IO.File.Exists(IO.Path.ChangeExtension(file, ".png")))
                AnswerFileDialog("Open", file)
                ClickTool(builder, "Open")

                Dim opened As FlexMapData = builder.fmvMap.FMPData
                ' Open must build a new map object rather than keep the one that was saved.
                Assert.NotSame(saved, opened)
                Assert.Equal(type2, TypeOf opened Is Type2FlexMapData)
                Assert.Equal({"Valley", "Two hills", "km"}, {opened.MapName, opened.MapDescription, opened.unitName})
                Assert.Equal({200, 150, 40, 3}, {CInt(opened.Width), opened.Height, opened.MapScale.PixelCount, opened.MapScale.MilesPerPixelCount})
                Assert.Equal(saved.MoveTypeLookup, opened.MoveTypeLookup)
                Assert.Equal(saved.MoveClassLookup, opened.MoveClassLookup)
                Assert.Equal(saved.MovementValues, opened.MovementValues)

                ' The reopened map has three features: the base, the hill and the elevation level.
                Assert.Equal(3, opened.Features.Count)
                Dim hill As ElevationFeature = CType(opened.Features(1), ElevationFeature)
                Assert.Equal({"Hill", "A hill", "hill"}, {hill.featureName, hill.description, hill.sdescription})
                Assert.Equal({20, 300, 15, 1, 120}, {CInt(hill.defensive), hill.LOS, hill.moveValue, hill.moveClass, hill.Elevation})
                Assert.True(hill.isCoveringTerrain)
                ' The texture comes back as an image, and a pixel inside it is still green.
                Assert.Equal(Color.Green.ToArgb(), CType(hill.texture, Bitmap).GetPixel(3, 3).ToArgb())
                Dim hillPath As GraphicsPath = CType(hill.graphPaths(0), GraphicsPath)
                ' Points and point types are compared separately, so both the corners and the way
                ' the square closes must survive the round trip.
                Assert.Equal(Square(20, 30, 40).PathPoints, hillPath.PathPoints)
                Assert.Equal(Square(20, 30, 40).PathTypes, hillPath.PathTypes)
                Assert.Equal(4, CType(opened.Features(2), Elevation).ElevationRank)
                ' The base feature's shape still covers the whole 200 by 150 map.
                Assert.Equal(New RectangleF(0, 0, 200, 150), CType(CType(opened.Features(0), Feature).graphPaths(0), GraphicsPath).GetBounds())

                Dim br As FlexMapData.Bridge = CType(opened.Bridges(0), FlexMapData.Bridge)
                Assert.Equal({50, 60, 70}, {br.x, br.y, br.integrity})
                Assert.Equal(FlexMapData.BridgeType.HeavyBridge, br.type)
                ' The bridge list and the label list are filled from the opened map, not left from
                ' the saved one.
                Assert.Equal("Old Bridge", builder.lstBridges.Items(0).ToString())
                Dim lb As FlexMapData.MapLabel = CType(opened.Labels(0), FlexMapData.MapLabel)
                Assert.Equal({80, 90, Color.Navy.ToArgb(), Color.Wheat.ToArgb()}, {lb.x, lb.y, lb.foreColor.ToArgb(), lb.backgroundColor.ToArgb()})
                Assert.Equal("Ford", builder.lstLabels.Items(0).ToString())
                Dim rd As Road = CType(opened.Roads(0), Road)
                Assert.Equal({New Point(1, 2), New Point(150, 160)}, {rd.StartPoint, rd.EndPoint})
                Assert.True(rd.MajorRoad)
                If type2 Then
                    Dim t2s As Type2Structure = CType(CType(opened, Type2FlexMapData).Structures(0), Type2Structure)
                    Assert.Equal(Type2FlexMapData.Type2Structures_t2s.Building, t2s.StructureType)
                    Assert.Equal({11, 12}, {t2s.XLocation, t2s.YLocation})
                End If
                Assert.Equal(New Size(200, 150), builder.fmvMap.MapBitmap.Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub OpeningAFileThatIsNotAMapShowsAndLogsTheError()
        RunBuilder(Sub(builder)
                NewMap(builder, 100, 100, Color.Red)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                ' The log and the fake map are written under the temp helper folder, and the log
                ' is deleted first so its contents come only from this open.
                Dim log As String = TempPath("CBuilder.log")
                Dim notAMap As String = TempPath("picture.fmp")
                IO.File.Delete(log)
                ' A PNG saved under an .fmp name makes the open fail on the file's content, not on
                ' its extension.
                SolidImage(Color.Blue).Save(notAMap)
                ' The global log file name is swapped for the test's file and restored in Finally,
                ' so a failed assertion does not leave other tests logging to the temp file.
                Dim logBefore As String = g_ExceptionLogFileName
                g_ExceptionLogFileName = log
                Dim shown As Boolean
                Try
                    AnswerFileDialog("Open", notAMap)
                    ' The handler waits for a form titled "Unexpected Exception", notes that it
                    ' appeared and closes it so that the Open click can return.
                    WhenShown(Of Form)(Sub(box)
                                           shown = True
                                           box.Close()
                                       End Sub, "Unexpected Exception")
                    ClickTool(builder, "Open")
                    Assert.True(shown)
                    ' The log entry names the form, and its module and method lines are joined by
                    ' a carriage return and line feed.
                    Assert.Contains("Module: frmBuilder" & vbCrLf & "Method: ", IO.File.ReadAllText(log))
                    Assert.Contains("Stack: ", IO.File.ReadAllText(log))
                    ' The map that was open stays.
                    Assert.Same(map, builder.fmvMap.FMPData)
                Finally
                    g_ExceptionLogFileName = logBefore
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub ANewMapHoldsTheDefaultsThatResetDefaultsRestores()
        Dim fresh As New FlexMapData
        ' A new map has eleven move types, and the chart has one column for each of them.
        Assert.Equal({"Inf", "Mch", "Fst", "Mnt", "Skm", "Whl", "Trk", "Hvy", "Mxd", "Rvr", "Sea"}, fresh.MoveTypeLookup)
        Assert.Equal("Open", fresh.MoveClassLookup(0))
        ' The chart has one row for each move class.
        Assert.Equal(fresh.MoveClassLookup.Length, fresh.MovementValues.GetLength(0))
        Assert.Equal(11, fresh.MovementValues.GetLength(1))
        Assert.InRange(fresh.MapScale.PixelCount, 10, 10000)
        Assert.InRange(fresh.MapScale.MilesPerPixelCount, 1, 500)
        Assert.Equal("mi.", fresh.unitName)
        ' A Type 2 map starts with the same chart as a Type 1 map.
        Assert.Equal(fresh.MovementValues, New Type2FlexMapData().MovementValues)

        Dim edited As New FlexMapData
        ' FillMap changes a chart cell and the first entry of each lookup table, and ResetDefaults
        ' must undo all three.
        FillMap(edited)
        edited.ResetDefaults()
        Assert.Equal(fresh.MoveTypeLookup, edited.MoveTypeLookup)
        Assert.Equal(fresh.MoveClassLookup, edited.MoveClassLookup)
        Assert.Equal(fresh.MovementValues, edited.MovementValues)
    End Sub

    <Fact>
    Public Sub TheFeatureListAddsEditsLoadsTexturesAndRemoves()
        RunBuilder(Sub(builder)
                NewMap(builder, 100, 100, Color.Red)
                Dim list As FeatureEdit = builder.feeFeatureProperties
                WhenShown(Of Properties)(Sub(props)
                                             props.txtName.Text = "Marsh"
                                             props.picTexture.Image = SolidImage(Color.Olive)
                                             props.btnOK.PerformClick()
                                         End Sub)
                list.btnAddFeature.PerformClick()
                Dim marsh As Feature = CType(builder.fmvMap.FMPData.Features(1), Feature)
                ' The Add button creates an ElevationFeature, even though no elevation was
                ' entered.
                Assert.IsType(Of ElevationFeature)(marsh)

                list.lstFeatures.SelectedIndex = 1
                ' Selecting the feature shows its own texture image, the same object and not a
                ' copy, in the list's preview.
                Assert.Same(marsh.texture, list.picTexture.Image)
                Assert.Equal("Feature Type: Marsh", list.tvwProperties.Nodes(0).Text)

                ' The preview shows what each move type keeps of its speed in the chosen class.
                Dim preview() As String = Nothing
                ' Choosing move class 5 updates the preview labels while the form is still open:
                ' the first move type shows NA and the tenth shows 100%.
                WhenShown(Of Properties)(Sub(props)
                                             props.cmbMoveClass.SelectedIndex = 5
                                             preview = {props.lblMove1.Text, props.lblMove10.Text}
                                             props.txtName.Text = "Lake"
                                             props.btnOK.PerformClick()
                                         End Sub)
                list.btnEditFeature.PerformClick()
                Assert.Equal({"NA", "100%"}, preview)
                ' Edit renames the entry in the list and stores the chosen class on the feature
                ' itself.
                Assert.Equal({"Lake", "5"}, {list.lstFeatures.Items(1).ToString(), CStr(marsh.moveClass)})

                Dim file As String = TempPath("green.bmp")
                ' The lime texture is saved as a BMP, and Load Texture reads it for the selected
                ' feature.
                SolidImage(Color.Lime).Save(file, Imaging.ImageFormat.Bmp)
                list.lstFeatures.SelectedIndex = 1
                AnswerFileDialog("Open", file)
                list.btnLoadTexture.PerformClick()
                Assert.Equal(Color.Lime.ToArgb(), CType(marsh.texture, Bitmap).GetPixel(2, 2).ToArgb())

                DrawFeatureSquare(builder, 20, 20, 40)
                ' The square drawn after loading the texture shows lime at its centre, (40,40), so
                ' the new texture is the one used for painting.
                Assert.Equal(Color.Lime.ToArgb(), CType(builder.picFullMap.BackgroundImage, Bitmap).GetPixel(40, 40).ToArgb())
                ' The feature is selected again so that Remove acts on it and not on the base.
                list.lstFeatures.SelectedIndex = 1
                list.btnRemoveFeature.PerformClick()
                Assert.Equal(1, builder.fmvMap.FMPData.Features.Count)
                Assert.Equal(1, list.lstFeatures.Items.Count)
                ' The map picture and the overview no longer show the removed feature's area.
                For Each shown As Image In {builder.picFullMap.BackgroundImage, builder.picOverviewMap.BackgroundImage}
                    ' (40,40) lay inside the removed square, and both pictures show the red base
                    ' there once more.
                    Assert.Equal(Color.Red.ToArgb(), CType(shown, Bitmap).GetPixel(40, 40).ToArgb())
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub MovementChartsApplyGoodEditsRefuseBadOnesAndResetToDefault()
        RunBuilder(Sub(builder)
                NewMap(builder, 100, 100, Color.Red)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                Dim refused As Boolean

                ' Cancel keeps the chart as it was.
                WhenShown(Of frmMovementCharts)(Sub(charts)
                                                    ' The text boxes sit in a private two-dimensional
                                                    ' array, and cell (1,0) matches MovementValues(1,0),
                                                    ' which is 10 on a new map.
                                                    CType(GetField(charts, "movementValues"), TextBox(,))(1, 0).Text = "20"
                                                    charts.btnCancel.PerformClick()
                                                End Sub)
                builder.mnuMovementCharts.PerformClick()
                Assert.Equal(10, map.MovementValues(1, 0))

                WhenShown(Of frmMovementCharts)(
                    Sub(charts)
                        ' The cost box and the class-name box are both edited, and the check for
                        ' bad values runs when OK is pressed.
                        Dim cost As TextBox = CType(GetField(charts, "movementValues"), TextBox(,))(1, 0)
                        Dim className As TextBox = CType(GetField(charts, "moveClassTextBox"), TextBox())(1)
                        cost.Text = "95"
                        className.Text = "Ro"
                        ' The answer for the "Invalid Values" box is registered inside the chart
                        ' handler, before the OK click that raises it.
                        WhenShown(Of Form)(Sub(box)
                                               refused = True
                                               box.Close()
                                           End Sub, "Invalid Values")
                        charts.btnOK.PerformClick()
                        ' A refused OK turns each bad box red and leaves the chart form open for
                        ' corrections.
                        Assert.Equal(Color.Red, cost.BackColor)
                        Assert.Equal(Color.Red, className.BackColor)
                        Assert.True(charts.Visible)
                        cost.Text = "15"
                        className.Text = "Broken"
                        ' The second OK, with 15 and Broken, passes the check, closes the form and
                        ' writes both values to the map.
                        charts.btnOK.PerformClick()
                    End Sub)
                builder.mnuMovementCharts.PerformClick()
                Assert.True(refused)
                Assert.Equal(15, map.MovementValues(1, 0))
                Assert.Equal("Broken", map.MoveClassLookup(1))

                WhenShown(Of frmMovementCharts)(Sub(charts)
                                                    ' With Reset checked, OK asks for confirmation in a
                                                    ' box titled "Reset to Default", and the answer is
                                                    ' Yes.
                                                    charts.chkReset.Checked = True
                                                    WhenShown(Of Form)(Sub(box) ClickButton(box, "Yes"), "Reset to Default")
                                                    charts.btnOK.PerformClick()
                                                End Sub)
                builder.mnuMovementCharts.PerformClick()
                ' After the reset, the chart equals a new map's chart again, and class 1 is named
                ' Rough once more.
                Assert.Equal(New FlexMapData().MovementValues, map.MovementValues)
                Assert.Equal("Rough", map.MoveClassLookup(1))
            End Sub)
    End Sub

    <Fact>
    Public Sub FeatureZOrderKeepsTheBaseFirstThenRisesInElevationWithCoveringLast()
        RunBuilder(Sub(builder)
                NewMap(builder, 100, 100, Color.Red)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                Dim woods As New ElevationFeature
                woods.featureName = "Woods"
                woods.isCoveringTerrain = True
                Dim high As New ElevationFeature
                high.featureName = "High"
                high.Elevation = 200
                Dim low As New ElevationFeature
                low.featureName = "Low"
                low.Elevation = 10
                Dim level As New Elevation
                level.featureName = "Level 1"
                level.ElevationRank = 1
                Dim flat As New Feature
                flat.featureName = "Flat"
                ' The features are added out of order on purpose, so that only the Z order command
                ' can produce the expected sequence.
                map.Features.AddRange({woods, high, low, level, flat})

                builder.mnuFeatureZOrder.PerformClick()

                Dim names As New List(Of String)
                For Each item As Object In builder.feeFeatureProperties.lstFeatures.Items
                    names.Add(item.ToString())
                Next
                ' The base stays first, and a plain Feature comes next. Elevation features follow,
                ' from Low at 10 to High at 200, with the Level 1 entry between them. The covering
                ' Woods comes last.
                Assert.Equal({"Base", "Flat", "Low", "Level 1", "High", "Woods"}, names.ToArray())
            End Sub)
    End Sub

    <Fact>
    Public Sub SetPropertiesResizesTheBaseFeatureAndClampsTheSize()
        RunBuilder(Sub(builder)
                NewMap(builder, 300, 200, Color.Red)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                builder.tabFunctions.SelectedTab = builder.tabMapProperties
                ' The width box clamps its own text to MaxMapDimensions as soon as the text is
                ' set, before Set is pressed.
                builder.txtMapWidth.Text = "9000"
                Assert.Equal(CStr(map.MaxMapDimensions), builder.txtMapWidth.Text)
                ' A size past what a Short holds is clamped the same way.
                builder.txtMapWidth.Text = "40000"
                builder.txtMapHeight.Text = "40000"
                Assert.Equal({CStr(map.MaxMapDimensions), CStr(map.MaxMapDimensions)}, {builder.txtMapWidth.Text, builder.txtMapHeight.Text})
                builder.txtMapWidth.Text = "400"
                builder.txtMapHeight.Text = "250"
                builder.txtMapName.Text = "Plain"
                ' Ctrl+X in a box is left to the box: it does not close the builder.
                Dim key As New Message()
                ' ProcessCmdKey is called with an empty Message and Ctrl+X. The builder must still
                ' be open afterwards.
                Invoke(builder, "ProcessCmdKey", key, Keys.Control Or Keys.X)
                Assert.False(builder.IsDisposed)
                builder.btnSetMapProperties.PerformClick()

                Assert.Equal("Plain", map.MapName)
                ' Setting the properties reshapes the base feature to the new size, 400 by 250,
                ' starting at the origin.
                Assert.Equal(New RectangleF(0, 0, 400, 250), CType(CType(map.Features(0), Feature).graphPaths(0), GraphicsPath).GetBounds())
                Assert.Equal(New Size(400, 250), builder.fmvMap.MapBitmap.Size)
                ' (399,249) is the last pixel of the new size, and it is painted red, so the base
                ' fill reaches the new edges.
                Assert.Equal(Color.Red.ToArgb(), builder.fmvMap.MapBitmap.GetPixel(399, 249).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub ScaleAndTheViewMenuDrawWhatTheyName()
        RunBuilder(Sub(builder)
                NewMap(builder, 300, 200, Color.Red)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                WhenShown(Of frmSetScale)(Sub(scale)
                                              scale.numPixelCount.Value = 50
                                              scale.numMilesPerPixelCount.Value = 2
                                              scale.btnOK.PerformClick()
                                          End Sub)
                ClickTool(builder, "Scale")
                ' The scale form writes both of its numbers straight into the map's MapScale.
                Assert.Equal({50, 2}, {map.MapScale.PixelCount, map.MapScale.MilesPerPixelCount})

                Dim red As Integer = Color.Red.ToArgb()
                Dim lb As New FlexMapData.MapLabel
                lb.x = 150
                lb.y = 100
                lb.text = "WWW"
                lb.foreColor = Color.Blue
                lb.backgroundColor = Color.Yellow
                map.Labels.Add(lb)
                builder.fmvMap.RedrawMap()
                ' Labels start hidden, so the label's area at (152,102) shows the base red until
                ' Show Labels is switched on.
                Assert.Equal(red, builder.fmvMap.MapBitmap.GetPixel(152, 102).ToArgb())
                builder.mnuShowLabels.PerformClick()
                Assert.NotEqual(red, builder.fmvMap.MapBitmap.GetPixel(152, 102).ToArgb())

                ' The scale bar runs 50 pixels at the top left.
                Assert.Equal(red, builder.fmvMap.MapBitmap.GetPixel(40, 35).ToArgb())
                builder.mnuShowScale.PerformClick()
                ' The white pixels in column x = 40, from y = 10 to y = 60, are counted. The bar
                ' must cover some of them but not all.
                Dim bar As Integer = 0
                For y As Integer = 10 To 60
                    If builder.fmvMap.MapBitmap.GetPixel(40, y).ToArgb() = Color.White.ToArgb() Then bar += 1
                Next
                Assert.InRange(bar, 1, 40)
                ' x = 80 lies past the end of a 50-pixel bar, so that pixel stays red.
                Assert.Equal(red, builder.fmvMap.MapBitmap.GetPixel(80, 35).ToArgb())

                builder.mnuShowGrid.PerformClick()
                ' With the grid on, column 100 is painted and column 120 is not.
                Assert.NotEqual(red, builder.fmvMap.MapBitmap.GetPixel(100, 160).ToArgb())
                Assert.Equal(red, builder.fmvMap.MapBitmap.GetPixel(120, 160).ToArgb())

                builder.mnuShowBoundaries.PerformClick()
                ' With boundaries on, the left edge at (0,170) is drawn black.
                Assert.Equal(Color.Black.ToArgb(), builder.fmvMap.MapBitmap.GetPixel(0, 170).ToArgb())

                builder.mnuTopographic.PerformClick()
                ' The topographic view paints (120,170) a dark grey of 64, 64, 64.
                Assert.Equal(Color.FromArgb(64, 64, 64).ToArgb(), builder.fmvMap.MapBitmap.GetPixel(120, 170).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportTexturesSavesEachFeatureTextureByName()
        RunBuilder(Sub(builder)
                Dim folder As String = TempPath("textures")
                ' The folder is emptied first, so the files found below were written by this
                ' export.
                If Directory.Exists(folder) Then Directory.Delete(folder, True)
                Directory.CreateDirectory(folder)
                NewMap(builder, 100, 100, Color.Red)
                Dim water As New ElevationFeature
                water.featureName = "Water"
                water.texture = SolidImage(Color.Blue)
                builder.fmvMap.FMPData.Features.Add(water)

                AnswerFileDialog("Browse For Folder", folder)
                builder.mnuExportTextures.PerformClick()

                ' The exported bitmap is opened in a Using block, so the file lock is released
                ' when the check ends.
                Using exported As New Bitmap(Path.Combine(folder, "Water.bmp"))
                    Assert.Equal(Color.Blue.ToArgb(), exported.GetPixel(1, 1).ToArgb())
                End Using
                ' The base feature is exported under its own name too, not only the Water feature
                ' added here.
                Assert.True(IO.File.Exists(Path.Combine(folder, "Base.bmp")))
            End Sub)
    End Sub

    <Fact>
    Public Sub CreateElevationFeaturesFillsUpToSixLevels()
        RunBuilder(Sub(builder)
                NewMap(builder, 100, 100, Color.Red)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                ' Levels 0 to 2 already exist, so the command has to add only levels 3, 4 and 5.
                For rank As Integer = 0 To 2
                    Dim level As New Elevation
                    level.ElevationRank = rank
                    map.Features.Add(level)
                Next

                builder.mnuCreateElevationFeatures.PerformClick()
                Dim ranks As New List(Of Integer)
                For Each f As Feature In map.Features
                    If TypeOf f Is Elevation Then ranks.Add(CType(f, Elevation).ElevationRank)
                Next
                Assert.Equal({0, 1, 2, 3, 4, 5}, ranks.ToArray())
                ' The base sits at index 0, so the sixth level, Level 5, is at index 6 in the
                ' feature list.
                Assert.Equal("Level 5", builder.feeFeatureProperties.lstFeatures.Items(6).ToString())

                ' A map already at six levels is left as it is.
                builder.mnuCreateElevationFeatures.PerformClick()
                ' Seven features means the base plus six levels.
                Assert.Equal(7, map.Features.Count)
            End Sub)
    End Sub

End Class
