''' <summary>
''' Drives Form1 through the serve, paddle movement, bounces and misses, mostly through Game, which
''' stops Timer1 so that each Tick call runs one game step and collects the captions of the message
''' boxes. The expected numbers follow from a paddle 125 wide starting at left 296, a court 737
''' wide, and a 30-pixel ball that moves by SpeedX and SpeedY each tick.
''' </summary>
Public Class PlayTests

    <Fact>
    Public Sub StartOpensTheCourtAndTimer1MovesTheBall()
        ' A bare Form1 rather than Game, so Timer1 keeps running and moves the ball on its own.
        Using f As New Form1()
            f.Show()
            Assert.True(f.Timer1.Enabled)
            Assert.Equal(New Size(892, 785), f.ClientSize)
            Dim start = f.Ball.Location
            ' Pumps messages for up to five seconds until a tick moves the ball, then stops the
            ' timer and expects exactly one step of SpeedX and SpeedY.
            Dim giveUp = DateTime.Now.AddSeconds(5)
            Do While f.Ball.Location = start AndAlso DateTime.Now < giveUp
                Application.DoEvents()
                Threading.Thread.Sleep(5)
            Loop
            f.Timer1.Enabled = False
            Assert.Equal("Lives: 4", f.Label1.Text)
            Assert.Equal("Lives: 4", f.Label2.Text)
            Assert.Equal(New Point(start.X + f.SpeedX, start.Y + f.SpeedY), f.Ball.Location)
        End Using
    End Sub

    <Fact>
    Public Sub HeldKeysMoveThePaddlesTenPixelsATickUpToTheEdges()
        Using g As New Game()
            g.Form.SpeedX = 0
            g.Form.SpeedY = 0
            g.Press(Keys.Left)
            g.Press(Keys.D)
            ' Left moves player 1's paddle and D moves player 2's, 10 pixels each: 296-10=286 and
            ' 296+10=306.
            g.Tick()
            Assert.Equal(286, g.Form.PlayerBlock1.Left)
            Assert.Equal(306, g.Form.PlayerBlock2.Left)
            g.Release(Keys.Left)
            g.Release(Keys.D)
            ' A tick after the release leaves both paddles where they were.
            g.Tick()
            Assert.Equal(286, g.Form.PlayerBlock1.Left)
            Assert.Equal(306, g.Form.PlayerBlock2.Left)
            g.Press(Keys.Right)
            g.Press(Keys.A)
            ' 40 ticks would carry each paddle 400 pixels, so the paddles stop at the edges,
            ' 737-125=612 and 0.
            g.Tick(40)
            Assert.Equal(737 - 125, g.Form.PlayerBlock1.Left)
            Assert.Equal(0, g.Form.PlayerBlock2.Left)
            g.Press(Keys.Left)
            g.Press(Keys.D)
            ' 70 ticks cover 700 pixels, more than the 612 between the edges, so each paddle ends
            ' at the opposite edge.
            g.Tick(70)
            Assert.Equal(0, g.Form.PlayerBlock1.Left)
            Assert.Equal(737 - 125, g.Form.PlayerBlock2.Left)
        End Using
    End Sub

    <Fact>
    Public Sub TheBallBouncesOffTheLeftWallTheSurfaceAndBothPaddles()
        Using g As New Game()
            ' 5-6 would pass the left wall, so the ball comes back to 3 with SpeedX reversed.
            g.Form.BallX = 5
            g.Form.SpeedX = -6
            g.Form.SpeedY = 0
            g.Tick()
            Assert.Equal(3, g.Form.BallX)
            Assert.Equal(6, g.Form.SpeedX)
            ' 705+6=711 passes 737-30=707, so the ball is set to 707 and turned back.
            g.Form.BallX = 705
            g.Tick()
            Assert.Equal(737 - 30, g.Form.BallX)
            Assert.Equal(-6, g.Form.SpeedX)
            g.Form.SpeedX = 0
            ' The span 346..376 lies over both paddles (296..421), so only the vertical bounce is
            ' tested: 690 reaches the lower paddle at 717, and 70 reaches the upper one, whose
            ' bottom is 63+14=77.
            g.Form.BallX = 346
            g.Form.BallY = 690
            g.Form.SpeedY = 6
            g.Tick()
            Assert.Equal(-6, g.Form.SpeedY)
            Assert.Equal(684, g.Form.BallY)
            g.Form.BallY = 70
            g.Tick()
            Assert.Equal(6, g.Form.SpeedY)
            Assert.Equal(76, g.Form.BallY)
        End Using
    End Sub

    <Fact>
    Public Sub AMissCostsALifeAndServesAgainAndNoLivesLeftEndsTheGame()
        Using g As New Game()
            g.Form.PlayerBlock1.Left = 0
            g.Form.BallY = g.Form.Height
            g.Tick()
            Assert.Equal({"You missed"}, g.Captions)
            Assert.Equal(3, g.Form.PlayerOneLives)
            ' The serve resets the ball and the paddle and turns Timer1 back on.
            Assert.Equal(New Point(346, 666), g.Form.Ball.Location)
            Assert.Equal(New Point(296, 717), g.Form.PlayerBlock1.Location)
            Assert.True(g.Form.ClientRectangle.Contains(g.Form.PlayerBlock1.Bounds))
            Assert.True(g.Form.Timer1.Enabled)
            g.Form.Timer1.Enabled = False
            ' With one life left, a miss at the top ends the game: a Winner box, zero lives, and
            ' Timer1 off.
            g.Form.PlayerTwoLives = 1
            g.Form.BallY = 2
            g.Tick()
            Assert.Equal({"You missed", "Winner"}, g.Captions)
            Assert.Equal(0, g.Form.PlayerTwoLives)
            Assert.Equal("Lives: 0", g.Form.Label2.Text)
            Assert.False(g.Form.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AMiniBallThatEndsTheGameTakesOnlyTheLosersLastLife()
        ' Player 1 loses at the bottom in one pass and player 2 at the top in the other, and the
        ' winner keeps all four lives.
        For Each bottom In {False, True}
            Using g As New Game()
                If bottom Then g.Form.PlayerOneLives = 1 Else g.Form.PlayerTwoLives = 1
                g("player1U1") = 2
                g.Tick()
                g.Press(Keys.Up)
                Dim miniBall As PictureBox = g("miniBall1")
                miniBall.Top = If(bottom, g.Form.Height, -20)
                g.Tick()
                Assert.Equal({"Winner"}, g.Captions)
                Assert.Equal(If(bottom, 0, 4), g.Form.PlayerOneLives)
                Assert.Equal(If(bottom, 4, 0), g.Form.PlayerTwoLives)
            End Using
        Next
    End Sub
End Class
