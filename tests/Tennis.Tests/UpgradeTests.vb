''' <summary>
''' Checks the upgrade boxes and the codes they hand out, as these tests use them: 1 fires a
''' missile, 2 splits the ball into three mini balls, 3 widens the player's own paddle, 4 narrows
''' the opponent's paddle, and 5 glues the ball. UseUpgrade puts a code in slot 1, runs the tick
''' that draws the slot picture that activation reads, and then taps the key. Using slot 1 moves
''' slot 2's code into it and clears slot 2. Timed effects are checked by sleeping just past their
''' length and ticking once.
''' </summary>
Public Class UpgradeTests

    ''' <summary>
    ''' Puts a code in slot 1 of the player whose key is given (Up for player 1, W for player 2)
    ''' and runs a tick, which draws the slot picture that activation reads, then presses the key.
    ''' </summary>
    Private Shared Sub UseUpgrade(g As Game, code As Integer, Optional key As Keys = Keys.Up)
        ' Any key other than Up picks player 2's slot.
        g(If(key = Keys.Up, "player1U1", "player2U1")) = code
        g.Tick()
        g.Press(key)
        g.Release(key)
    End Sub

    <Fact>
    Public Sub ABoxDriftsToItsSideAndFillsTheSlotsOfThePaddleThatTouchesIt()
        Using g As New Game()
            g.Form.SpeedX = 0
            g.Form.SpeedY = 0
            ' Each pass drops a box on side 1 and catches it with player 1's paddle.
            For Each code In {3, 4, 1, 2}
                g("whichSide") = 1
                g("whichUpgrade") = code
                g.Form.CreateUpgrade()
                Dim box As PictureBox = g("upgradeBox")
                ' A side-1 box starts at top 390 and moves down 2 pixels a tick.
                Assert.Equal(390, box.Top)
                g.Tick()
                Assert.Equal(392, box.Top)
                ' Putting the paddle at the box's left at top 405 makes them touch, and the touch
                ' removes the box.
                g.Form.PlayerBlock1.Location = New Point(box.Left, 405)
                g.Tick()
                Assert.False(g.Form.Controls.Contains(box))
            Next
            ' After the four catches the three slots hold 1, 4 and 3.
            Assert.Equal({1, 4, 3}, {g("player1U1"), g("player1U2"), g("player1U3")})
            Assert.NotNull(g.Form.p1Upgrade1.Image)
            Assert.NotNull(g.Form.p1Upgrade2.Image)
            Assert.NotNull(g.Form.p1Upgrade3.Image)
            ' A side-2 box moves up instead, from 390 to 388. One pushed to top 1 leaves the form
            ' without a catch: it is removed, locationSet is 1, and player 2's slot stays empty.
            g("whichSide") = 2
            g.Form.CreateUpgrade()
            Dim untouched As PictureBox = g("upgradeBox")
            g.Tick()
            Assert.Equal(388, untouched.Top)
            untouched.Top = 1
            g.Tick()
            Assert.False(g.Form.Controls.Contains(untouched))
            Assert.Equal(1, g("locationSet"))
            Assert.Equal(0, g("player2U1"))
        End Using
    End Sub

    <Fact>
    Public Sub ARollOfEitherPlayersLastCatchGivesAnEmptyBox()
        Using g As New Game()
            g("whichSide") = 1
            g("whichUpgrade") = 5
            g.Form.CreateUpgrade()
            ' whichUpgrade 5 leaves theUpgrade at 0, so the box carries no code.
            Assert.Equal(0, g("theUpgrade"))
        End Using
    End Sub

    <Fact>
    Public Sub AMissileFliesAtTheOpponentAndAHitCostsALife()
        Using g As New Game()
            g.Form.SpeedX = 0
            g.Form.SpeedY = 0
            ' Slot 2 holds 3 so that the shift after firing can be seen.
            g("player1U2") = 3
            UseUpgrade(g, 1)
            Dim missile As PictureBox = g("P1Missile")
            Assert.True(g.Form.Controls.Contains(missile))
            ' The missile starts 71 above the paddle top of 717 and rises 6 a tick.
            Assert.Equal(717 - 71, missile.Top)
            Assert.Equal({3, 0}, {g("player1U1"), g("player1U2")})
            g.Tick()
            Assert.Equal(717 - 71 - 6, missile.Top)
            ' Top 82 puts the missile against player 2's paddle, which spans 63 to 77, and the hit
            ' opens a box and costs a life.
            missile.Top = 82
            g.Tick()
            Assert.Equal({"You've been hit"}, g.Captions)
            Assert.Equal(3, g.Form.PlayerTwoLives)
        End Using
    End Sub

    <Fact>
    Public Sub AMissileThatMissesLeavesTheCourtAndMissilesThatMeetCancelAndLeaveTheWayClear()
        Using g As New Game()
            g.Form.SpeedX = 0
            g.Form.SpeedY = 0
            Dim p1Missile As PictureBox = g("P1Missile")
            Dim p2Missile As PictureBox = g("P2Missile")
            ' With player 1 moved aside, player 2's missile misses, and 120 ticks carry it off the
            ' court.
            g.Form.PlayerBlock1.Left = 600
            UseUpgrade(g, 1, Keys.W)
            g.Tick(120)
            Assert.False(g.Form.Controls.Contains(p2Missile))
            ' Back at 296, both players fire head-on; within 45 ticks the missiles meet and both
            ' go, with no box and no life lost.
            g.Form.PlayerBlock1.Left = 296
            UseUpgrade(g, 1, Keys.W)
            UseUpgrade(g, 1)
            g.Tick(45)
            Assert.False(g.Form.Controls.Contains(p1Missile))
            Assert.False(g.Form.Controls.Contains(p2Missile))
            Assert.Empty(g.Captions)
            Assert.Equal(4, g.Form.PlayerOneLives)
            Assert.Equal(4, g.Form.PlayerTwoLives)
            ' With nothing in its way, a new missile from player 1 reaches player 2 within 95
            ' ticks.
            UseUpgrade(g, 1)
            g.Tick(95)
            Assert.Equal({"You've been hit"}, g.Captions)
            Assert.Equal(3, g.Form.PlayerTwoLives)
        End Using
    End Sub

    <Fact>
    Public Sub ThreeBallsCostALifeEachAndTheLastBecomesTheBall()
        Using g As New Game()
            ' Three balls takes the ball off the form and adds three mini balls.
            UseUpgrade(g, 2)
            Dim miniBall1 As PictureBox = g("miniBall1")
            Dim miniBall2 As PictureBox = g("miniBall2")
            Dim miniBall3 As PictureBox = g("miniBall3")
            Assert.False(g.Form.Controls.Contains(g.Form.Ball))
            Assert.True(g.Form.Controls.Contains(miniBall1) And g.Form.Controls.Contains(miniBall2) And g.Form.Controls.Contains(miniBall3))
            ' A mini ball past the bottom costs player 1 a life, one past the top costs player 2,
            ' and neither opens a box.
            miniBall1.Top = g.Form.Height
            g.Tick()
            Assert.Equal(3, g.Form.PlayerOneLives)
            miniBall2.Top = -20
            g.Tick()
            Assert.Equal(3, g.Form.PlayerTwoLives)
            ' The last mini ball becomes the ball, at its own place plus one step.
            Dim last = miniBall3.Location
            g.Tick()
            Assert.True(g.Form.Controls.Contains(g.Form.Ball))
            Assert.Equal(New Point(last.X + g.Form.SpeedX, last.Y + g.Form.SpeedY), g.Form.Ball.Location)
            Assert.Empty(g.Captions)
        End Using
    End Sub

    <Fact>
    Public Sub AfterThreeBallsTheNextUpgradeStillUsesUpItsSlot()
        Using g As New Game()
            g.Form.SpeedX = 0
            g.Form.SpeedY = 0
            ' Until a missile has left the court, the two unfired missiles overlap, and each tick's
            ' cancel clears the flag anyway.
            g.Form.PlayerBlock1.Left = 600
            UseUpgrade(g, 1, Keys.W)
            g.Tick(120)
            ' After three balls, slot 2's stretch moves into slot 1; the tick draws it, and Up
            ' uses it, which widens the paddle and empties the slot.
            g("player1U2") = 3
            UseUpgrade(g, 2)
            g.Tick()
            g.Press(Keys.Up)
            Assert.Equal(183, g.Form.PlayerBlock1.Width)
            Assert.Equal(0, g("player1U1"))
        End Using
    End Sub

    <Fact>
    Public Sub AHeldUpUsesOneUpgradeAndTheNextWaitsForANewPress()
        Using g As New Game()
            g("player1U2") = 4
            UseUpgrade(g, 3)
            Assert.Equal(183, g.Form.PlayerBlock1.Width)
            Assert.Equal(125, g.Form.PlayerBlock2.Width)
            ' Up pressed twice without a release uses the shorten now in slot 1, and the slot ends
            ' empty.
            g.Tick()
            g.Press(Keys.Up)
            g.Press(Keys.Up)
            Assert.Equal(63, g.Form.PlayerBlock2.Width)
            Assert.Equal(0, g("player1U1"))
        End Using
    End Sub

    <Fact>
    Public Sub StretchWidensTheOwnPaddleFor20Seconds()
        Using g As New Game()
            UseUpgrade(g, 3)
            ' 183 is 125 + 58, and left 296 - 29 keeps the centre.
            Assert.Equal(New Rectangle(296 - 29, 717, 183, 14), g.Form.PlayerBlock1.Bounds)
            Threading.Thread.Sleep(20100)
            g.Tick()
            Assert.Equal(New Rectangle(296, 717, 125, 14), g.Form.PlayerBlock1.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub ShortenNarrowsTheOpponentsPaddleFor20Seconds()
        Using g As New Game()
            UseUpgrade(g, 4)
            ' 63 is 125 - 62, and left 296 + 31 keeps the centre.
            Assert.Equal(New Rectangle(296 + 31, 63, 63, 14), g.Form.PlayerBlock2.Bounds)
            Threading.Thread.Sleep(20100)
            g.Tick()
            Assert.Equal(New Rectangle(296, 63, 125, 14), g.Form.PlayerBlock2.Bounds)
        End Using
    End Sub

    <Fact>
    Public Sub GlueHoldsTheBallOnThePaddleUntilUpAndEndsAfter30Seconds()
        Using g As New Game()
            g.Form.SpeedX = 0
            g.Form.SpeedY = 0
            UseUpgrade(g, 5)
            Assert.Equal(Color.Gold, g.Form.Ball.BackColor)
            g.Form.SpeedY = 6
            ' 684 + 6 would overlap the paddle at 717, so glue holds the ball at 717 - 30 - 1 =
            ' 686 instead.
            g.Form.BallY = 684
            g.Tick()
            Assert.Equal(717 - 30 - 1, g.Form.BallY)
            ' The held ball follows the paddle: Right moves both 10 pixels, from 346 to 356, and
            ' the ball stays there until Up.
            g.Press(Keys.Right)
            g.Tick()
            g.Release(Keys.Right)
            Assert.Equal(New Point(356, 686), g.Form.Ball.Location)
            g.Tick()
            Assert.Equal(New Point(356, 686), g.Form.Ball.Location)
            ' Up releases the ball upward at SpeedY 6: 686 - 6.
            g.Press(Keys.Up)
            g.Tick()
            Assert.Equal(686 - 6, g.Form.BallY)
            ' Just past 30 seconds, the ball turns from gold back to blue.
            Threading.Thread.Sleep(30100)
            g.Tick()
            Assert.Equal(Color.Blue, g.Form.Ball.BackColor)
        End Using
    End Sub
End Class
