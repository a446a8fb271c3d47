Public Class StartAndNewMapTests

    <Fact>
    Public Sub StartShowsTheSplashThenTheBuilderWithNoMap()
        Run(Sub()
                Dim splashShown As Boolean
                WhenShown(Of frmBuilderSplash)(Sub(s) splashShown = True)
                Dim builder As frmBuilder = StartBuilder()
                Try
                    Assert.True(splashShown)
                    Assert.Equal("FlexMap Builder", builder.Text)
                    Dim enabled As New List(Of String)
                    For Each b As ToolBarButton In builder.tlbMain.Buttons
                        If b.Enabled AndAlso b.Text <> "" Then enabled.Add(b.Text)
                    Next
                    Assert.Equal(New String() {"New", "Open", "Save", "Draw", "Select"}, enabled.ToArray())
                    Assert.Null(builder.fmvMap.FMPData)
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
                        WhenShown(Of Properties)(
                            Sub(props)
                                ' OK without a texture is refused with a message, and the dialog stays open.
                                WhenShown(Of Form)(Sub(box)
                                                       refusal = box.Text
                                                       box.Close()
                                                   End Sub, "Select Texture")
                                props.btnOK.PerformClick()
                                Assert.True(props.Visible)
                                props.txtName.Text = "Grass"
                                props.picTexture.Image = SolidImage(Color.Red)
                                props.btnOK.PerformClick()
                            End Sub)
                        dialog.btnCreateBaseFeature.PerformClick()
                        dialog.btnOK.PerformClick()
                    End Sub)
                ClickTool(builder, "New")

                Assert.Equal("Select Texture", refusal)
                Dim picture As Bitmap = builder.fmvMap.MapBitmap
                Assert.Equal(New Size(300, 200), picture.Size)
                Assert.Equal(Color.Red.ToArgb(), picture.GetPixel(299, 199).ToArgb())
                Assert.Equal(New Size(300, 200), builder.picFullMap.BackgroundImage.Size)
                Assert.NotNull(builder.picOverviewMap.BackgroundImage)
                Assert.Equal("Grass", builder.feeFeatureProperties.lstFeatures.Items(0).ToString())
                Assert.Equal("Ridge", builder.txtMapName.Text)
                Assert.Equal("300", builder.txtMapWidth.Text)
            End Sub)
    End Sub

End Class
