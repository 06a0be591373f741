Imports System.Windows.Forms.Form

Public Class FormMaze
    'Variable Declaration
    Public X As Integer
    Public Y As Integer
    Public Scale_int As Integer
    Public Path As New List(Of Block)
    Public CurrentBlock As Integer
    Public Solution As New List(Of Block)
    Public StopDrawing As Boolean
    Public ShowSolution As Boolean
    Public Solved As Boolean
    ''' <summary>
    ''' Never assigned before the first key press, so the marker starts at cell (0, 0).
    ''' </summary>
    Dim Player As Point
    Dim Start As DateTime

    Private Sub FormMaze_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set Title and initial color of form
        Me.Text = ProductName & " - v" & ProductVersion
        Me.BackColor = Color.Blue

        'Clean up the UI, set a fixed border, no max button and double buffering on to stop flicker
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.DoubleBuffered = True
        Me.KeyPreview = True

        'Make Sure the X and Y are uneven numbers to prevent problems when building the maze
        If (X / 2) = CInt(X / 2) Then
            X = X + 1
        End If
        If (Y / 2) = CInt(Y / 2) Then
            Y = Y + 1
        End If

        'Check the supplied width/height of form and compare it to the X and Y to make sure it will fit
        Dim TotalWidth As Integer = X * Scale_int
        Dim TotalHeight As Integer = Y * Scale_int
        ' Width includes the border and title bar, so only the client-area shortfall is added; X =
        ' 21 at Scale_int 10 needs a 210-pixel client width.
        If Me.ClientRectangle.Width <> TotalWidth Then
            Me.Width = Me.Width + (TotalWidth - Me.ClientRectangle.Width)
        End If
        If Me.ClientRectangle.Height <> TotalHeight Then
            Me.Height = Me.Height + (TotalHeight - Me.ClientRectangle.Height)
        End If

        'Register the first block in the path list
        Path.Add(New Block(New Point(X - 1, Y - 1), False))

        'Initiates maze generation 
        CreateMaze()

        'Start timing the game once the maze is ready
        Start = DateTime.Now
    End Sub

    Public Sub CreateMaze()
        Dim MC As New MazeCreator
        Dim Percent As Integer = 0
        'Calculation of blocks to complete the maze
        Dim TotalBlocks As Integer = CInt(X * Y / 2 + (X + Y) / 2) - 1

        'Loop to run block even registering code until presonce of stop flag
        Do Until Me.StopDrawing = True
            MC.CreatePath()
            Percent = (Path.Count * 100) / TotalBlocks
            Me.Text = Percent & "%"
        Loop
        'Refresh form then reset title to original
        Me.Invalidate()
        Me.Text = ProductName & " - v" & ProductVersion
    End Sub

    ''' <summary>
    ''' Layers are drawn in order, so the player covers the solution and the red exit covers both.
    ''' </summary>
    Private Sub FormMaze_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        'Sets background to black
        e.Graphics.FillRectangle(Brushes.Black, Me.ClientRectangle)

        Dim Counter As Integer
        For Counter = Path.Count - 1 To 0 Step -1
            'Spaces between the blocks are background color
            e.Graphics.FillRectangle(Brushes.White, New Rectangle((Path(Counter).Pt.X * Me.Scale_int), (Path(Counter).Pt.Y * Me.Scale_int), Me.Scale_int, Me.Scale_int))
        Next

        If Me.ShowSolution = True Then
            For Counter = Solution.Count - 1 To 0 Step -1
                e.Graphics.FillRectangle(Brushes.Blue, New Rectangle((Solution(Counter).Pt.X * Me.Scale_int), (Solution(Counter).Pt.Y * Me.Scale_int), Me.Scale_int, Me.Scale_int))
            Next
        End If


        e.Graphics.FillRectangle(Brushes.Green, New Rectangle((Player.X * Me.Scale_int), (Player.Y * Me.Scale_int), Me.Scale_int, Me.Scale_int))

        e.Graphics.FillRectangle(Brushes.Red, New Rectangle(((X - 1) * Me.Scale_int), ((Y - 1) * Me.Scale_int), Me.Scale_int, Me.Scale_int))
    End Sub

    Private Sub FormMaze_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.A Or e.KeyCode = Keys.Left Then
            If OkMove(-1, 0) = True Then
                Me.Player.X = Me.Player.X - 1
                Me.Invalidate()
            End If
        End If

        If e.KeyCode = Keys.D Or e.KeyCode = Keys.Right Then
            If OkMove(1, 0) = True Then
                Me.Player.X = Me.Player.X + 1
                Me.Invalidate()
            End If
        End If

        If e.KeyCode = Keys.W Or e.KeyCode = Keys.Up Then
            If OkMove(0, -1) = True Then
                Me.Player.Y = Me.Player.Y - 1
                Me.Invalidate()
            End If
        End If

        If e.KeyCode = Keys.S Or e.KeyCode = Keys.Down Then
            If OkMove(0, 1) = True Then
                Me.Player.Y = Me.Player.Y + 1
                Me.Invalidate()
            End If
        End If

        ' Checked after every key, not only moves.
        If Me.Player = New Point(X - 1, Y - 1) Then
            ShowSolution = True
            Me.Invalidate()
            Dim seconds As Integer = DateDiff(DateInterval.Second, Start, DateTime.Now)
            MessageBox.Show("You won in " & seconds & " sec!")
            Me.Close()
        End If
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cells not in Path are walls, and this scan is the only check that keeps the marker inside
    ''' the maze.
    ''' </summary>
    Private Function OkMove(ByRef NextX As Integer, ByRef NextY As Integer) As Boolean
        OkMove = False
        Dim NextPlayerLoc As New Point(Me.Player.X + NextX, Me.Player.Y + NextY)
        Dim Counter As Integer
        For Counter = 0 To Path.Count - 1
            If Path(Counter).Pt = NextPlayerLoc Then
                OkMove = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Escape and a win both land here; the application ends only when FormSettings, the main form,
    ''' closes.
    ''' </summary>
    Private Sub FormMaze_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        FormSettings.Show()
    End Sub
End Class
