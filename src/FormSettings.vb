''' <summary>
''' Reads the maze width, height and scale from the three text boxes, passes them to FormMaze and
''' switches to that form; if all three are empty it uses defaults, otherwise each must pass
''' IsNumeric.
''' </summary>
Public Class FormSettings
    Private Sub FormSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Me.ProductName & " - v" & Me.ProductVersion
    End Sub
    Private Sub ButtonGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGo.Click
        ' Defaults of 21 by 21 at scale 10 apply only when every field is empty; a single empty
        ' field among filled ones fails IsNumeric and shows the error.
        If TextBoxX.TextLength = 0 And TextBoxY.TextLength = 0 And TextBoxScale.TextLength = 0 Then
            FormMaze.X = 21
            FormMaze.Y = 21
            FormMaze.Scale_int = 10
            FormMaze.Show()
            Me.Hide()
        ElseIf IsNumeric(TextBoxX.Text) = True And IsNumeric(TextBoxY.Text) = True And IsNumeric(TextBoxScale.Text) = True Then
            Try
                FormMaze.X = CInt(TextBoxX.Text)
                FormMaze.Y = CInt(TextBoxY.Text)
                FormMaze.Scale_int = CInt(TextBoxScale.Text)
            Catch ex As OverflowException
                MessageBox.Show("Please enter smaller numbers.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
            FormMaze.Show()
            Me.Hide()
        Else
            MessageBox.Show("Please only enter numbers.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
