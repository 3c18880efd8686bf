''' <summary>
''' Puts a new bug just above the top edge, at a random X inside the form, and shows it.
''' </summary>
Public Class CreateBug

    Shared ReadOnly randomNumbers As New Random

    Public Sub Create(ByRef newBug As Point, ByVal bug0 As Point, ByVal bug1 As Point, ByVal bug2 As Point, ByVal bug3 As Point, ByVal anchor As Point, ByRef bugZapped As Boolean, ByRef showBug As Boolean)
        ' The X is drawn again while it lies within a bug's width (60 px) of any of the four bugs
        ' or the anchor, so the new bug never starts on top of another one.
        Dim x As Integer
        Do
            x = randomNumbers.Next(0, 1024 - 60 + 1)
        Loop While {bug0, bug1, bug2, bug3, anchor}.Any(Function(other) Math.Abs(x - other.X) < 60)

        ' The 150 px tall bug starts wholly above the form and falls into view '
        newBug = New Point(x, -150)
        bugZapped = False
        showBug = True
    End Sub
End Class
