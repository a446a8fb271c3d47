Option Strict On
Option Explicit On

Imports FMPLib01

''' <summary>
''' Dialog that edits a FlexMapData movement-cost grid and the names of its movement types (rows)
''' and movement classes (columns). It uses textboxes built at run time.
''' </summary>
Public Class frmMovementCharts

    Private Const c_MODULE As String = "frmMovementCharts"

    ''' <summary>
    ''' ApplyChartValues and ResetDefaults act on this reference.
    ''' </summary>
    Private ptrFMP As FlexMapData

    Private moveTypeTextBox() As TextBox
    Private moveClassTextBox() As TextBox
    Private movementValues(,) As TextBox

    ''' <summary>
    ''' True while populate builds the boxes, so setting their initial Text does not turn them
    ''' green.
    ''' </summary>
    Private bpopulating As Boolean = False

    Private WithEvents textking As TextBox


    ''' ---------------------------------------------------------------------------------------
    ''' Method: showDialog()
    '''
    ''' Description: Sets up the movement charts as determined in the FlexMap pointer.
    ''' 
    ''' Parameters:
    '''     fmp (FlexMapData) The FMP to get the movement cost values from.
    ''' ---------------------------------------------------------------------------------------
    Public Overloads Sub showDialog(ByRef fmp As FlexMapData)
        ptrFMP = fmp
        ' populate must run before ShowDialog because it creates every editable control.
        populate()

        ' The result is not used. Edits reach the map only through btnOK_Click.
        ShowDialog()


    End Sub


    ''' ---------------------------------------------------------------------------------------
    ''' Method: populate()
    '''
    ''' Description: Sets up the movement charts as determined in the FlexMap pointer.
    ''' ---------------------------------------------------------------------------------------
    Private Sub populate()
        ' Byte counters cap at 255. CByte throws OverflowException if an upper bound exceeds 255.
        Dim i, z As Byte
        Dim LeftMarginX, TopMarginY As Integer
        Dim ThisTextBox As TextBox

        bpopulating = True

        'Set the left margin to the right edge of the form.
        ' To this point the Movement Classes are inside the right edge.
        LeftMarginX = 5

        'Allow about 2 rows to display the movement cost values.
        TopMarginY = 5

        'Set up the movement types down the left side.
        ReDim moveTypeTextBox(ptrFMP.MoveTypeLookup.GetUpperBound(0))

        '  Loop over the array of movement types.
        For typeIndex As Integer = 0 To ptrFMP.MoveTypeLookup.GetUpperBound(0)

            'Create the label for the name of the movement type.
            ThisTextBox = New TextBox
            ThisTextBox.Parent = Me
            ThisTextBox.BackColor = Color.BlanchedAlmond
            ' Rows start two box heights down, leaving room for the double-height class headers
            ' across the top.
            ThisTextBox.Location = New Point(LeftMarginX, ThisTextBox.Height * 2 + TopMarginY)

            'Add the labels for each movement type.
            ThisTextBox.Text = ptrFMP.MoveTypeLookup(typeIndex)
            ThisTextBox.BorderStyle = BorderStyle.FixedSingle
            Me.Controls.Add(ThisTextBox)
            AddHandler ThisTextBox.TextChanged, AddressOf Textbox_TextChanged

            'Set up the spacing.
            TopMarginY = TopMarginY + (ThisTextBox.Height - 1)

            'Keep pointers to the textboxes.
            moveTypeTextBox(typeIndex) = ThisTextBox

        Next typeIndex

        'Set up the movement classes across the top.
        ReDim moveClassTextBox(ptrFMP.MoveClassLookup.GetUpperBound(0))

        '  Loop over the array of movement classes.
        For classIndex As Integer = 0 To ptrFMP.MoveClassLookup.GetUpperBound(0)

            'Create the label for the name of the movement class.
            ThisTextBox = New TextBox
            ThisTextBox.Parent = Me
            ThisTextBox.BackColor = Color.BlanchedAlmond
            ThisTextBox.Width = 60
            ThisTextBox.Multiline = True
            ' Multiline must be set first. A single-line TextBox keeps its font-based height and
            ' ignores the doubling.
            ThisTextBox.Height = ThisTextBox.Height * 2
            ThisTextBox.Text = ptrFMP.MoveClassLookup(classIndex)
            ' Needs at least one movement type. Each next header moves right by its width minus 1,
            ' so 60-wide headers sit 59 pixels apart and their borders overlap into one line.
            ThisTextBox.Location = New Point(moveTypeTextBox(0).Width + LeftMarginX, 5)

            'Adjust the left edge of the next one.
            LeftMarginX = LeftMarginX + (ThisTextBox.Size.Width - 1)

            ThisTextBox.BorderStyle = BorderStyle.FixedSingle
            AddHandler ThisTextBox.TextChanged, AddressOf Textbox_TextChanged
            Me.Controls.Add(ThisTextBox)

            'Keep pointers to the textboxes.
            moveClassTextBox(classIndex) = ThisTextBox

        Next classIndex

        'Create enough movement cost tabs to contain all tx-mv costs.
        ReDim movementValues(ptrFMP.MoveClassLookup.GetUpperBound(0), ptrFMP.MoveTypeLookup.GetUpperBound(0))

        'Set up the forms
        LeftMarginX = moveClassTextBox(0).Location.X
        TopMarginY = moveTypeTextBox(0).Location.Y
        ' The first index is the class (column) and the second is the type (row). MovementValues
        ' bounds must not exceed the lookup bounds, or the header array lookups below fail.
        For i = 0 To CByte(ptrFMP.MovementValues.GetUpperBound(0))
            For z = 0 To CByte(ptrFMP.MovementValues.GetUpperBound(1))
                ' For each textbox.
                ThisTextBox = New TextBox

                'Set the left margin to the right edge of the form.
                ' To this point the Movement Classes are inside the right edge.
                LeftMarginX = moveClassTextBox(i).Location.X

                'Allow about 2 rows to display the movement cost values.
                TopMarginY = moveTypeTextBox(z).Location.Y

                ' Get the parent for this one.
                ThisTextBox.Parent = Me

                'Set the size of these
                ThisTextBox.Width = 60

                'Set the location for this one.
                ThisTextBox.Location = New Point(LeftMarginX, TopMarginY)

                'Make the borders
                ThisTextBox.BorderStyle = BorderStyle.FixedSingle

                'Set the text
                ThisTextBox.Text = CStr(ptrFMP.MovementValues(i, z))
                ThisTextBox.TextAlign = HorizontalAlignment.Center

                'Set the background color
                If ThisTextBox.Text = "11" Then
                    ' 11 is the impassable cost, as the form's label states.
                    ThisTextBox.BackColor = Color.Gray
                End If

                Me.Controls.Add(ThisTextBox)
                AddHandler ThisTextBox.TextChanged, AddressOf Textbox_TextChanged

                movementValues(i, z) = ThisTextBox

            Next z
        Next i

        ' From here on, edits mark their boxes green.
        bpopulating = False

    End Sub


    ''' ---------------------------------------------------------------------------------------
    ''' Method: Verify()
    '''
    ''' Description: Verifies the chart values before applying to the FMP data. This includes
    '''   ensuring that movement cost values are numeric, within limits, and names are at least 3 characters.
    ''' ---------------------------------------------------------------------------------------
    Private Function Verify() As Boolean
        Dim i, z As Byte
        Dim retval As Boolean = True

        Try
            'Screen to see that the values are numeric and within 0-90.
            For i = 0 To CByte(movementValues.GetUpperBound(0))
                For z = 0 To CByte(movementValues.GetUpperBound(1))
                    ' Every box is checked with no early exit, so all bad entries are marked at
                    ' once. Valid boxes keep their current color.
                    If Not IsNumeric(movementValues(i, z).Text) Then
                        movementValues(i, z).BackColor = Color.Red
                        retval = False
                    ElseIf CInt(movementValues(i, z).Text) > 90 OrElse CInt(movementValues(i, z).Text) < 0 Then
                        ' The limits are inclusive, so 0 and 90 both pass.
                        movementValues(i, z).BackColor = Color.Red
                        retval = False
                    End If
                Next z
            Next i

            'Screen the movement type names
            For i = 0 To CByte(moveTypeTextBox.GetUpperBound(0))
                ' Empty names fail too.
                If moveTypeTextBox(i).Text.Length < 3 Then
                    moveTypeTextBox(i).BackColor = Color.Red
                    retval = False
                End If
            Next i

            'Screen the movement class names
            For i = 0 To CByte(moveClassTextBox.GetUpperBound(0))
                If moveClassTextBox(i).Text.Length < 3 Then
                    moveClassTextBox(i).BackColor = Color.Red
                    retval = False
                End If
            Next i

            Return retval

        Catch ex As Exception
            ' Any exception counts as invalid, so nothing is applied.
            modUnexpectedExceptionHandler.HandleException(c_MODULE, ex)
            Return False
        End Try
    End Function


    ''' ---------------------------------------------------------------------------------------
    ''' Method: ApplyChartValues()
    '''
    ''' Description: Applies the movement chart values to the FMP data.
    ''' ---------------------------------------------------------------------------------------
    Private Sub ApplyChartValues()
        Dim i, z As Byte

        Try
            'For each textbox.
            For i = 0 To CByte(movementValues.GetUpperBound(0))
                For z = 0 To CByte(movementValues.GetUpperBound(1))

                    ' For each textbox.
                    ptrFMP.MovementValues(i, z) = CShort(movementValues(i, z).Text)

                Next z
            Next i

            'Now copy the Movement Cost Type names.
            For i = 0 To CByte(moveTypeTextBox.GetUpperBound(0))
                ptrFMP.MoveTypeLookup(i) = moveTypeTextBox(i).Text
            Next i

            'And the Movement Class names.
            For i = 0 To CByte(moveClassTextBox.GetUpperBound(0))
                ptrFMP.MoveClassLookup(i) = moveClassTextBox(i).Text
            Next i
        Catch ex As Exception
            ' An exception partway leaves the values already copied in place.
            modUnexpectedExceptionHandler.HandleException(c_MODULE, ex)

        End Try
    End Sub


    ''' ---------------------------------------------------------------------------------------
    ''' Method: btnOK_Click()
    '''
    ''' Description: Apply the various data for movement types/classes here.
    ''' ---------------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            'See if we should reset the movement chart to default.
            If chkReset.Checked Then
                '  Ask for verification
                Select Case MessageBox.Show("You have selected the option to reset all movement types and classes to the default, do you wish to continue?", _
                        "Reset to Default", MessageBoxButtons.YesNoCancel)
                    Case DialogResult.Yes

                        ptrFMP.ResetDefaults()
                        Me.Close()

                    Case DialogResult.No

                        ' No closes the dialog without resetting or applying edits.
                        Me.Close()
                    ' Cancel leaves the dialog open.
                    Case Else
                        ' Who knows, there's only 3 choices.
                        '  Just exit.
                        Exit Sub

                End Select

            ElseIf Verify() Then

                'We are going to save the current movement chart.
                ApplyChartValues()
                Me.Close()

            Else
                ' The dialog stays open so the red entries can be corrected.
                MessageBox.Show("Invalid values are shown in red. Movement costs must be expressed from 0 to 90, and names must be at least 3 characters.", _
                    "Invalid Values", MessageBoxButtons.OK)

            End If
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_MODULE, ex)

        End Try
    End Sub


    ''' ---------------------------------------------------------------------------------------
    ''' Method: btnCancel_Click()
    '''
    ''' Description: Hide the form, don't apply any changes.
    ''' ---------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Nothing is written to the map.
        Me.Close()
    End Sub


    ''' ---------------------------------------------------------------------------------------
    ''' Method: Textbox_TextChanged()
    '''
    ''' Description: Make sure that changes after validation turn the background color green 
    '''   and will allow resubmission, especially in the case of an attempted reset to default.
    ''' ---------------------------------------------------------------------------------------
    Private Sub Textbox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        'Make sure that these don't act until the form is finished being populated.
        If bpopulating Then
            Exit Sub
        End If
        'Don't check for validity here, there should be a method specifically for that.

        Dim txTextBox As TextBox
        txTextBox = CType(sender, TextBox)
        ' Replaces the red from Verify, because Verify never recolors boxes that pass. Green marks
        ' a box as edited since the last check.
        txTextBox.BackColor = Color.LightGreen

    End Sub
End Class
