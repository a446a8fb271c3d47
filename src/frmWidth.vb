''' <summary>
''' Dialog whose Value property reads and writes the numWidth control; OK only closes the form.
''' </summary>
Public Class frmWidth

    Public Property Value() As Integer
        Get
            Return numWidth.Value
        End Get
        Set(ByVal Value As Integer)
            ' Any exception from the assignment is ignored, so the control keeps its previous
            ' value.
            Try
                numWidth.Value = Value
            Catch ex As Exception
            End Try
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
