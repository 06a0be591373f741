''' <summary>
''' One maze grid cell with a visited flag; FormMaze paints its Path blocks and lets the player move
''' only onto them.
''' </summary>
Public Class Block
    Public Property Pt As Point
    Public Property Visit As Boolean

    Public Sub New(ByRef Pt_New As Point, ByRef Visit_New As Boolean)
        Pt = Pt_New
        Visit = Visit_New
    End Sub

End Class
