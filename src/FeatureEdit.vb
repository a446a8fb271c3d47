' Lists a map's features, shows the selected feature's texture and properties, and passes changes
' on to the host through events. The host fills the list with PopulateFeatureList. Selecting an
' item shows that feature's texture and a property tree, then raises FeatureSelected. Loading a
' texture replaces the selected feature's texture and raises TextureInvalidated. Add, remove and
' edit only raise events, so the host changes the collection and must repopulate the list.
Partial Public Class FeatureEdit

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
	End Sub

    ''' <summary>
    ''' The control never changes the feature collection itself; handlers of these events do that
    ''' work.
    ''' </summary>
    Public Event FeatureSelected(ByRef feat As FMPLib01.Feature)
    Public Event TextureInvalidated()
    Public Event AddFeature()
    Public Event RemoveFeature(ByRef feat As FMPLib01.Feature)
    Public Event EditFeature(ByRef feat As FMPLib01.Feature)

    ''' <summary>
    ''' The Feature objects themselves are stored as items, so SelectedItem can be cast straight
    ''' back to a Feature.
    ''' </summary>
    Public Sub PopulateFeatureList(ByRef ptrFMP As FMPLib01.FlexMapData)
        Me.lstFeatures.Items.Clear()
        For Each feat As FMPLib01.Feature In ptrFMP.Features
            Me.lstFeatures.Items.Add(feat)
        Next
    End Sub

    Public ReadOnly Property SelectedFeature() As FMPLib01.Feature
        Get
            ' Returns Nothing when no item is selected.
            Return CType(Me.lstFeatures.SelectedItem, FMPLib01.Feature)
        End Get
    End Property

    Private Sub lstFeatures_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFeatures.SelectedIndexChanged
        Dim feat As FMPLib01.Feature = CType(Me.lstFeatures.SelectedItem, FMPLib01.Feature)
        ' Clearing the list fires this with no selected item; exiting keeps the previous texture
        ' and tree on screen.
        If feat Is Nothing Then
            Exit Sub
        End If
        Me.picTexture.Image = feat.texture

        'popul tree
        PopulateTreeview(feat)
        RaiseEvent FeatureSelected(feat)
    End Sub

    Private Sub PopulateTreeview(ByRef ptrFeat As FMPLib01.Feature)
        Me.tvwProperties.Nodes.Clear()

        ' Each node's image index matches its position, 0 through 5, so the tree's images pair
        ' with nodes in this order.
        Dim tn As New TreeNode("Feature Type: " & ptrFeat.featureName, 0, 0)
        tn.ForeColor = Color.DarkBlue
        Me.tvwProperties.Nodes.Add(tn)

        tn = New TreeNode("Defensive: " & CStr(ptrFeat.defensive), 1, 1)
        tn.ForeColor = Color.Black
        Me.tvwProperties.Nodes.Add(tn)

        tn = New TreeNode("Line Of Sight: " & CStr(ptrFeat.LOS), 2, 2)
        tn.ForeColor = Color.Black
        Me.tvwProperties.Nodes.Add(tn)

        tn = New TreeNode("Movement Value: " & CStr(ptrFeat.moveValue), 3, 3)
        tn.ForeColor = Color.Black
        Me.tvwProperties.Nodes.Add(tn)


        tn = New TreeNode("Movement Class: " & CStr(ptrFeat.moveClass), 4, 4)
        tn.ForeColor = Color.Black
        Me.tvwProperties.Nodes.Add(tn)

        tn = New TreeNode("Short Description: " & ptrFeat.sdescription, 5, 5)
        tn.ForeColor = Color.Black
        Me.tvwProperties.Nodes.Add(tn)
    End Sub

    Private Sub btnLoadTexture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadTexture.Click
        ' The texture goes to the feature selected in the list.
        If Me.lstFeatures.SelectedItem Is Nothing Then Exit Sub
        ' The dialog's result is ignored; on cancel FileName stays empty, FromFile throws, and the
        ' Catch shows no message for that case.
        Dim ofd As New OpenFileDialog
        ofd.Filter = "pictures | *.bmp; *.gif; *.jpg"
        ofd.ShowDialog()
        Try
            'load picture and set it as the texture
            Using img As Image = Image.FromFile(ofd.FileName)
                ' Copying into a new Bitmap lets the Using block dispose the image read from the
                ' file while the picture box keeps a usable copy.
                Me.picTexture.Image = New Bitmap(img)
            End Using
            Dim feat As FMPLib01.Feature = CType(Me.lstFeatures.SelectedItem, FMPLib01.Feature)
            ' The feature and the picture box share this same Image object.
            feat.texture = Me.picTexture.Image
            RaiseEvent TextureInvalidated()
        Catch
            If ofd.FileName = "" Then
                'do nothing
            Else
                MsgBox("Error loading file.", MsgBoxStyle.Critical, "Error")
            End If
        End Try
    End Sub

    Private Sub btnAddFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFeature.Click
        RaiseEvent AddFeature()
    End Sub

    Private Sub btnRemoveFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFeature.Click
        If Me.lstFeatures.SelectedItem Is Nothing Then
            Exit Sub
        Else
            RaiseEvent RemoveFeature(CType(Me.lstFeatures.SelectedItem, FMPLib01.Feature))
        End If
        ' This runs after the RemoveFeature handlers return; the property tree is left as it was.
        Me.picTexture.Image = Nothing
    End Sub

    Private Sub btnEditFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEditFeature.Click
        If Me.lstFeatures.SelectedItem Is Nothing Then
            Exit Sub
        Else
            RaiseEvent EditFeature(CType(Me.lstFeatures.SelectedItem, FMPLib01.Feature))
        End If
    End Sub
End Class
