''' <summary>
''' One editor's tool, brush, brush size and grid, kept apart from the main toolbar so each open
''' map keeps its own.
''' </summary>
Public Class EditorState

    Public Enum ToolState
        PaintTerrain
        PaintResource
        PaintOverlay
        SelectRect
        Arrow
        HoverSelection
    End Enum

    ''' <summary>
    ''' The brush covers the centre tile plus 0 to 3 rings around it.
    ''' </summary>
    Public Enum BrushSizeX
        size1x1 = 0
        size3x3 = 1
        size5x5 = 2
        size7x7 = 3
    End Enum

    ''' <summary>
    ''' The main toolbar's tool buttons, in ToolState order.
    ''' </summary>
    Private Shared ReadOnly ToolButtonIndexes() As Integer = { _
        FMapMakerMain.menuTerrainIndex, FMapMakerMain.menuResourceIndex, FMapMakerMain.menuOverlayIndex, _
        FMapMakerMain.menuSelectIndex, FMapMakerMain.menuArrowIndex}

    Public CurrentTool As ToolState = ToolState.Arrow
    ' a terrainTypePlus value or a resource index, as the tool needs
    Public BrushID As Integer
    Public BrushSize As BrushSizeX = BrushSizeX.size1x1
    Public GridToggle As Boolean
    Public CtrlKeyState As Boolean

    ''' <summary>
    ''' Sets the tool from a main toolbar button index. A new tool starts at brush 0, as the brush
    ''' picker lists other brushes for each tool.
    ''' </summary>
    Public Sub setStateByIndex(ByVal index As Integer)
        Dim tool As Integer = Array.IndexOf(ToolButtonIndexes, index)
        If tool > -1 AndAlso tool <> CurrentTool Then
            CurrentTool = CType(tool, ToolState)
            BrushID = 0
        End If
    End Sub

    Public Sub setStateFromToolBar(ByVal tbar As ToolBar)
        Dim i As Integer
        For Each i In ToolButtonIndexes
            If tbar.Buttons(i).Pushed Then setStateByIndex(i)
        Next
        For i = FMapMakerMain.menuBrush1Index To FMapMakerMain.menuBrush4Index
            If tbar.Buttons(i).Pushed Then BrushSize = CType(i - FMapMakerMain.menuBrush1Index, BrushSizeX)
        Next
        GridToggle = tbar.Buttons(FMapMakerMain.menuGridIndex).Pushed
    End Sub

    ''' <summary>
    ''' Pushes this editor's tool, brush size and grid buttons. While pasting the tool buttons stay
    ''' as they are, so the paste ends in the pushed tool; Mono raises MdiChildActivate on every
    ''' click on the editor.
    ''' </summary>
    Public Sub setToolBar2State(ByVal tbar As ToolBar)
        Dim i As Integer
        If CurrentTool <> ToolState.HoverSelection Then
            For i = 0 To ToolButtonIndexes.Length - 1
                tbar.Buttons(ToolButtonIndexes(i)).Pushed = (i = CurrentTool)
            Next
        End If
        For i = FMapMakerMain.menuBrush1Index To FMapMakerMain.menuBrush4Index
            tbar.Buttons(i).Pushed = (i - FMapMakerMain.menuBrush1Index = BrushSize)
        Next
        tbar.Buttons(FMapMakerMain.menuGridIndex).Pushed = GridToggle
    End Sub

End Class
