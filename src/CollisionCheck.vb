''' <summary>
''' Zaps a bug that lands on its own dude and counts it.
''' </summary>
Public Class CollisionCheck

    Public Sub Check(ByVal dudePoint As Point, ByVal bugPoint As Point, ByVal bugSpeed As Integer, ByRef bugZapped As Boolean, ByRef numberzapped As String)
        ' The bug lands when its bottom edge (Y + 150) has reached the dude's top this tick, no
        ' more than bugSpeed px below it, while the 60 px bug and the 74 px dude overlap.
        Dim bugBottom As Integer = bugPoint.Y + 150
        If bugZapped = False And bugBottom >= dudePoint.Y And bugBottom <= dudePoint.Y + bugSpeed Then
            If bugPoint.X < dudePoint.X + 74 And bugPoint.X + 60 > dudePoint.X Then
                bugZapped = True
                numberzapped = CStr(Val(numberzapped) + 1)
            End If
        End If
    End Sub
End Class
