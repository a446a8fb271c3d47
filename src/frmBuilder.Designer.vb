Partial Public Class frmBuilder
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuElevation As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCreateElevationFeatures As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportTextures As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMovementCharts As System.Windows.Forms.MenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMapUnits As System.Windows.Forms.TextBox
    Friend WithEvents mmuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents btnNewMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSaveMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnOpenMap As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuView As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowBoundaries As System.Windows.Forms.MenuItem
    Friend WithEvents pnlMap As System.Windows.Forms.Panel
    Friend WithEvents tlbMain As System.Windows.Forms.ToolBar
    Friend WithEvents btnSeparator1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDraw As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSelect As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSeparator2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnMapLabel As System.Windows.Forms.ToolBarButton
    Friend WithEvents imlFeatureProperties As System.Windows.Forms.ImageList
    Friend WithEvents btnUndoLine As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFeatureZOrder As System.Windows.Forms.MenuItem
    Friend WithEvents btnCloseShape As System.Windows.Forms.ToolBarButton
    Friend WithEvents tabAlternate As System.Windows.Forms.TabControl
    Friend WithEvents tabMapOverview As System.Windows.Forms.TabPage
    Friend WithEvents tabBridges As System.Windows.Forms.TabPage
    Friend WithEvents tabMapLabels As System.Windows.Forms.TabPage
    Friend WithEvents picFullMap As System.Windows.Forms.PictureBox
    Friend WithEvents btnTemporaryBridge As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSmallBridge As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnStandardBridge As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnHeavyBridge As System.Windows.Forms.ToolBarButton
    Friend WithEvents lstBridges As System.Windows.Forms.ListBox
    Friend WithEvents lstLabels As System.Windows.Forms.ListBox
    Friend WithEvents mnuNewMap As System.Windows.Forms.MenuItem
    Friend WithEvents btnMoveVertex As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDrawFeature As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuShowLabels As System.Windows.Forms.MenuItem
    Friend WithEvents btnRemoveBridge As System.Windows.Forms.Button
    Friend WithEvents btnRemoveLabel As System.Windows.Forms.Button
    Friend WithEvents imlToolBarIcons As System.Windows.Forms.ImageList
    Friend WithEvents tabSelectedFeatureProperties As System.Windows.Forms.TabPage
    Friend WithEvents tvwSelectedFeatureProperties As System.Windows.Forms.TreeView
    Friend WithEvents lblSelectedFeatureProperties As System.Windows.Forms.Label
    Friend WithEvents tabFunctions As System.Windows.Forms.TabControl
    Friend WithEvents tabFeaturePicker As System.Windows.Forms.TabPage
    Friend WithEvents tabMapProperties As System.Windows.Forms.TabPage
    Friend WithEvents txtMapName As System.Windows.Forms.TextBox
    Friend WithEvents txtMapDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtMapWidth As System.Windows.Forms.TextBox
    Friend WithEvents txtMapHeight As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnSetMapProperties As System.Windows.Forms.Button
    Friend WithEvents btnSeparator3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnDistanceTool As System.Windows.Forms.ToolBarButton
    Friend WithEvents pnlSimpleInfoPanel As System.Windows.Forms.Panel
    Friend WithEvents lblInfoPanelText As System.Windows.Forms.Label
    Friend WithEvents mnuShowScale As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShowGrid As System.Windows.Forms.MenuItem
    Friend WithEvents fmvMap As FBuilder.FlexMapViewerFB
    Friend WithEvents pnlMainBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlInnerPanel As System.Windows.Forms.Panel
    Friend WithEvents mnuZoom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomIn As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomOut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuZoomNormal As System.Windows.Forms.MenuItem
    Friend WithEvents picOverviewMap As System.Windows.Forms.PictureBox
    Friend WithEvents pnlOverviewMap As System.Windows.Forms.Panel
    Friend WithEvents lblDataBar As System.Windows.Forms.Label
    Friend WithEvents btnRoad As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnMajorRoad As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnWiden As System.Windows.Forms.ToolBarButton
    Friend WithEvents feeFeatureProperties As FBuilder.FeatureEdit
    Friend WithEvents mnuTopographic As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConvert As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConvertType2 As System.Windows.Forms.MenuItem
    Friend WithEvents imlStructures As System.Windows.Forms.ImageList
    Friend WithEvents btnBuilding As System.Windows.Forms.ToolBarButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBuilder))
        Me.tlbMain = New System.Windows.Forms.ToolBar
        Me.btnNewMap = New System.Windows.Forms.ToolBarButton
        Me.btnOpenMap = New System.Windows.Forms.ToolBarButton
        Me.btnSaveMap = New System.Windows.Forms.ToolBarButton
        Me.btnSeparator1 = New System.Windows.Forms.ToolBarButton
        Me.btnDraw = New System.Windows.Forms.ToolBarButton
        Me.btnSelect = New System.Windows.Forms.ToolBarButton
        Me.btnMoveVertex = New System.Windows.Forms.ToolBarButton
        Me.btnDelete = New System.Windows.Forms.ToolBarButton
        Me.btnCloseShape = New System.Windows.Forms.ToolBarButton
        Me.btnWiden = New System.Windows.Forms.ToolBarButton
        Me.btnUndoLine = New System.Windows.Forms.ToolBarButton
        Me.btnSeparator2 = New System.Windows.Forms.ToolBarButton
        Me.btnDrawFeature = New System.Windows.Forms.ToolBarButton
        Me.btnBuilding = New System.Windows.Forms.ToolBarButton
        Me.btnRoad = New System.Windows.Forms.ToolBarButton
        Me.btnMajorRoad = New System.Windows.Forms.ToolBarButton
        Me.btnTemporaryBridge = New System.Windows.Forms.ToolBarButton
        Me.btnSmallBridge = New System.Windows.Forms.ToolBarButton
        Me.btnStandardBridge = New System.Windows.Forms.ToolBarButton
        Me.btnHeavyBridge = New System.Windows.Forms.ToolBarButton
        Me.btnMapLabel = New System.Windows.Forms.ToolBarButton
        Me.btnSeparator3 = New System.Windows.Forms.ToolBarButton
        Me.btnDistanceTool = New System.Windows.Forms.ToolBarButton
        Me.imlToolBarIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.imlFeatureProperties = New System.Windows.Forms.ImageList(Me.components)
        Me.mmuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuFile = New System.Windows.Forms.MenuItem
        Me.mnuNewMap = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuConvert = New System.Windows.Forms.MenuItem
        Me.mnuConvertType2 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuExportTextures = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuFeatureZOrder = New System.Windows.Forms.MenuItem
        Me.mnuMovementCharts = New System.Windows.Forms.MenuItem
        Me.mnuView = New System.Windows.Forms.MenuItem
        Me.mnuShowBoundaries = New System.Windows.Forms.MenuItem
        Me.mnuShowLabels = New System.Windows.Forms.MenuItem
        Me.mnuShowScale = New System.Windows.Forms.MenuItem
        Me.mnuShowGrid = New System.Windows.Forms.MenuItem
        Me.mnuTopographic = New System.Windows.Forms.MenuItem
        Me.mnuZoom = New System.Windows.Forms.MenuItem
        Me.mnuZoomIn = New System.Windows.Forms.MenuItem
        Me.mnuZoomOut = New System.Windows.Forms.MenuItem
        Me.mnuZoomNormal = New System.Windows.Forms.MenuItem
        Me.mnuElevation = New System.Windows.Forms.MenuItem
        Me.mnuCreateElevationFeatures = New System.Windows.Forms.MenuItem
        Me.pnlMap = New System.Windows.Forms.Panel
        Me.pnlMainBorder = New System.Windows.Forms.Panel
        Me.lblDataBar = New System.Windows.Forms.Label
        Me.pnlInnerPanel = New System.Windows.Forms.Panel
        Me.picFullMap = New System.Windows.Forms.PictureBox
        Me.tabFunctions = New System.Windows.Forms.TabControl
        Me.tabFeaturePicker = New System.Windows.Forms.TabPage
        Me.feeFeatureProperties = New FBuilder.FeatureEdit
        Me.tabMapProperties = New System.Windows.Forms.TabPage
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMapUnits = New System.Windows.Forms.TextBox
        Me.btnSetMapProperties = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMapHeight = New System.Windows.Forms.TextBox
        Me.txtMapWidth = New System.Windows.Forms.TextBox
        Me.txtMapDescription = New System.Windows.Forms.TextBox
        Me.txtMapName = New System.Windows.Forms.TextBox
        Me.tabAlternate = New System.Windows.Forms.TabControl
        Me.tabMapOverview = New System.Windows.Forms.TabPage
        Me.pnlOverviewMap = New System.Windows.Forms.Panel
        Me.picOverviewMap = New System.Windows.Forms.PictureBox
        Me.tabBridges = New System.Windows.Forms.TabPage
        Me.btnRemoveBridge = New System.Windows.Forms.Button
        Me.lstBridges = New System.Windows.Forms.ListBox
        Me.tabMapLabels = New System.Windows.Forms.TabPage
        Me.btnRemoveLabel = New System.Windows.Forms.Button
        Me.lstLabels = New System.Windows.Forms.ListBox
        Me.tabSelectedFeatureProperties = New System.Windows.Forms.TabPage
        Me.lblSelectedFeatureProperties = New System.Windows.Forms.Label
        Me.tvwSelectedFeatureProperties = New System.Windows.Forms.TreeView
        Me.fmvMap = New FBuilder.FlexMapViewerFB
        Me.imlStructures = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlSimpleInfoPanel = New System.Windows.Forms.Panel
        Me.lblInfoPanelText = New System.Windows.Forms.Label
        Me.pnlMap.SuspendLayout()
        Me.pnlMainBorder.SuspendLayout()
        Me.pnlInnerPanel.SuspendLayout()
        CType(Me.picFullMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFunctions.SuspendLayout()
        Me.tabFeaturePicker.SuspendLayout()
        Me.tabMapProperties.SuspendLayout()
        Me.tabAlternate.SuspendLayout()
        Me.tabMapOverview.SuspendLayout()
        Me.pnlOverviewMap.SuspendLayout()
        CType(Me.picOverviewMap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBridges.SuspendLayout()
        Me.tabMapLabels.SuspendLayout()
        Me.tabSelectedFeatureProperties.SuspendLayout()
        Me.pnlSimpleInfoPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlbMain
        '
        Me.tlbMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btnNewMap, Me.btnOpenMap, Me.btnSaveMap, Me.btnSeparator1, Me.btnDraw, Me.btnSelect, Me.btnMoveVertex, Me.btnDelete, Me.btnCloseShape, Me.btnWiden, Me.btnUndoLine, Me.btnSeparator2, Me.btnDrawFeature, Me.btnBuilding, Me.btnRoad, Me.btnMajorRoad, Me.btnTemporaryBridge, Me.btnSmallBridge, Me.btnStandardBridge, Me.btnHeavyBridge, Me.btnMapLabel, Me.btnSeparator3, Me.btnDistanceTool})
        Me.tlbMain.DropDownArrows = True
        Me.tlbMain.ImageList = Me.imlToolBarIcons
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.ShowToolTips = True
        Me.tlbMain.Size = New System.Drawing.Size(892, 42)
        Me.tlbMain.TabIndex = 0
        '
        'btnNewMap
        '
        Me.btnNewMap.ImageIndex = 0
        Me.btnNewMap.Name = "btnNewMap"
        Me.btnNewMap.Tag = "btnnewmap"
        Me.btnNewMap.Text = "New"
        '
        'btnOpenMap
        '
        Me.btnOpenMap.ImageIndex = 1
        Me.btnOpenMap.Name = "btnOpenMap"
        Me.btnOpenMap.Tag = "btnopenmap"
        Me.btnOpenMap.Text = "Open"
        '
        'btnSaveMap
        '
        Me.btnSaveMap.ImageIndex = 2
        Me.btnSaveMap.Name = "btnSaveMap"
        Me.btnSaveMap.Tag = "btnsavemap"
        Me.btnSaveMap.Text = "Save"
        '
        'btnSeparator1
        '
        Me.btnSeparator1.Name = "btnSeparator1"
        Me.btnSeparator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnDraw
        '
        Me.btnDraw.ImageIndex = 3
        Me.btnDraw.Name = "btnDraw"
        Me.btnDraw.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnDraw.Tag = "btndraw"
        Me.btnDraw.Text = "Draw"
        '
        'btnSelect
        '
        Me.btnSelect.ImageIndex = 4
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnSelect.Tag = "btnselect"
        Me.btnSelect.Text = "Select"
        '
        'btnMoveVertex
        '
        Me.btnMoveVertex.ImageIndex = 5
        Me.btnMoveVertex.Name = "btnMoveVertex"
        Me.btnMoveVertex.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnMoveVertex.Tag = "btnmovevertex"
        Me.btnMoveVertex.Text = "M Vertex"
        '
        'btnDelete
        '
        Me.btnDelete.ImageIndex = 6
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Tag = "btndelete"
        Me.btnDelete.Text = "Del"
        '
        'btnCloseShape
        '
        Me.btnCloseShape.ImageIndex = 7
        Me.btnCloseShape.Name = "btnCloseShape"
        Me.btnCloseShape.Tag = "btncloseshape"
        Me.btnCloseShape.Text = "Close"
        '
        'btnWiden
        '
        Me.btnWiden.ImageIndex = 18
        Me.btnWiden.Name = "btnWiden"
        Me.btnWiden.Tag = "btnwiden"
        Me.btnWiden.Text = "Widen"
        '
        'btnUndoLine
        '
        Me.btnUndoLine.ImageIndex = 8
        Me.btnUndoLine.Name = "btnUndoLine"
        Me.btnUndoLine.Tag = "btnundo"
        Me.btnUndoLine.Text = "Undo"
        '
        'btnSeparator2
        '
        Me.btnSeparator2.Name = "btnSeparator2"
        Me.btnSeparator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnDrawFeature
        '
        Me.btnDrawFeature.ImageIndex = 9
        Me.btnDrawFeature.Name = "btnDrawFeature"
        Me.btnDrawFeature.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnDrawFeature.Tag = "btndrawfeature"
        Me.btnDrawFeature.Text = "Feat"
        '
        'btnBuilding
        '
        Me.btnBuilding.ImageIndex = 19
        Me.btnBuilding.Name = "btnBuilding"
        Me.btnBuilding.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnBuilding.Tag = "btndrawbuilding"
        Me.btnBuilding.Text = "Bldng"
        Me.btnBuilding.Visible = False
        '
        'btnRoad
        '
        Me.btnRoad.ImageIndex = 16
        Me.btnRoad.Name = "btnRoad"
        Me.btnRoad.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnRoad.Tag = "btndrawroad"
        Me.btnRoad.Text = "Road"
        '
        'btnMajorRoad
        '
        Me.btnMajorRoad.ImageIndex = 17
        Me.btnMajorRoad.Name = "btnMajorRoad"
        Me.btnMajorRoad.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnMajorRoad.Tag = "btndrawmajorroad"
        Me.btnMajorRoad.Text = "M.Road"
        '
        'btnTemporaryBridge
        '
        Me.btnTemporaryBridge.ImageIndex = 10
        Me.btnTemporaryBridge.Name = "btnTemporaryBridge"
        Me.btnTemporaryBridge.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnTemporaryBridge.Tag = "btntemporarybridge"
        Me.btnTemporaryBridge.Text = "T.Bridge"
        '
        'btnSmallBridge
        '
        Me.btnSmallBridge.ImageIndex = 11
        Me.btnSmallBridge.Name = "btnSmallBridge"
        Me.btnSmallBridge.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnSmallBridge.Tag = "btnsmallbridge"
        Me.btnSmallBridge.Text = "S.Bridge"
        '
        'btnStandardBridge
        '
        Me.btnStandardBridge.ImageIndex = 12
        Me.btnStandardBridge.Name = "btnStandardBridge"
        Me.btnStandardBridge.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnStandardBridge.Tag = "btnstandardbridge"
        Me.btnStandardBridge.Text = "Bridge"
        '
        'btnHeavyBridge
        '
        Me.btnHeavyBridge.ImageIndex = 13
        Me.btnHeavyBridge.Name = "btnHeavyBridge"
        Me.btnHeavyBridge.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnHeavyBridge.Tag = "btnheavybridge"
        Me.btnHeavyBridge.Text = "H.Bridge"
        '
        'btnMapLabel
        '
        Me.btnMapLabel.ImageIndex = 14
        Me.btnMapLabel.Name = "btnMapLabel"
        Me.btnMapLabel.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.btnMapLabel.Tag = "btnmaplabel"
        Me.btnMapLabel.Text = "Label"
        '
        'btnSeparator3
        '
        Me.btnSeparator3.Name = "btnSeparator3"
        Me.btnSeparator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'btnDistanceTool
        '
        Me.btnDistanceTool.ImageIndex = 15
        Me.btnDistanceTool.Name = "btnDistanceTool"
        Me.btnDistanceTool.Tag = "btndistancetool"
        Me.btnDistanceTool.Text = "Scale"
        '
        'imlToolBarIcons
        '
        Me.imlToolBarIcons.ImageStream = CType(resources.GetObject("imlToolBarIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBarIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBarIcons.Images.SetKeyName(0, "")
        Me.imlToolBarIcons.Images.SetKeyName(1, "")
        Me.imlToolBarIcons.Images.SetKeyName(2, "")
        Me.imlToolBarIcons.Images.SetKeyName(3, "")
        Me.imlToolBarIcons.Images.SetKeyName(4, "")
        Me.imlToolBarIcons.Images.SetKeyName(5, "")
        Me.imlToolBarIcons.Images.SetKeyName(6, "")
        Me.imlToolBarIcons.Images.SetKeyName(7, "")
        Me.imlToolBarIcons.Images.SetKeyName(8, "")
        Me.imlToolBarIcons.Images.SetKeyName(9, "")
        Me.imlToolBarIcons.Images.SetKeyName(10, "")
        Me.imlToolBarIcons.Images.SetKeyName(11, "")
        Me.imlToolBarIcons.Images.SetKeyName(12, "")
        Me.imlToolBarIcons.Images.SetKeyName(13, "")
        Me.imlToolBarIcons.Images.SetKeyName(14, "")
        Me.imlToolBarIcons.Images.SetKeyName(15, "")
        Me.imlToolBarIcons.Images.SetKeyName(16, "")
        Me.imlToolBarIcons.Images.SetKeyName(17, "")
        Me.imlToolBarIcons.Images.SetKeyName(18, "")
        Me.imlToolBarIcons.Images.SetKeyName(19, "")
        '
        'imlFeatureProperties
        '
        Me.imlFeatureProperties.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imlFeatureProperties.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlFeatureProperties.TransparentColor = System.Drawing.Color.Magenta
        '
        'mmuMain
        '
        Me.mmuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuEdit, Me.mnuView, Me.mnuZoom, Me.mnuElevation})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNewMap, Me.mnuSave, Me.mnuOpen, Me.MenuItem2, Me.mnuConvert, Me.MenuItem1, Me.mnuExportTextures, Me.MenuItem3, Me.mnuExit})
        Me.mnuFile.Text = "&File"
        '
        'mnuNewMap
        '
        Me.mnuNewMap.Index = 0
        Me.mnuNewMap.Text = "&New"
        '
        'mnuSave
        '
        Me.mnuSave.Index = 1
        Me.mnuSave.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.mnuSave.Text = "&Save"
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 2
        Me.mnuOpen.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.mnuOpen.Text = "&Open"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 3
        Me.MenuItem2.Text = "-"
        '
        'mnuConvert
        '
        Me.mnuConvert.Enabled = False
        Me.mnuConvert.Index = 4
        Me.mnuConvert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConvertType2})
        Me.mnuConvert.Text = "Convert"
        '
        'mnuConvertType2
        '
        Me.mnuConvertType2.Enabled = False
        Me.mnuConvertType2.Index = 0
        Me.mnuConvertType2.Text = "To Type 2"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 5
        Me.MenuItem1.Text = "-"
        '
        'mnuExportTextures
        '
        Me.mnuExportTextures.Index = 6
        Me.mnuExportTextures.Text = "Export textures"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 7
        Me.MenuItem3.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Index = 8
        Me.mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlQ
        Me.mnuExit.Text = "E&xit"
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFeatureZOrder, Me.mnuMovementCharts})
        Me.mnuEdit.Text = "Edit"
        '
        'mnuFeatureZOrder
        '
        Me.mnuFeatureZOrder.Index = 0
        Me.mnuFeatureZOrder.Text = "Feature Z Order"
        '
        'mnuMovementCharts
        '
        Me.mnuMovementCharts.Index = 1
        Me.mnuMovementCharts.Text = "Movement Charts"
        '
        'mnuView
        '
        Me.mnuView.Index = 2
        Me.mnuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuShowBoundaries, Me.mnuShowLabels, Me.mnuShowScale, Me.mnuShowGrid, Me.mnuTopographic})
        Me.mnuView.Text = "View"
        '
        'mnuShowBoundaries
        '
        Me.mnuShowBoundaries.Enabled = False
        Me.mnuShowBoundaries.Index = 0
        Me.mnuShowBoundaries.RadioCheck = True
        Me.mnuShowBoundaries.Text = "Show Boundaries"
        '
        'mnuShowLabels
        '
        Me.mnuShowLabels.Enabled = False
        Me.mnuShowLabels.Index = 1
        Me.mnuShowLabels.RadioCheck = True
        Me.mnuShowLabels.Text = "Show Labels"
        '
        'mnuShowScale
        '
        Me.mnuShowScale.Enabled = False
        Me.mnuShowScale.Index = 2
        Me.mnuShowScale.Text = "Show Scale"
        '
        'mnuShowGrid
        '
        Me.mnuShowGrid.Enabled = False
        Me.mnuShowGrid.Index = 3
        Me.mnuShowGrid.Text = "Show Grid"
        '
        'mnuTopographic
        '
        Me.mnuTopographic.Enabled = False
        Me.mnuTopographic.Index = 4
        Me.mnuTopographic.Text = "Topographic"
        '
        'mnuZoom
        '
        Me.mnuZoom.Index = 3
        Me.mnuZoom.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuZoomIn, Me.mnuZoomOut, Me.mnuZoomNormal})
        Me.mnuZoom.Text = "Zoom"
        '
        'mnuZoomIn
        '
        Me.mnuZoomIn.Index = 0
        Me.mnuZoomIn.Text = "Zoom In"
        '
        'mnuZoomOut
        '
        Me.mnuZoomOut.Index = 1
        Me.mnuZoomOut.Text = "Zoom Out"
        '
        'mnuZoomNormal
        '
        Me.mnuZoomNormal.Index = 2
        Me.mnuZoomNormal.Text = "Zoom Normal"
        '
        'mnuElevation
        '
        Me.mnuElevation.Index = 4
        Me.mnuElevation.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCreateElevationFeatures})
        Me.mnuElevation.Text = "Elevation"
        Me.mnuElevation.Visible = False
        '
        'mnuCreateElevationFeatures
        '
        Me.mnuCreateElevationFeatures.Index = 0
        Me.mnuCreateElevationFeatures.Text = "Create Elevation Features"
        '
        'pnlMap
        '
        Me.pnlMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMap.BackColor = System.Drawing.SystemColors.Control
        Me.pnlMap.Controls.Add(Me.pnlMainBorder)
        Me.pnlMap.Controls.Add(Me.tabFunctions)
        Me.pnlMap.Controls.Add(Me.tabAlternate)
        Me.pnlMap.Controls.Add(Me.fmvMap)
        Me.pnlMap.Location = New System.Drawing.Point(0, 40)
        Me.pnlMap.Name = "pnlMap"
        Me.pnlMap.Size = New System.Drawing.Size(886, 492)
        Me.pnlMap.TabIndex = 1
        '
        'pnlMainBorder
        '
        Me.pnlMainBorder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMainBorder.BackColor = System.Drawing.Color.Gray
        Me.pnlMainBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMainBorder.Controls.Add(Me.lblDataBar)
        Me.pnlMainBorder.Controls.Add(Me.pnlInnerPanel)
        Me.pnlMainBorder.Location = New System.Drawing.Point(8, 8)
        Me.pnlMainBorder.Name = "pnlMainBorder"
        Me.pnlMainBorder.Size = New System.Drawing.Size(628, 476)
        Me.pnlMainBorder.TabIndex = 8
        '
        'lblDataBar
        '
        Me.lblDataBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDataBar.BackColor = System.Drawing.Color.Khaki
        Me.lblDataBar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDataBar.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblDataBar.Location = New System.Drawing.Point(0, 0)
        Me.lblDataBar.Name = "lblDataBar"
        Me.lblDataBar.Size = New System.Drawing.Size(628, 16)
        Me.lblDataBar.TabIndex = 7
        Me.lblDataBar.Text = "0 , 0"
        '
        'pnlInnerPanel
        '
        Me.pnlInnerPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInnerPanel.BackColor = System.Drawing.Color.Black
        Me.pnlInnerPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInnerPanel.Controls.Add(Me.picFullMap)
        Me.pnlInnerPanel.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.pnlInnerPanel.Location = New System.Drawing.Point(6, 16)
        Me.pnlInnerPanel.Name = "pnlInnerPanel"
        Me.pnlInnerPanel.Size = New System.Drawing.Size(614, 452)
        Me.pnlInnerPanel.TabIndex = 0
        '
        'picFullMap
        '
        Me.picFullMap.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picFullMap.BackColor = System.Drawing.Color.Black
        Me.picFullMap.Location = New System.Drawing.Point(0, 0)
        Me.picFullMap.Name = "picFullMap"
        Me.picFullMap.Size = New System.Drawing.Size(208, 144)
        Me.picFullMap.TabIndex = 6
        Me.picFullMap.TabStop = False
        '
        'tabFunctions
        '
        Me.tabFunctions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabFunctions.Controls.Add(Me.tabFeaturePicker)
        Me.tabFunctions.Controls.Add(Me.tabMapProperties)
        Me.tabFunctions.Location = New System.Drawing.Point(646, 204)
        Me.tabFunctions.Name = "tabFunctions"
        Me.tabFunctions.SelectedIndex = 0
        Me.tabFunctions.Size = New System.Drawing.Size(232, 280)
        Me.tabFunctions.TabIndex = 7
        '
        'tabFeaturePicker
        '
        Me.tabFeaturePicker.Controls.Add(Me.feeFeatureProperties)
        Me.tabFeaturePicker.Location = New System.Drawing.Point(4, 22)
        Me.tabFeaturePicker.Name = "tabFeaturePicker"
        Me.tabFeaturePicker.Size = New System.Drawing.Size(224, 254)
        Me.tabFeaturePicker.TabIndex = 0
        Me.tabFeaturePicker.Tag = "tabfeaturepicker"
        Me.tabFeaturePicker.Text = "Feature Picker"
        '
        'feeFeatureProperties
        '
        Me.feeFeatureProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.feeFeatureProperties.Location = New System.Drawing.Point(0, 0)
        Me.feeFeatureProperties.Name = "feeFeatureProperties"
        Me.feeFeatureProperties.Size = New System.Drawing.Size(224, 254)
        Me.feeFeatureProperties.TabIndex = 0
        '
        'tabMapProperties
        '
        Me.tabMapProperties.Controls.Add(Me.Label5)
        Me.tabMapProperties.Controls.Add(Me.txtMapUnits)
        Me.tabMapProperties.Controls.Add(Me.btnSetMapProperties)
        Me.tabMapProperties.Controls.Add(Me.Label4)
        Me.tabMapProperties.Controls.Add(Me.Label3)
        Me.tabMapProperties.Controls.Add(Me.Label2)
        Me.tabMapProperties.Controls.Add(Me.Label1)
        Me.tabMapProperties.Controls.Add(Me.txtMapHeight)
        Me.tabMapProperties.Controls.Add(Me.txtMapWidth)
        Me.tabMapProperties.Controls.Add(Me.txtMapDescription)
        Me.tabMapProperties.Controls.Add(Me.txtMapName)
        Me.tabMapProperties.Location = New System.Drawing.Point(4, 22)
        Me.tabMapProperties.Name = "tabMapProperties"
        Me.tabMapProperties.Size = New System.Drawing.Size(224, 254)
        Me.tabMapProperties.TabIndex = 1
        Me.tabMapProperties.Tag = "tabmapproperties"
        Me.tabMapProperties.Text = "Map Properties"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Map Units"
        '
        'txtMapUnits
        '
        Me.txtMapUnits.Location = New System.Drawing.Point(8, 113)
        Me.txtMapUnits.Name = "txtMapUnits"
        Me.txtMapUnits.Size = New System.Drawing.Size(96, 20)
        Me.txtMapUnits.TabIndex = 9
        Me.txtMapUnits.Text = "mi."
        Me.txtMapUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSetMapProperties
        '
        Me.btnSetMapProperties.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSetMapProperties.Location = New System.Drawing.Point(120, 232)
        Me.btnSetMapProperties.Name = "btnSetMapProperties"
        Me.btnSetMapProperties.Size = New System.Drawing.Size(88, 23)
        Me.btnSetMapProperties.TabIndex = 8
        Me.btnSetMapProperties.Text = "Set Properties"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Map Description"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(120, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Height"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Width"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Map Name"
        '
        'txtMapHeight
        '
        Me.txtMapHeight.Location = New System.Drawing.Point(120, 68)
        Me.txtMapHeight.Name = "txtMapHeight"
        Me.txtMapHeight.Size = New System.Drawing.Size(96, 20)
        Me.txtMapHeight.TabIndex = 3
        Me.txtMapHeight.Text = "0"
        Me.txtMapHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMapWidth
        '
        Me.txtMapWidth.Location = New System.Drawing.Point(8, 68)
        Me.txtMapWidth.Name = "txtMapWidth"
        Me.txtMapWidth.Size = New System.Drawing.Size(96, 20)
        Me.txtMapWidth.TabIndex = 2
        Me.txtMapWidth.Text = "0"
        Me.txtMapWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMapDescription
        '
        Me.txtMapDescription.Location = New System.Drawing.Point(8, 154)
        Me.txtMapDescription.Multiline = True
        Me.txtMapDescription.Name = "txtMapDescription"
        Me.txtMapDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMapDescription.Size = New System.Drawing.Size(208, 70)
        Me.txtMapDescription.TabIndex = 1
        Me.txtMapDescription.Text = "Description"
        '
        'txtMapName
        '
        Me.txtMapName.Location = New System.Drawing.Point(8, 24)
        Me.txtMapName.Name = "txtMapName"
        Me.txtMapName.Size = New System.Drawing.Size(208, 20)
        Me.txtMapName.TabIndex = 0
        Me.txtMapName.Text = "Unnamed"
        '
        'tabAlternate
        '
        Me.tabAlternate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabAlternate.Controls.Add(Me.tabMapOverview)
        Me.tabAlternate.Controls.Add(Me.tabBridges)
        Me.tabAlternate.Controls.Add(Me.tabMapLabels)
        Me.tabAlternate.Controls.Add(Me.tabSelectedFeatureProperties)
        Me.tabAlternate.Location = New System.Drawing.Point(646, 8)
        Me.tabAlternate.Name = "tabAlternate"
        Me.tabAlternate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tabAlternate.SelectedIndex = 0
        Me.tabAlternate.Size = New System.Drawing.Size(232, 184)
        Me.tabAlternate.TabIndex = 6
        '
        'tabMapOverview
        '
        Me.tabMapOverview.Controls.Add(Me.pnlOverviewMap)
        Me.tabMapOverview.Location = New System.Drawing.Point(4, 22)
        Me.tabMapOverview.Name = "tabMapOverview"
        Me.tabMapOverview.Size = New System.Drawing.Size(224, 158)
        Me.tabMapOverview.TabIndex = 0
        Me.tabMapOverview.Tag = "tabmapoverview"
        Me.tabMapOverview.Text = "Map"
        '
        'pnlOverviewMap
        '
        Me.pnlOverviewMap.BackColor = System.Drawing.Color.Gray
        Me.pnlOverviewMap.Controls.Add(Me.picOverviewMap)
        Me.pnlOverviewMap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOverviewMap.Location = New System.Drawing.Point(0, 0)
        Me.pnlOverviewMap.Name = "pnlOverviewMap"
        Me.pnlOverviewMap.Size = New System.Drawing.Size(224, 158)
        Me.pnlOverviewMap.TabIndex = 1
        '
        'picOverviewMap
        '
        Me.picOverviewMap.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picOverviewMap.BackColor = System.Drawing.Color.Black
        Me.picOverviewMap.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picOverviewMap.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picOverviewMap.Location = New System.Drawing.Point(12, 4)
        Me.picOverviewMap.Name = "picOverviewMap"
        Me.picOverviewMap.Size = New System.Drawing.Size(200, 150)
        Me.picOverviewMap.TabIndex = 0
        Me.picOverviewMap.TabStop = False
        '
        'tabBridges
        '
        Me.tabBridges.Controls.Add(Me.btnRemoveBridge)
        Me.tabBridges.Controls.Add(Me.lstBridges)
        Me.tabBridges.Location = New System.Drawing.Point(4, 22)
        Me.tabBridges.Name = "tabBridges"
        Me.tabBridges.Size = New System.Drawing.Size(224, 158)
        Me.tabBridges.TabIndex = 1
        Me.tabBridges.Tag = "tabbridges"
        Me.tabBridges.Text = "Bridges"
        '
        'btnRemoveBridge
        '
        Me.btnRemoveBridge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveBridge.Location = New System.Drawing.Point(152, 132)
        Me.btnRemoveBridge.Name = "btnRemoveBridge"
        Me.btnRemoveBridge.Size = New System.Drawing.Size(64, 24)
        Me.btnRemoveBridge.TabIndex = 1
        Me.btnRemoveBridge.Text = "Remove"
        '
        'lstBridges
        '
        Me.lstBridges.Location = New System.Drawing.Point(8, 8)
        Me.lstBridges.Name = "lstBridges"
        Me.lstBridges.Size = New System.Drawing.Size(208, 121)
        Me.lstBridges.TabIndex = 0
        '
        'tabMapLabels
        '
        Me.tabMapLabels.Controls.Add(Me.btnRemoveLabel)
        Me.tabMapLabels.Controls.Add(Me.lstLabels)
        Me.tabMapLabels.Location = New System.Drawing.Point(4, 22)
        Me.tabMapLabels.Name = "tabMapLabels"
        Me.tabMapLabels.Size = New System.Drawing.Size(224, 158)
        Me.tabMapLabels.TabIndex = 2
        Me.tabMapLabels.Tag = "tabmaplabels"
        Me.tabMapLabels.Text = "Labels"
        '
        'btnRemoveLabel
        '
        Me.btnRemoveLabel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRemoveLabel.Location = New System.Drawing.Point(152, 132)
        Me.btnRemoveLabel.Name = "btnRemoveLabel"
        Me.btnRemoveLabel.Size = New System.Drawing.Size(64, 24)
        Me.btnRemoveLabel.TabIndex = 2
        Me.btnRemoveLabel.Text = "Remove"
        '
        'lstLabels
        '
        Me.lstLabels.Location = New System.Drawing.Point(8, 8)
        Me.lstLabels.Name = "lstLabels"
        Me.lstLabels.Size = New System.Drawing.Size(208, 121)
        Me.lstLabels.TabIndex = 0
        '
        'tabSelectedFeatureProperties
        '
        Me.tabSelectedFeatureProperties.Controls.Add(Me.lblSelectedFeatureProperties)
        Me.tabSelectedFeatureProperties.Controls.Add(Me.tvwSelectedFeatureProperties)
        Me.tabSelectedFeatureProperties.Location = New System.Drawing.Point(4, 22)
        Me.tabSelectedFeatureProperties.Name = "tabSelectedFeatureProperties"
        Me.tabSelectedFeatureProperties.Size = New System.Drawing.Size(224, 158)
        Me.tabSelectedFeatureProperties.TabIndex = 3
        Me.tabSelectedFeatureProperties.Text = "Selected"
        '
        'lblSelectedFeatureProperties
        '
        Me.lblSelectedFeatureProperties.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedFeatureProperties.Location = New System.Drawing.Point(16, 8)
        Me.lblSelectedFeatureProperties.Name = "lblSelectedFeatureProperties"
        Me.lblSelectedFeatureProperties.Size = New System.Drawing.Size(184, 16)
        Me.lblSelectedFeatureProperties.TabIndex = 9
        Me.lblSelectedFeatureProperties.Text = "Selected Feature Properties"
        '
        'tvwSelectedFeatureProperties
        '
        Me.tvwSelectedFeatureProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvwSelectedFeatureProperties.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwSelectedFeatureProperties.ImageIndex = 0
        Me.tvwSelectedFeatureProperties.ImageList = Me.imlFeatureProperties
        Me.tvwSelectedFeatureProperties.Location = New System.Drawing.Point(8, 24)
        Me.tvwSelectedFeatureProperties.Name = "tvwSelectedFeatureProperties"
        Me.tvwSelectedFeatureProperties.SelectedImageIndex = 0
        Me.tvwSelectedFeatureProperties.Size = New System.Drawing.Size(208, 120)
        Me.tvwSelectedFeatureProperties.TabIndex = 8
        '
        'fmvMap
        '
        Me.fmvMap.BridgeSelected = False
        Me.fmvMap.DistanceDrawOn = False
        Me.fmvMap.DistancePointEnd = CType(resources.GetObject("fmvMap.DistancePointEnd"), System.Drawing.PointF)
        Me.fmvMap.DistancePointSet = False
        Me.fmvMap.DistancePointStart = CType(resources.GetObject("fmvMap.DistancePointStart"), System.Drawing.PointF)
        Me.fmvMap.FeaturePathOutlineColor = System.Drawing.Color.Yellow
        Me.fmvMap.FMPData = CType(resources.GetObject("fmvMap.FMPData"), FMPLib01.FlexMapData)
        Me.fmvMap.LabelColor = System.Drawing.Color.Yellow
        Me.fmvMap.LabelSize = 16
        Me.fmvMap.Location = New System.Drawing.Point(400, 0)
        Me.fmvMap.Name = "fmvMap"
        Me.fmvMap.PathSelected = False
        Me.fmvMap.SelectedBridge = Nothing
        Me.fmvMap.SelectedLabel = Nothing
        Me.fmvMap.SelectedRoad = Nothing
        Me.fmvMap.ShowGrid = False
        Me.fmvMap.ShowLabels = False
        Me.fmvMap.ShowPaths = False
        Me.fmvMap.ShowScale = False
        Me.fmvMap.Size = New System.Drawing.Size(152, 128)
        Me.fmvMap.TabIndex = 4
        Me.fmvMap.Topographic = False
        Me.fmvMap.VertexColor = System.Drawing.Color.AntiqueWhite
        Me.fmvMap.VertexEditing = False
        Me.fmvMap.VertexSelected = False
        Me.fmvMap.VertexSize = CType(3, Short)
        Me.fmvMap.Visible = False
        '
        'imlStructures
        '
        Me.imlStructures.ImageStream = CType(resources.GetObject("imlStructures.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlStructures.TransparentColor = System.Drawing.Color.Transparent
        Me.imlStructures.Images.SetKeyName(0, "")
        Me.imlStructures.Images.SetKeyName(1, "")
        Me.imlStructures.Images.SetKeyName(2, "")
        '
        'pnlSimpleInfoPanel
        '
        Me.pnlSimpleInfoPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSimpleInfoPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlSimpleInfoPanel.Controls.Add(Me.lblInfoPanelText)
        Me.pnlSimpleInfoPanel.Location = New System.Drawing.Point(8, 537)
        Me.pnlSimpleInfoPanel.Name = "pnlSimpleInfoPanel"
        Me.pnlSimpleInfoPanel.Size = New System.Drawing.Size(877, 24)
        Me.pnlSimpleInfoPanel.TabIndex = 2
        '
        'lblInfoPanelText
        '
        Me.lblInfoPanelText.Location = New System.Drawing.Point(8, 4)
        Me.lblInfoPanelText.Name = "lblInfoPanelText"
        Me.lblInfoPanelText.Size = New System.Drawing.Size(616, 16)
        Me.lblInfoPanelText.TabIndex = 0
        Me.lblInfoPanelText.Text = "OK"
        '
        'frmBuilder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(892, 565)
        Me.Controls.Add(Me.pnlSimpleInfoPanel)
        Me.Controls.Add(Me.pnlMap)
        Me.Controls.Add(Me.tlbMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mmuMain
        Me.Name = "frmBuilder"
        Me.Text = "FlexMap Builder"
        Me.pnlMap.ResumeLayout(False)
        Me.pnlMainBorder.ResumeLayout(False)
        Me.pnlInnerPanel.ResumeLayout(False)
        CType(Me.picFullMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFunctions.ResumeLayout(False)
        Me.tabFeaturePicker.ResumeLayout(False)
        Me.tabMapProperties.ResumeLayout(False)
        Me.tabMapProperties.PerformLayout()
        Me.tabAlternate.ResumeLayout(False)
        Me.tabMapOverview.ResumeLayout(False)
        Me.pnlOverviewMap.ResumeLayout(False)
        CType(Me.picOverviewMap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBridges.ResumeLayout(False)
        Me.tabMapLabels.ResumeLayout(False)
        Me.tabSelectedFeatureProperties.ResumeLayout(False)
        Me.pnlSimpleInfoPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
