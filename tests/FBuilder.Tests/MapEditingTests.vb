Imports System.Drawing.Drawing2D

''' <summary>
''' Editing on the map through clicks on the map picture: drawing features, placing bridges, labels
''' and roads, selecting and deleting, moving vertices, and zoom.
''' </summary>
Public Class MapEditingTests

    ''' <summary>
    ''' Makes a 200 by 150 map with a red base feature and adds a blue feature named Water through
    ''' the feature list.
    ''' </summary>
    Private Shared Sub AddWater(ByVal builder As frmBuilder)
        NewMap(builder, 200, 150, Color.Red)
        WhenShown(Of Properties)(Sub(props)
                                     props.txtName.Text = "Water"
                                     props.picTexture.Image = SolidImage(Color.Blue)
                                     props.btnOK.PerformClick()
                                 End Sub)
        builder.feeFeatureProperties.btnAddFeature.PerformClick()
    End Sub

    Private Shared Function Water(ByVal builder As frmBuilder) As Feature
        Return CType(builder.fmvMap.FMPData.Features(1), Feature)
    End Function

    <Fact>
    Public Sub ClosingADrawnShapeAddsItToTheFeatureWithItsTexture()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ' DrawFeatureSquare takes a corner and a side, so this square spans (20,20) to
                ' (100,100). The pixel (60,50) lies inside it and must show Water's blue texture,
                ' while (150,120) lies outside and keeps the red base.
                DrawFeatureSquare(builder, 20, 20, 80)
                Assert.Equal(1, Water(builder).graphPaths.Count)
                Assert.Equal(Color.Blue.ToArgb(), builder.fmvMap.MapBitmap.GetPixel(60, 50).ToArgb())
                Assert.Equal(Color.Red.ToArgb(), builder.fmvMap.MapBitmap.GetPixel(150, 120).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoDropsTheLastSegmentAndWidenMakesABandOfTheWidth()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ' Index 1 is Water, which makes it the feature that the Draw tool adds shapes to.
                ' Index 0 would be the base.
                builder.feeFeatureProperties.lstFeatures.SelectedIndex = 1
                ClickTool(builder, "Draw")
                ClickMap(builder, 20, 50)
                ClickMap(builder, 100, 50)
                ClickMap(builder, 100, 120)
                ' Undo removes only the newest point, (100,120). The path under construction keeps
                ' the first two clicks, which the assertion reads from the private currentPath
                ' field.
                ClickTool(builder, "Undo")
                Assert.Equal({New PointF(20, 50), New PointF(100, 50)}, CType(GetField(builder, "currentPath"), GraphicsPath).PathPoints)

                ' The width answer is registered before the Widen click that shows frmWidth. The
                ' same order is used for every dialog in these tests.
                WhenShown(Of frmWidth)(Sub(w)
                                           w.numWidth.Value = 10
                                           w.btnOK.PerformClick()
                                       End Sub)
                ' A width of 10 around the line at y = 50 should give a band from about y = 45 to
                ' y = 55. The band should end near x = 100, where the line stops. The ranges below
                ' allow one pixel either way for rounding.
                ClickTool(builder, "Widen")
                ' With no line being drawn, Widen again adds nothing.
                WhenShown(Of frmWidth)(Sub(w) w.btnOK.PerformClick())
                ClickTool(builder, "Widen")
                Assert.Equal(1, Water(builder).graphPaths.Count)
                Dim band As RectangleF = CType(Water(builder).graphPaths(0), GraphicsPath).GetBounds()
                Assert.InRange(band.Top, 44, 46)
                Assert.InRange(band.Bottom, 54, 56)
                Assert.InRange(band.Right, 99, 101)
                ' (60,51) lies inside the 10-pixel band, so the map picture shows Water's blue
                ' there.
                Assert.Equal(Color.Blue.ToArgb(), builder.fmvMap.MapBitmap.GetPixel(60, 51).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub BackspaceUndoesAndEnterClosesThePathBeingDrawn()
        RunBuilder(Sub(builder)
                AddWater(builder)
                builder.feeFeatureProperties.lstFeatures.SelectedIndex = 1
                ClickTool(builder, "Draw")
                ClickMap(builder, 20, 20)
                ClickMap(builder, 100, 20)
                ClickMap(builder, 100, 100)
                ClickMap(builder, 20, 100)
                ' Backspace removes the last point, (20,100). Enter then closes the path, so the
                ' stored shape has the three remaining corners and no point is added to close it.
                Raise(builder.fmvMap, "OnKeyDown", New KeyEventArgs(Keys.Back))
                Raise(builder.fmvMap, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                Dim shape As GraphicsPath = CType(Water(builder).graphPaths(0), GraphicsPath)
                Assert.Equal({New PointF(20, 20), New PointF(100, 20), New PointF(100, 100)}, shape.PathPoints)
            End Sub)
    End Sub

    <Fact>
    Public Sub EachBridgeKindIsPlacedListedAndRemoved()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ClickTool(builder, "Draw")
                ' The tools are listed in the same order as the BridgeType values, because the
                ' loop below casts i to BridgeType. Bridges land at x = 30, 70, 110 and 150 on y =
                ' 70.
                Dim tools() As String = {"T.Bridge", "S.Bridge", "Bridge", "H.Bridge"}
                For i As Integer = 0 To 3
                    ClickTool(builder, tools(i))
                    ClickMap(builder, 30 + i * 40, 70)
                Next
                Dim bridges As ArrayList = builder.fmvMap.FMPData.Bridges
                Assert.Equal(4, bridges.Count)
                For i As Integer = 0 To 3
                    Dim br As FlexMapData.Bridge = CType(bridges(i), FlexMapData.Bridge)
                    Assert.Equal(CType(i, FlexMapData.BridgeType), br.type)
                    ' A new bridge is named after its type, and it starts with an integrity of
                    ' 100.
                    Assert.Equal(br.type.ToString(), br.name)
                    Assert.Equal({30 + i * 40, 70, 100}, {br.x, br.y, br.integrity})
                Next
                Assert.Equal(4, builder.lstBridges.Items.Count)

                ' The Bridges tab is brought forward first, so the list selection and the Remove
                ' button act on the bridge list.
                builder.tabAlternate.SelectedTab = builder.tabBridges
                ' Index 1 is the second bridge placed, with the "S.Bridge" tool at (70,70). Its
                ' name, SmallBridge, is what the check below expects to be gone.
                builder.lstBridges.SelectedIndex = 1
                builder.btnRemoveBridge.PerformClick()
                Assert.Equal(3, bridges.Count)
                Assert.DoesNotContain("SmallBridge", From b As FlexMapData.Bridge In bridges Select b.name)
                Assert.Equal(3, builder.lstBridges.Items.Count)
                ' After the removal the map is redrawn, and the pixel where the small bridge stood
                ' shows the red base again.
                Assert.Equal(Color.Red.ToArgb(), CType(builder.picFullMap.BackgroundImage, Bitmap).GetPixel(70, 70).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub ALabelTakesItsTextAndColoursAndCancelPlacesNothing()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ClickTool(builder, "Draw")
                ClickTool(builder, "Label")
                Dim title As String = Nothing
                ' The first answer fills in the label text and both colours. It also records the
                ' dialog title so that it can be checked after the click.
                WhenShown(Of frmStringEntry)(Sub(entry)
                                                 title = entry.lblTitle.Text
                                                 entry.txtString.Text = "Ford"
                                                 entry.LabelForeColor = Color.Navy
                                                 entry.LabelBackColor = Color.Yellow
                                                 entry.btnOK.PerformClick()
                                             End Sub)
                ClickMap(builder, 50, 60)
                ' The second answer cancels, so the click at (120,60) leaves the label count at
                ' one.
                WhenShown(Of frmStringEntry)(Sub(entry) entry.btnCancel.PerformClick())
                ClickMap(builder, 120, 60)

                Assert.Equal("Enter label text", title)
                Assert.Equal(1, builder.fmvMap.FMPData.Labels.Count)
                Dim lb As FlexMapData.MapLabel = CType(builder.fmvMap.FMPData.Labels(0), FlexMapData.MapLabel)
                ' The label is stored at the click point, (50,60), with no offset.
                Assert.Equal({"Ford", "50", "60"}, {lb.text, CStr(lb.x), CStr(lb.y)})
                Assert.Equal({Color.Navy, Color.Yellow}, {lb.foreColor, lb.backgroundColor})
                Assert.Equal("Ford", builder.lstLabels.Items(0).ToString())
            End Sub)
    End Sub

    <Fact>
    Public Sub RoadsRunFromClickToClickAndMajorRoadsAreToldApart()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ClickTool(builder, "Draw")
                ClickTool(builder, "Road")
                ' Clicks chain while the Road tool stays active, and each new click ends one
                ' segment where the next one begins. Three clicks give the roads (10,20)-(60,20)
                ' and (60,20)-(60,70).
                ClickMap(builder, 10, 20)
                ClickMap(builder, 60, 20)
                ClickMap(builder, 60, 70)
                ' Switching to M.Road starts a new chain. The next two clicks make a single major
                ' road, and no road joins (60,70) to (100,100).
                ClickTool(builder, "M.Road")
                ClickMap(builder, 100, 100)
                ClickMap(builder, 180, 100)

                Dim roads As ArrayList = builder.fmvMap.FMPData.Roads
                Assert.Equal(3, roads.Count)
                Dim lines As New List(Of String)
                For Each rd As Road In roads
                    lines.Add(rd.StartPoint.ToString() & rd.EndPoint.ToString() & rd.MajorRoad)
                Next
                Assert.Equal({New Point(10, 20).ToString() & New Point(60, 20).ToString() & "False",
                              New Point(60, 20).ToString() & New Point(60, 70).ToString() & "False",
                              New Point(100, 100).ToString() & New Point(180, 100).ToString() & "True"}, lines.ToArray())
                Dim picture As Bitmap = builder.fmvMap.MapBitmap
                ' The midpoints of the minor road, (30,20), and of the major road, (140,100),
                ' differ in colour. Two pixels below each line, only the major road still covers
                ' the base, so it is drawn wider.
                Assert.NotEqual(picture.GetPixel(30, 20).ToArgb(), picture.GetPixel(140, 100).ToArgb())
                Assert.NotEqual(Color.Red.ToArgb(), picture.GetPixel(140, 102).ToArgb())
                Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(30, 22).ToArgb())
            End Sub)
    End Sub

    <Fact>
    Public Sub SelectThenDelRemovesTheItemOfEachKind()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ' The square spans (20,20) to (60,60). The label sits at (100,30), the road runs
                ' from (100,120) to (180,120), and bridges stand at x = 20, 60, 100 and 140 on y =
                ' 90.
                DrawFeatureSquare(builder, 20, 20, 40)
                Dim map As FlexMapData = builder.fmvMap.FMPData
                ClickTool(builder, "Draw")
                ClickTool(builder, "Label")
                WhenShown(Of frmStringEntry)(Sub(entry) entry.btnOK.PerformClick())
                ClickMap(builder, 100, 30)
                ClickTool(builder, "Road")
                ClickMap(builder, 100, 120)
                ClickMap(builder, 180, 120)
                Dim tools() As String = {"T.Bridge", "S.Bridge", "Bridge", "H.Bridge"}
                For i As Integer = 0 To 3
                    ClickTool(builder, tools(i))
                    ClickMap(builder, 20 + i * 40, 90)
                Next
                Assert.Equal({1, 1, 4}, {map.Labels.Count, map.Roads.Count, map.Bridges.Count})
                ClickTool(builder, "Select")

                ' (40,40) lies inside the square, so Select picks Water and fills the properties
                ' tree with its type.
                ClickMap(builder, 40, 40)
                Assert.Same(Water(builder), builder.fmvMap.SelectedFeature)
                Assert.Equal("Feature Type: Water", builder.tvwSelectedFeatureProperties.Nodes(0).Text)
                ' Del removes the selected shape, and Water had only this one path.
                ClickTool(builder, "Del")
                Assert.Equal(0, Water(builder).graphPaths.Count)

                ClickTool(builder, "Label")
                ' A click one pixel away from the label's anchor at (100,30) is close enough to
                ' select it.
                ClickMap(builder, 102, 31)
                ClickTool(builder, "Del")
                Assert.Equal({0, 0}, {map.Labels.Count, builder.lstLabels.Items.Count})

                ClickTool(builder, "Road")
                ' (190,121) lies past the road's end at x = 180, so no road is selected, even
                ' though the line carried further would pass one pixel away.
                ClickMap(builder, 190, 121)
                Assert.Null(builder.fmvMap.SelectedRoad)
                ' (140,122) lies two pixels below a point between the road's ends, which is close
                ' enough to select the road.
                ClickMap(builder, 140, 122)
                ClickTool(builder, "Del")
                Assert.Equal(0, map.Roads.Count)

                ' Bridges are picked from last to first with clicks one pixel off their positions.
                ' After each Del the count equals i, on the map and in the bridge list alike.
                For i As Integer = 3 To 0 Step -1
                    ClickTool(builder, tools(i))
                    ClickMap(builder, 21 + i * 40, 91)
                    ClickTool(builder, "Del")
                    Assert.Equal({i, i}, {map.Bridges.Count, builder.lstBridges.Items.Count})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub MoveVertexDragsTheNearestCornerWithinRange()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ' The square's corners are (20,20), (30,20), (30,30) and (20,30), in that order.
                DrawFeatureSquare(builder, 20, 20, 10)
                ClickTool(builder, "Select")
                ' The feature must be selected before M Vertex has a shape whose corners it can
                ' move.
                ClickMap(builder, 25, 25)
                ClickTool(builder, "M Vertex")
                Dim square As GraphicsPath = CType(Water(builder).graphPaths(0), GraphicsPath)

                ' Out of range of every corner: nothing is picked and nothing moves.
                ClickMap(builder, 70, 70)
                Assert.Contains(New PointF(20, 20), square.PathPoints)

                ' (23, 21) is nearer (20, 20) than (30, 20).
                Dim press As New MouseEventArgs(MouseButtons.Left, 1, 23, 21, 0)
                Dim drop As New MouseEventArgs(MouseButtons.Left, 0, 5, 8, 0)
                ' The events are raised straight on the picture box, because a drag needs a press,
                ' a move and a release, not a single click.
                Raise(builder.picFullMap, "OnMouseDown", press)
                Raise(builder.picFullMap, "OnMouseMove", drop)
                Raise(builder.picFullMap, "OnMouseUp", drop)
                ' Only the first corner follows the drag to (5,8). The other three stay where they
                ' were.
                Assert.Equal({New PointF(5, 8), New PointF(30, 20), New PointF(30, 30), New PointF(20, 30)}, square.PathPoints)
            End Sub)
    End Sub

    <Fact>
    Public Sub ClicksOnTheZoomedPictureReachTheMapAtItsOwnScale()
        RunBuilder(Sub(builder)
                AddWater(builder)
                ' The pictures that a redraw replaces are released.
                Dim shown() As Image = {builder.picFullMap.BackgroundImage, builder.picOverviewMap.BackgroundImage}
                builder.fmvMap.RedrawMap()
                For Each old As Image In shown
                    ' Using a disposed GDI+ image throws ArgumentException, so each old picture
                    ' must already have been released.
                    Assert.Throws(Of ArgumentException)(Function() old.Width)
                Next
                builder.mnuZoomIn.PerformClick()
                builder.mnuZoomIn.PerformClick()
                ' Two Zoom In steps give 1.5 times the 200 by 150 map, which is 300 by 225.
                Assert.Equal(New Size(300, 225), builder.picFullMap.Size)
                Raise(builder.picFullMap, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 150, 60, 0))
                ' The picture point (150,60) divided by 1.5 gives the map point (100,40), and the
                ' data bar shows that.
                Assert.Equal("100 , 40", builder.lblDataBar.Text)

                ClickTool(builder, "Draw")
                ClickTool(builder, "T.Bridge")
                ClickMap(builder, 150, 60)
                Dim br As FlexMapData.Bridge = CType(builder.fmvMap.FMPData.Bridges(0), FlexMapData.Bridge)
                ' The bridge is stored in map coordinates, (100,40), not at the picture point that
                ' was clicked.
                Assert.Equal({100, 40}, {br.x, br.y})

                builder.mnuZoomNormal.PerformClick()
                Assert.Equal(New Size(200, 150), builder.picFullMap.Size)
                ' Zoom Out stops at a quarter.
                For i As Integer = 1 To 4
                    builder.mnuZoomOut.PerformClick()
                Next
                ' A quarter of 200 by 150 is 50 by 37.5, and the picture height comes out as 38.
                Assert.Equal(New Size(50, 38), builder.picFullMap.Size)
            End Sub)
    End Sub

    <Fact>
    Public Sub DistanceToARoadCountsOnlyAlongTheSegment()
        ' horz starts as True, so the False that follows proves the call wrote it back through its
        ' by-reference parameter.
        Dim horz As Boolean = True
        ' The point (5,3) lies 3 above the segment from (0,0) to (10,0), and its foot falls
        ' between the ends.
        Assert.Equal(3.0F, DrawingFunctions.DistPointToLine(5, 3, 0, 0, 0, 0, 10, 0, 0, horz))
        Assert.False(horz)
        ' Beyond the end and before the start the line is still 3 away, but horz says so.
        Assert.Equal(3.0F, DrawingFunctions.DistPointToLine(14, 3, 0, 0, 0, 0, 10, 0, 0, horz))
        Assert.True(horz)
        DrawingFunctions.DistPointToLine(-4, 3, 0, 0, 0, 0, 10, 0, 0, horz)
        Assert.True(horz)
        ' With every other coordinate zero, the segment shrinks to the origin. The result is the
        ' straight distance from (3,4), which is √(9 + 16) = 5.
        Assert.Equal(5.0F, DrawingFunctions.DistPointToLine(3, 4, 0, 0, 0, 0, 0, 0, 0, horz))
    End Sub

    <Fact>
    Public Sub AWidenedLineKeepsHalfTheWidthOnEachSideRoundABend()
        Dim line As New GraphicsPath
        ' The repeated point (10,0) makes a zero-length segment at the bend. The widened outline
        ' must not gain an extra corner from it.
        line.AddLines({New PointF(0, 0), New PointF(10, 0), New PointF(10, 0), New PointF(10, 10)})
        Dim band As GraphicsPath = DrawingFunctions.WidenPath(line, 2)
        ' Width 2 puts 1 on each side. The inner side turns at (9,1) and the outer side at
        ' (11,-1), and both ends stay square at x = 0 and y = 10.
        Assert.Equal({New PointF(0, 1), New PointF(9, 1), New PointF(9, 10), New PointF(11, 10), New PointF(11, -1), New PointF(0, -1)}, band.PathPoints)
    End Sub

End Class
