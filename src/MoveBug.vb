''' <summary>
''' Moves one bug a tick. Frames 0 and 1 are its flying frames and 2 and 3 its zapped frames in
''' Bug1Pics and Bug2Pics.
''' </summary>
Public Class MoveBug

    Public Sub Move(ByRef bugPoint As Point, ByRef bugFrame As Integer, ByVal bugZapped As Boolean, ByVal bugSpeed As Integer, ByRef showBug As Boolean, ByRef gameOver As Boolean)
        If showBug = False Then Exit Sub

        If bugZapped = True Then
            ' Play the zapped frames, then hide the bug so the game loop creates the next one '
            If bugFrame < 2 Then
                bugFrame = 2
            ElseIf bugFrame < 3 Then
                bugFrame += 1
            Else
                showBug = False
            End If
        Else
            bugPoint.Y += bugSpeed
            bugFrame = (bugFrame + 1) Mod 2

            ' The game ends when the bug's bottom edge reaches the baseline '
            If bugPoint.Y + 150 >= 765 Then
                gameOver = True
            End If
        End If
    End Sub
End Class
