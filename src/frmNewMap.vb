''' <summary>
''' Modal dialog that fills in a map object supplied by the caller. ShowForm stores the reference
''' and blocks until the dialog closes. The base-feature button adds a feature from the Properties
''' dialog, previews the texture and enables OK. OK writes the size, name and description, then
''' builds the base terrain. Cancel sets CancelAction so the caller can tell the two outcomes apart.
''' </summary>
Public Class frmNewMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigned only in ShowForm; every handler reads it, so the form must be opened through
    ''' ShowForm.
    ''' </summary>
    Dim ptrFMP As FMPLib01.FlexMapData


    Public Sub ShowForm(ByRef fmp As FMPLib01.FlexMapData)
        ptrFMP = fmp
        Me.ShowDialog()
    End Sub

    Private Sub btnCreateBaseFeature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateBaseFeature.Click
        Dim objProps As New Properties

        objProps.ShowForm(ptrFMP)
        ptrFMP.Features.Add(objProps.newFeat)
        objProps.Dispose()

        ' The preview always shows index 0, the first feature in the collection, which need not be
        ' the one just added.
        Dim tempObject As FMPLib01.Feature = ptrFMP.Features(0)

        picTexture.Image = tempObject.texture

        btnOK.Enabled = True
    End Sub

    Private mvarCancelAction As Boolean = False
    Public ReadOnly Property CancelAction() As Boolean
        Get
            CancelAction = mvarCancelAction
        End Get
    End Property

    Dim activeFeature As FMPLib01.Feature

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mvarCancelAction = True
        ' Closing a modal form ends ShowDialog without disposing it, so the caller can still read
        ' CancelAction.
        Me.Close()
    End Sub

    Private Sub PopulateProperties()
        ' Non-numeric text or a value beyond 32767 throws here, before the name is set; btnOK_Click
        ' then keeps the dialog open.
        ptrFMP.Height = CType(txtHeight.Text, Short)
        ptrFMP.Width = CType(txtWidth.Text, Short)
        ptrFMP.MapName = txtName.Text
        ptrFMP.MapDescription = txtDescription.Text

        ' Called after Height and Width are assigned, so the terrain is built with the new size.
        ptrFMP.BuildBaseTerrain()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            PopulateProperties()
        Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
            MsgBox("The width and height must be numbers no larger than 32767.", MsgBoxStyle.Exclamation, "Map Size")
            Exit Sub
        End Try
        ' A successful close leaves CancelAction False.
        Me.Close()
    End Sub
End Class
