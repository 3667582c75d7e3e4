''' <summary>
''' Names three paint-action kinds and two overloads for recording an action, taking either a
''' previous tile or an action kind with an item ID.
''' </summary>
Public Class ActionList
    Public Enum ActionRecord
        PaintTile
        PaintTerrain
        PaintResource
    End Enum

    Public Sub New()

    End Sub

    Public Sub RecordAction(ByVal OldTile As Tile)

    End Sub

    Public Sub RecordAction(ByVal DoneAction As ActionRecord, ByVal lItemID As Integer)

    End Sub
End Class
