''' <summary>
''' One test for each job in shared/JOBS.md, run through BugZapperForm the way the program runs it.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub IntroPlaysThenEnterShowsThePlayScreen()
        Dim form As BugZapperForm = OpenForm()
        Assert.Equal(FormBorderStyle.None, form.FormBorderStyle)
        Assert.Equal(New Size(1024, 768), form.ClientSize)
        ' The 26th tick plays zap.wav through the sound stand-in '
        Tick(form, "IntroTimer", 100)
        ' After 100 ticks, ixbebexPos is expected to rest at 450.
        Assert.Equal(450, Field(form, "ixbebexPos"))

        Press(form, Keys.Enter)
        Assert.False(Timer(form, "IntroTimer").Enabled)
        Assert.True(Timer(form, "GameLoopTimer").Enabled)
        Dim screen As Bitmap = Paint(form)
        ' Sampled points are the sky mid-screen, a white pixel inside each dude's 74 px box at its
        ' start (X 100 and 850, top 628) and the dark green ground at the 765 baseline.
        Assert.Equal(Color.LightSkyBlue.ToArgb(), screen.GetPixel(500, 400).ToArgb())
        Assert.Equal(Color.White.ToArgb(), screen.GetPixel(130, 700).ToArgb())
        Assert.Equal(Color.White.ToArgb(), screen.GetPixel(880, 700).ToArgb())
        Assert.Equal(Color.DarkGreen.ToArgb(), screen.GetPixel(500, 765).ToArgb())
        Assert.Equal("0", Field(form, "numberzapped"))
    End Sub

    <Fact>
    Public Sub DudesWalkWithTheirKeysAndStopOnRelease()
        Dim form As BugZapperForm = StartGame()
        Dim dudes As Point() = Field(form, "dudePoint")
        Press(form, Keys.F)
        Tick(form, "GameLoopTimer", 3)
        ' Three ticks right at speed 8: 100 + 3 × 8 = 124.
        Assert.Equal(124, dudes(0).X)
        ' S pressed and released while F is held: F walks the dude right again '
        Press(form, Keys.S)
        Release(form, Keys.S)
        Assert.Equal("r"c, Field(form, "dude1Direction"))
        Release(form, Keys.F)
        Tick(form, "GameLoopTimer")
        ' With no key held the dude stands, so X stays 124 and the frame goes back to 0.
        Assert.Equal(124, dudes(0).X)
        Assert.Equal(0, Field(form, "dude1Frame"))

        Press(form, Keys.J)
        Tick(form, "GameLoopTimer")
        Release(form, Keys.J)
        Tick(form, "GameLoopTimer")
        ' One tick left from 850 gives 842. Release stops it there, and it keeps facing left.
        Assert.Equal(842, dudes(1).X)
        Assert.Equal("l"c, Field(form, "dude2Face"))
    End Sub

    <Fact>
    Public Sub BugsFallInTheWaitCycleAndSpeedUp()
        Dim form As BugZapperForm = StartGame()
        Dim shown As Boolean() = Field(form, "showBug")
        Dim order As New List(Of Integer)
        For i As Integer = 1 To 150
            For j As Integer = 0 To 3
                If shown(j) And Not order.Contains(j) Then order.Add(j)
            Next
            Tick(form, "GameLoopTimer")
        Next
        Assert.Equal({0, 2, 1, 3}, order)

        ' One tick from 749 is expected to raise bug speed from 4 to 5 and dude speed from 8 to
        ' 10.
        SetField(form, "frameCounter", 749)
        Tick(form, "GameLoopTimer")
        Assert.Equal(5, Field(form, "bugSpeed"))
        Assert.Equal(10, Field(form, "dudeSpeed"))
        ' At the 1500 mark, a bug speed already at 10 is expected to stay 10.
        SetField(form, "bugSpeed", 10)
        SetField(form, "frameCounter", 1499)
        Tick(form, "GameLoopTimer")
        Assert.Equal(10, Field(form, "bugSpeed"))
    End Sub

    <Fact>
    Public Sub BugLandingOnItsDudeIsZappedCountedAndFollowed()
        Dim form As BugZapperForm = StartGame()
        Dim bugs As Point() = Field(form, "bugPoint"), dudes As Point() = Field(form, "dudePoint")
        Dim zapped As Boolean() = Field(form, "bugZapped"), shown As Boolean() = Field(form, "showBug")
        Dim frames As Integer() = Field(form, "bugFrame")
        ' Dude 0 is placed straight under bug 0, on the ground line at Y 628.
        dudes(0) = New Point(bugs(0).X, 628)
        ' Its bottom edge reaches the dude's top after 157 ticks at 4 px '
        Tick(form, "GameLoopTimer", 158)
        Assert.True(zapped(0))
        Assert.Equal("1", Field(form, "numberzapped"))
        ' The zapped frames follow MoveBug: frame 2 on the zap tick, 3 on the next, then the bug
        ' is hidden.
        Assert.Equal(2, frames(0))
        Tick(form, "GameLoopTimer")
        Assert.Equal(3, frames(0))
        Tick(form, "GameLoopTimer")
        Assert.False(shown(0))
        Tick(form, "GameLoopTimer")
        ' The next tick makes a new bug 0 and moves it once, -150 + 4 = -146, while the count
        ' stays 1.
        Assert.True(shown(0))
        Assert.False(zapped(0))
        Assert.Equal(-146, bugs(0).Y)
        Assert.Equal("1", Field(form, "numberzapped"))
    End Sub

    <Fact>
    Public Sub MissedBugEndsTheGameEvenOverTheOtherPlayersDude()
        Dim form As BugZapperForm = StartGame()
        Dim bugs As Point() = Field(form, "bugPoint"), dudes As Point() = Field(form, "dudePoint")
        ' Bug 0 is player 1's, so player 2's dude under it does not zap it '
        dudes(1) = New Point(bugs(0).X, 628)
        ' Dude 0 goes to the far side. A 60 px bug at X above 500 cannot overlap X 0 to 74, and
        ' one at 500 or less ends by 560, short of 950.
        dudes(0) = New Point(If(bugs(0).X > 500, 0, 950), 628)
        ' Its bottom edge reaches the baseline after 192 ticks at 4 px '
        Tick(form, "GameLoopTimer", 192)
        ' Game over is expected to stop the loop, start the game over timer, blacken the
        ' background and clear the frame counter, with no zap counted.
        Assert.False(Timer(form, "GameLoopTimer").Enabled)
        Assert.Equal("0", Field(form, "numberzapped"))
        Assert.True(Timer(form, "GameOverTimer").Enabled)
        Assert.Equal(Color.Black, form.BackColor)
        Assert.Equal(0, Field(form, "frameCounter"))
    End Sub

    <Fact>
    Public Sub HighScoreTakesANameAndKeepsItInTheFile()
        Dim form As BugZapperForm = StartGame()
        ' Score 3 beats the tenth row of the copied file, so the first game over tick sets
        ' placement 9.
        EndGame(form, "3")
        Tick(form, "GameOverTimer")
        Assert.Equal(9, Field(form, "scorePlacement"))
        Tick(form, "GameOverTimer", 125)
        Assert.True(Field(form, "enterName"))
        ' Enter with no name is refused '
        Press(form, Keys.Enter)
        Assert.True(Field(form, "enterName"))
        ' ChrW(Keys.Back) is the backspace character, which drops the x, so the name ends up as
        ' Al.
        TypeText(form, "Ax" & ChrW(Keys.Back) & "l")
        Press(form, Keys.Enter)
        Tick(form, "GameOverTimer", 2)

        Assert.True(Field(form, "showTopScores"))
        Assert.Equal(0, Field(form, "scorePlacement"))
        Assert.Equal("Al", CType(Field(form, "topNames"), String())(0))
        Dim lines As String() = IO.File.ReadAllLines("top_scores.dat")
        Assert.Equal(20, lines.Length)
        ' The file is rewritten as ten name and score pairs, with Al on top and the old first row,
        ' Nobody with 0, pushed down to second.
        Assert.Equal({"Al", "3", "Nobody", "0"}, lines.Take(4))
    End Sub

    <Fact>
    Public Sub LowScoreShowsTheTableUnchanged()
        Dim form As BugZapperForm = StartGame()
        Dim before As String = IO.File.ReadAllText("top_scores.dat")
        EndGame(form, "0")
        ' A score that beats nothing shows the table on the 76th tick and not before.
        Tick(form, "GameOverTimer", 75)
        Assert.False(Field(form, "showTopScores"))
        Tick(form, "GameOverTimer")
        Assert.True(Field(form, "showTopScores"))
        ' Placement is expected to be 10 and the file to stay as it was, since Find writes only
        ' when it enters a score.
        Assert.Equal(10, Field(form, "scorePlacement"))
        Assert.Equal("Nobody", CType(Field(form, "topNames"), String())(9))
        Assert.Equal(before, IO.File.ReadAllText("top_scores.dat"))
    End Sub

    <Fact>
    Public Sub PlayAgainYesStartsAFreshGameAndNoCloses()
        Dim form As BugZapperForm = StartGame()
        ' Nine higher scores, so a score of 1 is entered as the tenth row '
        IO.File.WriteAllLines("top_scores.dat", Enumerable.Range(0, 10).SelectMany(Function(j) {"R" & j, CStr(9 - j)}))
        EndGame(form, "1")
        Tick(form, "GameOverTimer", 126)
        TypeText(form, "Al")
        Press(form, Keys.Enter)
        Tick(form, "GameOverTimer")
        ' Row 9 is also the placement that marks a score above the tenth. Find does not enter it
        ' again, because 1 is not above the new tenth score of 1.
        Assert.Equal(9, Field(form, "scorePlacement"))
        Press(form, Keys.Enter)
        Tick(form, "GameOverTimer")
        Assert.False(Field(form, "showTopScores"))
        Assert.True(Field(form, "askIfContinue"))
        Press(form, Keys.Right)
        Assert.True(Field(form, "noSelected"))
        Press(form, Keys.Left)
        ' A nonzero count shows that starting over resets it to 0.
        SetField(form, "numberzapped", "5")
        Press(form, Keys.Enter)
        Assert.True(Timer(form, "GameLoopTimer").Enabled)
        Assert.False(Timer(form, "GameOverTimer").Enabled)
        Assert.Equal("0", Field(form, "numberzapped"))
        Tick(form, "GameLoopTimer")
        ' The fresh game's first bug falls from -150 to -146 in one tick.
        Assert.Equal(-146, CType(Field(form, "bugPoint"), Point())(0).Y)

        EndGame(form, "0")
        Tick(form, "GameOverTimer", 76)
        ' Enter leaves the table, Right picks no, and the next Enter closes the form.
        Press(form, Keys.Enter)
        Press(form, Keys.Right)
        Press(form, Keys.Enter)
        Assert.True(form.IsDisposed)
    End Sub
End Class
