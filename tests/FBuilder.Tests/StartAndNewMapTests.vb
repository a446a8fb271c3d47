''' <summary>
''' Checks, through the real forms, how the builder starts and how a new map is made. Each test runs
''' on its own STA thread. WhenShown watchers check for a dialog every 50 ms and answer it while the
''' dialog's modal loop runs, so each watcher must be registered before the click that opens its
''' dialog. Watchers nest as the dialogs do: the New Map answer sets up the Properties answer, which
''' sets up the texture-refusal answer. A failed assertion inside an answer is reported when the
''' test body ends.
''' </summary>
Public Class StartAndNewMapTests

    <Fact>
    Public Sub StartShowsTheSplashThenTheBuilderWithNoMap()
        Run(Sub()
                Dim splashShown As Boolean
                ' Registered before StartBuilder so that it is already checking while the splash
                ' is showing.
                WhenShown(Of frmBuilderSplash)(Sub(s) splashShown = True)
                Dim builder As frmBuilder = StartBuilder()
                Try
                    Assert.True(splashShown)
                    Assert.Equal("FlexMap Builder", builder.Text)
                    Dim enabled As New List(Of String)
                    For Each b As ToolBarButton In builder.tlbMain.Buttons
                        ' Buttons with empty text are left out, so the expected array holds only
                        ' the named, enabled buttons, in toolbar order.
                        If b.Enabled AndAlso b.Text <> "" Then enabled.Add(b.Text)
                    Next
                    Assert.Equal(New String() {"New", "Open", "Save", "Draw", "Select"}, enabled.ToArray())
                    Assert.Null(builder.fmvMap.FMPData)
                    ' Scale works on a map, so Draw leaves it off while there is none.
                    ClickTool(builder, "Draw")
                    Assert.False(builder.tlbMain.Buttons(22).Enabled)
                Finally
                    builder.Dispose()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub NewMapShowsTheBaseFeatureTextureAtTheMapSize()
        RunBuilder(Sub(builder)
                Dim refusal As String = Nothing
                WhenShown(Of frmNewMap)(
                    Sub(dialog)
                        dialog.txtName.Text = "Ridge"
                        dialog.txtWidth.Text = "300"
                        dialog.txtHeight.Text = "200"
                        ' Registered before the Create Base Feature click below, because that
                        ' click blocks until Properties closes.
                        WhenShown(Of Properties)(
                            Sub(props)
                                ' OK without a texture is refused with a message, and the dialog stays open.
                                WhenShown(Of Form)(Sub(box)
                                                       refusal = box.Text
                                                       box.Close()
                                                   End Sub, "Select Texture")
                                props.btnOK.PerformClick()
                                ' If this assertion fails, the Ui module keeps the failure and
                                ' closes Properties, so the test still ends and reports it.
                                Assert.True(props.Visible)
                                props.txtName.Text = "Grass"
                                props.picTexture.Image = SolidImage(Color.Red)
                                props.btnOK.PerformClick()
                            End Sub)
                        dialog.btnCreateBaseFeature.PerformClick()
                        ' A size that is not a Short is refused with a message, and the dialog stays open.
                        Dim sizeRefusals As Integer = 0
                        ' Each pair is height then width: "abc" is not a number, and 40000 is
                        ' above the Short maximum of 32767.
                        For Each badSize As String() In {New String() {"abc", "200"}, New String() {"200", "40000"}}
                            dialog.txtHeight.Text = badSize(0)
                            dialog.txtWidth.Text = badSize(1)
                            ' A new watcher is needed on each pass, because a watcher's timer
                            ' stops after its first answer.
                            WhenShown(Of Form)(Sub(box)
                                                   sizeRefusals += 1
                                                   box.Close()
                                               End Sub, "Map Size")
                            dialog.btnOK.PerformClick()
                            Assert.True(dialog.Visible)
                        Next
                        Assert.Equal(2, sizeRefusals)
                        dialog.txtWidth.Text = "300"
                        dialog.txtHeight.Text = "200"
                        dialog.btnOK.PerformClick()
                    End Sub)
                ClickTool(builder, "New")

                Assert.Equal("Select Texture", refusal)
                Dim picture As Bitmap = builder.fmvMap.MapBitmap
                Assert.Equal(New Size(300, 200), picture.Size)
                ' (299, 199) is the bottom-right pixel of a 300 by 200 map, so the red texture
                ' reaches the far corner.
                Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(299, 199).ToArgb())
                Assert.Equal(New Size(300, 200), builder.picFullMap.BackgroundImage.Size)
                Assert.NotNull(builder.picOverviewMap.BackgroundImage)
                Assert.Equal("Grass", builder.feeFeatureProperties.lstFeatures.Items(0).ToString())
                Assert.Equal("Ridge", builder.txtMapName.Text)
                Assert.Equal("300", builder.txtMapWidth.Text)

                ' Cancel keeps the map that is open.
                Dim map As FlexMapData = builder.fmvMap.FMPData
                WhenShown(Of frmNewMap)(Sub(dialog) dialog.btnCancel.PerformClick())
                ClickTool(builder, "New")
                Assert.Same(map, builder.fmvMap.FMPData)
                ' Reads the private field by reflection, to show that the form's own reference to
                ' the map was not replaced either.
                Assert.Same(map, GetField(builder, "fmpMap"))
            End Sub)
    End Sub

End Class
