''' <summary>
''' Puts the game back as BugZapperForm_Load sets it, so that a new game can begin.
''' </summary>
Public Class StartOver

    Public Sub Reset(ByVal dudePoint() As Point, ByVal bugPoint() As Point, ByRef dude1Direction As Char, ByRef dude2Direction As Char, ByRef dude1Face As Char, ByRef dude2Face As Char, ByRef sPressed As Boolean, ByRef fPressed As Boolean, ByRef jPressed As Boolean, ByRef lPressed As Boolean, ByVal showBug() As Boolean, ByVal bugZapped() As Boolean, ByRef dude1Frame As Integer, ByRef dude2Frame As Integer, ByVal bugFrame() As Integer, ByRef frameCounter As Integer, ByRef dudeSpeed As Integer, ByRef bugSpeed As Integer, ByRef numberzapped As String)
        ' Dudes back at their starting points '
        dudePoint(0) = New Point(100, 628)
        dudePoint(1) = New Point(850, 628)
        dudeSpeed = 8
        bugSpeed = 4
        dude1Direction = "n"
        dude2Direction = "n"
        dude1Face = "r"
        dude2Face = "l"
        sPressed = False
        fPressed = False
        jPressed = False
        lPressed = False
        dude1Frame = 0
        dude2Frame = 0
        frameCounter = 0
        numberzapped = "0"

        ' All bugs hidden and back at the top left '
        Dim j As Integer
        For j = 0 To 3
            bugPoint(j) = New Point(0, 0)
            showBug(j) = False
            bugZapped(j) = False
            bugFrame(j) = 0
        Next

        ' Load the first bug '
        Dim createFirstBug As New CreateBug
        createFirstBug.Create(bugPoint(0), bugPoint(0), bugPoint(1), bugPoint(2), bugPoint(3), dudePoint(0), bugZapped(0), showBug(0))
    End Sub
End Class
