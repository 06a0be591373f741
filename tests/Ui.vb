Imports System.Reflection
Imports Random_Maze_Game

''' <summary>
''' Drives the program's own forms, the ones My.Forms hands out, as a user does.
''' </summary>
Module Ui
    Function Settings() As FormSettings
        Return Random_Maze_Game.My.MyProject.Forms.FormSettings
    End Function

    Function Maze() As FormMaze
        Return Random_Maze_Game.My.MyProject.Forms.FormMaze
    End Function

    ''' <summary>Shows the settings window, fills its three boxes and presses Generate.</summary>
    Sub Generate(x As String, y As String, scale As String)
        Dim f = Settings()
        f.Show()
        f.TextBoxX.Text = x
        f.TextBoxY.Text = y
        f.TextBoxScale.Text = scale
        f.ButtonGo.PerformClick()
    End Sub

    ''' <summary>Sends a key down to the maze window.</summary>
    Sub Press(key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Maze(), {New KeyEventArgs(key)})
    End Sub

    Function PlayerOf(m As FormMaze) As Point
        Return CType(GetType(FormMaze).GetField("Player", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m), Point)
    End Function

    ''' <summary>Runs action and returns the text of the message box it shows, closing the box;
    ''' Nothing when it shows none.</summary>
    Function MessageShownBy(action As Action) As String
        Dim text As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       text = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        action()
        t.Dispose()
        Return text
    End Function

    Sub CloseAll()
        Do While Application.OpenForms.Count > 0
            Application.OpenForms(0).Close()
        Loop
    End Sub
End Module
