#Region " My Imports "


#End Region

#Region " Enumeratios "
''' <summary>
''' The positions of frmBuilder's toolbar buttons in tlbMain.Buttons.
''' </summary>
Friend Enum ToolbarButtons
    ''' <summary>
    ''' Values count from 0 in this order, separators included; inserting or moving a member
    ''' renumbers every later one.
    ''' </summary>
    btnNew
    btnOpen
    btnSave
    sprSeperator1
    btnDraw
    btnSelect
    btnVertex
    btnDelete
    btnClose
    btnWiden
    btnUndo
    sprSeperator2
    btnDrawFeature
    btnDrawBuilding
    btnRoad
    btnMajorRoad
    btnTBridge
    btnSBridge
    btnBridge
    btnHBridge
    btnLabel
    sprSeperator3
    btnDistance
End Enum
''' <summary>
''' contains enumerations to describe the pointer mode.
''' </summary>
Friend Enum PointerMode
    ''' <summary>
    ''' NoMode is 0, the default of an unset variable.
    ''' </summary>
    NoMode
    DrawMode
    SelectMode
    EditVertex
    DistanceDraw
End Enum
''' <summary>
''' Contains enumerations for drawing modes.
''' </summary>
Friend Enum DrawingMode
    NoMode
    DrawFeature
    DrawTemporaryBridge
    DrawSmallBridge
    DrawBridge
    DrawHeavyBridge
    DrawLabel
    DrawDistance
    DrawRoad
    DrawMajorRoad
    DrawBuilding
End Enum
#End Region
