''' <summary>
''' The rules that the play and high-score jobs rest on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub DudesStayOnTheFormAndStepTheirFrames()
        Dim move As New MoveMainChars
        Dim leftDude As New Point(3, 628), rightDude As New Point(945, 628)
        Dim leftFrame As Integer = 0, rightFrame As Integer = 3
        ' Left dude: 3 - 8 = -5, clamped to 0. Right dude: 945 + 8 = 953, clamped to 950 (1024 -
        ' 74). Frames 0 and 3 both step to 1, since 3 Mod 3 + 1 = 1.
        move.Move("l"c, "r"c, leftDude, rightDude, leftFrame, rightFrame, 8)
        Assert.Equal(0, leftDude.X)
        Assert.Equal(950, rightDude.X)
        Assert.Equal(1, leftFrame)
        Assert.Equal(1, rightFrame)
        ' Direction n keeps X and resets the frame to 0. The right dude steps 950 - 8 = 942, and
        ' its frame goes from 1 to 2.
        move.Move("n"c, "l"c, leftDude, rightDude, leftFrame, rightFrame, 8)
        Assert.Equal(0, leftDude.X)
        Assert.Equal(0, leftFrame)
        Assert.Equal(942, rightDude.X)
        Assert.Equal(2, rightFrame)
    End Sub

    ''' <summary>Checks a bug against a dude at (100, 628) at speed 4 and returns the count, 7 before.</summary>
    Private Shared Function Count(ByVal bug As Point, Optional ByVal zapped As Boolean = False) As String
        Dim numberzapped As String = "7"
        Call New CollisionCheck().Check(New Point(100, 628), bug, 4, zapped, numberzapped)
        Return numberzapped
    End Function

    <Fact>
    Public Sub BugIsZappedOnlyInItsContactWindow()
        ' With bottom = Y + 150, the landing window is 628 to 632 at speed 4. So Y 478 to 482
        ' zaps, and 477 or 483 does not.
        Assert.Equal("7", Count(New Point(100, 477)))
        Assert.Equal("8", Count(New Point(100, 478)))
        Assert.Equal("8", Count(New Point(100, 482)))
        Assert.Equal("7", Count(New Point(100, 483)))
        ' Overlap needs X + 60 > 100 and X < 174, so X runs from 41 to 173.
        Assert.Equal("7", Count(New Point(40, 480)))
        Assert.Equal("8", Count(New Point(41, 480)))
        Assert.Equal("8", Count(New Point(173, 480)))
        Assert.Equal("7", Count(New Point(174, 480)))
        Assert.Equal("7", Count(New Point(100, 480), True))
    End Sub

    <Fact>
    Public Sub BugFallsToTheBaselineAndAHiddenBugStays()
        Dim move As New MoveBug
        Dim bug As New Point(10, 610), frame As Integer = 1, shown As Boolean = True, gameOver As Boolean = False
        ' 610 + 4 = 614, with bottom 764, one short of the baseline. The frame goes from 1 to 0.
        move.Move(bug, frame, False, 4, shown, gameOver)
        Assert.Equal(614, bug.Y)
        Assert.Equal(0, frame)
        Assert.False(gameOver)
        ' At speed 1 the bottom reaches 765 exactly, which ends the game.
        move.Move(bug, frame, False, 1, shown, gameOver)
        Assert.Equal(1, frame)
        Assert.True(gameOver)

        shown = False
        move.Move(bug, frame, False, 4, shown, gameOver)
        Assert.Equal(615, bug.Y)
    End Sub

    <Fact>
    Public Sub NewBugStartsAboveTheFormAwayFromTheOthers()
        Dim create As New CreateBug
        For i As Integer = 1 To 100
            Dim bug As New Point(500, 700), zapped As Boolean = True, shown As Boolean = False
            ' Others at 0 to 800, 200 apart, leave X free in 60 to 140, 260 to 340, 460 to 540,
            ' 660 to 740 and 860 to 964.
            create.Create(bug, New Point(0, 0), New Point(200, 0), New Point(400, 0), New Point(600, 0), New Point(800, 0), zapped, shown)
            Assert.Equal(-150, bug.Y)
            ' 964 is 1024 - 60, because the upper bound given to Random.Next is exclusive.
            Assert.InRange(bug.X, 0, 964)
            Assert.All({0, 200, 400, 600, 800}, Sub(other) Assert.True(Math.Abs(bug.X - other) >= 60))
            Assert.False(zapped)
            Assert.True(shown)
        Next
    End Sub

    <Fact>
    Public Sub FindEntersAHighScoreOnceBelowEqualScores()
        UseTempDirectory()
        ' Ten rows, R0 to R9, with scores 9 down to 0.
        IO.File.WriteAllLines("top_scores.dat", Enumerable.Range(0, 10).SelectMany(Function(j) {"R" & j, CStr(9 - j)}))
        Dim names(9) As String, scores(9) As String, placement As Integer

        ' A new first row drops the old tenth '
        placement = 9
        Call New FindTopScores().Find(names, scores, "First", "20", placement)
        Assert.Equal(0, placement)
        ' A score of 20 beats every row, so all rows shift down and R9 falls off, leaving R8
        ' tenth.
        Assert.Equal({"First", "R0", "R8"}, {names(0), names(1), names(9)})

        ' A tie goes below the older entry, in the middle '
        placement = 9
        Call New FindTopScores().Find(names, scores, "Tie", "6", placement)
        ' The table now reads 20, 9, 8, 7, 6, 5 and so on. Rows 0 to 4 hold scores of at least 6,
        ' so Tie takes row 5.
        Assert.Equal(5, placement)
        Assert.Equal({"R3", "Tie", "R4"}, {names(4), names(5), names(6)})

        ' Entered as the tenth, the form calls again with placement 9: nothing more is entered '
        placement = 9
        ' A score of 3 beats only the tenth score, 2, so Last takes row 9 and the placement stays
        ' 9.
        Call New FindTopScores().Find(names, scores, "Last", "3", placement)
        Assert.Equal(9, placement)
        Dim after As String = IO.File.ReadAllText("top_scores.dat")
        ' Now 3 is not above the tenth score of 3, so this call only reads.
        Call New FindTopScores().Find(names, scores, "Last", "3", placement)
        Assert.Equal(after, IO.File.ReadAllText("top_scores.dat"))
        Assert.Equal({"R6", "Last"}, {names(8), names(9)})
        Assert.Equal("3", IO.File.ReadAllLines("top_scores.dat")(19))
    End Sub
End Class
