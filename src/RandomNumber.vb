''' <summary>
''' Multiplies the clock's millisecond by a counter cycling 1 to 1000, then reduces modulo Max.
''' </summary>
Public Class RandomNumber
    Public Function NewNumber(ByRef Max As Integer) As Integer
        Static Seed As Integer = 0
        Dim Rnd As Integer = 0
        Seed = Seed + 1
        If Seed > 1000 Then Seed = 1
        Rnd = My.Computer.Clock.LocalTime.Millisecond
        Rnd = Rnd * Seed
        ' With 437 ms and Seed 3, this gives 1311, which reduces to 3 for Max 4.
        Do While Rnd >= Max
            Rnd = Rnd - Max
        Loop
        Return Rnd
    End Function
End Class
