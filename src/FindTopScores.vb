''' <summary>
''' Fills the ten-row table from top_scores.dat, which holds a name line then its score line for
''' each row, best first, and enters a new high score in it.
''' </summary>
Public Class FindTopScores

    Public Sub Find(ByVal topNames() As String, ByVal topScores() As String, ByVal playerName As String, ByVal numberzapped As String, ByRef scorePlacement As Integer)
        Dim j As Integer
        Dim read As System.IO.StreamReader
        read = IO.File.OpenText("top_scores.dat")
        For j = 0 To 9
            topNames(j) = read.ReadLine
            topScores(j) = read.ReadLine
        Next
        read.Close()

        ' Placement 9 marks a score above the tenth. Once entered, the score is no longer above
        ' the tenth, so later calls only read.
        If scorePlacement = 9 And Val(numberzapped) > Val(topScores(9)) Then
            ' An equal score keeps the older entry above '
            Dim row As Integer = 0
            Do While Val(topScores(row)) >= Val(numberzapped)
                row += 1
            Loop
            For j = 9 To row + 1 Step -1
                topNames(j) = topNames(j - 1)
                topScores(j) = topScores(j - 1)
            Next
            topNames(row) = playerName
            topScores(row) = numberzapped
            ' OnPaint blinks the row at scorePlacement '
            scorePlacement = row

            Dim write As System.IO.StreamWriter
            write = IO.File.CreateText("top_scores.dat")
            For j = 0 To 9
                write.WriteLine(topNames(j))
                write.WriteLine(topScores(j))
            Next
            write.Close()
        End If
    End Sub
End Class
