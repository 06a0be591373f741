''' <summary>
''' Carves a maze by randomized depth-first growth over cells two units apart, adding each step to
''' FormMaze.Path as an in-between block (flagged True) followed by the reached cell (flagged
''' False). CreatePath tries one random direction from the current block and hands off to Backtrack
''' when that direction is blocked or the end is reached. Backtrack walks Path from the newest block
''' down and calls CreatePath again at the first block with a free neighbour, so the two methods
''' recurse into each other. Until Solved is set, Solution mirrors the pairs added and removed along
''' the live branch.
''' </summary>
Public Class MazeCreator
    ''' <summary>
    ''' The same generator serves every call, so its call counter keeps advancing.
    ''' </summary>
    Dim R As New RandomNumber
    ''' <summary>
    ''' Each newly reached cell is compared with this point while Solved is False.
    ''' </summary>
    Dim EndPt As Point
    Public Sub CreatePath()
        Dim Choice As Integer = 0
        Dim NewPt, SolPt As New Point
        NewPt = FormMaze.Path(FormMaze.CurrentBlock).Pt
        SolPt = FormMaze.Path(FormMaze.CurrentBlock).Pt
        ' Choice 0 to 3 selects left, up, right or down, each moving two units.
        Choice = R.NewNumber(4)
        Select Case Choice
            Case 0
                ' A blocked direction goes straight to Backtrack rather than trying another here;
                ' Backtrack retests all four directions before returning to CreatePath.
                If IsFree(FormMaze.CurrentBlock, -2, 0) = True Then
                    ' From (3,5) going left, the in-between block is (2,5) and the new cell is
                    ' (1,5).
                    NewPt.X = NewPt.X - 1
                    SolPt.X = SolPt.X - 2
                    FormMaze.Path.Add(New Block(NewPt, True))
                    FormMaze.Path.Add(New Block(SolPt, False))
                    ' The new cell is the last entry in Path, so it becomes the block to grow
                    ' from.
                    FormMaze.CurrentBlock = FormMaze.Path.Count - 1
                    If FormMaze.Solved = False Then
                        FormMaze.Solution.Add(New Block(NewPt, True))
                        FormMaze.Solution.Add(New Block(SolPt, True))
                        If SolPt = EndPt Then
                            FormMaze.Solved = True
                            ' Marking the end cell visited makes Backtrack step over it, so the
                            ' maze never grows past it, and because Solved is now True, later dead
                            ' ends no longer trim Solution.
                            FormMaze.Path(FormMaze.CurrentBlock).Visit = True
                            Backtrack()
                        End If
                    End If
                Else : Backtrack()
                End If
            Case 1
                If IsFree(FormMaze.CurrentBlock, 0, -2) = True Then
                    NewPt.Y = NewPt.Y - 1
                    SolPt.Y = SolPt.Y - 2
                    FormMaze.Path.Add(New Block(NewPt, True))
                    FormMaze.Path.Add(New Block(SolPt, False))
                    FormMaze.CurrentBlock = FormMaze.Path.Count - 1
                    If FormMaze.Solved = False Then
                        FormMaze.Solution.Add(New Block(NewPt, True))
                        FormMaze.Solution.Add(New Block(SolPt, True))
                        If SolPt = EndPt Then
                            FormMaze.Solved = True
                            FormMaze.Path(FormMaze.CurrentBlock).Visit = True
                            Backtrack()
                        End If
                    End If
                Else : Backtrack()
                End If
            Case 2
                If IsFree(FormMaze.CurrentBlock, 2, 0) = True Then
                    NewPt.X = NewPt.X + 1
                    SolPt.X = SolPt.X + 2
                    FormMaze.Path.Add(New Block(NewPt, True))
                    FormMaze.Path.Add(New Block(SolPt, False))
                    FormMaze.CurrentBlock = FormMaze.Path.Count - 1
                    If FormMaze.Solved = False Then
                        FormMaze.Solution.Add(New Block(NewPt, True))
                        FormMaze.Solution.Add(New Block(SolPt, True))
                        If SolPt = EndPt Then
                            FormMaze.Solved = True
                            FormMaze.Path(FormMaze.CurrentBlock).Visit = True
                            Backtrack()
                        End If
                    End If
                Else : Backtrack()
                End If
            Case 3
                If IsFree(FormMaze.CurrentBlock, 0, 2) = True Then
                    NewPt.Y = NewPt.Y + 1
                    SolPt.Y = SolPt.Y + 2
                    FormMaze.Path.Add(New Block(NewPt, True))
                    FormMaze.Path.Add(New Block(SolPt, False))
                    FormMaze.CurrentBlock = FormMaze.Path.Count - 1
                    If FormMaze.Solved = False Then
                        FormMaze.Solution.Add(New Block(NewPt, True))
                        FormMaze.Solution.Add(New Block(SolPt, True))
                        If SolPt = EndPt Then
                            FormMaze.Solved = True
                            FormMaze.Path(FormMaze.CurrentBlock).Visit = True
                            Backtrack()
                        End If
                    End If
                Else : Backtrack()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Not free if the target falls outside 0 to FormMaze.X or 0 to FormMaze.Y (inclusive) or
    ''' already appears in Path; for example, X = 21 with the current cell at x = 20 and an offset
    ''' of +2 gives 22, which is out.
    ''' </summary>
    Private Function IsFree(ByRef i As Integer, ByRef NextX As Integer, ByRef NextY As Integer) As Boolean
        Dim Check As New Point
        Dim Counter As Integer
        IsFree = True
        Check.X = FormMaze.Path(FormMaze.CurrentBlock).Pt.X + NextX
        Check.Y = FormMaze.Path(FormMaze.CurrentBlock).Pt.Y + NextY
        If Check.X < 0 Or Check.Y < 0 Or Check.X > FormMaze.X Or Check.Y > FormMaze.Y Then
            IsFree = False
            Exit Function
        End If
        ' Scans every block, so each test costs time in proportion to the length of Path.
        For Counter = FormMaze.Path.Count - 1 To 0 Step -1
            If FormMaze.Path(Counter).Pt = Check Then
                IsFree = False
                Exit For
            End If
        Next
    End Function
    Private Sub Backtrack()
        ' Each call restarts from the newest block and steps over blocks whose Visit is True.
        FormMaze.CurrentBlock = FormMaze.Path.Count - 1
        Do While FormMaze.CurrentBlock >= 0
            If FormMaze.Path(FormMaze.CurrentBlock).Visit = True Then
                FormMaze.CurrentBlock = FormMaze.CurrentBlock - 1
            ElseIf IsFree(FormMaze.CurrentBlock, -2, 0) = False And IsFree(FormMaze.CurrentBlock, 2, 0) = False And _
                IsFree(FormMaze.CurrentBlock, 0, -2) = False And IsFree(FormMaze.CurrentBlock, 0, 2) = False Then
                ' All four neighbours are taken, so this is a dead end; while the maze is
                ' unsolved, the gap and cell that led here come off the end of Solution.
                FormMaze.Path(FormMaze.CurrentBlock).Visit = True
                FormMaze.CurrentBlock = FormMaze.CurrentBlock - 1
                If FormMaze.Solved = False Then
                    FormMaze.Solution.RemoveAt(FormMaze.Solution.Count - 1)
                    FormMaze.Solution.RemoveAt(FormMaze.Solution.Count - 1)
                End If
            Else : Me.CreatePath()
                ' Carving continues inside that nested CreatePath call, so the recursion depth
                ' grows with maze size.
                Exit Sub
            End If
        Loop
        ' A negative index means every block was a dead end, so carving is complete.
        If FormMaze.CurrentBlock < 0 Then FormMaze.StopDrawing = True
    End Sub
End Class
