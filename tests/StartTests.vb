Imports Random_Maze_Game

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Fact>
    Public Sub MainFormIsSettingsWindowAndClosingItEnds()
        Dim seen As String = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               Dim f = Random_Maze_Game.My.MyProject.Forms.FormSettings
                               seen = (Application.OpenForms(0) Is f) & " " & f.Text & " " & f.ButtonGo.Text & " " & (f.AcceptButton Is f.ButtonGo)
                               f.Close()
                           End Sub
        t.Start()
        Random_Maze_Game.My.MyProject.Application.Run(New String() {})
        Assert.Equal("True Random Maze Game - v1.0.0.0 Generate Random Maze True", seen)
        Assert.Equal(0, Application.OpenForms.Count)
    End Sub
End Class
