Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs a test's forms on a thread of their own, answers the program's modal dialogs as a user
''' would, and reaches the members that the program's forms keep to themselves.
''' </summary>
Friend Module Ui

    ' A failed assertion in an answer to a dialog, kept until the test's body ends.
    <ThreadStatic> Private answerFailure As Exception

    Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Thread(Sub()
                                Try
                                    body()
                                    failure = answerFailure
                                Catch ex As Exception
                                    failure = If(answerFailure, ex)
                                End Try
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        t.Join()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Once a visible form of type T, titled title when one is given, opens, answer runs on it.
    ''' </summary>
    Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal title As String = Nothing)
        Dim tmr As New System.Windows.Forms.Timer
        tmr.Interval = 50
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If TypeOf f Is T AndAlso f.Visible AndAlso (title Is Nothing OrElse f.Text = title) Then
                                         tmr.Stop()
                                         Try
                                             answer(CType(f, T))
                                         Catch ex As Exception
                                             answerFailure = ex
                                             f.Close()
                                         End Try
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Starts the builder as the program does, clicking the splash away.
    ''' </summary>
    Function StartBuilder() As frmBuilder
        WhenShown(Of frmBuilderSplash)(Sub(s) Raise(s.picMapDisplay, "OnClick", EventArgs.Empty))
        Dim builder As New frmBuilder
        builder.Show()
        Application.DoEvents()
        Return builder
    End Function

    ''' <summary>
    ''' Clicks a toolbar button as the user does: a toggle button flips before ButtonClick.
    ''' </summary>
    Sub ClickTool(ByVal builder As frmBuilder, ByVal text As String)
        For Each b As ToolBarButton In builder.tlbMain.Buttons
            If b.Text = text Then
                If b.Style = ToolBarButtonStyle.ToggleButton Then b.Pushed = Not b.Pushed
                Raise(builder.tlbMain, "OnButtonClick", New ToolBarButtonClickEventArgs(b))
                Return
            End If
        Next
        Throw New ArgumentException("No toolbar button " & text)
    End Sub

    ''' <summary>
    ''' A left click on the map picture at (x, y) in picture coordinates.
    ''' </summary>
    Sub ClickMap(ByVal builder As frmBuilder, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim e As New MouseEventArgs(button, 1, x, y, 0)
        Raise(builder.picFullMap, "OnMouseDown", e)
        Raise(builder.picFullMap, "OnMouseUp", e)
    End Sub

    Sub Raise(ByVal target As Object, ByVal onMethod As String, ByVal e As EventArgs)
        Invoke(target, onMethod, e)
    End Sub

    Function Invoke(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim m As MethodInfo = Nothing
        Dim tp As Type = target.GetType()
        Do While m Is Nothing
            m = tp.GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
            tp = tp.BaseType
        Loop
        Return m.Invoke(target, args)
    End Function

    Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    Function SolidImage(ByVal c As Color) As Bitmap
        Dim bm As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bm)
            g.Clear(c)
        End Using
        Return bm
    End Function

End Module
