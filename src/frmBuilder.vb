' Runs the map builder window: after a splash dialog it lets the user create, open and save maps,
' draw feature outlines point by point, place bridges, labels and roads, select and delete them,
' move vertices, set the map scale and zoom the map picture. Toolbar clicks set two pieces of
' state, ActiveMode (draw, select, vertex edit or none) and ActiveDrawingMode (which kind of item
' a click adds or selects), and their setters enable and push toolbar buttons to match. Mouse
' events on picFullMap are divided by ZoomFactor and handed to the fmvMap viewer, whose events
' (DisplayClick, Rendered, key presses, selections) are handled here. An outline being drawn lives
' in currentPath, lastPoint and pathComplete until Widen or ClosePath stores it in workingFeature,
' which is chosen in the feature list. fmpMap points at the same data as fmvMap.FMPData once
' NewMap or LoadMap has run.
Option Explicit On 

Imports System.Reflection
Imports FMPLib01
Imports MapScale = FMPLib01.FMPScale


Public Class frmBuilder
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Version text built from the executing assembly as major.minor.revision, with the revision
    ''' padded to four digits, e.g. 1.2.0037 for a revision of 37; the build number is left out.
    ''' </summary>
    Friend c_BuilderVersion As String = _
       Assembly.GetExecutingAssembly.GetName.Version.Major & "." & _
       Assembly.GetExecutingAssembly.GetName.Version.Minor & "." & _
       Format(Assembly.GetExecutingAssembly.GetName.Version.Revision, "0000")


    ''' <summary>
    ''' Passed to the exception handler with every caught error so reports name this form.
    ''' </summary>
    Private c_Module As String = "frmBuilder"
    Private c_DefaultLabelForeColor As Color = Color.Black
    Private c_DefaultLabelBackColor As Color = Color.AntiqueWhite


    ''' <summary>
    ''' The feature that finished outlines are added to. It is set only by the feature list's
    ''' FeatureSelected event, and while it is Nothing a click in feature drawing starts no path.
    ''' </summary>
    Private workingFeature As Feature


    ''' <summary>
    ''' Outline in progress, in map coordinates. BeginNewPath gives it a fresh object, so a finished
    ''' path already stored in a feature is not changed by later drawing.
    ''' </summary>
    Private currentPath As New Drawing2D.GraphicsPath
    Private currentVertex As PointF
    Private vertexSelected As Boolean
    ''' <summary>
    ''' True when no outline is in progress. It turns False on the first click of a new path and
    ''' back to True after Widen, ClosePath, or an undo on a path with one point or none; many
    ''' handlers redraw the overlay only while it is False.
    ''' </summary>
    Private pathComplete As Boolean = True
    ''' <summary>
    ''' Map point of the previous click; the next click's segment starts here.
    ''' </summary>
    Private lastPoint As Point
    Private distanceModePointSet As Boolean = False
    ''' <summary>
    ''' Start of the next road segment. Nothing until the first road click, and cleared whenever
    ''' ActiveDrawingMode is set.
    ''' </summary>
    Private roadPoint As Point?

    'Zoom
    Private ZoomFactor As Single = 1
    ''' <summary>
    ''' Each zoom menu click moves ZoomFactor by this step, so from 1 it goes 1.25, 1.5 and so on,
    ''' or 0.75, 0.5, 0.25; a factor of 1 shows the map at its own size.
    ''' </summary>
    Private zoomStep As Single = 0.25

    ''' <summary>
    ''' The splash dialog is shown modally and disposed before the form's controls are built.
    ''' ActiveMode is set only after InitializeComponent because its setter works on the toolbar and
    ''' viewer. MouseDown and MouseUp on picFullMap are wired here with AddHandler; both forward
    ''' zoom-corrected coordinates to the viewer.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Dim splash As New frmBuilderSplash
        splash.ShowDialog()
        splash.Dispose()
        InitializeComponent()
        Me.ActiveMode = PointerMode.NoMode
        AddHandler picFullMap.MouseDown, AddressOf picFullMap_MouseDown
        AddHandler picFullMap.MouseUp, AddressOf picFullMap_MouseUp
    End Sub

#Region "Properties"

#Region "Paths"
    Private m_showPaths As Boolean = False
    ''' <summary>
    ''' Keeps the menu check mark and the viewer's ShowPaths flag in step with the stored value;
    ''' callers still redraw the map themselves.
    ''' </summary>
    Private Property ShowPaths() As Boolean
        Get
            Return m_showPaths
        End Get
        Set(ByVal value As Boolean)
            m_showPaths = value
            mnuShowBoundaries.Checked = m_showPaths
            fmvMap.ShowPaths = m_showPaths
        End Set
    End Property
#End Region

#Region "Pointer Modes"
    'Global Pointer Mode
    Private m_activeMode As PointerMode
    ''' <summary>
    ''' Setting it only adjusts toolbar buttons and the viewer's selection for the new mode. Each
    ''' case changes just the buttons it names, so buttons it leaves alone keep whatever state the
    ''' previous mode gave them. DistanceDraw has an empty case and changes nothing.
    ''' </summary>
    Private Property ActiveMode() As PointerMode
        Get
            Return m_activeMode
        End Get
        Set(ByVal Value As PointerMode)
            m_activeMode = Value
            Select Case m_activeMode
                ' Draw mode clears any path selection, turns the Select and vertex buttons off and
                ' enables the path tools Widen, Close and Undo; Delete is off while drawing.
                Case PointerMode.DrawMode
                    fmvMap.DeselectPath()
                    fmvMap.RedrawMap()
                    tlbMain.Buttons(ToolbarButtons.btnSelect).Pushed = False
                    tlbMain.Buttons(ToolbarButtons.btnVertex).Pushed = False
                    tlbMain.Buttons(ToolbarButtons.btnVertex).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnWiden).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnClose).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnUndo).Enabled = True
                    ' Scale works on the map, so it stays off until there is one.
                    tlbMain.Buttons(ToolbarButtons.btnDistance).Enabled = fmpMap IsNot Nothing
                    tlbMain.Buttons(ToolbarButtons.btnDrawBuilding).Enabled = True
                ' In Select mode the item buttons choose which kind of item a click selects, so
                ' they are enabled, while the path-finishing tools are not.
                Case PointerMode.SelectMode
                    tlbMain.Buttons(ToolbarButtons.btnWiden).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnClose).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnUndo).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnDrawFeature).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnLabel).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnRoad).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnTBridge).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnDrawBuilding).Enabled = True
                ' Moving vertices and deleting are kept apart, so Delete is turned off here.
                Case PointerMode.EditVertex
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = False
                Case PointerMode.NoMode
                    ' Every button is disabled first, so the lines below bring back only the ones
                    ' usable with no mode chosen: the file buttons, Draw and Select.
                    For Each T As ToolBarButton In tlbMain.Buttons
                        T.Enabled = False
                    Next T
                    If fmvMap.PathSelected Then
                        fmvMap.DeselectPath()
                    End If
                    tlbMain.Buttons(ToolbarButtons.btnNew).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnSave).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnOpen).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnDraw).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnSelect).Enabled = True
                    tlbMain.Buttons(ToolbarButtons.btnVertex).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnDrawBuilding).Enabled = False
                    fmvMap.RedrawMap()
                Case PointerMode.DistanceDraw
            End Select
        End Set
    End Property

    'ActiveDrawingMode
    Private m_drawMode As DrawingMode
    ''' <summary>
    ''' Setting it, even to the same value, clears roadPoint so the next road click starts a new
    ''' road, un-pushes all item buttons, enables most of them and clears road, bridge and path
    ''' selections in the viewer. The button for the chosen kind is then pushed. NoMode instead
    ''' disables the item buttons and btnDistance.
    ''' </summary>
    Private Property ActiveDrawingMode() As DrawingMode
        Get
            Return m_drawMode
        End Get
        Set(ByVal Value As DrawingMode)
            m_drawMode = Value
            roadPoint = Nothing
            tlbMain.Buttons(ToolbarButtons.btnDrawFeature).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnTBridge).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnSBridge).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnBridge).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnHBridge).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnLabel).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnRoad).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnMajorRoad).Pushed = False
            tlbMain.Buttons(ToolbarButtons.btnDrawBuilding).Pushed = False

            tlbMain.Buttons(ToolbarButtons.btnDrawFeature).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnTBridge).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnSBridge).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnBridge).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnHBridge).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnLabel).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnRoad).Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnMajorRoad).Enabled = True

            tlbMain.Buttons(ToolbarButtons.btnVertex).Enabled = False
            ' Selections are dropped because the drawing mode decides what clicks and Delete act
            ' on, and a selection of the old kind would no longer match.
            fmvMap.SelectedRoad = Nothing
            fmvMap.SelectedBridge = Nothing
            fmvMap.DeselectPath()
            Select Case m_drawMode
                Case DrawingMode.NoMode
                    tlbMain.Buttons(ToolbarButtons.btnDrawFeature).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnTBridge).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnSBridge).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnBridge).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnHBridge).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnLabel).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnDistance).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnRoad).Enabled = False
                    tlbMain.Buttons(ToolbarButtons.btnMajorRoad).Enabled = False
                Case DrawingMode.DrawFeature
                    tlbMain.Buttons(ToolbarButtons.btnDrawFeature).Pushed = True
                Case DrawingMode.DrawBuilding
                    tlbMain.Buttons(ToolbarButtons.btnDrawBuilding).Pushed = True
                Case DrawingMode.DrawTemporaryBridge
                    tlbMain.Buttons(ToolbarButtons.btnTBridge).Pushed = True
                Case DrawingMode.DrawSmallBridge
                    tlbMain.Buttons(ToolbarButtons.btnSBridge).Pushed = True
                Case DrawingMode.DrawBridge
                    tlbMain.Buttons(ToolbarButtons.btnBridge).Pushed = True
                Case DrawingMode.DrawHeavyBridge
                    tlbMain.Buttons(ToolbarButtons.btnHBridge).Pushed = True
                Case DrawingMode.DrawLabel
                    tlbMain.Buttons(ToolbarButtons.btnLabel).Pushed = True
                Case DrawingMode.DrawDistance
                    tlbMain.Buttons(ToolbarButtons.btnDistance).Pushed = True
                Case DrawingMode.DrawRoad
                    tlbMain.Buttons(ToolbarButtons.btnRoad).Pushed = True
                Case DrawingMode.DrawMajorRoad
                    tlbMain.Buttons(ToolbarButtons.btnMajorRoad).Pushed = True
            End Select

        End Set
    End Property

#End Region

    ''' <summary>
    ''' Nothing until NewMap or LoadMap succeeds, after which it is the viewer's map data.
    ''' SetMapscale, the counting functions and elevation creation read it, and the DrawMode setter
    ''' enables btnDistance only when it is set.
    ''' </summary>
    Private fmpMap As FlexMapData

#End Region


#Region "Draw"


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)


    End Sub

    ''' <summary>
    ''' First click of a feature outline: starts an empty path and remembers the click as its start
    ''' point. Nothing is added to the path until the second click, which lays the first segment.
    ''' Without a workingFeature the click is ignored and pathComplete stays True.
    ''' </summary>
    Private Sub BeginNewPath(ByVal e As System.Windows.Forms.MouseEventArgs)

        If workingFeature IsNot Nothing Then

            pathComplete = False
            currentPath = New Drawing2D.GraphicsPath
            lastPoint.X = e.X
            lastPoint.Y = e.Y
        End If
    End Sub

    ''' <summary>
    ''' Adds a line from the previous click to this one, e.g. clicks at (10,10) then (40,10) add one
    ''' 30 pixel segment, then moves lastPoint to the new click and redraws the overlay.
    ''' </summary>
    Private Sub ContinuePath(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lstEndPoint As Point
        If workingFeature IsNot Nothing Then
            lstEndPoint.X = e.X
            lstEndPoint.Y = e.Y
            currentPath.AddLine(lastPoint, lstEndPoint)
            lastPoint.X = e.X
            lastPoint.Y = e.Y

            DrawCurrentPath()
        End If
    End Sub

    ''' <summary>
    ''' Reached only from btnwiden while a path is in progress. It asks for a width in a modal
    ''' dialog, stores the widened outline in workingFeature and ends the path.
    ''' </summary>
    Private Sub Widen()
        Dim objWidth As frmWidth = New frmWidth()
        objWidth.ShowDialog()
        Dim pathWidth As Integer = objWidth.Value
        Try
            ' Widen turns the line into the outline of a stroke pathWidth pixels wide, so the
            ' stored shape is a band around the drawn line, e.g. width 6 gives 3 pixels on each
            ' side. The line itself is not kept. GDI+ under Mono leaves GraphicsPath.Widen undone, so
            ' DrawingFunctions makes the outline.
            currentPath = DrawingFunctions.WidenPath(currentPath, pathWidth)
            ' graphPaths is created on first use with room for 25 paths; an ArrayList grows beyond
            ' that as needed.
            If workingFeature.graphPaths Is Nothing Then workingFeature.graphPaths = New ArrayList(25)
            workingFeature.graphPaths.Add(currentPath)
            pathComplete = True
            fmvMap.RedrawMap()
            ' Setting DrawMode again deselects any path and redraws the map, which now shows the
            ' stored outline.
            Me.ActiveMode = PointerMode.DrawMode
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Joins the last point back to the first with CloseFigure and stores the path as drawn,
    ''' without widening. Reached from Enter and btncloseshape while a path is in progress; with no
    ''' workingFeature nothing happens and the path stays open.
    ''' </summary>
    Private Sub ClosePath()
        If workingFeature IsNot Nothing Then
            currentPath.CloseFigure()
            If workingFeature.graphPaths Is Nothing Then workingFeature.graphPaths = New ArrayList(25)
            workingFeature.graphPaths.Add(currentPath)
            pathComplete = True
            fmvMap.RedrawMap()
            Me.ActiveMode = PointerMode.DrawMode

        End If

    End Sub

    ''' <summary>
    ''' Draws the outline in progress twice, through the viewer's DrawFeaturePath and straight onto
    ''' picFullMap scaled by ZoomFactor. It is called from the paint, scroll, render and drag
    ''' handlers so the overlay reappears after each of them. Any exception is swallowed, so a
    ''' failed overlay draw does not stop those handlers.
    ''' </summary>
    Private Sub DrawCurrentPath()
        Try
            If Not pathComplete Then
                fmvMap.DrawFeaturePath(currentPath)
                ' Drawing from CreateGraphics goes onto the control directly and is covered by its
                ' next repaint, which is why the handlers above call this method again.
                Dim g As Graphics = Me.picFullMap.CreateGraphics()
                Me.DrawToDisplayMap(g, currentPath, fmvMap.FeaturePathOutlineColor, fmvMap.VertexColor, fmvMap.VertexSize)
                g.Dispose()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies each segment between consecutive path points with both ends multiplied by ZoomFactor,
    ''' e.g. (40,20) at zoom 1.5 becomes (60,30), draws the copy, then marks each point with a
    ''' square. The source path is not changed. The Graphics passed in is disposed at the end, so a
    ''' caller must not draw with it afterwards. ArgumentException is ignored; other errors go to
    ''' the handler.
    ''' </summary>
    Private Sub DrawToDisplayMap(ByRef g As Graphics, ByVal gPath As Drawing2D.GraphicsPath, ByVal pathCol As Color, ByVal vertexColor As Color, ByVal vertexSize As Short)
        Try

            Dim i As Short

            Dim linePen As New Pen(pathCol)
            Dim g2Path As New Drawing2D.GraphicsPath
            Dim pointFrom As PointF
            Dim pointTo As PointF
            Dim pntArray() As PointF


            pntArray = gPath.PathPoints
            ' Starts at 1 so each pass joins point i-1 to point i; with fewer than two points the
            ' loop body does not run and no line is drawn.
            For i = 1 To pntArray.GetUpperBound(0)
                pointFrom = pntArray(i - 1)
                pointTo = pntArray(i)


                pointFrom.X *= ZoomFactor
                pointFrom.Y *= ZoomFactor
                pointTo.X *= ZoomFactor
                pointTo.Y *= ZoomFactor

                g2Path.AddLine(pointFrom, pointTo)
            Next
            g.DrawPath(linePen, g2Path)

            Dim pnt As PointF
            linePen.Color = vertexColor

            ' Vertex squares are placed at the zoomed point but keep their size in pixels at any
            ' zoom.
            For Each pnt In gPath.PathPoints
                pnt.X = pnt.X * ZoomFactor
                pnt.Y = pnt.Y * ZoomFactor

                DrawVertex(g, pnt, vertexSize, vertexColor)
            Next
            linePen.Dispose()
            g2Path.Dispose()
            g.Dispose()
        Catch ex As ArgumentException

        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try


    End Sub

    ''' <summary>
    ''' Draws an outlined square vertexSize wide centred on pnt, e.g. size 6 at (100,50) spans 97 to
    ''' 103 across and 47 to 53 down.
    ''' </summary>
    Public Sub DrawVertex(ByVal g As Graphics, ByVal pnt As PointF, ByVal vertexSize As Short, ByVal vertexColor As Color)
        Dim coloredPen As New Pen(vertexColor)
        g.DrawRectangle(coloredPen, CSng(pnt.X - (vertexSize / 2)), CSng(pnt.Y - (vertexSize / 2)), CSng(vertexSize), CSng(vertexSize))
        coloredPen.Dispose()
    End Sub

#End Region

#Region "Feature Types"

    ''' <summary>
    ''' Places a bridge of the given type at the click point with integrity 100 and the type's name
    ''' as its name, adds it to the viewer's map data, then redraws and refills the bridge list so
    ''' the new bridge appears there.
    ''' </summary>
    Private Sub AddBridge(ByVal bridgeType As FlexMapData.BridgeType, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim newBridge As FlexMapData.Bridge = New FlexMapData.Bridge
        newBridge.type = bridgeType
        newBridge.x = e.X
        newBridge.y = e.Y
        newBridge.integrity = 100
        newBridge.name = newBridge.type.ToString

        fmvMap.FMPData.Bridges.Add(newBridge)
        fmvMap.RedrawMap()
        ListBridges()

    End Sub


    ''' <summary>
    ''' Asks for the label text and colours in a modal dialog; Cancel adds nothing. Otherwise the
    ''' label goes at the click point with the chosen colours and the label list is refilled.
    ''' </summary>
    Private Sub AddLabel(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim nameinputdialog As New frmStringEntry("Enter label text")
        nameinputdialog.ShowDialog()
        If nameinputdialog.CancelPressed Then
            Exit Sub
        End If
        Dim itmLabel As New FlexMapData.MapLabel
        itmLabel.x = e.X
        itmLabel.y = e.Y
        itmLabel.text = nameinputdialog.StringEntered
        itmLabel.foreColor = nameinputdialog.LabelForeColor
        itmLabel.backgroundColor = nameinputdialog.LabelBackColor
        fmvMap.FMPData.Labels.Add(itmLabel)
        fmvMap.RedrawMap()
        ListLabels()
    End Sub

    ''' <summary>
    ''' A left click in Draw mode adds to the map what the drawing mode names.
    ''' </summary>
    Private Sub PathActions(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only the left button adds items; right-button drags move the picture in
        ' picFullMap_MouseMove.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        ' DrawBuilding and DrawDistance have no case here, so clicks in those modes add nothing.
        Select Case ActiveDrawingMode
            Case DrawingMode.DrawFeature
                ' The first click only begins the path; each later click adds a segment until
                ' Widen, ClosePath or an undo ends it.
                If pathComplete Then
                    BeginNewPath(e)
                Else
                    ContinuePath(e)
                End If
            Case DrawingMode.DrawTemporaryBridge
                AddBridge(FlexMapData.BridgeType.TempBridge, e)
            Case DrawingMode.DrawSmallBridge
                AddBridge(FlexMapData.BridgeType.SmallBridge, e)
            Case DrawingMode.DrawBridge
                AddBridge(FlexMapData.BridgeType.Bridge, e)
            Case DrawingMode.DrawHeavyBridge
                AddBridge(FlexMapData.BridgeType.HeavyBridge, e)
            Case DrawingMode.DrawLabel
                AddLabel(e)
            Case DrawingMode.DrawRoad, DrawingMode.DrawMajorRoad
                AddRoad(e)
        End Select
    End Sub

    ''' <summary>
    ''' The first click marks where the road starts; each later click lays a segment to it from the
    ''' click before. Choosing a drawing type again starts a new road.
    ''' </summary>
    Private Sub AddRoad(ByVal e As System.Windows.Forms.MouseEventArgs)
        If roadPoint.HasValue Then
            Dim newRoad As New Road
            newRoad.StartPoint = roadPoint.Value
            newRoad.EndPoint = e.Location
            ' Both road modes share this method and the mode decides MajorRoad. E.g. clicks at A,
            ' B and C in DrawRoad add two separate minor roads, A to B and B to C.
            newRoad.MajorRoad = (ActiveDrawingMode = DrawingMode.DrawMajorRoad)
            fmvMap.FMPData.Roads.Add(newRoad)
            fmvMap.RedrawMap()
        End If
        ' Kept after every click, so the next segment starts where this one ended.
        roadPoint = e.Location
    End Sub

    ''' <summary>
    ''' Asks the viewer to select the item of the kind named by the drawing mode under the click,
    ''' and enables Delete only when the viewer then reports a selection; a click on nothing leaves
    ''' Delete as it was. DrawBuilding and DrawDistance select nothing.
    ''' </summary>
    Private Sub SelectPath(ByVal e As System.Windows.Forms.MouseEventArgs)
        Select Case ActiveDrawingMode
            Case DrawingMode.DrawFeature
                ' The viewer's path selection flag is set before its hit test runs.
                fmvMap.PathSelected = True
                fmvMap.SelectFeaturePath(e)
                If fmvMap.SelectedFeature IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawLabel
                fmvMap.SelectLabel(e)
                If fmvMap.SelectedLabel IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawRoad
                fmvMap.SelectRoad(e)
                If fmvMap.SelectedRoad IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawMajorRoad
                fmvMap.SelectRoad(e)
                If fmvMap.SelectedRoad IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawTemporaryBridge
                fmvMap.SelectBridge(e)
                If fmvMap.SelectedBridge IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawSmallBridge
                fmvMap.SelectBridge(e)
                If fmvMap.SelectedBridge IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawBridge
                fmvMap.SelectBridge(e)
                If fmvMap.SelectedBridge IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If
            Case DrawingMode.DrawHeavyBridge
                fmvMap.SelectBridge(e)
                If fmvMap.SelectedBridge IsNot Nothing Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Asks the map data to reorder its features, then redraws and refills the feature list so its
    ''' order matches the data.
    ''' </summary>
    Private Sub mnuFeatureZOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFeatureZOrder.Click
        fmvMap.FMPData.ZOrderFeatures()
        fmvMap.RedrawMap()
        Me.feeFeatureProperties.PopulateFeatureList(fmvMap.FMPData)
    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Me.SaveMap()
    End Sub

    Private Sub mnuNewMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewMap.Click
        NewMap()
    End Sub

    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        LoadMap()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        ' Disposing the form closes the window.
        Dispose()
    End Sub

    Private Sub mnuShowBoundaries_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowBoundaries.Click
        ' The ShowPaths setter updates the check mark and the viewer; the redraw makes the change
        ' visible.
        ShowPaths = Not ShowPaths
        fmvMap.RedrawMap()
    End Sub

    Private Sub mnuShowLabels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowLabels.Click
        ' Each display toggle flips the menu check and copies it to the viewer before redrawing,
        ' so the check mark decides the viewer's setting.
        mnuShowLabels.Checked = Not mnuShowLabels.Checked
        fmvMap.ShowLabels = mnuShowLabels.Checked
        fmvMap.RedrawMap()
    End Sub

    Private Sub mnuShowScale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowScale.Click
        mnuShowScale.Checked = Not mnuShowScale.Checked
        fmvMap.ShowScale = mnuShowScale.Checked
        fmvMap.RedrawMap()
    End Sub
    Private Sub mnuShowGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowGrid.Click
        mnuShowGrid.Checked = Not mnuShowGrid.Checked
        fmvMap.ShowGrid = mnuShowGrid.Checked
        fmvMap.RedrawMap()
    End Sub

    Private Sub mnuTopographic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTopographic.Click
        ' Here the check mark and the viewer's flag are each flipped on their own rather than one
        ' being copied from the other.
        mnuTopographic.Checked = Not mnuTopographic.Checked
        fmvMap.Topographic = Not fmvMap.Topographic
        fmvMap.RedrawMap()
    End Sub
    ''' <summary>
    ''' Raises ZoomFactor one step, e.g. 1 to 1.25, and rebuilds the scaled picture; while a path is
    ''' in progress, picFullMap is invalidated so its Paint handler draws the outline at the new
    ''' scale.
    ''' </summary>
    Private Sub mnuZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomIn.Click
        ZoomFactor += zoomStep
        RefreshDisplayMap()

        If Not pathComplete Then
            picFullMap.Invalidate()
        End If
    End Sub
    Private Sub mnuZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomOut.Click
        ' Zoom stops at one step, 0.25; a factor of 0 would leave no picture to draw.
        If ZoomFactor <= zoomStep Then Exit Sub
        ' The offset is divided by the factor in force before it is lowered, e.g. Left at -300
        ' with zoom 1.5 becomes -200.
        picFullMap.Left /= ZoomFactor
        picFullMap.Top /= ZoomFactor
        ZoomFactor -= zoomStep
        RefreshDisplayMap()

        If Not pathComplete Then
            picFullMap.Invalidate()
        End If
    End Sub
    Private Sub mnuZoomNormal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZoomNormal.Click
        ' Back to the map's own size, with the picture's top-left corner at the panel's top-left
        ' corner.
        picFullMap.Left = 0
        picFullMap.Top = 0
        ZoomFactor = 1
        RefreshDisplayMap()
        If Not pathComplete Then
            picFullMap.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Asks for a file name; an empty name, which the dialog gives on Cancel, saves nothing. The
    ''' map data is written first and the viewer's current bitmap second, so if the map write fails
    ''' no PNG is written; errors from either go to the exception handler.
    ''' </summary>
    Private Sub SaveMap()
        Dim filename As String

        Dim dlgSaveMap As New SaveFileDialog()
        dlgSaveMap.Filter = "Flexmaps *.fmp | *.fmp"
        dlgSaveMap.ShowDialog()
        filename = dlgSaveMap.FileName
        If filename = "" Then Exit Sub

        Try
            fmvMap.FMPData.SaveMap(filename)
            ' The PNG takes the same name as the map, with its extension replaced by .png, and is
            ' written in the same folder.
            filename = IO.Path.ChangeExtension(filename, ".png")
            fmvMap.MapBitmap.Save(filename, Imaging.ImageFormat.Png)
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try

    End Sub
    ''' <summary>
    ''' On success the viewer and fmpMap share the new data, the feature and map panels are
    ''' refilled, and the display menus and distance button become usable. The unit is set to mi.
    ''' before the dialog opens.
    ''' </summary>
    Private Sub NewMap()

        Dim newmapdialog As New frmNewMap
        ' The dialog fills a new blank Type2 map. The viewer and fmpMap take it only when the
        ' dialog is not cancelled, so Cancel keeps the current map.
        Dim newFMP As New Type2FlexMapData
        newFMP.unitName = "mi."
        newmapdialog.ShowForm(newFMP)

        If Not newmapdialog.CancelAction Then
            Me.fmvMap.FMPData = newFMP
            Me.fmpMap = Me.fmvMap.FMPData
            Me.PopFeatureProperties()
            Me.PopMapProperties()
            fmvMap.RedrawMap()
            mnuShowBoundaries.Enabled = True
            mnuShowLabels.Enabled = True
            mnuShowScale.Enabled = True
            mnuShowGrid.Enabled = True
            mnuTopographic.Enabled = True
            tlbMain.Buttons(ToolbarButtons.btnDistance).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the chosen file in the viewer and on success points fmpMap at its data, refills the
    ''' panels and the bridge and label lists, and enables the display menus and the distance tool.
    ''' Whether or not a file was chosen or loaded, it ends by resetting ActiveMode to NoMode, which
    ''' disables the drawing tools.
    ''' </summary>
    Private Sub LoadMap()
        Dim openMapdialog As New OpenFileDialog
        openMapdialog.Filter = "Flexmaps *.fmp | *.fmp"
        openMapdialog.ShowDialog()
        Dim fileName As String = openMapdialog.FileName
        If fileName <> "" Then
            Try
                Me.fmvMap.OpenMap(fileName)

                fmpMap = Me.fmvMap.FMPData

                ' An empty unit becomes mi. so the scale and distance texts have a unit to show.
                If fmpMap.unitName = "" Then fmpMap.unitName = "mi."
                PopFeatureProperties()
                PopMapProperties()
                mnuShowBoundaries.Enabled = True
                mnuShowLabels.Enabled = True
                mnuShowScale.Enabled = True
                mnuShowGrid.Enabled = True
                mnuTopographic.Enabled = True
                tlbMain.Buttons(ToolbarButtons.btnDistance).Enabled = True

                Me.ListBridges()
                Me.ListLabels()
                ' Conversion is offered only for maps whose data is not already a
                ' Type2FlexMapData.
                If Not TypeOf fmvMap.FMPData Is Type2FlexMapData Then
                    mnuConvertType2.Enabled = True

                End If

            Catch ex As Exception
                ' A file that fails to load leaves the map that was open.
                Me.fmvMap.FMPData = fmpMap
                modUnexpectedExceptionHandler.HandleException(c_Module, ex)
            End Try
        End If
        Me.ActiveMode = PointerMode.NoMode
    End Sub

    ''' <summary>
    ''' Sums graphPaths.Count over the features of fmpMap; the str argument is not read. The total
    ''' builds up in the function's own name from 0 and is a Short, so a sum above 32767 raises an
    ''' OverflowException. Each feature must have graphPaths set.
    ''' </summary>
    Private Function pathcount(ByVal str As String) As Short

        Dim curFeature As Feature
        For Each curFeature In Me.fmpMap.Features
            pathcount += CShort(curFeature.graphPaths.Count)
        Next

    End Function

    ''' <summary>
    ''' Sums the point count of every path of every feature in fmpMap; str is not read. As with
    ''' pathcount, the total is a Short and each feature needs a graphPaths list.
    ''' </summary>
    Private Function pointcount(ByVal str As String) As Short

        Dim curFeature As Feature
        For Each curFeature In Me.fmpMap.Features
            For Each curPath As Drawing2D.GraphicsPath In curFeature.graphPaths
                pointcount += CShort(curPath.PointCount)
            Next
        Next

    End Function



#End Region

#Region "Feature Properties"


    ''' <summary>
    ''' A texture change in the feature panel redraws the map so it shows at once.
    ''' </summary>
    Private Sub feeFeatureProperties_TextureInvalidated() Handles feeFeatureProperties.TextureInvalidated
        fmvMap.RedrawMap()
    End Sub

    ''' <summary>
    ''' Passes the map data and the chosen feature to the properties form, then refills the feature
    ''' list so any change shows there.
    ''' </summary>
    Private Sub feeFeatureProperties_EditFeature(ByRef feat As Feature) Handles feeFeatureProperties.EditFeature
        Dim propertiesForm As New Properties
        Try
            propertiesForm.ShowForm(fmvMap.FMPData, feat)
            PopFeatureProperties()
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try
    End Sub

    ''' <summary>
    ''' A new ElevationFeature is filled in by the properties form and added to the map data once
    ''' the form returns, then the feature list is refilled.
    ''' </summary>
    Private Sub feeFeatureProperties_AddFeature() Handles feeFeatureProperties.AddFeature
        Dim propertiesForm As New Properties
        Try
            Dim feat As New ElevationFeature
            propertiesForm.ShowForm(fmvMap.FMPData, feat)
            fmvMap.FMPData.Features.Add(feat)
            PopFeatureProperties()
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the feature from the map data, then redraws and refills the list.
    ''' </summary>
    Private Sub feeFeatureProperties_RemoveFeature(ByRef feat As Feature) Handles feeFeatureProperties.RemoveFeature
        fmvMap.FMPData.Features.Remove(feat)
        fmvMap.RedrawMap()
        PopFeatureProperties()
    End Sub


    ''' <summary>
    ''' The chosen list entry becomes workingFeature, so outlines finished later are stored in it.
    ''' Choosing another feature while a path is in progress changes which feature receives that
    ''' path.
    ''' </summary>
    Private Sub feeFeatureProperties_FeatureSelected(ByRef feat As Feature) Handles feeFeatureProperties.FeatureSelected
        workingFeature = feat
    End Sub

#End Region

#Region "FMV Events"


    ''' <summary>
    ''' Shows the live measurement with the current scale, e.g. "Current Distance: 120 pixels; mi.
    ''' currently 5 mi. per 100 pixels." An empty unit is shown as mi.; if reading the unit throws,
    ''' mi. is used and also stored in the map data.
    ''' </summary>
    Private Sub fmvMap_DualPointDistanceDrawing(ByVal distance As Integer) Handles fmvMap.DualPointDistanceDrawing
        Dim unitname As String
        Try
            If fmvMap.FMPData.unitName = "" Then
                unitname = "mi."
            Else
                unitname = fmvMap.FMPData.unitName
            End If
        Catch ex As Exception
            unitname = "mi."
            fmvMap.FMPData.unitName = "mi."
        End Try

        Me.lblInfoPanelText.Text = "Current Distance: " & distance & " pixels; " & unitname & " currently " & fmvMap.FMPData.MapScale.MilesPerPixelCount & " " & unitname & " per " & fmvMap.FMPData.MapScale.PixelCount & " pixels."
    End Sub


    ''' <summary>
    ''' Runs after the viewer renders: redraws the outline in progress, rebuilds the zoomed picture
    ''' from the new map bitmap and refreshes the overview thumbnail.
    ''' </summary>
    Private Sub fmvMap_Rendered() Handles fmvMap.Rendered
        If Not pathComplete Then
            DrawCurrentPath()
        End If

        RefreshDisplayMap()
        DrawOverviewMap()

    End Sub

    ''' <summary>
    ''' Routes a click by pointer mode: Draw mode adds items through PathActions and Select mode
    ''' selects on a left click; EditVertex and NoMode clicks do nothing here.
    ''' </summary>
    Private Sub fmvMap_DisplayClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fmvMap.DisplayClick

        If ActiveMode = PointerMode.DrawMode Then
            PathActions(e)
        End If

        If ActiveMode = PointerMode.SelectMode Then
            If e.Button = Windows.Forms.MouseButtons.Left Then SelectPath(e)
        End If
    End Sub

    Private Sub fmvMap_MapScroll() Handles fmvMap.MapScroll
        ' While a path is in progress it is drawn again after each scroll.
        If Not pathComplete Then
            DrawCurrentPath()
        End If
    End Sub

    ''' <summary>
    ''' Enter finishes the outline as a closed shape, but only while one is in progress.
    ''' </summary>
    Private Sub fmvMap_EnterPressed() Handles fmvMap.EnterPressed
        If Not pathComplete Then
            ClosePath()
        End If
    End Sub
    ''' <summary>
    ''' Backspace removes the last segment of the outline in progress.
    ''' </summary>
    Private Sub fmvMap_BackspacePressed() Handles fmvMap.BackspacePressed
        If Not pathComplete Then
            UndoLine()
        End If
    End Sub

    ''' <summary>
    ''' Returns at once when the viewer has no selected feature. Otherwise it fills the property
    ''' tree for that feature, enables Delete in Select mode but keeps it off during vertex editing,
    ''' and enables the vertex button so the selected path can be edited.
    ''' </summary>
    Private Sub fmvMap_FeaturePathSelected(ByVal featurePath As System.Drawing.Drawing2D.GraphicsPath) Handles fmvMap.FeaturePathSelected
        Dim ptrFeat As Feature = fmvMap.SelectedFeature
        If ptrFeat Is Nothing Then Exit Sub
        Try
            Me.PopulateTreeview(ptrFeat)
            ' No Deletion While doing the Movement of vertexes
            If ActiveMode = PointerMode.EditVertex Then
                tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = False
            Else
                If ActiveMode = PointerMode.SelectMode Then
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = True
                End If

            End If
            tlbMain.Buttons(ToolbarButtons.btnVertex).Enabled = True
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try
    End Sub

#End Region

#Region "Picture Events"


    ''' <summary>
    ''' On every move the data bar shows the map point under the cursor. In vertex editing with a
    ''' vertex held, the zoom-corrected point goes to the viewer to move that vertex; in distance
    ''' mode with the left button down it sets the end of the measuring line; otherwise a
    ''' right-button drag moves the picture inside the panel.
    ''' </summary>
    Private Sub picFullMap_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picFullMap.MouseMove
        ' Static, so it keeps the last screen cursor position between calls; the drag offset is
        ' the cursor's move since the previous event.
        Static dragging As Point
        ' Populate Databar
        Me.PopulateDatabar(New Point(CInt(e.X / ZoomFactor), CInt(e.Y / ZoomFactor)))

        If ActiveMode = PointerMode.EditVertex And fmvMap.VertexSelected Then
            Dim pt As New Point(CInt(e.X / ZoomFactor), CInt(e.Y / ZoomFactor))
            Dim newMouseEvent As New MouseEventArgs(e.Button, e.Clicks, pt.X, pt.Y, e.Delta)
            fmvMap.TestMoveVertex(newMouseEvent)
        Else
            If ActiveDrawingMode = DrawingMode.DrawDistance And e.Button = Windows.Forms.MouseButtons.Left Then
                fmvMap.DistancePointEnd = New PointF(e.X / ZoomFactor, e.Y / ZoomFactor)
            Else
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Dim lft, tp As Integer
                    ' The picture moves by as much as the cursor moved on screen, e.g. Left at
                    ' -100 and a 20 pixel move to the right gives -80.
                    lft = picFullMap.Left + (MousePosition.X - dragging.X)
                    tp = picFullMap.Top + (MousePosition.Y - dragging.Y)
                    ' Left and Top are held at 1 or below, so the picture's top-left corner does
                    ' not come far into the panel. A value below the panel size minus the picture
                    ' size is set 3 pixels further past it, e.g. a 1500 pixel wide picture in a
                    ' 1000 pixel panel: any Left below -500 becomes -503.
                    If lft > 1 Then lft = 1
                    If tp > 1 Then tp = 1
                    If lft < (picFullMap.Width - pnlInnerPanel.Width) * -1 Then
                        lft = (picFullMap.Width - pnlInnerPanel.Width) * -1 - 3
                    End If

                    If tp < (picFullMap.Height - pnlInnerPanel.Height) * -1 Then
                        tp = (picFullMap.Height - pnlInnerPanel.Height) * -1 - 3
                    End If
                    picFullMap.Left = lft
                    picFullMap.Top = tp
                    If Not pathComplete Then
                        DrawCurrentPath()
                    End If
                End If

                ' Updated on every move, not only while dragging, so a drag's first step is
                ' measured from the last move before the button went down.
                dragging.X = MousePosition.X
                dragging.Y = MousePosition.Y
            End If
        End If

    End Sub

    ''' <summary>
    ''' In vertex editing the viewer looks for a vertex under the zoom-corrected point and also
    ''' receives the picture and ZoomFactor; otherwise the press goes to the viewer's own display
    ''' handler.
    ''' </summary>
    Private Sub picFullMap_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If ActiveMode = PointerMode.EditVertex Then
            fmvMap.TestSelectVertex(MapMouseArgs(e), picFullMap, ZoomFactor)
        Else
            fmvMap.picDisplay_MouseDown(sender, MapMouseArgs(e))
        End If
    End Sub

    ''' <summary>
    ''' In vertex editing a held vertex is dropped at the release point, and a release with no
    ''' vertex held does nothing.
    ''' </summary>
    Private Sub picFullMap_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If ActiveMode = PointerMode.EditVertex Then
            If fmvMap.VertexSelected Then fmvMap.DropVertex(MapMouseArgs(e))
        Else
            ' The viewer raises DisplayClick, which fmvMap_DisplayClick handles.
            fmvMap.picDisplay_MouseUp(sender, MapMouseArgs(e))
        End If
    End Sub

    ''' <summary>
    ''' The picture shows the map scaled by ZoomFactor, so its coordinates are divided by it to give map
    ''' coordinates, e.g. (150, 60) at zoom 1.5 is the map point (100, 40).
    ''' </summary>
    Private Function MapMouseArgs(ByVal e As System.Windows.Forms.MouseEventArgs) As System.Windows.Forms.MouseEventArgs
        ' CInt rounds halves to the even number, e.g. 101 at zoom 2 gives 50.5, which becomes 50.
        Return New MouseEventArgs(e.Button, e.Clicks, CInt(e.X / ZoomFactor), CInt(e.Y / ZoomFactor), e.Delta)
    End Function

    Private Sub PopulateDatabar(ByVal mousePoint As Point)
        Me.lblDataBar.Text = mousePoint.X & " , " & mousePoint.Y
    End Sub

    ''' <summary>
    ''' Builds a copy of the viewer's map bitmap scaled by ZoomFactor, e.g. an 800 by 600 map at
    ''' zoom 1.25 gives 1000 by 750, sizes picFullMap to match and shows the copy as its background.
    ''' The viewer's own bitmap is not changed.
    ''' </summary>
    Private Sub RefreshDisplayMap()
        Dim newbmp As Image
        Dim g As Graphics
        Dim newWidth, newHeight As Integer
        Dim mapbitmap As Bitmap = fmvMap.MapBitmap()
        newWidth = mapbitmap.Width * ZoomFactor
        newHeight = mapbitmap.Height * ZoomFactor

        newbmp = New Bitmap(newWidth, newHeight)
        g = Graphics.FromImage(newbmp)
        ' With the transform set, drawing the map at (0,0) lays it out scaled from the top-left
        ' corner.
        g.ScaleTransform(ZoomFactor, ZoomFactor)
        g.DrawImage(mapbitmap, 0, 0)
        picFullMap.Width = mapbitmap.Width * ZoomFactor
        picFullMap.Height = mapbitmap.Height * ZoomFactor
        ' The picture it replaces is released.
        If picFullMap.BackgroundImage IsNot Nothing Then picFullMap.BackgroundImage.Dispose()
        picFullMap.BackgroundImage = newbmp
        g.Dispose()
    End Sub

#End Region

#Region "Treeviews"

    ''' <summary>
    ''' Replaces the tree with six top-level nodes describing the feature, each using the image at
    ''' its own index from 0 to 5; the type line is dark blue and the rest are black.
    ''' </summary>
    Private Sub PopulateTreeview(ByRef ptrFeat As Feature)

        Dim nodeMain As TreeNode
        tvwSelectedFeatureProperties.Nodes.Clear()
        nodeMain = New TreeNode("Feature Type: " & ptrFeat.featureName, 0, 0)
        nodeMain.ForeColor = Color.DarkBlue
        tvwSelectedFeatureProperties.Nodes.Add(nodeMain)
        nodeMain = New TreeNode("Defensive: " & CStr(ptrFeat.defensive), 1, 1)
        nodeMain.ForeColor = Color.Black
        tvwSelectedFeatureProperties.Nodes.Add(nodeMain)
        nodeMain = New TreeNode("Line Of Sight: " & CStr(ptrFeat.LOS), 2, 2)
        nodeMain.ForeColor = Color.Black
        tvwSelectedFeatureProperties.Nodes.Add(nodeMain)
        nodeMain = New TreeNode("Movement Value: " & CStr(ptrFeat.moveValue), 3, 3)
        nodeMain.ForeColor = Color.Black
        tvwSelectedFeatureProperties.Nodes.Add(nodeMain)
        nodeMain = New TreeNode("Movement Class: " & CStr(ptrFeat.moveClass), 4, 4)
        nodeMain.ForeColor = Color.Black
        tvwSelectedFeatureProperties.Nodes.Add(nodeMain)
        nodeMain = New TreeNode("Short Description: " & ptrFeat.sdescription, 5, 5)
        nodeMain.ForeColor = Color.Black
        tvwSelectedFeatureProperties.Nodes.Add(nodeMain)

    End Sub

#End Region

#Region "Bridges"

    ''' <summary>
    ''' Choosing a bridge in the list selects it in the viewer; a cleared list selection leaves the
    ''' viewer's selection as it was.
    ''' </summary>
    Private Sub lstBridges_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBridges.SelectedIndexChanged
        If lstBridges.SelectedItem Is Nothing Then
            Exit Sub
        End If
        fmvMap.SelectedBridge = CType(lstBridges.SelectedItem, FlexMapData.Bridge)
    End Sub

    ''' <summary>
    ''' Removes the bridge chosen in the list from the map data, then redraws and refills the list;
    ''' errors go to the exception handler.
    ''' </summary>
    Private Sub DeleteSelectedBridgeFromList()
        Dim curBridge As FlexMapData.Bridge
        Try
            curBridge = CType(lstBridges.SelectedItem, FlexMapData.Bridge)

            fmvMap.FMPData.Bridges.Remove(curBridge)
            fmvMap.RedrawMap()
            ListBridges()
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try

    End Sub
    Private Sub btnRemoveBridge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveBridge.Click
        Me.DeleteSelectedBridgeFromList()
        ' Once the bridge is gone, the viewer's bridge selection flag is cleared.
        fmvMap.BridgeSelected = False

    End Sub

    ''' <summary>
    ''' Fills the list with the map's bridge objects themselves, so a selected entry can be handed
    ''' straight back to the viewer; each entry shows the bridge's ToString text.
    ''' </summary>
    Private Sub ListBridges()
        Dim curBridge As FlexMapData.Bridge
        Me.lstBridges.Items.Clear()
        For Each curBridge In fmvMap.FMPData.Bridges
            Me.lstBridges.Items.Add(curBridge)

        Next
    End Sub

#End Region

#Region "Labels"

    ''' <summary>
    ''' Removes the label chosen in the list from the map data, then redraws and refills the list;
    ''' errors go to the exception handler.
    ''' </summary>
    Private Sub DeleteSelectedLabelFromList()
        Dim selectedLabel As FlexMapData.MapLabel
        Try
            selectedLabel = CType(lstLabels.SelectedItem, FlexMapData.MapLabel)
            fmvMap.FMPData.Labels.Remove(selectedLabel)
            Me.fmvMap.RedrawMap()
            Me.ListLabels()
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try
    End Sub

    Private Sub btnRemoveLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveLabel.Click
        Me.DeleteSelectedLabelFromList()
    End Sub

    ''' <summary>
    ''' Fills the list with the map's label objects themselves, so a selected entry is the label to
    ''' remove.
    ''' </summary>
    Private Sub ListLabels()
        Dim curLabel As FlexMapData.MapLabel
        Me.lstLabels.Items.Clear()
        For Each curLabel In fmvMap.FMPData.Labels
            Me.lstLabels.Items.Add(curLabel)

        Next
    End Sub

#End Region

    Private Sub ClearAllTemporaryData()

    End Sub
#Region "Toolbar"

    ''' <summary>
    ''' Every click first turns vertex editing off in the viewer, then acts on the button's Tag
    ''' text; the vertex button turns it back on if it is pushed.
    ''' </summary>
    Private Sub tlbMain_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbMain.ButtonClick
        fmvMap.VertexEditing = False
        Select Case e.Button.Tag
            Case "btnnewmap"
                NewMap()
            Case "btnsavemap"
                SaveMap()
            Case "btnopenmap"
                LoadMap()
            Case "btndraw"
                ' Turning Draw on turns Select off and starts in feature drawing; turning it off
                ' sets both modes to NoMode.
                If tlbMain.Buttons(ToolbarButtons.btnDraw).Pushed = True Then
                    tlbMain.Buttons(ToolbarButtons.btnSelect).Pushed = False
                    ActiveMode = PointerMode.DrawMode
                    fmvMap.DeselectPath()
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = False
                    ActiveDrawingMode = DrawingMode.DrawFeature
                Else
                    ActiveMode = PointerMode.NoMode
                    ActiveDrawingMode = DrawingMode.NoMode
                End If

            Case "btnselect"
                If tlbMain.Buttons(ToolbarButtons.btnSelect).Pushed = True Then
                    tlbMain.Buttons(ToolbarButtons.btnDraw).Pushed = False
                    ActiveMode = PointerMode.SelectMode
                    ' Select mode starts with DrawFeature as the target kind, so clicks select
                    ' feature paths until another item button is chosen.
                    ActiveDrawingMode = DrawingMode.DrawFeature
                Else
                    fmvMap.DeselectPath()
                    Me.ActiveMode = PointerMode.NoMode
                    tlbMain.Buttons(ToolbarButtons.btnVertex).Pushed = False

                End If


            Case "btnmovevertex"

                ' Vertex editing follows the vertex button's pushed state; turning it off returns
                ' to Select mode.
                fmvMap.VertexEditing = tlbMain.Buttons(ToolbarButtons.btnVertex).Pushed
                If fmvMap.VertexEditing Then
                    ActiveMode = PointerMode.EditVertex
                    tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = False
                    tlbMain.Refresh()
                Else
                    ActiveMode = PointerMode.SelectMode

                End If
                fmvMap.RedrawMap()
            Case "btndelete"
                ' Delete acts on the kind named by the drawing mode and is disabled afterwards
                ' until something is selected again.
                DeleteSelected()
                tlbMain.Buttons(ToolbarButtons.btnDelete).Enabled = False
            Case "btnwiden"
                If Not pathComplete Then Widen()
            Case "btncloseshape"
                If Not pathComplete Then ClosePath()

            Case "btnundo"
                ' Undo has no pathComplete guard; with no path in progress UndoLine leaves the
                ' path alone and only redraws.
                Me.UndoLine()
            Case "btndrawfeature"
                ActiveDrawingMode = DrawingMode.DrawFeature
            Case "btndrawbuilding"
                ActiveDrawingMode = DrawingMode.DrawBuilding
            Case "btntemporarybridge"
                ActiveDrawingMode = DrawingMode.DrawTemporaryBridge
            Case "btnsmallbridge"
                ActiveDrawingMode = DrawingMode.DrawSmallBridge
            Case "btnstandardbridge"
                ActiveDrawingMode = DrawingMode.DrawBridge
            Case "btnheavybridge"
                ActiveDrawingMode = DrawingMode.DrawHeavyBridge
            Case "btnmaplabel"
                ActiveDrawingMode = DrawingMode.DrawLabel
            Case "btndistancetool"
                ' The distance button opens the scale dialog with the current scale instead of
                ' setting DrawDistance.
                Me.SetMapscale()
            Case "btndrawroad"
                ActiveDrawingMode = DrawingMode.DrawRoad
            Case "btndrawmajorroad"
                ActiveDrawingMode = DrawingMode.DrawMajorRoad
        End Select
    End Sub
#End Region

#Region "Delete"

    ''' <summary>
    ''' Deletes through the viewer according to the drawing mode. Only labels and bridges have lists
    ''' here, so only those are refilled; DrawBuilding and DrawDistance delete nothing.
    ''' </summary>
    Private Sub DeleteSelected()

        Select Case ActiveDrawingMode
            Case DrawingMode.DrawFeature
                fmvMap.DeleteSelectedPath()
            Case DrawingMode.DrawLabel
                fmvMap.DeleteSelectedLabel()
                ListLabels()
            Case DrawingMode.DrawRoad
                fmvMap.DeleteSelectedRoad()
            Case DrawingMode.DrawMajorRoad
                fmvMap.DeleteSelectedRoad()
            Case DrawingMode.DrawTemporaryBridge, DrawingMode.DrawSmallBridge, DrawingMode.DrawBridge, DrawingMode.DrawHeavyBridge
                fmvMap.DeleteSelectedBridge()
                ListBridges()
        End Select

    End Sub

#End Region

#Region "Map Properties"

    Private Sub PopFeatureProperties()
        Me.feeFeatureProperties.PopulateFeatureList(fmvMap.FMPData)
    End Sub

    ''' <summary>
    ''' Copies the map's name, size, description and unit into the text boxes. An empty unit is
    ''' first set to mi. in the map data itself. Setting the size boxes fires their TextChanged
    ''' handlers, which cap values above MaxMapDimensions.
    ''' </summary>
    Private Sub PopMapProperties()
        Me.txtMapName.Text = fmvMap.FMPData.MapName
        Me.txtMapHeight.Text = CStr(fmvMap.FMPData.Height)
        Me.txtMapWidth.Text = CStr(fmvMap.FMPData.Width)
        Me.txtMapDescription.Text = fmvMap.FMPData.MapDescription
        If fmvMap.FMPData.unitName = "" Then fmvMap.FMPData.unitName = "mi."
        Me.txtMapUnits.Text = fmvMap.FMPData.unitName
    End Sub

    ''' <summary>
    ''' Writes the values into the viewer's map data. With ResetBaseTerrainSize, the default, it
    ''' then asks the data to resize its base feature and the viewer to reset its position. Nothing
    ''' is redrawn here.
    ''' </summary>
    Private Sub ChangeMapProperties(ByVal mapName As String, ByVal mapDescription As String, ByVal mapWidth As Short, ByVal mapHeight As Short, ByVal unitname As String, Optional ByVal ResetBaseTerrainSize As Boolean = True)
        With Me.fmvMap.FMPData
            .MapName = mapName
            .MapDescription = mapDescription
            .Width = mapWidth
            .Height = mapHeight
            .unitName = unitname
        End With

        If ResetBaseTerrainSize Then
            fmvMap.FMPData.ResizeBaseFeature()
            fmvMap.ResetPosition()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the path from a copy of its points without the last one, so one click is undone.
    ''' E.g. points A, B, C become the single segment A to B with lastPoint at B, and A, B leave an
    ''' empty path with lastPoint at A, so the next click draws from there. With one point or none
    ''' the path is instead marked complete, ending it.
    ''' </summary>
    Private Sub UndoLine()
        Dim tempPath As Drawing2D.GraphicsPath
        Dim pntPos As Integer

        ' The clone keeps the old points while currentPath is reset and refilled.
        tempPath = CType(currentPath.Clone(), Drawing2D.GraphicsPath)
        pntPos = 0

        If Not Me.pathComplete Then

            If currentPath.PointCount <= 1 Then
                pathComplete = True

            Else

                ' The whole old path is drawn over in gray before it is reset.
                fmvMap.DrawFeaturePath(currentPath, Color.Gray, Color.Gray, 3)
                currentPath.Reset()

                For Each tst As PointF In tempPath.PathPoints
                    pntPos += 1
                    If pntPos = 1 Then
                        lastPoint.X = CInt(tst.X)
                        lastPoint.Y = CInt(tst.Y)
                    Else
                        If pntPos >= tempPath.PointCount Then
                            Exit For
                        Else
                            currentPath.AddLine(CSng(lastPoint.X), CSng(lastPoint.Y), tst.X, tst.Y)
                            lastPoint.X = CInt(tst.X)
                            lastPoint.Y = CInt(tst.Y)
                        End If
                    End If
                Next
            End If
        End If
        ' Runs whether or not anything was undone.
        fmvMap.DrawFeaturePath(currentPath)
        ' The map picture repaints without the dropped segment, then the path is drawn on it again.
        picFullMap.Refresh()
        DrawCurrentPath()

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Keeps the height box numeric: a non-number clears it and a value above MaxMapDimensions is
    ''' replaced by it, e.g. 9000 with a maximum of 4000 becomes 4000. Changing Text here fires this
    ''' handler again, which then finds a valid value. An empty box is allowed and stands for the
    ''' minimum when properties are set.
    ''' </summary>
    Private Sub txtMapHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMapHeight.TextChanged
        If txtMapHeight.Text = "" Then Exit Sub
        If Not IsNumeric(txtMapHeight.Text) Then
            txtMapHeight.Text = ""
            Exit Sub
        End If
        ' The maximum check is skipped while there is no map data.
        If (Not fmvMap.FMPData Is Nothing) AndAlso (CDbl(txtMapHeight.Text) > fmvMap.FMPData.MaxMapDimensions) Then
            txtMapHeight.Text = CStr(fmvMap.FMPData.MaxMapDimensions)
        End If
    End Sub

    ''' <summary>
    ''' Same checks as the height box, applied to the width.
    ''' </summary>
    Private Sub txtMapWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMapWidth.TextChanged
        If txtMapWidth.Text = "" Then Exit Sub
        If Not IsNumeric(Me.txtMapWidth.Text) Then
            Me.txtMapWidth.Text = ""
            Exit Sub
        End If
        If (Not fmvMap.FMPData Is Nothing) AndAlso (CDbl(Me.txtMapWidth.Text) > fmvMap.FMPData.MaxMapDimensions) Then
            Me.txtMapWidth.Text = CStr(fmvMap.FMPData.MaxMapDimensions)
        End If
    End Sub


    ''' <summary>
    ''' An empty size box becomes MinMapDimension. Other values go through CShort, which rounds
    ''' fractions, e.g. 12.5 gives 12, and raises for values outside the Short range before any
    ''' property changes; the error goes to the handler. The unit is stored as typed.
    ''' </summary>
    Private Sub btnSetMapProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetMapProperties.Click

        Try
            'Set the default minimums if the user does not enter anything in the text box.
            Dim mapHeight As Short
            Dim mapWidth As Short
            If txtMapWidth.Text = "" Then
                mapWidth = fmvMap.FMPData.MinMapDimension
            Else
                mapWidth = CShort(Me.txtMapWidth.Text)
            End If

            If txtMapHeight.Text = "" Then
                mapHeight = fmvMap.FMPData.MinMapDimension
            Else
                mapHeight = CShort(Me.txtMapHeight.Text)
            End If

            Me.ChangeMapProperties(Me.txtMapName.Text, Me.txtMapDescription.Text, mapWidth, mapHeight, Me.txtMapUnits.Text, True)
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try
    End Sub


#End Region

#Region "Distance"

    ''' <summary>
    ''' After two points are measured, the distance XYDistance gives becomes the proposed
    ''' PixelCount, with the map's current amount of units per that count kept. The scale dialog
    ''' then lets the user change both; only when it is not cancelled does the map take the dialog's
    ''' values and redraw.
    ''' </summary>
    Private Sub fmvMap_DualPointDistanceDrawComplete(ByVal point1 As System.Drawing.PointF, ByVal point2 As System.Drawing.PointF) Handles fmvMap.DualPointDistanceDrawComplete
        Dim dist As Integer
        dist = XYDistance(point1.X, point2.X, point1.Y, point2.Y)

        Dim curScale As New MapScale
        curScale.PixelCount = dist
        curScale.MilesPerPixelCount = fmvMap.FMPData.MapScale.MilesPerPixelCount

        Dim unitname As String
        Try
            ' An empty unit is set to mi. in the map data as well as shown.
            If fmvMap.FMPData.unitName = "" Then
                fmvMap.FMPData.unitName = "mi."
                unitname = "mi."
            Else
                unitname = fmvMap.FMPData.unitName
            End If
        Catch ex As Exception
            fmvMap.FMPData.unitName = "mi."
            unitname = "mi."
        End Try


        Dim frmmapdist As New frmSetScale(curScale, fmvMap.FMPData.Width, fmvMap.FMPData.Height, unitname)

        frmmapdist.ShowDialog()
        If Not frmmapdist.Cancelled Then
            curScale.PixelCount = frmmapdist.PixelCount
            curScale.MilesPerPixelCount = frmmapdist.MilesPerPixelCount
            fmvMap.FMPData.MapScale = curScale
            Me.lblInfoPanelText.Text = "OK"
            fmvMap.RedrawMap()
        End If
    End Sub

    ''' <summary>
    ''' Opens the scale dialog seeded with the map's current scale and unit; on OK the map gets a
    ''' new scale built from the dialog's values and is redrawn, and on Cancel nothing changes. It
    ''' reads fmpMap, so a map must have been created or loaded first.
    ''' </summary>
    Private Sub SetMapscale()

        Dim unitname As String
        ' A new scale is filled with the current values so the dialog works on it rather than on
        ' the map's own scale.
        Dim curScale As New MapScale
        curScale.PixelCount = fmpMap.MapScale.PixelCount
        curScale.MilesPerPixelCount = fmpMap.MapScale.MilesPerPixelCount
        Try
            If fmpMap.unitName = "" Then
                fmpMap.unitName = "mi."
                unitname = "mi."
            Else
                unitname = fmpMap.unitName
            End If
        Catch ex As Exception
            fmpMap.unitName = "mi."
            unitname = "mi."
        End Try

        Dim frmsc As New frmSetScale(curScale, fmpMap.Width, fmpMap.Height, unitname)

        frmsc.ShowDialog()

        If frmsc.Cancelled = False Then
            curScale.PixelCount = frmsc.PixelCount
            curScale.MilesPerPixelCount = frmsc.MilesPerPixelCount
            Me.fmvMap.FMPData.MapScale = curScale
            Me.lblInfoPanelText.Text = "OK"
            fmvMap.RedrawMap()

        End If

    End Sub
#End Region

#Region "Overview"

    ''' <summary>
    ''' Called after each render, so the overview follows every change to the map.
    ''' </summary>
    Private Sub DrawOverviewMap()
        Dim bmp As Bitmap = fmvMap.MapBitmap

        ' The thumbnail is the full size of the map. The Zoom layout then scales it to fit the
        ' overview box with its aspect ratio kept. The thumbnail it replaces is released.
        If Me.picOverviewMap.BackgroundImage IsNot Nothing Then Me.picOverviewMap.BackgroundImage.Dispose()
        Me.picOverviewMap.BackgroundImage = bmp.GetThumbnailImage(bmp.Width, bmp.Height, Nothing, Nothing)
        Me.picOverviewMap.BackgroundImageLayout = ImageLayout.Zoom

    End Sub

    ''' <summary>
    ''' A repaint covers what DrawCurrentPath drew on the picture before, so the outline in progress
    ''' is drawn again on each Paint.
    ''' </summary>
    Private Sub picFullMap_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picFullMap.Paint
        If Not pathComplete Then
            DrawCurrentPath()
        End If


    End Sub

#End Region


#Region "Elevation"
    ''' <summary>
    ''' Builds elevation features for fmpMap with the argument 6 and refills the feature list; the
    ''' map is not redrawn here.
    ''' </summary>
    Private Sub mnuCreateElevationFeatures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCreateElevationFeatures.Click
        ElevationManager.CreateElevationFeatures(Me.fmpMap, 6)
        Me.PopFeatureProperties()
    End Sub

    Private Sub mnuExportTextures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportTextures.Click
        Try

            Dim dlgPath As New FolderBrowserDialog
            ' Cancelling the folder dialog exports nothing.
            If dlgPath.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim curFeature As Feature
            ' Each texture is saved as the feature name plus .bmp, so features with the same name
            ' overwrite one another. The first error ends the export with a message, and files
            ' already written stay.
            For Each curFeature In fmvMap.FMPData.Features
                curFeature.texture.Save(IO.Path.Combine(dlgPath.SelectedPath, curFeature.featureName & ".bmp"), Imaging.ImageFormat.Bmp)
            Next
        Catch ex As Exception
            modUnexpectedExceptionHandler.HandleException(c_Module, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the current map data to the movement charts form.
    ''' </summary>
    Private Sub mnuMovementCharts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMovementCharts.Click
        Dim movementChartForm As New frmMovementCharts
        movementChartForm.showDialog(fmvMap.FMPData)
    End Sub


#End Region

End Class
