''' <summary>
''' Runs a two-player bug-zapping game on one form through three timers that are never meant to run
''' together: IntroTimer animates the title, GameLoopTimer moves the players and bugs, and
''' GameOverTimer runs the game-over, high-score and play-again screens. Key handlers move between
''' these phases by switching timers on and off and by setting the form-level flags. Each tick
''' updates fields and then calls Invalidate, and OnPaint draws whichever phase's timer is enabled
''' from those same fields. Load must run first to set start positions, speeds and the first bug.
''' frameCounter is shared: the game loop uses it to pace speed-ups, and the game-over phase uses it
''' as a clock after it is reset to 0.
''' </summary>
Public Class BugZapperForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Binds the ANSI PlaySound export of winmm.dll; every caller here passes a file name, module 0
    ''' and flag 1 so play is asynchronous.
    ''' </summary>
    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As Integer, ByVal dwFlags As Integer) As Long

    Dim dude1 As Bitmap, dude2 As Bitmap, bug(3) As Bitmap
    Dim dudePoint(1) As Point, bugPoint(3) As Point
    ''' <summary>
    ''' Direction is "l", "r" or "n", where "n" means stopped; it is set on key down and cleared on
    ''' key up.
    ''' </summary>
    Dim dude1Direction As Char, dude2Direction As Char
    ''' <summary>
    ''' Face keeps the last "l" or "r" even after the dude stops, so OnPaint can keep the sprite
    ''' turned the same way.
    ''' </summary>
    Dim dude1Face As Char, dude2Face As Char
    Dim sPressed As Boolean, fPressed As Boolean, jPressed As Boolean, lPressed As Boolean
    ''' <summary>
    ''' Index 0 and 1 are bugs checked against dude 0, and 2 and 3 are checked against dude 1, as
    ''' the collision loop pairs them.
    ''' </summary>
    Dim showBug(3) As Boolean, bugZapped(3) As Boolean, gameOver As Boolean
    Dim flashYellow As Boolean, enterName As Boolean, showTopScores As Boolean
    Dim askIfContinue As Boolean, noSelected As Boolean
    Dim dude1Frame As Integer, dude2Frame As Integer, bugFrame(3) As Integer
    Dim frameCounter As Integer, dudeSpeed As Integer, bugSpeed As Integer
    Dim titlePos As Integer, byPos As Integer, obrabexPos As Integer, ixbebexPos As Integer
    ''' <summary>
    ''' 10 means no placement, which no table row matches, and 9 marks a new high score.
    ''' </summary>
    Dim scorePlacement As Integer
    ''' <summary>
    ''' The score is held as text so OnPaint can draw it directly; Val turns it into a number for
    ''' the high-score test. A playerName of " " marks a player without a high score, so later
    ''' non-empty name checks still pass.
    ''' </summary>
    Dim playerName As String = "", numberzapped As String = "0"
    Dim topNames(9) As String, topScores(9) As String


    ''' <summary>
    ''' Handles every phase in one place; Enter goes through a chain of flags so that each press
    ''' moves only one step.
    ''' </summary>
    Private Sub BugZapperForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Begin playing at start of Intro '
        If IntroTimer.Enabled = True Then
            ' The Enter that starts play also reaches the end-of-game Enter block below, but none
            ' of its flags are set yet, so it does nothing there.
            If e.KeyCode = Keys.Enter Then
                IntroTimer.Enabled = False
                GameLoopTimer.Enabled = True
            End If
        End If

        ' Control the dudes at start of game '
        If GameLoopTimer.Enabled = True Then
            ' Each key sets both direction and facing and records that it is held, so KeyUp can
            ' fall back to the opposite key.
            Select Case e.KeyCode
                Case Keys.S
                    dude1Direction = "l"
                    dude1Face = "l"
                    sPressed = True
                Case Keys.F
                    dude1Direction = "r"
                    dude1Face = "r"
                    fPressed = True
                Case Keys.J
                    dude2Direction = "l"
                    dude2Face = "l"
                    jPressed = True
                Case Keys.L
                    dude2Direction = "r"
                    dude2Face = "r"
                    lPressed = True
            End Select
        End If

        ' Allow the game to be started over with enter key at end of game '
        If e.KeyCode = Keys.Enter Then
            ' Order matters: name entry ends first, but only once at least one character has been
            ' typed, then the score table, then the play-again choice. The GameOverTimer tick
            ' after this shows the table.
            If enterName = True And playerName <> "" Then
                enterName = False
            ElseIf showTopScores = True Then
                showTopScores = False
                askIfContinue = True
            ElseIf askIfContinue = True Then
                askIfContinue = False
                If noSelected = True Then
                    Close()
                Else
                    ' Only the player's name is cleared here, so the top-score arrays carry over
                    ' into the next round.
                    Dim reset As New StartOver
                    reset.Reset(dudePoint, bugPoint, dude1Direction, dude2Direction, dude1Face, dude2Face, sPressed, fPressed, jPressed, lPressed, showBug, bugZapped, dude1Frame, dude2Frame, bugFrame, frameCounter, dudeSpeed, bugSpeed, numberzapped)
                    playerName = ""
                    GameOverTimer.Enabled = False
                    GameLoopTimer.Enabled = True
                End If
            End If
        End If

        ' Highlight the correct button at end of game '
        If e.KeyCode = Keys.Left Then
            ' Left picks Yes and Right picks No; both are ignored unless the play-again prompt is
            ' showing.
            If askIfContinue = True Then
                noSelected = False
            End If
        End If
        If e.KeyCode = Keys.Right Then
            If askIfContinue = True Then
                noSelected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releasing one key of a pair while the other is still held hands movement to the held key.
    ''' For example, hold S, then F, then let go of F: sPressed is still True, so dude 1 turns back
    ''' to "l".
    ''' </summary>
    Private Sub BugZapperForm_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp

        ' Get the dudes to stop moving '
        If GameLoopTimer.Enabled = True Then
            Select Case e.KeyCode
                Case Keys.S
                    dude1Direction = "n"
                    sPressed = False
                    If fPressed = True Then
                        dude1Direction = "r"
                        dude1Face = "r"
                    End If
                Case Keys.F
                    dude1Direction = "n"
                    fPressed = False
                    If sPressed = True Then
                        dude1Direction = "l"
                        dude1Face = "l"
                    End If
                Case Keys.J
                    dude2Direction = "n"
                    jPressed = False
                    If lPressed = True Then
                        dude2Direction = "r"
                        dude2Face = "r"
                    End If
                Case Keys.L
                    dude2Direction = "n"
                    lPressed = False
                    If jPressed = True Then
                        dude2Direction = "l"
                        dude2Face = "l"
                    End If
            End Select
        End If
    End Sub

    Private Sub BugZapperForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Record player's name '
        If enterName = True Then
            ' Every typed character except backspace, tab and Enter is added. The width limit is
            ' applied in OnPaint, not here.
            If e.KeyChar <> ChrW(Keys.Back) And e.KeyChar <> ChrW(Keys.Tab) And e.KeyChar <> ChrW(Keys.Enter) Then
                playerName &= e.KeyChar
            ElseIf e.KeyChar = ChrW(Keys.Back) Then
                ' The length guard stops Remove from failing on an empty name.
                If playerName.Length > 0 Then playerName = playerName.Remove(playerName.Length - 1, 1)
            End If
        End If
    End Sub

    Private Sub IntroTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IntroTimer.Tick
        ' Control title of bug zappers at start '
        If titlePos < 180 Then
            titlePos += 7

            ' These lines hold the three lower strings above the visible area at -50 during the
            ' slide. The "< 0" tests below then know to jump each string to 330 the first time.
            byPos = -50
            obrabexPos = -50
            ixbebexPos = -50

            ' Play sound when everything is in view '
            If titlePos >= 180 Then
                PlaySound("zap.wav", 0, 1) '1 = SND_ASYNC - doesn't block the game while the sound plays
            End If
        End If
        If titlePos >= 180 Then
            ' Each string starts at 330 and falls 4 pixels a tick until it reaches 450. The next
            ' string starts once the one above it passes 360. That is 8 ticks later, at 330 + 32 =
            ' 362, which gives a cascade.
            If byPos < 450 Then
                If byPos < 0 Then
                    byPos = 330
                Else
                    byPos += 4
                End If
            End If
        End If
        If byPos >= 360 Then
            If obrabexPos < 450 Then
                If obrabexPos < 0 Then
                    obrabexPos = 330
                Else
                    obrabexPos += 4
                End If
            End If
        End If
        If obrabexPos >= 360 Then
            If ixbebexPos < 450 Then
                If ixbebexPos < 0 Then
                    ixbebexPos = 330
                Else
                    ixbebexPos += 4
                End If
            End If
        End If

        ' The toggle runs every tick, so the yellow highlight blinks at the timer rate.
        If flashYellow = True Then
            flashYellow = False
        Else
            flashYellow = True
        End If

        Me.Invalidate()

    End Sub

    Private Sub GameLoopTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GameLoopTimer.Tick

        ' Increase speed of game gradually '
        If bugSpeed < 10 Then
            frameCounter += 1
            If frameCounter Mod 750 = 0 Then
                bugSpeed += 1
                dudeSpeed = 2 * bugSpeed
            End If
        End If

        Dim dudeNum As Integer, j As Integer

        ' Move the dudes '
        Dim mainMove As New MoveMainChars
        ' Both dudes are handled in one call, which gets their directions, positions, animation
        ' frames and speed.
        mainMove.Move(dude1Direction, dude2Direction, dudePoint(0), dudePoint(1), dude1Frame, dude2Frame, dudeSpeed)

        ' Decide which bug will be created next '
        For j = 0 To 3
            ' Each hidden bug j waits until previousBug, the one before it in the cycle 0, 2, 1, 3,
            ' 0, has fallen to Y 7 or more, so new bugs are staggered and alternate between the two
            ' players' bugs. The new bug keeps clear of bugBeforePrevious, the one before that.
            If showBug(j) = False Then
                Dim previousBug As Integer, bugBeforePrevious As Integer
                Select Case j
                    Case 0
                        previousBug = 3
                        bugBeforePrevious = 1
                        dudeNum = 0
                    Case 1
                        previousBug = 2
                        bugBeforePrevious = 0
                        dudeNum = 0
                    Case 2
                        previousBug = 0
                        bugBeforePrevious = 3
                        dudeNum = 1
                    Case 3
                        previousBug = 1
                        bugBeforePrevious = 2
                        dudeNum = 1
                End Select
                ' Create '
                If bugPoint(previousBug).Y >= 7 Then
                    Dim create As New CreateBug
                    create.Create(bugPoint(j), bugPoint(0), bugPoint(1), bugPoint(2), bugPoint(3), bugPoint(bugBeforePrevious), bugZapped(j), showBug(j))
                End If
            End If
        Next

        ' Check for collisions '
        For j = 0 To 3
            ' Bugs 0 and 1 are tested against dude 0, and bugs 2 and 3 against dude 1. The
            ' collision call also gets the bug speed, zapped flag and score.
            If j = 0 Or j = 1 Then
                dudeNum = 0
            End If
            If j = 2 Or j = 3 Then
                dudeNum = 1
            End If
            Dim check As New CollisionCheck
            check.Check(dudePoint(dudeNum), bugPoint(j), bugSpeed, bugZapped(j), numberzapped)
        Next

        ' Move the bugs '
        For j = 0 To 3
            Dim moveBug As New MoveBug
            moveBug.Move(bugPoint(j), bugFrame(j), bugZapped(j), bugSpeed, showBug(j), gameOver)

            ' Set up end of game '
            If gameOver = True Then
                gameOver = False
                frameCounter = 0
                BackColor = Color.Black
                GameLoopTimer.Enabled = False
                GameOverTimer.Enabled = True
            End If
        Next


        Me.Invalidate()

    End Sub

    Private Sub GameOverTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GameOverTimer.Tick
        ' Only play game over sound once '
        If frameCounter = 0 Then
            PlaySound("game_over.wav", 0, 1)
            scorePlacement = 10
            Dim read As System.IO.StreamReader
            read = IO.File.OpenText("top_scores.dat")
            Dim j As Integer
            Dim lowestScore As Integer
            ' After the loop, lowestScore holds the value of the 20th line read, and that value is
            ' the bar to beat.
            For j = 0 To 19
                lowestScore = Val(read.ReadLine)
            Next
            read.Close()
            ' The score must be strictly higher, so a tie does not qualify. A non-qualifier gets a
            ' playerName of " ", which keeps the name-entry step from starting.
            If Val(numberzapped) > lowestScore Then
                scorePlacement = 9
            Else
                playerName = " "
            End If
        End If

        ' Allow the user to type their name if they get a high score '
        If frameCounter = 125 Then
            ' Name entry starts only for a qualifier who has no name yet, at tick 125, after "New
            ' High Score!" has shown from 75 to 124.
            If scorePlacement = 9 Then
                If playerName = "" Then
                    enterName = True
                    playerName = ""
                End If
            End If
        End If

        ' Show high scores with user name '
        If enterName = False And playerName <> "" And scorePlacement = 9 And frameCounter = 125 Then
            ' A new high scorer sees the table only after confirming a name, on the first tick
            ' after it while frameCounter still reads 125. Otherwise the table appears at tick 75,
            ' after "Game Over".
            showTopScores = True
        ElseIf scorePlacement > 9 Then
            If frameCounter = 75 Then
                showTopScores = True
            End If
        End If

        If showTopScores = True Then
            ' While the table is showing, the names, scores, current player and placement are
            ' passed to FindTopScores on every tick.
            If playerName <> "" Then
                Dim topScoreList As New FindTopScores
                topScoreList.Find(topNames, topScores, playerName, numberzapped, scorePlacement)
            End If
            If flashYellow = True Then
                flashYellow = False
            Else
                flashYellow = True
            End If
        End If

        ' Only increment frameCounter if you're not supposed to be entering your name '
        If enterName = False Then
            frameCounter += 1
        End If

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' What is drawn depends only on which timer is enabled. The flags and counters the ticks and
    ''' key handlers set decide what each phase shows.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Display intro '
        If IntroTimer.Enabled = True Then
            ' "Bug" is green while it slides and turns black once it stops. "Zappers" appears only
            ' then and blinks between yellow and red.
            If titlePos < 180 Then
                e.Graphics.DrawString("Bug", New System.Drawing.Font("Arial", 80, FontStyle.Bold), New SolidBrush(Color.Chartreuse), titlePos, 200)
            Else
                e.Graphics.DrawString("Bug", New System.Drawing.Font("Arial", 80, FontStyle.Bold), New SolidBrush(Color.Black), titlePos, 200)
            End If
            If titlePos >= 180 Then
                If flashYellow = True Then
                    e.Graphics.DrawString("Zappers", New System.Drawing.Font("Arial", 80, FontStyle.Bold), New SolidBrush(Color.Yellow), 420, 200)
                Else
                    e.Graphics.DrawString("Zappers", New System.Drawing.Font("Arial", 80, FontStyle.Bold), New SolidBrush(Color.IndianRed), 420, 200)
                End If
            End If
            ' Each string is drawn at the y in its field, so at -50 it stays out of view until
            ' IntroTimer moves it down.
            e.Graphics.DrawString("by", New System.Drawing.Font("Arial", 20, FontStyle.Bold), New SolidBrush(Color.Black), 208, byPos)
            e.Graphics.DrawString("Alex", New System.Drawing.Font("Arial", 20, FontStyle.Bold), New SolidBrush(Color.Black), 250, obrabexPos)
            e.Graphics.DrawString("Morgan", New System.Drawing.Font("Arial", 20, FontStyle.Bold), New SolidBrush(Color.Black), 318, ixbebexPos)
            ' The prompt appears only after the last string has finished falling to 450.
            If ixbebexPos >= 450 Then
                e.Graphics.DrawString("Press Enter To Begin", New System.Drawing.Font("Arial", 20, FontStyle.Regular), New SolidBrush(Color.Black), 380, 720)
            End If
        End If

        ' Display game while playing it '
        If GameLoopTimer.Enabled = True Then

            ' Load images for dudes '
            dude1 = Dude1Pics.Images.Item(dude1Frame)
            ' Red is the sprites' see-through colour. Images.Item hands out a new Bitmap copy on
            ' each call, so the flips below never alter the ImageList images.
            dude1.MakeTransparent(Color.Red)
            dude2 = Dude2Pics.Images.Item(dude2Frame)
            dude2.MakeTransparent(Color.Red)

            ' Load images for bugs '
            bug(0) = Bug1Pics.Images.Item(bugFrame(0))
            bug(0).MakeTransparent(Color.Red)
            bug(1) = Bug1Pics.Images.Item(bugFrame(1))
            bug(1).MakeTransparent(Color.Red)
            bug(2) = Bug2Pics.Images.Item(bugFrame(2))
            bug(2).MakeTransparent(Color.Red)
            bug(3) = Bug2Pics.Images.Item(bugFrame(3))
            bug(3).MakeTransparent(Color.Red)

            ' Fix dude images if necessary '
            If dude1Face = "l"c Then
                dude1.RotateFlip(RotateFlipType.RotateNoneFlipX)
            End If
            If dude2Face = "l"c Then
                dude2.RotateFlip(RotateFlipType.RotateNoneFlipX)
            End If

            ' Draw the background '
            Using background As New Bitmap("background.bmp")
                e.Graphics.DrawImage(background, 0, 0)
            End Using

            ' Draw the dudes '
            e.Graphics.DrawImage(dude1, dudePoint(0))
            e.Graphics.DrawImage(dude2, dudePoint(1))
            ' The copies are made again on every paint, so each is released once drawn '
            dude1.Dispose()
            dude2.Dispose()

            ' Draw the bugs '
            Dim j As Integer
            ' All four bug copies are disposed, hidden ones too, because all four were made above.
            For j = 0 To 3
                If showBug(j) = True Then
                    e.Graphics.DrawImage(bug(j), bugPoint(j))
                End If
                bug(j).Dispose()
            Next

            ' Draw the baseline '
            Dim basePen As New Pen(Color.DarkGreen, 5)
            ' The green ground line is 5 pixels thick at y 765 and runs from 0 to 1024.
            e.Graphics.DrawLine(basePen, 0, 765, 1024, 765)
            basePen.Dispose()

            ' Draw number of bugs zapped '
            Dim zappedFont As New Font("Comic Sans MS", 16, FontStyle.Bold)
            e.Graphics.DrawString("Bugs Zapped:", zappedFont, Brushes.MidnightBlue, 870, 0)
            e.Graphics.DrawString(numberzapped, zappedFont, Brushes.Firebrick, 930, 30)
            zappedFont.Dispose()

        End If

        ' Display end of game '
        If GameOverTimer.Enabled = True Then

            ' Display game over '
            If frameCounter < 75 Then
                e.Graphics.DrawString("Game Over", New System.Drawing.Font("Kabel Bk BT", 120, FontStyle.Bold), New SolidBrush(Color.Red), 104, 280)
            End If

            ' Display new high score '
            If frameCounter >= 75 Then
                If frameCounter < 125 Then
                    If scorePlacement = 9 Then
                        e.Graphics.DrawString("New High Score!", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.Red), 210, 326)
                    End If
                End If
            End If

            ' Allow player to enter name '
            If enterName = True Then
                e.Graphics.DrawString("Enter Your Name", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.Red), 220, 220)
                ' The box's inside width of 400 matches the width limit measured just below.
                e.Graphics.DrawRectangle(New Pen(Color.Maroon, 10), New Rectangle(308, 370, 400, 90))
                Dim size As SizeF = e.Graphics.MeasureString(playerName, New System.Drawing.Font("Kabel Bk BT", 50, FontStyle.Bold))
                ' An over-wide name loses its last character on this paint. Since one character
                ' goes per repaint, the name ends up limited to what fits in the box.
                If size.Width > 400 Then playerName = playerName.Remove(playerName.Length - 1, 1)
                e.Graphics.DrawString(playerName, New System.Drawing.Font("Kabel Bk BT", 50, FontStyle.Bold), New SolidBrush(Color.Red), 315, 375)
            End If

            ' Display top scores '
            If showTopScores = True Then
                Dim j As Integer, scoreHeight As Integer
                scoreHeight = 230
                e.Graphics.DrawString("Top Scores", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.Red), 300, 100)
                ' Rows start at y 230 and are 40 pixels apart, so row 9 is at 590. The placement
                ' row blinks yellow and red, and a placement of 10 highlights none.
                For j = 0 To 9
                    If j = scorePlacement Then
                        If flashYellow = True Then
                            e.Graphics.DrawString(topNames(j), New System.Drawing.Font("Kabel Bk BT", 30, FontStyle.Bold), New SolidBrush(Color.Yellow), 290, scoreHeight)
                        Else
                            e.Graphics.DrawString(topNames(j), New System.Drawing.Font("Kabel Bk BT", 30, FontStyle.Bold), New SolidBrush(Color.Red), 290, scoreHeight)
                        End If
                    Else
                        e.Graphics.DrawString(topNames(j), New System.Drawing.Font("Kabel Bk BT", 30, FontStyle.Bold), New SolidBrush(Color.Firebrick), 290, scoreHeight)
                    End If
                    scoreHeight += 40
                Next
                scoreHeight = 230
                ' Scores use the same row spacing in a second column at x 660, so each one lines
                ' up with its name.
                For j = 0 To 9
                    If j = scorePlacement Then
                        If flashYellow = True Then
                            e.Graphics.DrawString(topScores(j), New System.Drawing.Font("Kabel Bk BT", 30, FontStyle.Bold), New SolidBrush(Color.Yellow), 660, scoreHeight)
                        Else
                            e.Graphics.DrawString(topScores(j), New System.Drawing.Font("Kabel Bk BT", 30, FontStyle.Bold), New SolidBrush(Color.Red), 660, scoreHeight)
                        End If
                    Else
                        e.Graphics.DrawString(topScores(j), New System.Drawing.Font("Kabel Bk BT", 30, FontStyle.Bold), New SolidBrush(Color.Firebrick), 660, scoreHeight)
                    End If
                    scoreHeight += 40
                Next
                e.Graphics.DrawString("Press Enter To Continue", New System.Drawing.Font("Arial", 20, FontStyle.Regular), New SolidBrush(Color.Red), 355, 720)
            End If

            ' Ask if want to continue '
            If askIfContinue = True Then
                e.Graphics.DrawString("Play Again?", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.Red), 315, 240)
                ' The selected choice is drawn white and the other maroon. noSelected False means
                ' Yes is selected.
                If noSelected = False Then
                    e.Graphics.DrawString("Yes", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.White), 350, 370)
                    e.Graphics.DrawString("No", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.Maroon), 530, 370)
                Else
                    e.Graphics.DrawString("Yes", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.Maroon), 350, 370)
                    e.Graphics.DrawString("No", New System.Drawing.Font("Kabel Bk BT", 60, FontStyle.Bold), New SolidBrush(Color.White), 530, 370)
                End If
            End If

        End If


    End Sub

    Private Sub BugZapperForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fix lag '
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

        Cursor.Hide()

        ' Initialize dude starting points '
        dudePoint(0).X = 100
        dudePoint(0).Y = 628
        dudePoint(1).X = 850
        dudePoint(1).Y = 628

        ' Initialize speeds of dude and bug '
        dudeSpeed = 8
        bugSpeed = 4

        ' Initialize dude directions '
        dude1Direction = "n"
        dude2Direction = "n"

        dude1Face = "r"
        dude2Face = "l"

        ' Load the first bug '
        Dim createFirstBug As New CreateBug
        ' dudePoint(0) fills the slot where the game loop passes bugPoint(bugBeforePrevious),
        ' because no earlier bug exists yet.
        createFirstBug.Create(bugPoint(0), bugPoint(0), bugPoint(1), bugPoint(2), bugPoint(3), dudePoint(0), bugZapped(0), showBug(0))

    End Sub
End Class
