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
    ''' Runs body on a builder started as the program starts it, and closes the builder after.
    ''' </summary>
    Sub RunBuilder(ByVal body As Action(Of frmBuilder))
        Run(Sub()
                Dim builder As frmBuilder = StartBuilder()
                Try
                    body(builder)
                Finally
                    builder.Dispose()
                End Try
            End Sub)
    End Sub

    ''' <summary>
    ''' Once a visible form of type T opens, whose title begins with title when one is given, answer
    ''' runs on it.
    ''' </summary>
    Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal title As String = Nothing)
        Dim tmr As New System.Windows.Forms.Timer
        tmr.Interval = 50
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If TypeOf f Is T AndAlso f.Visible AndAlso (title Is Nothing OrElse f.Text.StartsWith(title)) Then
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
    ''' Makes a new map as the user does: File > New with a name and size, and a base feature named
    ''' Base whose texture is one colour.
    ''' </summary>
    Sub NewMap(ByVal builder As frmBuilder, ByVal width As Integer, ByVal height As Integer, ByVal texture As Color)
        WhenShown(Of frmNewMap)(Sub(dialog)
                                    dialog.txtWidth.Text = CStr(width)
                                    dialog.txtHeight.Text = CStr(height)
                                    WhenShown(Of Properties)(Sub(props)
                                                                 props.txtName.Text = "Base"
                                                                 props.picTexture.Image = SolidImage(texture)
                                                                 props.btnOK.PerformClick()
                                                             End Sub)
                                    dialog.btnCreateBaseFeature.PerformClick()
                                    dialog.btnOK.PerformClick()
                                End Sub)
        builder.mnuNewMap.PerformClick()
    End Sub

    ''' <summary>
    ''' Answers the next Open or Save As dialog by typing the path and confirming it, or the next
    ''' Browse For Folder dialog by choosing the folder.
    ''' </summary>
    Sub AnswerFileDialog(ByVal title As String, ByVal path As String)
        WhenShown(Of Form)(Sub(dialog)
                               If title = "Browse For Folder" Then
                                   CType(GetField(dialog, "owner"), FolderBrowserDialog).SelectedPath = path
                                   ClickButton(dialog, "OK")
                               Else
                                   ' The file name box stands beside its label.
                                   Dim nameTop As Integer
                                   For Each c As Control In dialog.Controls
                                       If TypeOf c Is Label AndAlso c.Text = "File name:" Then nameTop = c.Top
                                   Next
                                   For Each c As Control In dialog.Controls
                                       If c.GetType() Is GetType(ComboBox) AndAlso Math.Abs(c.Top - nameTop) < 10 Then c.Text = path
                                   Next
                                   ClickButton(dialog, If(title = "Open", "Open", "Save"))
                               End If
                           End Sub, title)
    End Sub

    Sub ClickButton(ByVal parent As Control, ByVal text As String)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then
                CType(c, Button).PerformClick()
                Return
            End If
        Next
        Throw New ArgumentException("No button " & text)
    End Sub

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

    ''' <summary>
    ''' Draws a closed square for the second feature in the feature list, from (x, y) on the map picture.
    ''' </summary>
    Sub DrawFeatureSquare(ByVal builder As frmBuilder, ByVal x As Integer, ByVal y As Integer, ByVal size As Integer)
        builder.feeFeatureProperties.lstFeatures.SelectedIndex = 1
        ClickTool(builder, "Draw")
        ClickMap(builder, x, y)
        ClickMap(builder, x + size, y)
        ClickMap(builder, x + size, y + size)
        ClickMap(builder, x, y + size)
        ClickTool(builder, "Close")
        ClickTool(builder, "Draw")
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
        Dim tp As Type = target.GetType()
        Do While tp.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            tp = tp.BaseType
        Loop
        Return tp.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Function SolidImage(ByVal c As Color) As Bitmap
        Dim bm As New Bitmap(16, 16)
        Using g As Graphics = Graphics.FromImage(bm)
            g.Clear(c)
        End Using
        Return bm
    End Function

End Module
