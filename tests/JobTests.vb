Imports Random_Maze_Game

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test for each job of the program, run through its own forms.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' The settings window is expected to carry this caption, and the maze window is expected to
    ''' return to it once generating has finished.
    ''' </summary>
    Const Title As String = "Random Maze Game - v1.0.0.0"

    ''' <summary>
    ''' Dispose runs after each test and closes every open window, so the next test starts with none
    ''' showing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub StartOpensSettingsAsMainFormAndClosingItEndsTheProgram()
        Dim seen As String = Nothing
        ' Application.Run blocks until the main form closes, so the checks have to run inside a
        ' Tick on the message loop that Run starts.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Stopping first makes the handler run only once.
                               t.Stop()
                               Dim f = Settings()
                               seen = (Application.OpenForms(0) Is f) & " " & f.Text & " " & f.ButtonGo.Text & " " & (f.AcceptButton Is f.ButtonGo)
                               f.Close()
                           End Sub
        t.Start()
        ' This starts the program the way it normally starts, with no arguments; returning here at
        ' all shows that closing the settings window ended the run.
        Random_Maze_Game.My.MyProject.Application.Run(New String() {})
        ' If the Tick never fired, seen stays Nothing and this comparison fails.
        Assert.Equal("True " & Title & " Generate Random Maze True", seen)
        Assert.Equal(0, Application.OpenForms.Count)
    End Sub

    <Fact>
    Public Sub EmptyBoxesGiveDefaultMaze()
        Generate("", "", "")
        Dim m = Maze()
        Assert.True(m.Visible)
        Assert.False(Settings().Visible)
        ' Empty boxes give a 21 by 21 grid at scale 10, so the client area is 21*10 = 210 pixels
        ' each way.
        Assert.Equal({21, 21, 10}, {m.X, m.Y, m.Scale_int})
        Assert.Equal(New Size(210, 210), m.ClientSize)
    End Sub

    <Fact>
    Public Sub CustomSizeIsRoundedAndRaisedToOdd()
        ' 12.6 rounds to 13, which is already odd; 14 is even and is raised to 15; the client area
        ' is 13*10 by 15*10.
        Generate("12.6", "14", "10")
        Dim m = Maze()
        Assert.Equal({13, 15, 10}, {m.X, m.Y, m.Scale_int})
        Assert.Equal(New Size(130, 150), m.ClientSize)
    End Sub

    <Fact>
    Public Sub BadInputShowsErrorAndNoMaze()
        Const NotNumbers = "Please only enter numbers."
        ' Each array holds the texts for the X, Y and scale boxes, then the expected message at
        ' index 3; 99999999999 does not fit in an Integer.
        For Each boxes In {({"abc", "5", "5", NotNumbers}), ({"5", "", "5", NotNumbers}), ({"5", "99999999999", "5", "Please enter smaller numbers."})}
            Assert.Equal(boxes(3), MessageShownBy(Sub() Generate(boxes(0), boxes(1), boxes(2))))
            Assert.False(Maze().Visible)
            Assert.True(Settings().Visible)
        Next
    End Sub

    <Fact>
    Public Sub CarvingMakesOneTreeOverEveryEvenCellAndOneRouteToTheCorner()
        Dim m = Maze()
        Dim titles As New List(Of String)
        ' The handler is attached before Generate so that every caption set during carving is
        ' recorded, including the percentage ones.
        AddHandler m.TextChanged, Sub() titles.Add(m.Text)
        Generate("9", "5", "4")
        Dim cells = m.Path.Select(Function(b) b.Pt).ToList()
        ' For a 9 by 5 grid, the even coordinates X 0..8 and Y 0..4 give 5*3 = 15 cells, and every
        ' one of them must be in Path.
        Dim evenCells = From x In Enumerable.Range(0, 5) From y In Enumerable.Range(0, 3) Select New Point(2 * x, 2 * y)
        Assert.Equal(evenCells.OrderBy(Function(p) p.X * 10 + p.Y), cells.Where(Function(p) p.X Mod 2 = 0 And p.Y Mod 2 = 0).OrderBy(Function(p) p.X * 10 + p.Y))
        ' 15 even cells joined as a tree need 14 linking cells, so 15 + 14 = 29; equal distinct
        ' and total counts mean no cell appears twice.
        Assert.Equal(29, cells.Distinct().Count())
        Assert.Equal(29, cells.Count)
        ' Every cell is reached from the start through neighbouring cells of Path.
        Dim reached As New HashSet(Of Point) From {New Point(8, 4)}
        ' A breadth-first search from (8, 4), the far corner, steps only to Path cells at distance
        ' 1.
        Dim todo As New Queue(Of Point)(reached)
        Do While todo.Count > 0
            Dim p = todo.Dequeue()
            For Each n In cells.Where(Function(c) Math.Abs(c.X - p.X) + Math.Abs(c.Y - p.Y) = 1)
                If reached.Add(n) Then todo.Enqueue(n)
            Next
        Loop
        Assert.Equal(29, reached.Count)
        ' Solution steps one cell at a time from the start to (0, 0), along Path, never twice.
        Dim route = {New Point(8, 4)}.Concat(m.Solution.Select(Function(b) b.Pt)).ToList()
        Assert.Equal(Point.Empty, route.Last())
        Assert.Equal(route.Count, route.Distinct().Count())
        Assert.All(route, Sub(p) Assert.Contains(p, cells))
        For i = 1 To route.Count - 1
            Assert.Equal(1, Math.Abs(route(i).X - route(i - 1).X) + Math.Abs(route(i).Y - route(i - 1).Y))
        Next
        Assert.Contains(titles, Function(t) t.EndsWith("%"))
        Assert.Equal(Title, m.Text)
    End Sub

    <Fact>
    Public Sub DrawingShowsWallsPathPlayerExitAndSolution()
        Generate("", "", "")
        Dim m = Maze()
        Dim cells = m.Path.Select(Function(b) b.Pt).ToList()
        ' The maze is drawn twice, first without and then with the solution overlay.
        For Each solved In {False, True}
            m.ShowSolution = solved
            Using bmp As New Bitmap(210, 210)
                m.DrawToBitmap(bmp, New Rectangle(0, 0, 210, 210))
                For x = 0 To 20
                    For y = 0 To 20
                        Dim p As New Point(x, y)
                        Dim expected = If(cells.Contains(p), Color.White, Color.Black)
                        If solved And m.Solution.Any(Function(b) b.Pt = p) Then expected = Color.Blue
                        ' These checks come after the solution check, so the player's green at (0,
                        ' 0) and the exit's red at (20, 20) win over blue.
                        If p = Point.Empty Then expected = Color.Green
                        If p = New Point(20, 20) Then expected = Color.Red
                        ' Each cell is 10 pixels, so x*10+5 samples the middle of cell x.
                        Assert.Equal(expected.ToArgb(), bmp.GetPixel(x * 10 + 5, y * 10 + 5).ToArgb())
                    Next
                Next
            End Using
        Next
    End Sub

    <Fact>
    Public Sub KeysMoveOneCellAndWallsRefuse()
        Generate("", "", "")
        Dim m = Maze()
        Dim cells = m.Path.Select(Function(b) b.Pt).ToList()
        ' Each tuple is a key with the expected X and Y change; both the arrow keys and W, A, S, D
        ' are covered.
        Dim steps = {(Keys.Left, -1, 0), (Keys.Up, 0, -1), (Keys.Right, 1, 0), (Keys.Down, 0, 1), (Keys.Left, -1, 0), (Keys.Up, 0, -1),
                     (Keys.D, 1, 0), (Keys.S, 0, 1), (Keys.A, -1, 0), (Keys.W, 0, -1)}
        Dim moved = 0
        For Each s In steps
            Dim before = PlayerOf(m)
            Dim target As New Point(before.X + s.Item2, before.Y + s.Item3)
            Press(s.Item1)
            ' Off-grid targets are never in Path, so pressing toward the edge is expected to leave
            ' the player where it was.
            Dim expected = If(cells.Contains(target), target, before)
            Assert.Equal(expected, PlayerOf(m))
            If expected = target Then moved += 1
        Next
        ' From (0, 0) Right or Down opens; the other keys meet the edge or the wall at (1, 1).
        Assert.Equal(4, moved)
    End Sub

    <Fact>
    Public Sub ReachingTheExitWinsAndReturnsToSettings()
        Generate("5", "5", "10")
        Dim m = Maze()
        ' Reversed, Solution runs from (0, 0) toward the exit; Skip(1) drops (0, 0), where the
        ' player already stands, and (4, 4) is appended because Solution leaves out the exit cell.
        Dim route = m.Solution.Select(Function(b) b.Pt).Reverse().Skip(1).Concat({New Point(4, 4)}).ToList()
        Dim at = Point.Empty
        ' keyFor compares against at, which the loop below updates after every step.
        Dim keyFor = Function(p As Point) If(p.X > at.X, Keys.Right, If(p.X < at.X, Keys.Left, If(p.Y > at.Y, Keys.Down, Keys.Up)))
        For Each p In route.Take(route.Count - 1)
            Press(keyFor(p))
            at = p
        Next
        Dim text = MessageShownBy(Sub() Press(keyFor(route.Last())))
        Assert.Matches("^You won in \d+ sec!$", text)
        Assert.True(m.ShowSolution)
        Assert.True(m.IsDisposed)
        Assert.True(Settings().Visible)
        Generate("", "", "")
        Assert.True(Maze().Visible)
        ' 241 = 121 even cells + 120 links for a 21 by 21 grid, which shows a new maze window was
        ' generated after the old one was disposed.
        Assert.Equal(241, Maze().Path.Count)
    End Sub

    <Fact>
    Public Sub EscapeClosesMazeAndReturnsToSettings()
        Generate("", "", "")
        Dim m = Maze()
        Press(Keys.Escape)
        Assert.True(m.IsDisposed)
        Assert.True(Settings().Visible)
    End Sub

    <Fact>
    Public Sub RandomNumberStaysBelowMax()
        Dim r As New RandomNumber
        For i = 1 To 3000
            ' NewNumber(4) must stay within 0..3 over 3000 calls.
            Assert.InRange(r.NewNumber(4), 0, 3)
        Next
        ' The call count must not wrap to 0, or the call after the wrap always gives 0.
        Dim afterWrap As New List(Of Integer)
        For t = 1 To 3
            Dim fresh As New RandomNumber
            ' Three fresh instances each make 1000 calls before the checked call, and one non-zero
            ' result among the three is enough to pass.
            For i = 1 To 1000 : fresh.NewNumber(Integer.MaxValue) : Next
            Threading.Thread.Sleep(2)
            afterWrap.Add(fresh.NewNumber(Integer.MaxValue))
        Next
        Assert.Contains(afterWrap, Function(n) n <> 0)
    End Sub
End Class
