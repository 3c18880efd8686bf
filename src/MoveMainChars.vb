''' <summary>
''' Moves both dudes one tick along their directions and steps their frames. Frame 0 is the
''' standing frame and frames 1 to 3 are the walking frames held in Dude1Pics and Dude2Pics.
''' </summary>
Public Class MoveMainChars

    Public Sub Move(ByVal dude1Direction As Char, ByVal dude2Direction As Char, ByRef dude1Point As Point, ByRef dude2Point As Point, ByRef dude1Frame As Integer, ByRef dude2Frame As Integer, ByVal dudeSpeed As Integer)
        MoveDude(dude1Direction, dude1Point, dude1Frame, dudeSpeed)
        MoveDude(dude2Direction, dude2Point, dude2Frame, dudeSpeed)
    End Sub

    Private Sub MoveDude(ByVal direction As Char, ByRef dudePoint As Point, ByRef dudeFrame As Integer, ByVal dudeSpeed As Integer)
        If direction = "l"c Then
            dudePoint.X -= dudeSpeed
        ElseIf direction = "r"c Then
            dudePoint.X += dudeSpeed
        Else
            dudeFrame = 0
            Exit Sub
        End If

        ' Keep the 74 px wide dude inside the 1024 px form '
        If dudePoint.X < 0 Then dudePoint.X = 0
        If dudePoint.X > 1024 - 74 Then dudePoint.X = 1024 - 74

        ' Walk through frames 1 to 3 '
        dudeFrame = dudeFrame Mod 3 + 1
    End Sub
End Class
