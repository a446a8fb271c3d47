' Dialog that creates a new elevation feature or edits an existing map feature, reading name,
' costs, descriptions, move class, texture and elevation from its controls. A caller calls one of
' the two ShowForm overloads, which stores the FlexMapData, fills the move class and move type
' lists, and blocks in ShowDialog. OK copies the control values into the form's own
' ElevationFeature or into the passed feature, chosen by mvarShowForEdit, and closes only if that
' succeeds. After ShowDialog returns, the caller reads CancelAction and, for a new feature,
' newFeat. Changing the move class or move cost recomputes eleven percentage labels from
' FlexMapData.MovementValues.
Option Strict Off
Imports FMPLib01

Public Class Properties

#Region "Properties"

    ''' <summary>
    ''' Feature passed to the edit overload of ShowForm; PopulateFeature writes to it on OK only
    ''' when mvarShowForEdit is True.
    ''' </summary>
    Private editFeature As Feature
    Private ptrFMP As FlexMapData
    Private mvarCancelAction As Boolean = False
    ''' <summary>
    ''' Target for the add path: created with the form, filled on OK and handed back through
    ''' newFeat, so a feature made here is an ElevationFeature.
    ''' </summary>
    Private newFeature As New ElevationFeature
    ''' <summary>
    ''' Chooses which object btnOK_Click fills: False for newFeature, True for editFeature.
    ''' </summary>
    Private mvarShowForEdit As Boolean = False
    ''' <summary>
    ''' Cost for each line-of-sight level, indexed by cboLOSText.SelectedIndex; these are the same
    ''' upper bounds the edit ShowForm uses to pick a level text, e.g. index 4 gives 200.
    ''' </summary>
    Dim LOSCostText() As Integer = New Integer() {100, 120, 140, 160, 200, 250, 300, 400, 500, 1000, 10000}
    Private c_Module As String = "Properties Form"
    ''' <summary>
    ''' Label controls for the move types, filled by PopMoveTypes in index order.
    ''' </summary>
    Private moveTypeLabel() As Label

#End Region

#Region "new feature"
    Public Sub ShowForm(ByRef fmp As FMPLib01.FlexMapData)

        'set the parent movetype class
        ptrFMP = fmp
        ' PopMoveTypes sizes the array again from the same bound, so this size is replaced before
        ' it is used.
        ReDim moveTypeLabel(fmp.MoveTypeLookup.GetUpperBound(0))

        'populate the dialog
        PopMoveClasses()
        PopMoveTypes()

        'this dialog is being used to add a new feature not modify an old feature
        mvarShowForEdit = False

        ShowDialog()
    End Sub

#End Region
    'The passed feature will be subsequently updated according to new editing values
#Region "modify feature"
    Public Sub ShowForm(ByRef fmp As FMPLib01.FlexMapData, ByRef ptrFeat As FMPLib01.Feature)


        'set the parent movetype class and the feature to edit
        ptrFMP = fmp
        editFeature = ptrFeat

        'show the features current values
        txtName.Text = editFeature.featureName
        ' NumericUpDown controls reject values outside their Minimum and Maximum, so a stored
        ' value outside a control's range throws here.
        numLOSCost.Value = editFeature.LOS
        numMoveCost.Value = editFeature.moveValue
        numDefense.Value = editFeature.defensive
        txtShortDescription.Text = editFeature.sdescription
        txtDescription.Text = editFeature.description

        'material
        cmbMoveClass.Text = fmp.MoveClassLookup(editFeature.moveClass)

        picTexture.Image = ptrFeat.texture

        'this dialog is being used to modify an existing feature
        mvarShowForEdit = True

        chkCoveringFeature.Checked = ptrFeat.isCoveringTerrain

        'see if the feature is an elevation feature and if so show the elevation data
        If TypeOf ptrFeat Is ElevationFeature Then
            numElevation.Visible = True
            lblElevationLevel.Visible = True
            ' Only elevation features show and load the elevation box; for other features it stays
            ' hidden and PopulateFeature does not write it.
            numElevation.Value = CType(ptrFeat, ElevationFeature).Elevation
        Else
            numElevation.Visible = False
            lblElevationLevel.Visible = False
        End If

        'show the data
        PopMoveClasses()
        PopMoveTypes()
        ' Set after the lists are filled; when this changes the selection it raises
        ' SelectedIndexChanged, which fills the movement percentage labels for the stored class.
        cmbMoveClass.SelectedIndex = editFeature.moveClass
        ' Picks the level text using the upper bounds in LOSCostText: LOS 180 passes 160 and stops
        ' at 200, giving Moderate; a value above 10000 leaves the text unchanged.
        Select Case editFeature.LOS
            Case Is <= 100
                cboLOSText.Text = "None"
            Case Is <= 120
                cboLOSText.Text = "Very Little"
            Case Is <= 140
                cboLOSText.Text = "Very Low"
            Case Is <= 160
                cboLOSText.Text = "Low"
            Case Is <= 200
                cboLOSText.Text = "Moderate"
            Case Is <= 250
                cboLOSText.Text = "Significant"
            Case Is <= 300
                cboLOSText.Text = "Considerable"
            Case Is <= 400
                cboLOSText.Text = "High"
            Case Is <= 500
                cboLOSText.Text = "Very High"
            Case Is <= 1000
                cboLOSText.Text = "Extremely High"
            Case Is <= 10000
                cboLOSText.Text = "Impenatrable"
        End Select
        ShowDialog()
    End Sub
#End Region
    'Fills the movement class combo box
#Region "Populate Move Classes"
    Private Sub PopMoveClasses()
        ' Class names are appended in lookup order, so a combo index equals the class ID that
        ' MoveClassID returns and that MoveClassLookup is indexed by.
        For Each s As String In ptrFMP.MoveClassLookup
            cmbMoveClass.Items.Add(s)
        Next
    End Sub
#End Region

    Private Sub PopMoveTypes()
        Dim i As Integer
        Try
            ReDim moveTypeLabel(ptrFMP.MoveTypeLookup.GetUpperBound(0))
            ' The fixed assignments need MoveTypeLookup to have at least eleven entries; with
            ' fewer, the assignment past the end throws and HandleException receives it before any
            ' label text is set.
            moveTypeLabel(0) = lblMT0
            moveTypeLabel(1) = lblMT1
            moveTypeLabel(2) = lblMT2
            moveTypeLabel(3) = lblMT3
            moveTypeLabel(4) = lblMT4
            moveTypeLabel(5) = lblMT5
            moveTypeLabel(6) = lblMT6
            moveTypeLabel(7) = lblMT7
            moveTypeLabel(8) = lblMT8
            moveTypeLabel(9) = lblMT9
            moveTypeLabel(10) = lblMT10
            For i = 0 To ptrFMP.MoveTypeLookup.GetUpperBound(0)
                ' Shows the first three characters plus a dot, so "Wheeled" becomes "Whe."; a name
                ' shorter than three characters throws and stops the loop at that label.
                moveTypeLabel(i).Text = ptrFMP.MoveTypeLookup(i).Substring(0, 3) & "."
            Next
        Catch ex As Exception
            HandleException(c_Module, ex)
        End Try
    End Sub

    Private Function MoveClassID() As Short
        ' No selection counts as class 0, matching the fallback in UpdateTotalCosts.
        If cmbMoveClass.SelectedIndex = -1 Then
            Return 0
        Else
            Return cmbMoveClass.SelectedIndex
        End If
    End Function

    Private Sub btnLoadTexture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadTexture.Click
        Dim fLoad As New OpenFileDialog
        fLoad.Filter = "pictures | *.bmp; *.gif; *.jpg"
        fLoad.ShowDialog()
        ' When the file dialog is cancelled FileName is empty, Image.FromFile throws and the Catch
        ' exits without a message or a change to the picture.
        Try
            ' A copy of the picture leaves the file free.
            Using img As Image = Image.FromFile(fLoad.FileName)
                picTexture.Image = New Bitmap(img)
            End Using
            ' PopulateFeature copies picTexture.Image into whichever feature is being saved,
            ' including the edited one.
            newFeature.texture = picTexture.Image
        Catch
            If fLoad.FileName = "" Then Exit Sub
            MsgBox("Error loading file.", MsgBoxStyle.Critical, "Error")
        End Try
    End Sub

    ''' <summary>
    ''' True once Cancel has been clicked; nothing resets it, so it stays True for the rest of this
    ''' form's life.
    ''' </summary>
    ReadOnly Property CancelAction() As Boolean
        Get
            Return mvarCancelAction
        End Get
    End Property

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        mvarCancelAction = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If mvarShowForEdit = False Then
            ' A False result leaves the dialog open so the user can correct the input.
            If PopulateFeature(newFeature) = False Then Exit Sub
        Else
            If PopulateFeature(editFeature) = False Then Exit Sub
        End If
        ' Closing a modal form ends ShowDialog without disposing it, so newFeat and the edited
        ' feature can still be read. Hiding it would leave the calling forms disabled under Mono.
        Close()
    End Sub

#Region "Get New Feature"
    ''' <summary>
    ''' On the edit path OK does not fill this object; the changes go into the feature passed to
    ''' ShowForm.
    ''' </summary>
    ReadOnly Property newFeat() As FMPLib01.Feature
        Get
            Return newFeature
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Only the texture is checked before writing. The Int16 conversions throw for values outside
    ''' the Short range; the exception goes to HandleException and False is returned, but fields
    ''' written before it stay changed in feat.
    ''' </summary>
    Private Function PopulateFeature(ByRef feat As FMPLib01.Feature) As Boolean
        'fills in the parameters for either a new feature or the one submitted to modify
        Try
            If ValidateProperties() = False Then
                MessageBox.Show("You must select a texture for this feature.", "Select Texture")
                Return False
            End If
            feat.featureName = txtName.Text
            feat.defensive = Convert.ToInt16(numDefense.Value)
            feat.description = txtDescription.Text
            feat.isCoveringTerrain = chkCoveringFeature.Checked
            feat.LOS = Convert.ToInt16(numLOSCost.Value)
            feat.moveClass = MoveClassID()
            feat.moveValue = Convert.ToInt16(numMoveCost.Value)
            feat.sdescription = txtShortDescription.Text
            feat.texture = picTexture.Image

            'if the feature is an elevation feature, then update the elevation value
            If TypeOf feat Is ElevationFeature Then
                ' For newFeature this always runs, so the elevation box value is stored even
                ' though the add path does not set the box's visibility.
                CType(feat, ElevationFeature).Elevation = Convert.ToInt32(numElevation.Value)
            End If
        Catch ex As Exception
            HandleException(c_Module, ex)
            Return False
        End Try
        Return True
    End Function

    Private Function IsNumeric(ByVal s As String) As Boolean

        'returns a true if s is a number and a false if s is not a number
        Try
            ' Uses VB conversion rules, so any string CType can turn into a Double counts as a
            ' number, and a failed conversion returns False.
            Dim t As Double = CType(s, Double)
            Return True
        Catch
            Return False
        End Try

    End Function

    Private Function ValidateProperties() As Boolean
        'performs validation checks on the properties in the form, if a null value is ever
        'encountered then a false value is passed immediatly.
        If picTexture.Image Is Nothing Then Return False
        Return True
    End Function

    Private Sub cmbMoveClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMoveClass.SelectedIndexChanged
        UpdateTotalCosts()
    End Sub

    Private Sub UpdateTotalCosts()
        ' Any exception, such as ptrFMP not yet set or a row with fewer than eleven columns, is
        ' swallowed, leaving labels already written with new text and the rest unchanged.
        Try
            ' Works in percent of a base of 100: subtracting numMoveCost gives the general rate,
            ' and each move type then removes its own weight as a percent of that rate. With
            ' numMoveCost 20 and a weight of 25 the rate is 80 and the label shows 80 - 20 = 60%.
            Dim TotalMoveCost As Single = 100
            Dim pCost As Single = CSng(numMoveCost.Value * 0.01)
            Dim moveSelected As Integer = cmbMoveClass.SelectedIndex
            ' No selection uses the row of MovementValues for class 0.
            If moveSelected = -1 Then moveSelected = 0
            'deducts the general movement cost before factoring in the
            'specific movement weights
            TotalMoveCost -= TotalMoveCost * pCost
            Dim TempCost As Single = TotalMoveCost

            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 0) * 0.01)))
            ' A stored weight of exactly 11 shows NA instead of a percentage; the same check
            ' repeats for each of the eleven columns.
            If ptrFMP.MovementValues(moveSelected, 0) = 11 Then lblMove1.Text = "NA" Else lblMove1.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 1) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 1) = 11 Then lblMove2.Text = "NA" Else lblMove2.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 2) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 2) = 11 Then lblMove3.Text = "NA" Else lblMove3.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 3) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 3) = 11 Then lblMove4.Text = "NA" Else lblMove4.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 4) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 4) = 11 Then lblMove5.Text = "NA" Else lblMove5.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 5) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 5) = 11 Then lblMove6.Text = "NA" Else lblMove6.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 6) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 6) = 11 Then lblMove7.Text = "NA" Else lblMove7.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 7) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 7) = 11 Then lblMove8.Text = "NA" Else lblMove8.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 8) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 8) = 11 Then lblMove9.Text = "NA" Else lblMove9.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 9) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 9) = 11 Then lblMove10.Text = "NA" Else lblMove10.Text = TempCost.ToString() & "%"

            TempCost = TotalMoveCost
            TempCost = CSng(TempCost - (TotalMoveCost * (ptrFMP.MovementValues(moveSelected, 10) * 0.01)))
            If ptrFMP.MovementValues(moveSelected, 10) = 11 Then lblMove11.Text = "NA" Else lblMove11.Text = TempCost.ToString() & "%"
        Catch ex As Exception

        End Try
    End Sub

    Private Sub numMoveCost_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles numMoveCost.ValueChanged
        UpdateTotalCosts()
    End Sub


    Private Sub cboLOSText_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLOSText.SelectedIndexChanged
        ' Maps the chosen level to its cost in LOSCostText, so the level list must hold its
        ' entries in the same order as that array; an index of -1 or above 10 throws here.
        numLOSCost.Value = LOSCostText(cboLOSText.SelectedIndex)
        UpdateTotalCosts()
    End Sub

End Class
