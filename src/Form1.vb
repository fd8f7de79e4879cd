''' <summary>
''' Runs a two-player block-and-ball game: PlayerBlock1 near the bottom and PlayerBlock2 near the
''' top return a ball, and a player loses a life when a ball passes their edge. Timer1_Tick is the
''' game loop. Each tick it tests block hits, moves the ball or three mini-balls, handles misses and
''' missile hits, moves the upgrade box and the blocks, ends timed effects and redraws the slot
''' images. Key handlers set direction codes and, through a one-press latch, call ActivateP1Upgrade
''' or ActivateP2Upgrade, which spend slot 1 of a three-slot queue. Game state lives in form-level
''' fields shared by these methods.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Created once in Form1_Load and used by both Random overloads to pick the upgrade side, the
    ''' upgrade code and the box position.
    ''' </summary>
    Private p_Random As Random
    ''' <summary>
    ''' The single upgrade box, reused for every spawn. It is added to Controls when placed and
    ''' removed when caught or when it leaves the field.
    ''' </summary>
    Dim upgradeBox As PictureBox
    ''' <summary>
    ''' Direction of the current upgrade box: 0 while none is in play, 1 to move down by Upgd1Speed
    ''' toward PlayerBlock1, 2 to move up by Upgd2Speed toward PlayerBlock2.
    ''' </summary>
    Private whichSide As Integer
    ''' <summary>
    ''' Upgrade code rolled for the current box, 1 to 5. A value of 0 means not yet rolled or
    ''' rejected by CreateUpgrade, which rolls again on its next call.
    ''' </summary>
    Private whichUpgrade As Integer
    ''' <summary>
    ''' Code handed to whichever player catches the box. CreateUpgrade copies it from whichUpgrade,
    ''' so it is 0 after the last roll was rejected.
    ''' </summary>
    Private theUpgrade As Integer
    ''' <summary>
    ''' Last code caught by player 1; P2beforeUpgrade does the same for player 2. CreateUpgrade
    ''' rejects a roll equal to either one, so the start value 5 keeps code 5 out of the first
    ''' spawns.
    ''' </summary>
    Private P1beforeUpgrade As Integer = 5
    Private P2beforeUpgrade As Integer = 5
    ''' <summary>
    ''' 1 while no box is on the field, 2 while one is moving. CreateUpgrade places a box only at 1,
    ''' and the catch and exit checks set it back to 1.
    ''' </summary>
    Private locationSet As Integer = 1
    ''' <summary>
    ''' Started in Form1_Load and never stopped or reset. Its Seconds part cycles from 0 to 59 each
    ''' minute, so the spawn check in Timer1_Tick repeats every minute.
    ''' </summary>
    Private stopWatch As Stopwatch
    ''' <summary>
    ''' Backing fields for Upgd1Speed and Upgd2Speed. The box moves 2 pixels down per tick on side 1
    ''' and 2 pixels up on side 2.
    ''' </summary>
    Private int1USpeedY As Integer = 2
    Private int2USpeedY As Integer = -2
    ''' <summary>
    ''' Backing fields for SpeedX and SpeedY, in pixels per tick. Every reset sets them back to 6
    ''' and -6, so a restarted ball heads up and to the right.
    ''' </summary>
    Private intSpeedX As Integer = 6
    Private intSpeedY As Integer = -6
    ''' <summary>
    ''' Backing fields for the lives properties. Each player starts with 4, Update1Lives and
    ''' Update2Lives subtract one, and a player with fewer than 1 has lost.
    ''' </summary>
    Private int1Lives As Integer = 4
    Private int2Lives As Integer = 4
    ''' <summary>
    ''' Movement code for PlayerBlock1; p2direction does the same for PlayerBlock2. Code 1 moves 10
    ''' pixels left per tick, 2 moves 10 pixels right and 3 holds still. KeyDown sets 1 or 2 and
    ''' KeyUp sets 3.
    ''' </summary>
    Private p1direction As Integer = 3
    Private p2direction As Integer = 3
    ''' <summary>
    ''' Player 1's upgrade queue with slot 1 first; player2U1 to player2U3 hold player 2's. Codes: 0
    ''' empty, 1 missile, 2 split ball, 3 stretch own block, 4 shrink the opposing block, 5 glue.
    ''' Activation reads slot 1 only, and the slot images are redrawn from these values at the end
    ''' of every tick.
    ''' </summary>
    Private player1U1 As Integer = 0
    Private player1U2 As Integer = 0
    Private player1U3 As Integer = 0
    Private player2U1 As Integer = 0
    Private player2U2 As Integer = 0
    Private player2U3 As Integer = 0
    ''' <summary>
    ''' One-press latch: True once the activation key has been released. Activating clears it, so
    ''' holding Up or W fires at most one upgrade until KeyUp sets it again.
    ''' </summary>
    Private isP1KeyDown As Boolean = True
    Private isP2KeyDown As Boolean = True
    ''' <summary>
    ''' Player 1's missile, reused for every shot. After a hit it is parked at (-400, -400), because
    ''' its bounds are tested every tick whether it is in flight or not.
    ''' </summary>
    Dim P1Missile As PictureBox
    ''' <summary>
    ''' True while player 1's missile is moving. ActivateP1Upgrade fires only while it is False, so
    ''' each player has at most one missile in flight.
    ''' </summary>
    Private isP1Missilein As Boolean = False
    ''' <summary>
    ''' Set while a branch of ActivateP1Upgrade shifts the queue, and cleared again before that
    ''' branch ends. The missile exit code also clears it.
    ''' </summary>
    Private P1pbsArechanged As Boolean = False
    Dim P2Missile As PictureBox
    Private isP2Missilein As Boolean = False
    Private P2pbsArechanged As Boolean = False
    ''' <summary>
    ''' The three mini-balls that replace Ball after a split. Each one is removed from Controls and
    ''' parked when it leaves the field.
    ''' </summary>
    Dim miniBall1 As PictureBox
    Dim miniBall2 As PictureBox
    Dim miniBall3 As PictureBox
    ''' <summary>
    ''' True from a split until only one mini-ball remains or the point resets. While it is True,
    ''' Ball is out of Controls and only the mini-balls move.
    ''' </summary>
    Private isBallsplit As Boolean = False
    ''' <summary>
    ''' Per-tick speeds of the mini-balls. They return to these start values after each merge or
    ''' reset, and the merge maps their magnitudes (4, 2 or 3, 5 or 2) back to a ball speed of 6.
    ''' </summary>
    Private mb1SpeedX As Integer = 4
    Private mb1SpeedY As Integer = 4
    Private mb2SpeedX As Integer = 2
    Private mb2SpeedY As Integer = -3
    Private mb3SpeedX As Integer = -5
    Private mb3SpeedY As Integer = -2
    ''' <summary>
    ''' Number of the mini-ball that survives once the other two are out: 1, 2 or 3. It is 0 when no
    ''' merge is due, and the merge sets it back to 0.
    ''' </summary>
    Private allGone As Integer = 0
    ''' <summary>
    ''' True while that mini-ball is in play. Any two of these being False triggers the merge, which
    ''' sets all three back to True.
    ''' </summary>
    Private isMb1in As Boolean = True
    Private isMb2in As Boolean = True
    Private isMb3in As Boolean = True
    ''' <summary>
    ''' Location of the surviving mini-ball, where Ball reappears after a merge.
    ''' </summary>
    Dim lastBall As Point
    ''' <summary>
    ''' Times player 1's stretch of PlayerBlock1; P2stretchWatch times player 2's stretch of
    ''' PlayerBlock2. The effect ends when the Seconds part reaches 20.
    ''' </summary>
    Dim P1stretchWatch As Stopwatch
    Dim P2stretchWatch As Stopwatch
    ''' <summary>
    ''' True while player 1's stretch runs; isP2SwStarted does the same for player 2. It blocks a
    ''' second stretch, and isP2SwStarted also selects the 556 clamp for a still PlayerBlock2.
    ''' </summary>
    Private isP1SwStarted As Boolean = False
    Private isP2SwStarted As Boolean = False
    ''' <summary>
    ''' Times player 1's shrink of PlayerBlock2; P2shortWatch times player 2's shrink of
    ''' PlayerBlock1. Each shrink ends at 20 seconds.
    ''' </summary>
    Dim P1shortWatch As Stopwatch
    Dim P2shortWatch As Stopwatch
    ''' <summary>
    ''' True while player 1's shrink of PlayerBlock2 runs. It blocks a second shrink and selects the
    ''' 675 clamp for a still PlayerBlock2.
    ''' </summary>
    Private isP1ShwStarted As Boolean = False
    Private isP2ShwStarted As Boolean = False
    ''' <summary>
    ''' True while glue is active. A ball that touches a block then sticks to it instead of only
    ''' bouncing.
    ''' </summary>
    Private isGlue As Boolean = False
    ''' <summary>
    ''' True while the main ball is stuck to PlayerBlock1; isP2Glued does the same for PlayerBlock2.
    ''' It stops the ball's own movement, and the block then carries the ball.
    ''' </summary>
    Private isP1Glued As Boolean = False
    Private isP2Glued As Boolean = False
    ''' <summary>
    ''' Per-block glue flags for each mini-ball, used the same way as isP1Glued and isP2Glued.
    ''' </summary>
    Private isP1Mb1Glued As Boolean = False
    Private isP1Mb2Glued As Boolean = False
    Private isP1Mb3Glued As Boolean = False
    Private isP2Mb1Glued As Boolean = False
    Private isP2Mb2Glued As Boolean = False
    Private isP2Mb3Glued As Boolean = False
    ''' <summary>
    ''' Horizontal offset of the glued main ball from its block's left edge; howFar1 to howFar3 do
    ''' the same for the mini-balls. It is recorded once per catch and cleared when nothing is
    ''' glued, so 0 means not yet recorded.
    ''' </summary>
    Private howFar As Integer
    Private howFar1 As Integer
    Private howFar2 As Integer
    Private howFar3 As Integer
    ''' <summary>
    ''' Times the glue effect, which ends at 30 seconds.
    ''' </summary>
    Dim GlueWatch As Stopwatch
    Dim theGlue As PictureBox

    ''' <summary>
    ''' Timer1_Tick uses the stopwatches, upgradeBox, the missiles and the mini-balls on every tick,
    ''' so all of them must be created before Timer1 is enabled.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Form1_Load has no Handles clause, so this AddHandler is what makes it run when the form
        ' loads.
        AddHandler Load, AddressOf Form1_Load
    End Sub

    ''' <summary>
    ''' None of the PictureBoxes created here is added to Controls yet. CreateUpgrade, the upgrade
    ''' activations and the missile code add them when they come into play.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        p_Random = New Random()
        stopWatch = New Stopwatch()
        stopWatch.Start()
        upgradeBox = New PictureBox()
        P1Missile = New PictureBox()
        P2Missile = New PictureBox()
        miniBall1 = New PictureBox()
        miniBall2 = New PictureBox()
        miniBall3 = New PictureBox()
        P1stretchWatch = New Stopwatch()
        P2stretchWatch = New Stopwatch()
        P1shortWatch = New Stopwatch()
        P2shortWatch = New Stopwatch()
        GlueWatch = New Stopwatch()
        Timer1.Enabled = True
    End Sub
    
    ''' <summary>
    ''' The order of steps matters. Block hits are tested before the ball moves, misses after it
    ''' moves, and block movement after that, so a glued ball follows its block in the same tick.
    ''' The slot images are redrawn last, from the queue values changed earlier in the tick or by
    ''' key events.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        
        'Debugging strings
        Label3.Text = "isP1Glued: " & isP1Glued.ToString
        Label4.Text = "isP2Glued: " & isP2Glued.ToString
        Label5.Text = "P1shortWatch: " & P1shortWatch.Elapsed.ToString
        Label6.Text = "P2shortWatch: " & P2shortWatch.Elapsed.ToString
        Label7.Text = "isP1KeyDown: " & isP1KeyDown.ToString
        Label8.Text = "isP2KeyDown: " & isP2KeyDown.ToString
        Label10.Text = "P1pbsArechanged: " & P1pbsArechanged.ToString
        Label11.Text = "P2pbsArechanged: " & P2pbsArechanged.ToString
        Label9.Text = theUpgrade.ToString
        Label12.Text = "P1B: " & P1beforeUpgrade.ToString
        Label13.Text = "P2B: " & P2beforeUpgrade.ToString
        ' Block hits are tested before the ball moves, so a reversed SpeedY takes effect in this
        ' tick's step.
        CheckCollisions()
        Label1.Text = "Lives: " + PlayerOneLives.ToString
        Label2.Text = "Lives: " + PlayerTwoLives.ToString
        'Updates lives labels

        If isBallsplit = True Then
            ' The three tests run in order, and the last one that matches wins. While two or more
            ' mini-balls are still in play, allGone stays 0 and no merge happens.
            If isMb1in = False And isMb2in = False Then
                allGone = 3
                lastBall = miniBall3.Location
            End If
            If isMb2in = False And isMb3in = False Then
                allGone = 1
                lastBall = miniBall1.Location
            End If
            If isMb1in = False And isMb3in = False Then
                allGone = 2
                lastBall = miniBall2.Location
            End If
            ' Merge onto miniBall1. Ball comes back at its location, glue ends, colours return to
            ' blue, and the mini-ball's direction signs carry over at ball speed. Example:
            ' miniBall1 moving at (-4, 4) gives SpeedX -6 and SpeedY 6.
            If allGone = 1 Then
                isMb1in = True
                isMb2in = True
                isMb3in = True
                Ball.Visible = True
                Ball.Location = lastBall
                ' The split removed Ball from Controls, so it must be added again to be drawn.
                Me.Controls.Add(Ball)
                ' Only the survivor is removed here; the other two were removed when they left the
                ' field.
                Me.Controls.Remove(miniBall1)
                isBallsplit = False
                ' Any glue is cancelled on a merge, so no ball is left stuck to a block.
                isGlue = False
                isP1Glued = False
                isP2Glued = False
                isP1Mb1Glued = False
                isP1Mb2Glued = False
                isP1Mb3Glued = False
                isP2Mb1Glued = False
                isP2Mb2Glued = False
                isP2Mb3Glued = False
                Ball.BackColor = Color.Blue
                miniBall1.BackColor = Color.Blue
                miniBall2.BackColor = Color.Blue
                miniBall3.BackColor = Color.Blue
                If mb1SpeedX = 4 Then
                    SpeedX = 6
                ElseIf mb1SpeedX = -4 Then
                    SpeedX = -6
                End If
                If mb1SpeedY = 4 Then
                    SpeedY = 6
                ElseIf mb1SpeedY = -4 Then
                    SpeedY = -6
                End If
                ' The start speeds are restored so the next split begins with the same three
                ' directions.
                mb1SpeedX = 4
                mb1SpeedY = 4
                mb2SpeedX = 2
                mb2SpeedY = -3
                mb3SpeedX = -5
                mb3SpeedY = -2
                allGone = 0
            End If
            ' Merge onto miniBall2. Its speeds 2 and 3 both map to 6, so (2, -3) becomes (6, -6)
            ' and (-2, 3) becomes (-6, 6).
            If allGone = 2 Then
                isMb1in = True
                isMb2in = True
                isMb3in = True
                Ball.Visible = True
                Ball.Location = lastBall
                Me.Controls.Add(Ball)
                Me.Controls.Remove(miniBall2)
                isBallsplit = False
                isGlue = False
                isP1Glued = False
                isP2Glued = False
                isP1Mb1Glued = False
                isP1Mb2Glued = False
                isP1Mb3Glued = False
                isP2Mb1Glued = False
                isP2Mb2Glued = False
                isP2Mb3Glued = False
                Ball.BackColor = Color.Blue
                miniBall1.BackColor = Color.Blue
                miniBall2.BackColor = Color.Blue
                miniBall3.BackColor = Color.Blue
                If mb2SpeedX = 2 Then
                    SpeedX = 6
                ElseIf mb2SpeedX = -2 Then
                    SpeedX = -6
                End If
                If mb2SpeedY = 3 Then
                    SpeedY = 6
                ElseIf mb2SpeedY = -3 Then
                    SpeedY = -6
                End If
                mb1SpeedX = 4
                mb1SpeedY = 4
                mb2SpeedX = 2
                mb2SpeedY = -3
                mb3SpeedX = -5
                mb3SpeedY = -2
                allGone = 0
            End If
            ' Merge onto miniBall3. Its speeds 5 and 2 both map to 6, so its start value (-5, -2)
            ' becomes (-6, -6).
            If allGone = 3 Then
                isMb1in = True
                isMb2in = True
                isMb3in = True
                Ball.Visible = True
                Ball.Location = lastBall
                Me.Controls.Add(Ball)
                Me.Controls.Remove(miniBall3)
                isBallsplit = False
                isGlue = False
                isP1Glued = False
                isP2Glued = False
                isP1Mb1Glued = False
                isP1Mb2Glued = False
                isP1Mb3Glued = False
                isP2Mb1Glued = False
                isP2Mb2Glued = False
                isP2Mb3Glued = False
                Ball.BackColor = Color.Blue
                miniBall1.BackColor = Color.Blue
                miniBall2.BackColor = Color.Blue
                miniBall3.BackColor = Color.Blue
                If mb3SpeedX = 5 Then
                    SpeedX = 6
                ElseIf mb3SpeedX = -5 Then
                    SpeedX = -6
                End If
                If mb3SpeedY = 2 Then
                    SpeedY = 6
                ElseIf mb3SpeedY = -2 Then
                    SpeedY = -6
                End If
                mb1SpeedX = 4
                mb1SpeedY = 4
                mb2SpeedX = 2
                mb2SpeedY = -3
                mb3SpeedX = -5
                mb3SpeedY = -2
                allGone = 0
            End If
        End If

        'Updates the ball location
        If isBallsplit = False Then
            ' BallX and BallY write Ball.Left and Ball.Top directly. A glued ball stays still here
            ' and moves only with its block further down.
            If isP1Glued = False And isP2Glued = False Then
                BallX += SpeedX
            End If
        End If
        If isBallsplit = False Then
            If isP1Glued = False And isP2Glued = False Then
                BallY += SpeedY
            End If
        End If
        If isBallsplit = False Then
            If isP1Glued = False And isP2Glued = False Then

                'Checks and updates if the ball is about to hit a wall
                If BallX < 3 Then
                    ' Bounce off the left edge at x = 3. Example: a ball at x = 1 moving at -6 is
                    ' put back at 3 and now moves at +6.
                    BallX = 3
                    SpeedX = -SpeedX
                End If
                ' The surface control acts as the right wall, and the ball is placed flush against
                ' its left side. Example: surface.Left 700 and a 20-wide ball put BallX at 680.
                If Ball.Bounds().IntersectsWith(surface.Bounds()) Then
                    BallX = surface.Left - Ball.Width
                    SpeedX = -SpeedX
                End If
                ' The ball is held at y = 1 here. The top-miss test further down fires for any
                ' BallY below 5, so reaching the top still ends the point against player 2.
                If BallY < 1 Then
                    BallY = 1
                    SpeedY = -SpeedY
                End If
            End If
        End If

        If isBallsplit = True Then

            'Updates the location of the miniballs
            If isP1Mb1Glued = False And isP2Mb1Glued = False And isMb1in = True Then
                ' Each mini-ball moves only while it is in play and not glued to either block.
                miniBall1.Left += mb1SpeedX
                miniBall1.Top += mb1SpeedY
            End If
            If isP1Mb2Glued = False And isP2Mb2Glued = False And isMb2in = True Then
                miniBall2.Left += mb2SpeedX
                miniBall2.Top += mb2SpeedY
            End If
            If isP1Mb3Glued = False And isP2Mb3Glued = False And isMb3in = True Then
                miniBall3.Left += mb3SpeedX
                miniBall3.Top += mb3SpeedY
            End If

            'Checks and updates if the miniballs are about to hit a wall
            If miniBall1.Left < 3 Then
                ' The same left-wall bounce at x = 3 as for the main ball, applied to each
                ' mini-ball.
                miniBall1.Left = 3
                mb1SpeedX = -mb1SpeedX
            End If
            If miniBall2.Left < 3 Then
                miniBall2.Left = 3
                mb2SpeedX = -mb2SpeedX
            End If
            If miniBall3.Left < 3 Then
                miniBall3.Left = 3
                mb3SpeedX = -mb3SpeedX
            End If
            ' The same right-wall bounce at the surface control, applied to each mini-ball.
            If miniBall1.Bounds().IntersectsWith(surface.Bounds()) Then
                miniBall1.Left = surface.Left - miniBall1.Width
                mb1SpeedX = -mb1SpeedX
            End If
            If miniBall2.Bounds().IntersectsWith(surface.Bounds()) Then
                miniBall2.Left = surface.Left - miniBall1.Width
                mb2SpeedX = -mb2SpeedX
            End If
            If miniBall3.Bounds().IntersectsWith(surface.Bounds()) Then
                miniBall3.Left = surface.Left - miniBall1.Width
                mb3SpeedX = -mb3SpeedX
            End If

            'Checks and updates if the miniballs are about to hit a playerblock
            If isGlue = False Then
                ' Without glue, a mini-ball touching either block only reverses its vertical
                ' speed.
                If miniBall1.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                    mb1SpeedY = -mb1SpeedY
                End If
                If miniBall2.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                    mb2SpeedY = -mb2SpeedY
                End If
                If miniBall3.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                    mb3SpeedY = -mb3SpeedY
                End If
                If miniBall1.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                    mb1SpeedY = -mb1SpeedY
                End If
                If miniBall2.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                    mb2SpeedY = -mb2SpeedY
                End If
                If miniBall3.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                    mb3SpeedY = -mb3SpeedY
                End If
            ElseIf isGlue = True Then
                ' With glue, a mini-ball touching a block reverses its vertical speed and is
                ' lifted 1 pixel clear of the block so it no longer overlaps, then sticks. Its
                ' offset from the block's left edge is stored once for the block movement code.
                ' Example: PlayerBlock1 top 717 and a 10-high mini-ball give a top of 706.
                If miniBall1.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                    mb1SpeedY = -mb1SpeedY
                    miniBall1.Location = New Point(miniBall1.Left, PlayerBlock1.Top - miniBall1.Height - 1)
                    isP1Mb1Glued = True
                    If howFar1 = 0 Then
                        howFar1 = miniBall1.Left - PlayerBlock1.Left
                    End If
                End If
                If miniBall2.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                    mb2SpeedY = -mb2SpeedY
                    miniBall2.Location = New Point(miniBall2.Left, PlayerBlock1.Top - miniBall2.Height - 1)
                    isP1Mb2Glued = True
                    If howFar2 = 0 Then
                        howFar2 = miniBall2.Left - PlayerBlock1.Left
                    End If
                End If
                If miniBall3.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                    mb3SpeedY = -mb3SpeedY
                    miniBall3.Location = New Point(miniBall3.Left, PlayerBlock1.Top - miniBall3.Height - 1)
                    isP1Mb3Glued = True
                    If howFar3 = 0 Then
                        howFar3 = miniBall3.Left - PlayerBlock1.Left
                    End If
                End If
                ' Mini-balls stuck to PlayerBlock2 sit 1 pixel below it. Example: block top 63 and
                ' height 14 put the mini-ball's top at 78.
                If miniBall1.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                    mb1SpeedY = -mb1SpeedY
                    isP2Mb1Glued = True
                    miniBall1.Location = New Point(miniBall1.Left, PlayerBlock2.Top + PlayerBlock2.Height + 1)
                    If howFar1 = 0 Then
                        howFar1 = miniBall1.Left - PlayerBlock2.Left
                    End If
                End If
                If miniBall2.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                    mb2SpeedY = -mb2SpeedY
                    miniBall2.Location = New Point(miniBall2.Left, PlayerBlock2.Top + PlayerBlock2.Height + 1)
                    isP2Mb2Glued = True
                    If howFar2 = 0 Then
                        howFar2 = miniBall2.Left - PlayerBlock2.Left
                    End If
                End If
                If miniBall3.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                    mb3SpeedY = -mb3SpeedY
                    miniBall3.Location = New Point(miniBall3.Left, PlayerBlock2.Top + PlayerBlock2.Height + 1)
                    isP2Mb3Glued = True
                    If howFar3 = 0 Then
                        howFar3 = miniBall3.Left - PlayerBlock2.Left
                    End If
                End If
            End If

            'Player lives updates according to location of miniballs
            If miniBall1.Top + miniBall1.Height > Me.Height - 5 Then
                ' A mini-ball past the bottom costs player 1 a life. It is taken out of play and
                ' parked at (769, 329), so this test does not fire for it again on the next tick.
                isMb1in = False
                miniBall1.Visible = False
                Me.Controls.Remove(miniBall1)
                Update1Lives()
                miniBall1.Location = New Point(769, 329)
                ' Player 1 has no lives left, so everything returns to the start layout, the timer
                ' stays off and player 2 is announced.
                If PlayerOneLives < 1 Then
                    Timer1.Enabled = False
                    player1U1 = 0
                    player1U2 = 0
                    player1U3 = 0
                    player2U1 = 0
                    player2U2 = 0
                    player2U3 = 0
                    isBallsplit = False
                    isGlue = False
                    p1direction = 3
                    p2direction = 3
                    BallX = 346
                    BallY = 666
                    SpeedX = 6
                    SpeedY = -6
                    isGlue = False
                    isP1Glued = False
                    isP2Glued = False
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                    Ball.BackColor = Color.Blue
                    miniBall1.BackColor = Color.Blue
                    miniBall2.BackColor = Color.Blue
                    miniBall3.BackColor = Color.Blue
                    PlayerBlock1.Location = New Point(296, 717)
                    PlayerBlock1.Size = New Size(125, 14)
                    PlayerBlock2.Location = New Point(296, 63)
                    PlayerBlock2.Size = New Size(125, 14)
                    ' The timer is already off. The message box is modal, so no tick runs while it
                    ' is shown.
                    Timer1.Enabled = False
                    MsgBox("Player 2 is the winner!", vbOKOnly, "Winner")
                    Label1.Text = "Lives: " + CStr(PlayerOneLives)
                    Label2.Text = "Lives: " + CStr(PlayerTwoLives)
                End If
            End If
            ' Same handling for miniBall2, which is parked at (809, 329).
            If miniBall2.Top + miniBall2.Height > Me.Height - 5 Then
                isMb2in = False
                miniBall2.Visible = False
                Me.Controls.Remove(miniBall2)
                Update1Lives()
                miniBall2.Location = New Point(809, 329)
                If PlayerOneLives < 1 Then
                    Timer1.Enabled = False
                    player1U1 = 0
                    player1U2 = 0
                    player1U3 = 0
                    player2U1 = 0
                    player2U2 = 0
                    player2U3 = 0
                    isBallsplit = False
                    isGlue = False
                    p1direction = 3
                    p2direction = 3
                    BallX = 346
                    BallY = 666
                    SpeedX = 6
                    SpeedY = -6
                    isGlue = False
                    isP1Glued = False
                    isP2Glued = False
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                    Ball.BackColor = Color.Blue
                    miniBall1.BackColor = Color.Blue
                    miniBall2.BackColor = Color.Blue
                    miniBall3.BackColor = Color.Blue
                    PlayerBlock1.Location = New Point(296, 717)
                    PlayerBlock1.Size = New Size(125, 14)
                    PlayerBlock2.Location = New Point(296, 63)
                    PlayerBlock2.Size = New Size(125, 14)
                    Timer1.Enabled = False
                    MsgBox("Player 2 is the winner!", vbOKOnly, "Winner")
                    Label1.Text = "Lives: " + CStr(PlayerOneLives)
                    Label2.Text = "Lives: " + CStr(PlayerTwoLives)
                End If
            End If
            ' Same handling for miniBall3, which is parked at (851, 329).
            If miniBall3.Top + miniBall3.Height > Me.Height - 5 Then
                isMb3in = False
                miniBall3.Visible = False
                Me.Controls.Remove(miniBall3)
                Update1Lives()
                miniBall3.Location = New Point(851, 329)
                If PlayerOneLives < 1 Then
                    Timer1.Enabled = False
                    player1U1 = 0
                    player1U2 = 0
                    player1U3 = 0
                    player2U1 = 0
                    player2U2 = 0
                    player2U3 = 0
                    isBallsplit = False
                    isGlue = False
                    p1direction = 3
                    p2direction = 3
                    BallX = 346
                    BallY = 666
                    SpeedX = 6
                    SpeedY = -6
                    isGlue = False
                    isP1Glued = False
                    isP2Glued = False
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                    Ball.BackColor = Color.Blue
                    miniBall1.BackColor = Color.Blue
                    miniBall2.BackColor = Color.Blue
                    miniBall3.BackColor = Color.Blue
                    PlayerBlock1.Location = New Point(296, 717)
                    PlayerBlock1.Size = New Size(125, 14)
                    PlayerBlock2.Location = New Point(296, 63)
                    PlayerBlock2.Size = New Size(125, 14)
                    Timer1.Enabled = False
                    MsgBox("Player 2 is the winner!", vbOKOnly, "Winner")
                    Label1.Text = "Lives: " + CStr(PlayerOneLives)
                    Label2.Text = "Lives: " + CStr(PlayerTwoLives)
                End If
            End If
            ' A mini-ball above the top edge costs player 2 a life, with the same parking and
            ' game-over handling as the bottom-edge tests.
            If miniBall1.Top < 0 Then
                isMb1in = False
                miniBall1.Visible = False
                Me.Controls.Remove(miniBall1)
                Update2Lives()
                miniBall1.Location = New Point(769, 329)
                If PlayerTwoLives < 1 Then
                    player1U1 = 0
                    player1U2 = 0
                    player1U3 = 0
                    player2U1 = 0
                    player2U2 = 0
                    player2U3 = 0
                    isBallsplit = False
                    isGlue = False
                    p1direction = 3
                    p2direction = 3
                    BallX = 346
                    BallY = 666
                    SpeedX = 6
                    SpeedY = -6
                    isGlue = False
                    isP1Glued = False
                    isP2Glued = False
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                    Ball.BackColor = Color.Blue
                    miniBall1.BackColor = Color.Blue
                    miniBall2.BackColor = Color.Blue
                    miniBall3.BackColor = Color.Blue
                    PlayerBlock1.Location = New Point(296, 717)
                    PlayerBlock1.Size = New Size(125, 14)
                    PlayerBlock2.Location = New Point(296, 63)
                    PlayerBlock2.Size = New Size(125, 14)
                    Timer1.Enabled = False
                    MsgBox("Player 1 is the winner!", vbOKOnly, "Winner")
                    Label1.Text = "Lives: " + CStr(PlayerOneLives)
                    Label2.Text = "Lives: " + CStr(PlayerTwoLives)
                End If
            End If
            If miniBall2.Top < 0 Then
                isMb2in = False
                miniBall2.Visible = False
                Me.Controls.Remove(miniBall2)
                Update2Lives()
                miniBall2.Location = New Point(809, 329)
                If PlayerTwoLives < 1 Then
                    player1U1 = 0
                    player1U2 = 0
                    player1U3 = 0
                    player2U1 = 0
                    player2U2 = 0
                    player2U3 = 0
                    isBallsplit = False
                    isGlue = False
                    p1direction = 3
                    p2direction = 3
                    BallX = 346
                    BallY = 666
                    SpeedX = 6
                    SpeedY = -6
                    isGlue = False
                    isP1Glued = False
                    isP2Glued = False
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                    Ball.BackColor = Color.Blue
                    miniBall1.BackColor = Color.Blue
                    miniBall2.BackColor = Color.Blue
                    miniBall3.BackColor = Color.Blue
                    PlayerBlock1.Location = New Point(296, 717)
                    PlayerBlock1.Size = New Size(125, 14)
                    PlayerBlock2.Location = New Point(296, 63)
                    PlayerBlock2.Size = New Size(125, 14)
                    Timer1.Enabled = False
                    MsgBox("Player 1 is the winner!", vbOKOnly, "Winner")
                    Label1.Text = "Lives: " + CStr(PlayerOneLives)
                    Label2.Text = "Lives: " + CStr(PlayerTwoLives)
                End If
            End If
            If miniBall3.Top < 0 Then
                isMb3in = False
                miniBall3.Visible = False
                Me.Controls.Remove(miniBall3)
                Update2Lives()
                miniBall3.Location = New Point(851, 329)
                If PlayerTwoLives < 1 Then
                    player1U1 = 0
                    player1U2 = 0
                    player1U3 = 0
                    player2U1 = 0
                    player2U2 = 0
                    player2U3 = 0
                    isBallsplit = False
                    isGlue = False
                    p1direction = 3
                    p2direction = 3
                    BallX = 346
                    BallY = 666
                    SpeedX = 6
                    SpeedY = -6
                    isGlue = False
                    isP1Glued = False
                    isP2Glued = False
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                    Ball.BackColor = Color.Blue
                    miniBall1.BackColor = Color.Blue
                    miniBall2.BackColor = Color.Blue
                    miniBall3.BackColor = Color.Blue
                    PlayerBlock1.Location = New Point(296, 717)
                    PlayerBlock1.Size = New Size(125, 14)
                    PlayerBlock2.Location = New Point(296, 63)
                    PlayerBlock2.Size = New Size(125, 14)
                    Timer1.Enabled = False
                    MsgBox("Player 1 is the winner!", vbOKOnly, "Winner")
                    Label1.Text = "Lives: " + CStr(PlayerOneLives)
                    Label2.Text = "Lives: " + CStr(PlayerTwoLives)
                End If
            End If
        End If

        ' The main ball passing the bottom edge costs player 1 a life and resets the point. Both
        ' queues are emptied, glue and timed effects end, both blocks return to 125 wide at their
        ' start positions, and the ball is put at (346, 666) moving at (6, -6).
        If BallY + Ball.Height > Me.Height - 5 Then

            'Updates lives
            player1U1 = 0
            player1U2 = 0
            player1U3 = 0
            player2U1 = 0
            player2U2 = 0
            player2U3 = 0
            ' The timer is turned off before the modal message so no tick runs meanwhile. It is
            ' turned on again only when player 1 still has a life, so a game over leaves the game
            ' stopped.
            Timer1.Enabled = False
            isBallsplit = False
            isGlue = False
            Update1Lives()
            p1direction = 3
            p2direction = 3
            BallX = 346
            BallY = 666
            SpeedX = 6
            SpeedY = -6
            isGlue = False
            isP1Glued = False
            isP2Glued = False
            isP1Mb1Glued = False
            isP1Mb2Glued = False
            isP1Mb3Glued = False
            isP2Mb1Glued = False
            isP2Mb2Glued = False
            isP2Mb3Glued = False
            Ball.BackColor = Color.Blue
            miniBall1.BackColor = Color.Blue
            miniBall2.BackColor = Color.Blue
            miniBall3.BackColor = Color.Blue
            PlayerBlock1.Location = New Point(296, 717)
            PlayerBlock1.Size = New Size(125, 14)
            PlayerBlock2.Location = New Point(296, 63)
            PlayerBlock2.Size = New Size(125, 14)
            ' Stopping the watches freezes their elapsed time. The next stretch or shrink calls
            ' Reset before Start.
            P1stretchWatch.Stop()
            P2stretchWatch.Stop()
            P1shortWatch.Stop()
            P2shortWatch.Stop()
            isP1ShwStarted = False
            isP2ShwStarted = False
            isP1SwStarted = False
            isP2SwStarted = False
            If PlayerOneLives < 1 Then
                MsgBox("Player 2 is the winner!", vbOKOnly, "Winner")
                Label1.Text = "Lives: " + CStr(PlayerOneLives)
                Label2.Text = "Lives: " + CStr(PlayerTwoLives)
            Else
                MsgBox("Player 1, you missed!", vbOKOnly, "You missed")
                Timer1.Enabled = True
            End If
        End If

        ' A ball above y = 5 costs player 2 a life, with the same reset as the bottom miss.
        If BallY < 5 Then

            'Updates lives
            player1U1 = 0
            player1U2 = 0
            player1U3 = 0
            player2U1 = 0
            player2U2 = 0
            player2U3 = 0
            Timer1.Enabled = False
            isBallsplit = False
            isGlue = False
            Update2Lives()
            p1direction = 3
            p2direction = 3
            BallX = 346
            BallY = 666
            SpeedX = 6
            SpeedY = -6
            isGlue = False
            isP1Glued = False
            isP2Glued = False
            isP1Mb1Glued = False
            isP1Mb2Glued = False
            isP1Mb3Glued = False
            isP2Mb1Glued = False
            isP2Mb2Glued = False
            isP2Mb3Glued = False
            Ball.BackColor = Color.Blue
            miniBall1.BackColor = Color.Blue
            miniBall2.BackColor = Color.Blue
            miniBall3.BackColor = Color.Blue
            PlayerBlock1.Location = New Point(296, 717)
            PlayerBlock1.Size = New Size(125, 14)
            PlayerBlock2.Location = New Point(296, 63)
            PlayerBlock2.Size = New Size(125, 14)
            P1stretchWatch.Stop()
            P2stretchWatch.Stop()
            P1shortWatch.Stop()
            P2shortWatch.Stop()
            isP1ShwStarted = False
            isP2ShwStarted = False
            isP1SwStarted = False
            isP2SwStarted = False
            If PlayerTwoLives < 1 Then
                MsgBox("Player 1 is the winner!", vbOKOnly, "Winner")
                Label1.Text = "Lives: " + CStr(PlayerOneLives)
                Label2.Text = "Lives: " + CStr(PlayerTwoLives)
            Else
                MsgBox("Player 2, you missed!", vbOKOnly, "You missed")
                Timer1.Enabled = True
            End If
        End If

        'Moves the upgrade object
        If locationSet = 2 Then
            ' Side 1 moves the box down by Upgd1Speed each tick, and side 2 moves it up by
            ' Upgd2Speed.
            If whichSide = 1 Then
                upgradeBox.Top += Upgd1Speed
                upgradeBox.Left = upgradeBox.Left
            End If
            If whichSide = 2 Then
                upgradeBox.Top += Upgd2Speed
                upgradeBox.Left = upgradeBox.Left
            End If

            'If upgrade object touch playerblock, update the player's Upgrades.
            If upgradeBox.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                ' PlayerBlock1 catches the box. The box leaves play, whichSide and whichUpgrade
                ' return to 0 so the next spawn rolls afresh, and the code joins player 1's queue.
                locationSet = 1
                whichUpgrade = 0
                whichSide = 0
                ' The code is remembered so CreateUpgrade will not roll it again for either player
                ' on the next spawn.
                P1beforeUpgrade = theUpgrade
                Me.Controls.Remove(upgradeBox)
                upgradeBox.Visible = False
                ' The new code goes in front: (3, 0, 0) catching 5 becomes (5, 3, 0), and (5, 3,
                ' 0) catching 1 becomes (1, 5, 3). With all three slots full, the code is dropped.
                ' The tests read the slot images, which show the queue as it stood at the end of
                ' the previous tick.
                If IsNothing(p1Upgrade1.Image) Then
                    player1U1 = theUpgrade
                ElseIf Not IsNothing(p1Upgrade1.Image) And IsNothing(p1Upgrade2.Image) Then
                    player1U2 = player1U1
                    player1U1 = theUpgrade
                ElseIf Not IsNothing(p1Upgrade1.Image) And Not IsNothing(p1Upgrade2.Image) And IsNothing(p1Upgrade3.Image) Then
                    player1U3 = player1U2
                    player1U2 = player1U1
                    player1U1 = theUpgrade
                ElseIf Not IsNothing(p1Upgrade1.Image) And Not IsNothing(p1Upgrade2.Image) And Not IsNothing(p1Upgrade3.Image) Then
                End If
            End If
            ' A box past y = 780 has left the field at the bottom without being caught.
            If upgradeBox.Location.Y > 780 Then
                locationSet = 1
                whichUpgrade = 0
                whichSide = 0
                Me.Controls.Remove(upgradeBox)
                upgradeBox.Visible = False
            End If
            ' PlayerBlock2 catches the box for player 2 in the same way.
            If upgradeBox.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                locationSet = 1
                whichUpgrade = 0
                whichSide = 0
                P2beforeUpgrade = theUpgrade
                Me.Controls.Remove(upgradeBox)
                upgradeBox.Visible = False
                If IsNothing(p2Upgrade1.Image) Then
                    player2U1 = theUpgrade
                ElseIf Not IsNothing(p2Upgrade1.Image) And IsNothing(p2Upgrade2.Image) Then
                    player2U2 = player2U1
                    player2U1 = theUpgrade
                ElseIf Not IsNothing(p2Upgrade1.Image) And Not IsNothing(p2Upgrade2.Image) And IsNothing(p2Upgrade3.Image) Then
                    player2U3 = player2U2
                    player2U2 = player2U1
                    player2U1 = theUpgrade
                ElseIf Not IsNothing(p2Upgrade1.Image) And Not IsNothing(p2Upgrade2.Image) And Not IsNothing(p2Upgrade3.Image) Then
                End If
            End If
        End If
        ' A box above y = 0 has left the field at the top.
        If upgradeBox.Location.Y < 0 Then
            locationSet = 1
            whichUpgrade = 0
            whichSide = 0
            Me.Controls.Remove(upgradeBox)
            upgradeBox.Visible = False
        End If

        'Makes player 1 missile object move
        If isP1Missilein = True Then
            ' Player 1's missile climbs 6 pixels per tick.
            P1Missile.Top -= 6
        End If

        'Checks for hits by player 1 missiles
        If PlayerBlock2.Bounds().IntersectsWith(P1Missile.Bounds()) Then
            ' Player 1's missile hits PlayerBlock2. Player 2 loses a life, both queues are emptied
            ' and glue ends. Unless that was the last life, the point restarts with blocks, ball
            ' and timed effects reset.
            player1U1 = 0
            player1U2 = 0
            player1U3 = 0
            player2U1 = 0
            player2U2 = 0
            player2U3 = 0
            isP1Missilein = False
            P1Missile.Visible = False
            Me.Controls.Remove(P1Missile)
            ' Parked off the field because the hit test runs every tick regardless of
            ' isP1Missilein; left in place, the missile would hit again.
            P1Missile.Location = New Point(-400, -400)
            Timer1.Enabled = False
            Update2Lives()
            isGlue = False
            isP1Glued = False
            isP2Glued = False
            isP1Mb1Glued = False
            isP1Mb2Glued = False
            isP1Mb3Glued = False
            isP2Mb1Glued = False
            isP2Mb2Glued = False
            isP2Mb3Glued = False
            Ball.BackColor = Color.Blue
            miniBall1.BackColor = Color.Blue
            miniBall2.BackColor = Color.Blue
            miniBall3.BackColor = Color.Blue
            p1direction = 3
            p2direction = 3
            SpeedX = 6
            SpeedY = -6
            ' On player 2's last life the timer stays off, which ends the game.
            If PlayerTwoLives < 1 Then
                MsgBox("Player 1 is the winner!", vbOKOnly, "Winner")
                Label1.Text = "Lives: " + CStr(PlayerOneLives)
                Label2.Text = "Lives: " + CStr(PlayerTwoLives)
            Else
                MsgBox("Player 2, you've been hit!", vbOKOnly, "You've been hit")
                Timer1.Enabled = True
                Ball.BackColor = Color.Blue
                PlayerBlock1.Location = New Point(296, 717)
                PlayerBlock1.Size = New Size(125, 14)
                PlayerBlock2.Location = New Point(296, 63)
                PlayerBlock2.Size = New Size(125, 14)
                P1stretchWatch.Stop()
                P2stretchWatch.Stop()
                P1shortWatch.Stop()
                P2shortWatch.Stop()
                isP1ShwStarted = False
                isP2ShwStarted = False
                isP1SwStarted = False
                isP2SwStarted = False
                BallX = 346
                BallY = 666
                P1Missile.Location = New Point(-400, -400)
                ' A running split is undone. Ball is re-added and shown, the mini-balls are
                ' removed, and their flags and speeds are set back for the next split.
                If isBallsplit = True Then
                    isBallsplit = False
                    Me.Controls.Add(Ball)
                    BallX = 346
                    BallY = 666
                    Me.Controls.Remove(miniBall1)
                    Me.Controls.Remove(miniBall2)
                    Me.Controls.Remove(miniBall3)
                    Ball.Visible = True
                    isMb1in = True
                    isMb2in = True
                    isMb3in = True
                    mb1SpeedX = 4
                    mb1SpeedY = 4
                    mb2SpeedX = 2
                    mb2SpeedY = -3
                    mb3SpeedX = -5
                    mb3SpeedY = -2
                End If
            End If
        End If

        'Make player 2 missile move
        If isP2Missilein = True Then
            ' Player 2's missile falls 6 pixels per tick.
            P2Missile.Top += 6
        End If

        'Checks for hits by player 2 missiles
        If PlayerBlock1.Bounds().IntersectsWith(P2Missile.Bounds()) Then
            ' Player 2's missile hits PlayerBlock1. This mirrors the hit above, with player 1
            ' losing the life.
            player1U1 = 0
            player1U2 = 0
            player1U3 = 0
            player2U1 = 0
            player2U2 = 0
            player2U3 = 0
            P2pbsArechanged = False
            isP2Missilein = False
            P2Missile.Visible = False
            Me.Controls.Remove(P2Missile)
            P2Missile.Location = New Point(-400, -400)
            Timer1.Enabled = False
            Update1Lives()
            isGlue = False
            isP1Glued = False
            isP2Glued = False
            isP1Mb1Glued = False
            isP1Mb2Glued = False
            isP1Mb3Glued = False
            isP2Mb1Glued = False
            isP2Mb2Glued = False
            isP2Mb3Glued = False
            Ball.BackColor = Color.Blue
            miniBall1.BackColor = Color.Blue
            miniBall2.BackColor = Color.Blue
            miniBall3.BackColor = Color.Blue
            p1direction = 3
            p2direction = 3
            SpeedX = 6
            SpeedY = -6
            If PlayerOneLives < 1 Then
                MsgBox("Player 2 is the winner!", vbOKOnly, "Winner")
                Label1.Text = "Lives: " + CStr(PlayerOneLives)
                Label2.Text = "Lives: " + CStr(PlayerTwoLives)
            Else
                MsgBox("Player 1, you've been hit!", vbOKOnly, "You've been hit")
                Timer1.Enabled = True
                Ball.BackColor = Color.Blue
                PlayerBlock1.Location = New Point(296, 717)
                PlayerBlock1.Size = New Size(125, 14)
                PlayerBlock2.Location = New Point(296, 63)
                PlayerBlock2.Size = New Size(125, 14)
                P1stretchWatch.Stop()
                P2stretchWatch.Stop()
                P1shortWatch.Stop()
                P2shortWatch.Stop()
                isP1ShwStarted = False
                isP2ShwStarted = False
                isP1SwStarted = False
                isP2SwStarted = False
                BallX = 346
                BallY = 666
                P2Missile.Location = New Point(-400, -400)
                If isBallsplit = True Then
                    isBallsplit = False
                    Me.Controls.Add(Ball)
                    BallX = 346
                    BallY = 666
                    Me.Controls.Remove(miniBall1)
                    Me.Controls.Remove(miniBall2)
                    Me.Controls.Remove(miniBall3)
                    Ball.Visible = True
                    isMb1in = True
                    isMb2in = True
                    isMb3in = True
                    mb1SpeedX = 4
                    mb1SpeedY = 4
                    mb2SpeedX = 2
                    mb2SpeedY = -3
                    mb3SpeedX = -5
                    mb3SpeedY = -2
                End If
            End If
        End If

        'Removes the missiles from field when too far
        If P1Missile.Location.Y < -64 Then
            ' A missile above y = -64 has left the field. Clearing its in-flight flag lets player
            ' 1 fire again.
            P1pbsArechanged = False
            isP1Missilein = False
            P1Missile.Visible = False
            Me.Controls.Remove(P1Missile)
        End If
        ' Player 2's missile below y = 784 leaves the field in the same way.
        If P2Missile.Location.Y > 784 Then
            P2pbsArechanged = False
            isP2Missilein = False
            P2Missile.Visible = False
            Me.Controls.Remove(P2Missile)
        End If


        ' Missiles that meet cancel each other. Both in-flight flags are cleared, so each player
        ' can fire again, and both are parked at (-400, -400), as after a hit.
        If P1Missile.Bounds().IntersectsWith(P2Missile.Bounds()) Then
            P1pbsArechanged = False
            isP1Missilein = False
            P1Missile.Visible = False
            Me.Controls.Remove(P1Missile)
            P1Missile.Location = New Point(-400, -400)
            P2pbsArechanged = False
            isP2Missilein = False
            P2Missile.Visible = False
            Me.Controls.Remove(P2Missile)
            P2Missile.Location = New Point(-400, -400)
        End If


        ' PlayerBlock1 moves 10 pixels per tick while a direction key is held. Any ball glued to
        ' it moves by the same 10 pixels, so the ball keeps its stored offset from the block's
        ' left edge.
        Select Case p1direction
            Case 1
                PlayerBlock1.Left -= 10
                ' Past the left wall, the block is put back at 0. Each glued ball is placed at its
                ' stored offset plus 10, because the -10 step just below still runs. Example:
                ' howFar 40 sets Ball.Left to 50, and BallX -= 10 leaves it at 40.
                If PlayerBlock1.Location.X < 0 Then
                    If isP1Glued = False Then
                        PlayerBlock1.Left = 0
                    ElseIf isP1Glued = True Then
                        PlayerBlock1.Left = 0
                        Ball.Left = PlayerBlock1.Left + howFar + 10
                    End If
                    If isP1Mb1Glued = True Then
                        PlayerBlock1.Left = 0
                        miniBall1.Left = PlayerBlock1.Left + howFar1 + 10
                    End If
                    If isP1Mb2Glued = True Then
                        PlayerBlock1.Left = 0
                        miniBall2.Left = PlayerBlock1.Left + howFar2 + 10
                    End If
                    If isP1Mb3Glued = True Then
                        PlayerBlock1.Left = 0
                        miniBall3.Left = PlayerBlock1.Left + howFar3 + 10
                    End If
                End If
                If isP1Glued = True Then        'according to which playerblock is glued, update the ball movement
                    BallX -= 10
                End If
                If isP1Mb1Glued = True Then
                    miniBall1.Left -= 10
                End If
                If isP1Mb2Glued = True Then
                    miniBall2.Left -= 10
                End If
                If isP1Mb3Glued = True Then
                    miniBall3.Left -= 10
                End If
            Case 2
                PlayerBlock1.Left += 10
                ' Against the surface, the block is placed flush on its left. Glued balls get
                ' their offset minus 10 to cancel the +10 step below. Example: surface.Left 700
                ' and a 125-wide block give Left 575; with howFar 40 the ball is set to 605 and
                ' ends at 615.
                If PlayerBlock1.Bounds().IntersectsWith(surface.Bounds()) Then
                    If isP1Glued = False Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                    ElseIf isP1Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        Ball.Left = PlayerBlock1.Left + howFar - 10
                    End If
                    If isP1Mb1Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        miniBall1.Left = PlayerBlock1.Left + howFar1 - 10
                    End If
                    If isP1Mb2Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        miniBall2.Left = PlayerBlock1.Left + howFar2 - 10
                    End If
                    If isP1Mb3Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        miniBall3.Left = PlayerBlock1.Left + howFar3 - 10
                    End If
                End If
                If isP1Glued = True Then
                    BallX += 10
                End If
                If isP1Mb1Glued = True Then
                    miniBall1.Left += 10
                End If
                If isP1Mb2Glued = True Then
                    miniBall2.Left += 10
                End If
                If isP1Mb3Glued = True Then
                    miniBall3.Left += 10
                End If
            Case 3
                ' A still block is clamped too, because a stretch moves its Left 29 pixels left
                ' and widens it, which can push it past either wall. Example: stretching at Left
                ' 10 gives -19, which is clamped back to 0. No step follows here, so glued balls
                ' are placed at their plain offset.
                PlayerBlock1.Location = PlayerBlock1.Location
                If PlayerBlock1.Location.X < 0 Then
                    If isP1Glued = False Then
                        PlayerBlock1.Left = 0
                    ElseIf isP1Glued = True Then
                        PlayerBlock1.Left = 0
                        Ball.Left = PlayerBlock1.Left + howFar
                    End If
                    If isP1Mb1Glued = True Then
                        PlayerBlock1.Left = 0
                        miniBall1.Left = PlayerBlock1.Left + howFar1
                    End If
                    If isP1Mb2Glued = True Then
                        PlayerBlock1.Left = 0
                        miniBall2.Left = PlayerBlock1.Left + howFar2
                    End If
                    If isP1Mb3Glued = True Then
                        PlayerBlock1.Left = 0
                        miniBall3.Left = PlayerBlock1.Left + howFar3
                    End If
                End If
                If PlayerBlock1.Bounds().IntersectsWith(surface.Bounds()) Then
                    If isP1Glued = False Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                    ElseIf isP1Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        Ball.Left = PlayerBlock1.Left + howFar
                    End If
                    If isP1Mb1Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        miniBall1.Left = PlayerBlock1.Left + howFar1
                    End If
                    If isP1Mb2Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        miniBall2.Left = PlayerBlock1.Left + howFar2
                    End If
                    If isP1Mb3Glued = True Then
                        PlayerBlock1.Left = surface.Left - PlayerBlock1.Width
                        miniBall3.Left = PlayerBlock1.Left + howFar3
                    End If
                End If
                If isP1Glued = True Then
                    Ball.Location = Ball.Location
                End If
                If isP1Mb1Glued = True Then
                    miniBall1.Location = miniBall1.Location
                End If
                If isP1Mb2Glued = True Then
                    miniBall2.Location = miniBall2.Location
                End If
                If isP1Mb3Glued = True Then
                    miniBall3.Location = miniBall3.Location
                End If
        End Select
        ' PlayerBlock2 moves like PlayerBlock1, driven by A and D, and carries balls glued to it.
        Select Case p2direction
            Case 1
                PlayerBlock2.Left -= 10
                If PlayerBlock2.Location.X < 0 Then
                    If isP2Glued = False Then
                        PlayerBlock2.Left = 0
                    ElseIf isP2Glued = True Then
                        PlayerBlock2.Left = 0
                        Ball.Left = PlayerBlock2.Left + howFar + 10
                    End If
                    If isP2Mb1Glued = True Then
                        PlayerBlock2.Left = 0
                        miniBall1.Left = PlayerBlock2.Left + howFar1 + 10
                    End If
                    If isP2Mb2Glued = True Then
                        PlayerBlock2.Left = 0
                        miniBall2.Left = PlayerBlock2.Left + howFar2 + 10
                    End If
                    If isP2Mb3Glued = True Then
                        PlayerBlock2.Left = 0
                        miniBall3.Left = PlayerBlock2.Left + howFar3 + 10
                    End If
                End If
                If isP2Glued = True Then
                    BallX -= 10
                End If
                If isP2Mb1Glued = True Then
                    miniBall1.Left -= 10
                End If
                If isP2Mb2Glued = True Then
                    miniBall2.Left -= 10
                End If
                If isP2Mb3Glued = True Then
                    miniBall3.Left -= 10
                End If
            Case 2
                PlayerBlock2.Left += 10
                If PlayerBlock2.Bounds().IntersectsWith(surface.Bounds()) Then
                    If isP2Glued = False Then
                        PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                    ElseIf isP2Glued = True Then
                        PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                        Ball.Left = PlayerBlock2.Left + howFar - 10
                    End If
                    If isP2Mb1Glued = True Then
                        PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                        miniBall1.Left = PlayerBlock2.Left + howFar1 - 10
                    End If
                    If isP2Mb2Glued = True Then
                        PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                        miniBall2.Left = PlayerBlock2.Left + howFar2 - 10
                    End If
                    If isP2Mb3Glued = True Then
                        PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                        miniBall3.Left = PlayerBlock2.Left + howFar3 - 10
                    End If
                End If
                If isP2Glued = True Then
                    BallX += 10
                End If
                If isP2Mb1Glued = True Then
                    miniBall1.Left += 10
                End If
                If isP2Mb2Glued = True Then
                    miniBall2.Left += 10
                End If
                If isP2Mb3Glued = True Then
                    miniBall3.Left += 10
                End If
            Case 3
                ' When still, PlayerBlock2's left clamp does not move glued balls. Its surface
                ' clamp runs only while neither its stretch nor player 1's shrink of it is active.
                PlayerBlock2.Location = PlayerBlock2.Location
                If PlayerBlock2.Location.X < 0 Then
                    PlayerBlock2.Left = 0
                End If
                If PlayerBlock2.Bounds().IntersectsWith(surface.Bounds()) Then
                    If isP2SwStarted = False And isP1ShwStarted = False Then
                        If isP2Glued = False Then
                            PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                        ElseIf isP2Glued = True Then
                            PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                            Ball.Left = PlayerBlock2.Left + howFar
                        End If
                        If isP2Mb1Glued = True Then
                            PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                            miniBall1.Left = PlayerBlock2.Left + howFar1
                        End If
                        If isP2Mb2Glued = True Then
                            PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                            miniBall2.Left = PlayerBlock2.Left + howFar2
                        End If
                        If isP2Mb3Glued = True Then
                            PlayerBlock2.Left = surface.Left - PlayerBlock2.Width
                            miniBall3.Left = PlayerBlock2.Left + howFar3
                        End If
                    End If
                End If
                ' While PlayerBlock2 is stretched, its Left is capped at 556, and glued balls
                ' follow at their stored offsets.
                If isP2SwStarted = True Then
                    If PlayerBlock2.Location.X > 556 Then
                        If isP2Glued = False Then
                            PlayerBlock2.Left = 556
                        ElseIf isP2Glued = True Then
                            PlayerBlock2.Left = 556
                            Ball.Left = PlayerBlock2.Left + howFar
                        End If
                        If isP2Mb1Glued = True Then
                            PlayerBlock2.Left = 556
                            miniBall1.Left = PlayerBlock2.Left + howFar1
                        End If
                        If isP2Mb2Glued = True Then
                            PlayerBlock2.Left = 556
                            miniBall2.Left = PlayerBlock2.Left + howFar2
                        End If
                        If isP2Mb3Glued = True Then
                            PlayerBlock2.Left = 556
                            miniBall3.Left = PlayerBlock2.Left + howFar3
                        End If
                    End If
                End If
                ' While player 1's shrink of PlayerBlock2 runs, its Left is capped at 675 instead.
                If isP1ShwStarted = True Then
                    If PlayerBlock2.Location.X > 675 Then
                        If isP2Glued = False Then
                            PlayerBlock2.Left = 675
                        ElseIf isP2Glued = True Then
                            PlayerBlock2.Left = 675
                            Ball.Left = PlayerBlock2.Left + howFar
                        End If
                        If isP2Mb1Glued = True Then
                            PlayerBlock2.Left = 675
                            miniBall1.Left = PlayerBlock2.Left + howFar1
                        End If
                        If isP2Mb2Glued = True Then
                            PlayerBlock2.Left = 675
                            miniBall2.Left = PlayerBlock2.Left + howFar2
                        End If
                        If isP2Mb3Glued = True Then
                            PlayerBlock2.Left = 675
                            miniBall3.Left = PlayerBlock2.Left + howFar3
                        End If
                    End If
                End If
                If isP2Glued = True Then
                    Ball.Location = Ball.Location
                End If
                If isP2Mb1Glued = True Then
                    miniBall1.Location = miniBall1.Location
                End If
                If isP2Mb2Glued = True Then
                    miniBall2.Location = miniBall2.Location
                End If
                If isP2Mb3Glued = True Then
                    miniBall3.Location = miniBall3.Location
                End If
        End Select


        'Timer
        Dim iCounter As Integer
        Dim iSeconds As Integer = 15
        ' The loop starts at 1, so 0 is never tested, and second 0 of each minute never spawns an
        ' upgrade.
        For iCounter = 1 To 1000
            ' stopWatch.Elapsed.Seconds is only the seconds part of the elapsed time, from 0 to
            ' 59. Of the multiples 15, 30, 45 and so on up to 15000, only 15, 30 and 45 can ever
            ' match. Every tick that falls inside such a second calls CreateUpgrade again. Only
            ' the first of those calls places a box, because it sets locationSet to 2.
            If stopWatch.Elapsed.Seconds = iSeconds * iCounter Then

                'Creates the upgrade every value of iseconds
                CreateUpgrade()
            End If
        Next iCounter

        'Update isP1ShwStarted/SwStarted after time's up
        If P1stretchWatch.Elapsed.Seconds = 20 Then
            ' Seconds is only the seconds part of the elapsed time, so this first matches 20
            ' seconds after the stretch started. The first tick that sees it stops and resets the
            ' watch, so the restore runs once. Going from 183 back to 125 wide removes 58 pixels,
            ' and Left += 29 keeps the block's centre in place.
            P1stretchWatch.Stop()
            P1stretchWatch.Reset()
            isP1SwStarted = False
            PlayerBlock1.Size = New Size(125, 14)
            PlayerBlock1.Left += 29
        End If
        ' Same restore for player 2's stretch of PlayerBlock2.
        If P2stretchWatch.Elapsed.Seconds = 20 Then
            P2stretchWatch.Stop()
            P2stretchWatch.Reset()
            isP2SwStarted = False
            PlayerBlock2.Size = New Size(125, 14)
            PlayerBlock2.Left += 29
        End If
        ' End of player 1's shrink of PlayerBlock2. Going from 63 back to 125 wide adds 62 pixels,
        ' so Left -= 31 keeps the centre in place.
        If P1shortWatch.Elapsed.Seconds = 20 Then
            P1shortWatch.Stop()
            P1shortWatch.Reset()
            isP1ShwStarted = False
            PlayerBlock2.Size = New Size(125, 14)
            PlayerBlock2.Left -= 31
        End If
        ' Same restore for player 2's shrink of PlayerBlock1.
        If P2shortWatch.Elapsed.Seconds = 20 Then
            P2shortWatch.Stop()
            P2shortWatch.Reset()
            isP2ShwStarted = False
            PlayerBlock1.Size = New Size(125, 14)
            PlayerBlock1.Left -= 31
        End If

        'Glue module
        If isGlue = True Then
            ' The movement code already skips glued balls, so they stay where they are. This block
            ' ends the glue after 30 seconds and catches the main ball on a block.
            If isP1Glued = True Or isP2Glued = True Then
                BallX += 0
                BallY += 0
            End If
            If isP1Mb1Glued = True Then
                miniBall1.Left += 0
                miniBall1.Top += 0
            End If
            If isP1Mb2Glued = True Then
                miniBall2.Left += 0
                miniBall2.Top += 0
            End If
            If isP1Mb3Glued = True Then
                miniBall3.Left += 0
                miniBall3.Top += 0
            End If
            If isP2Mb1Glued = True Then
                miniBall1.Left += 0
                miniBall1.Top += 0
            End If
            If isP2Mb2Glued = True Then
                miniBall2.Left += 0
                miniBall2.Top += 0
            End If
            If isP2Mb3Glued = True Then
                miniBall3.Left += 0
                miniBall3.Top += 0
            End If
            ' After 30 seconds glue ends: colours return to blue, every ball is released and every
            ' stored offset is cleared.
            If GlueWatch.Elapsed.Seconds = 30 Then
                GlueWatch.Stop()
                GlueWatch.Reset()
                isGlue = False
                Ball.BackColor = Color.Blue
                miniBall1.BackColor = Color.Blue
                miniBall2.BackColor = Color.Blue
                miniBall3.BackColor = Color.Blue
                isP1Glued = False
                isP2Glued = False
                isP1Mb1Glued = False
                isP1Mb2Glued = False
                isP1Mb3Glued = False
                isP2Mb1Glued = False
                isP2Mb2Glued = False
                isP2Mb3Glued = False
                howFar = 0
                howFar1 = 0
                howFar2 = 0
                howFar3 = 0
            End If
            ' With glue, a main ball touching PlayerBlock1 is lifted 1 pixel above it and stuck,
            ' with SpeedY reversed so it moves away when released. Example: block top 717 and a
            ' 10-high ball give Ball.Top 706. Only the first catch records howFar.
            If Ball.Bounds().IntersectsWith(PlayerBlock1.Bounds()) Then
                Ball.Location = New Point(Ball.Left, PlayerBlock1.Top - Ball.Height - 1)
                isP1Glued = True
                SpeedY = -SpeedY
                If howFar = 0 Then
                    howFar = Ball.Left - PlayerBlock1.Left
                End If
            End If
            ' On PlayerBlock2, the ball is placed 1 pixel below the block. Example: top 63 plus
            ' height 14 plus 1 gives 78.
            If Ball.Bounds().IntersectsWith(PlayerBlock2.Bounds()) Then
                Ball.Location = New Point(Ball.Left, PlayerBlock2.Top + PlayerBlock2.Height + 1)
                isP2Glued = True
                SpeedY = -SpeedY
                If howFar = 0 Then
                    howFar = Ball.Left - PlayerBlock2.Left
                End If
            End If
        End If
        ' Each offset is cleared whenever its ball is free, so the "= 0" test at the next catch
        ' records a fresh offset.
        If isP1Mb1Glued = False And isP2Mb1Glued = False Then
            howFar1 = 0
        End If
        If isP1Mb2Glued = False And isP2Mb2Glued = False Then
            howFar2 = 0
        End If
        If isP1Mb3Glued = False And isP2Mb3Glued = False Then
            howFar3 = 0
        End If
        If isP1Glued = False And isP2Glued = False Then
            howFar = 0
        End If

        ' Each slot is redrawn from its code, and code 0 clears the Image. The empty-slot tests in
        ' the catch code and in ActivateP1Upgrade read these Image values, so they see the queue
        ' as drawn at the end of the last tick.
        Select Case player1U1
            Case 0
                p1Upgrade1.Image = Nothing
            Case 1
                p1Upgrade1.Image = My.Resources.missile
                p1Upgrade1.SizeMode = PictureBoxSizeMode.CenterImage
            Case 2
                p1Upgrade1.Image = My.Resources.threeballs
                p1Upgrade1.SizeMode = PictureBoxSizeMode.StretchImage
            Case 3
                p1Upgrade1.Image = My.Resources.oppositearrows
                p1Upgrade1.SizeMode = PictureBoxSizeMode.StretchImage
            Case 4
                p1Upgrade1.Image = My.Resources.otherOArrow
                p1Upgrade1.SizeMode = PictureBoxSizeMode.CenterImage
            Case 5
                p1Upgrade1.Image = My.Resources.glue
                p1Upgrade1.SizeMode = PictureBoxSizeMode.Zoom
        End Select
        Select Case player1U2
            Case 0
                p1Upgrade2.Image = Nothing
            Case 1
                p1Upgrade2.Image = My.Resources.missile
                p1Upgrade2.SizeMode = PictureBoxSizeMode.CenterImage
            Case 2
                p1Upgrade2.Image = My.Resources.threeballs
                p1Upgrade2.SizeMode = PictureBoxSizeMode.StretchImage
            Case 3
                p1Upgrade2.Image = My.Resources.oppositearrows
                p1Upgrade2.SizeMode = PictureBoxSizeMode.StretchImage
            Case 4
                p1Upgrade2.Image = My.Resources.otherOArrow
                p1Upgrade2.SizeMode = PictureBoxSizeMode.CenterImage
            Case 5
                p1Upgrade2.Image = My.Resources.glue
                p1Upgrade2.SizeMode = PictureBoxSizeMode.Zoom
        End Select
        Select Case player1U3
            Case 0
                p1Upgrade3.Image = Nothing
            Case 1
                p1Upgrade3.Image = My.Resources.missile
                p1Upgrade3.SizeMode = PictureBoxSizeMode.CenterImage
            Case 2
                p1Upgrade3.Image = My.Resources.threeballs
                p1Upgrade3.SizeMode = PictureBoxSizeMode.StretchImage
            Case 3
                p1Upgrade3.Image = My.Resources.oppositearrows
                p1Upgrade3.SizeMode = PictureBoxSizeMode.StretchImage
            Case 4
                p1Upgrade3.Image = My.Resources.otherOArrow
                p1Upgrade3.SizeMode = PictureBoxSizeMode.CenterImage
            Case 5
                p1Upgrade3.Image = My.Resources.glue
                p1Upgrade3.SizeMode = PictureBoxSizeMode.Zoom
        End Select
        ' Player 2's slots use the same mapping from codes to images.
        Select Case player2U1
            Case 0
                p2Upgrade1.Image = Nothing
            Case 1
                p2Upgrade1.Image = My.Resources.missile
                p2Upgrade1.SizeMode = PictureBoxSizeMode.CenterImage
            Case 2
                p2Upgrade1.Image = My.Resources.threeballs
                p2Upgrade1.SizeMode = PictureBoxSizeMode.StretchImage
            Case 3
                p2Upgrade1.Image = My.Resources.oppositearrows
                p2Upgrade1.SizeMode = PictureBoxSizeMode.StretchImage
            Case 4
                p2Upgrade1.Image = My.Resources.otherOArrow
                p2Upgrade1.SizeMode = PictureBoxSizeMode.CenterImage
            Case 5
                p2Upgrade1.Image = My.Resources.glue
                p2Upgrade1.SizeMode = PictureBoxSizeMode.Zoom
        End Select
        Select Case player2U2
            Case 0
                p2Upgrade2.Image = Nothing
            Case 1
                p2Upgrade2.Image = My.Resources.missile
                p2Upgrade2.SizeMode = PictureBoxSizeMode.CenterImage
            Case 2
                p2Upgrade2.Image = My.Resources.threeballs
                p2Upgrade2.SizeMode = PictureBoxSizeMode.StretchImage
            Case 3
                p2Upgrade2.Image = My.Resources.oppositearrows
                p2Upgrade2.SizeMode = PictureBoxSizeMode.StretchImage
            Case 4
                p2Upgrade2.Image = My.Resources.otherOArrow
                p2Upgrade2.SizeMode = PictureBoxSizeMode.CenterImage
            Case 5
                p2Upgrade2.Image = My.Resources.glue
                p2Upgrade2.SizeMode = PictureBoxSizeMode.Zoom
        End Select
        Select Case player2U3
            Case 0
                p2Upgrade3.Image = Nothing
            Case 1
                p2Upgrade3.Image = My.Resources.missile
                p2Upgrade3.SizeMode = PictureBoxSizeMode.CenterImage
            Case 2
                p2Upgrade3.Image = My.Resources.threeballs
                p2Upgrade3.SizeMode = PictureBoxSizeMode.StretchImage
            Case 3
                p2Upgrade3.Image = My.Resources.oppositearrows
                p2Upgrade3.SizeMode = PictureBoxSizeMode.StretchImage
            Case 4
                p2Upgrade3.Image = My.Resources.otherOArrow
                p2Upgrade3.SizeMode = PictureBoxSizeMode.CenterImage
            Case 5
                p2Upgrade3.Image = My.Resources.glue
                p2Upgrade3.SizeMode = PictureBoxSizeMode.Zoom
        End Select
    End Sub


    'Player Movement
    Sub Form1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Left and Right steer PlayerBlock1, and A and D steer PlayerBlock2, by setting a
        ' direction code that Timer1_Tick applies each tick. Up and W either fire an upgrade or
        ' release glued balls, for player 1 and player 2.
        Select Case e.KeyCode
            Case Keys.Left
                p1direction = 1
            Case Keys.Right
                p1direction = 2
            Case Keys.A
                p2direction = 1
            Case Keys.D
                p2direction = 2
            Case Keys.W

                'Activates p2Upgrades
                If isP2Glued = False And isP2Mb1Glued = False And isP2Mb2Glued = False And isP2Mb3Glued = False Then
                    ' An upgrade fires only when nothing is glued to PlayerBlock2 and W has been
                    ' released since the last activation. The latch is cleared even when
                    ' ActivateP2Upgrade does nothing, so holding the key cannot retry.
                    If isP2KeyDown = True Then
                        ActivateP2Upgrade()
                        isP2KeyDown = False
                    End If
                End If
                ' With a ball glued to PlayerBlock2, W releases it instead. SpeedY was already
                ' reversed at the catch, so the ball moves away from the block.
                If isP2Glued = True Then
                    isP2Glued = False
                End If
                ' During a split, W frees every mini-ball from PlayerBlock2 at once.
                If isBallsplit = True Then
                    isP2Mb1Glued = False
                    isP2Mb2Glued = False
                    isP2Mb3Glued = False
                End If
            Case Keys.Up

                'Activates p1Upgrades
                If isP1Glued = False And isP1Mb1Glued = False And isP1Mb2Glued = False And isP1Mb3Glued = False Then
                    ' Player 1 follows the same rule with the Up key and PlayerBlock1.
                    If isP1KeyDown = True Then
                        ActivateP1Upgrade()
                        isP1KeyDown = False
                    End If
                End If
                If isP1Glued = True Then
                    isP1Glued = False
                End If
                If isBallsplit = True Then
                    isP1Mb1Glued = False
                    isP1Mb2Glued = False
                    isP1Mb3Glued = False
                End If
        End Select
    End Sub

    'Restricts player movement
    Sub Form1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Releasing either direction key of a pair sets that block's code to 3, which stops it.
        Select Case e.KeyCode
            Case Keys.Left
                p1direction = 3
            Case Keys.Right
                p1direction = 3
            Case Keys.A
                p2direction = 3
            Case Keys.D
                p2direction = 3
            ' Releasing W or Up re-arms that player's one-press latch.
            Case Keys.W
                isP2KeyDown = True
            Case Keys.Up
                isP1KeyDown = True
        End Select
    End Sub
    ''' <summary>
    ''' Player 1 is tested with CheckP1Collision and player 2 with CheckP2Collision. Both only
    ''' reverse SpeedY.
    ''' </summary>
    Public Sub CheckCollisions()
        ' Runs first in every tick. Each test is skipped while its block is hidden, since both
        ' check src.Visible.
        CheckP1Collision(PlayerBlock1, False)
        CheckP2Collision(PlayerBlock2, False)
    End Sub

    'Checks for collision between ball and player 2
    Public Sub CheckP2Collision(ByRef src As PictureBox, Hide As Boolean)
        If src.Visible = True Then
            ' Reverses when BallX lies strictly between src.Left - Ball.Width + 1 and src.Right,
            ' and the ball's top lies strictly inside the block's height. Example: a block at
            ' (296, 63), 125 by 14, with a 10-wide ball counts BallX from 288 to 420 and Ball.Top
            ' from 64 to 76 as a hit.
            If BallX > src.Location.X - Ball.Width + 1 And BallX < src.Location.X + src.Size.Width And Ball.Location.Y > src.Location.Y And Ball.Location.Y < src.Location.Y + src.Size.Height Then
                SpeedY = -SpeedY
            End If
        End If
    End Sub

    'Checks for collisions between the ball and player 1
    Public Sub CheckP1Collision(ByRef src As PictureBox, Hide As Boolean)
        If src.Visible = True Then
            ' Uses the same horizontal range as CheckP2Collision, but the vertical range starts
            ' one ball height above the block, so a hit counts as soon as the ball's bottom edge
            ' enters the block. Example: block top 717, height 14 and a 10-high ball accept
            ' Ball.Top from 708 to 730.
            If BallX > src.Location.X - Ball.Width + 1 And BallX < src.Location.X + src.Size.Width And Ball.Location.Y > src.Location.Y - Ball.Height And Ball.Location.Y < src.Location.Y + src.Size.Height Then
                SpeedY = -SpeedY
            End If
        End If
    End Sub

    'Random upgrade generator
    Public Sub CreateUpgrade()
        ' Timer1_Tick calls this on every tick of a spawn second. The side is kept once chosen,
        ' the code is rolled while it is 0, and the box is placed only on the first call, so later
        ' calls can only settle the code. If the second ends while the roll is still rejected,
        ' theUpgrade stays 0 and catching the box stores 0.
        If whichSide = 0 Then
            ' Random(1, 3) returns 1 or 2 because the upper bound is exclusive.
            whichSide = Random(1, 3)
        End If
        If whichUpgrade = 0 Then
            ' Rolls a code from 1 to 5.
            whichUpgrade = Random(1, 6)
        End If
        ' A roll is rejected when it equals the receiving player's slot 1 or either player's last
        ' caught code. Example: on side 1, with player 1 last catching 3, player 2 last catching 5
        ' and slot 1 holding 2, only 1 or 4 is kept.
        If whichSide = 1 Then
            If whichUpgrade = player1U1 Then
                whichUpgrade = 0
            End If
            If whichUpgrade = P1beforeUpgrade Then
                whichUpgrade = 0
            End If
            If whichUpgrade = P2beforeUpgrade Then
                whichUpgrade = 0
            End If
        ElseIf whichSide = 2 Then
            If whichUpgrade = player2U1 Then
                whichUpgrade = 0
            End If
            If whichUpgrade = P2beforeUpgrade Then
                whichUpgrade = 0
            End If
            If whichUpgrade = P1beforeUpgrade Then
                whichUpgrade = 0
            End If
        End If
        ' The box is placed once per spawn. locationSet 2 blocks further placement until the box
        ' is caught or leaves the field.
        If locationSet = 1 Then
            upgradeBox.Visible = True
            upgradeBox.BorderStyle = BorderStyle.FixedSingle
            upgradeBox.BackColor = Color.LimeGreen
            upgradeBox.Size = PictureBox2.Size
            ' The box takes PictureBox2's size and is placed at an x from 45 to 610, at y = 390.
            upgradeBox.Location = New Point(Random(45, 611), 390)
            Me.Controls.Add(upgradeBox)
            locationSet = 2
        End If
        ' Copies the code one to one. whichUpgrade is only ever assigned 0 or a roll from 1 to 5.
        Select Case whichUpgrade
            Case 0
                theUpgrade = 0
            Case 1
                theUpgrade = 1
            Case 2
                theUpgrade = 2
            Case 3
                theUpgrade = 3
            Case 4
                theUpgrade = 4
            Case 5
                theUpgrade = 5
        End Select
    End Sub

    'Player's upgrades
    Public Sub ActivateP1Upgrade()
        ' KeyDown calls this with isP1KeyDown True. The branches are tried in order, and each
        ' successful one clears the latch, so at most one upgrade fires per call even after the
        ' queue shifts a new code into slot 1. A branch whose condition fails leaves slot 1
        ' unspent.
        If IsNothing(p1Upgrade1.Image) = True Then        'If there's no upgrade available, forget it.
            Exit Sub
        End If
        If Not IsNothing(p1Upgrade1) Then
            If isP1KeyDown = True Then
                If player1U1 = 1 Then
                    ' Only one of player 1's missiles can be in flight; while one is, pressing Up
                    ' spends nothing.
                    If isP1Missilein = False Then
                        P1Missile.Visible = True
                        ' The missile takes PictureBox1's size.
                        P1Missile.Size = PictureBox1.Size
                        ' The missile is spawned 71 pixels above the block's top.
                        P1Missile.Top = PlayerBlock1.Top - 71
                        ' Centres the missile on the block. The / operator gives a Double, which
                        ' is rounded on assignment to Left. Example: block Left 296 and Width 125
                        ' with a 20-wide missile give 296 + 62.5 - 10 = 348.5, stored as 348.
                        P1Missile.Left = PlayerBlock1.Left + PlayerBlock1.Width / 2 - P1Missile.Width / 2
                        P1Missile.Image = My.Resources.missile
                        P1Missile.SizeMode = PictureBoxSizeMode.Zoom
                        Me.Controls.Add(P1Missile)
                        ' Spends slot 1. p1Upgrade1 to p1Upgrade3 are controls read every tick, so
                        ' only the first test passes and the queue shifts left: slot 2 moves to
                        ' slot 1, slot 3 to slot 2, and slot 3 empties. Example: (1, 4, 5) becomes
                        ' (4, 5, 0).
                        If P1pbsArechanged = False Then
                            If Not IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = player1U2
                                player1U2 = player1U3
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                            If IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = player1U2
                                player1U2 = 0
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                            If IsNothing(p1Upgrade3) And IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = 0
                                player1U2 = 0
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                        End If
                        ' The flag is cleared at once, so it is False whenever this method
                        ' returns.
                        P1pbsArechanged = False
                        ' From now on Timer1_Tick moves the missile 6 pixels up per tick.
                        isP1Missilein = True
                        isP1KeyDown = False
                    End If
                End If
            End If
            If isP1KeyDown = True Then
                ' A split needs no ball glued to either block and no split already running.
                If player1U1 = 2 Then
                    If isP1Glued = False And isP2Glued = False Then
                        If isBallsplit = False Then
                            Ball.Visible = False
                            Me.Controls.Remove(Ball)
                            miniBall1.Visible = True
                            miniBall2.Visible = True
                            miniBall3.Visible = True
                            miniBall1.BorderStyle = BorderStyle.FixedSingle
                            miniBall2.BorderStyle = BorderStyle.FixedSingle
                            miniBall3.BorderStyle = BorderStyle.FixedSingle
                            miniBall1.BackColor = Ball.BackColor
                            miniBall2.BackColor = Ball.BackColor
                            miniBall3.BackColor = Ball.BackColor
                            miniBall1.Size = PictureBox8.Size
                            miniBall2.Size = PictureBox8.Size
                            miniBall3.Size = PictureBox8.Size
                            ' The mini-balls start at three corners of the ball, each sized like
                            ' PictureBox8: miniBall1 top-left, miniBall2 top-right and miniBall3
                            ' bottom-left.
                            miniBall1.Location = Ball.Location
                            miniBall2.Top = Ball.Top
                            miniBall2.Left = Ball.Left + Ball.Width - miniBall2.Width
                            miniBall3.Top = Ball.Top + Ball.Height - miniBall3.Height
                            miniBall3.Left = Ball.Left
                            Me.Controls.Add(miniBall1)
                            Me.Controls.Add(miniBall2)
                            Me.Controls.Add(miniBall3)
                            ' The hidden ball is parked at (835, 322) until a merge moves it to
                            ' the surviving mini-ball.
                            Ball.Location = New Point(835, 322)
                            If P1pbsArechanged = False Then
                                If Not IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                    player1U1 = player1U2
                                    player1U2 = player1U3
                                    player1U3 = 0
                                    P1pbsArechanged = True
                                End If
                                If IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                    player1U1 = player1U2
                                    player1U2 = 0
                                    player1U3 = 0
                                    P1pbsArechanged = True
                                End If
                                If IsNothing(p1Upgrade3) And IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                    player1U1 = 0
                                    player1U2 = 0
                                    player1U3 = 0
                                    P1pbsArechanged = True
                                End If
                            End If
                            P1pbsArechanged = False
                            isBallsplit = True
                            isP1KeyDown = False
                        End If
                    End If
                End If
            End If
            If isP1KeyDown = True Then
                ' A stretch needs no main ball glued to either block and no stretch of
                ' PlayerBlock1 already running.
                If player1U1 = 3 Then
                    If isP1Glued = False And isP2Glued = False Then
                        If isP1SwStarted = False Then
                            ' The block becomes 183 wide instead of 125. Moving Left 29 pixels to
                            ' the left splits the 58 extra pixels evenly and keeps the centre; the
                            ' 20-second restore undoes both.
                            PlayerBlock1.Size = New Size(183, 14)
                            PlayerBlock1.Left -= 29
                            P1stretchWatch.Reset()
                            P1stretchWatch.Start()
                            If P1pbsArechanged = False Then
                                If Not IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                    player1U1 = player1U2
                                    player1U2 = player1U3
                                    player1U3 = 0
                                    P1pbsArechanged = True
                                End If
                                If IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                    player1U1 = player1U2
                                    player1U2 = 0
                                    player1U3 = 0
                                    P1pbsArechanged = True
                                End If
                                If IsNothing(p1Upgrade3) And IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                    player1U1 = 0
                                    player1U2 = 0
                                    player1U3 = 0
                                    P1pbsArechanged = True
                                End If
                            End If
                            P1pbsArechanged = False
                            ' Stretching cancels player 2's shrink of this block. Stopping that
                            ' watch keeps its 20-second restore, which would set PlayerBlock1 back
                            ' to 125 wide and shift it 31 left, from firing later.
                            isP2ShwStarted = False
                            P2shortWatch.Stop()
                            P2shortWatch.Reset()
                            isP1SwStarted = True
                            isP1KeyDown = False
                        End If
                    End If
                End If
            End If
            If isP1KeyDown = True Then
                ' A shrink targets the opposing PlayerBlock2 and needs only that player 1's shrink
                ' is not already running.
                If player1U1 = 4 Then
                    If isP1ShwStarted = False Then
                        ' The block becomes 63 wide. Moving Left 31 to the right splits the 62
                        ' removed pixels evenly.
                        PlayerBlock2.Size = New Size(63, 14)
                        PlayerBlock2.Left += 31
                        P1shortWatch.Reset()
                        P1shortWatch.Start()
                        If P1pbsArechanged = False Then
                            If Not IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = player1U2
                                player1U2 = player1U3
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                            If IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = player1U2
                                player1U2 = 0
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                            If IsNothing(p1Upgrade3) And IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = 0
                                player1U2 = 0
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                        End If
                        P1pbsArechanged = False
                        ' Cancels player 2's stretch, so its restore cannot later set the shrunk
                        ' PlayerBlock2 to 125 wide and shift it 29 right.
                        isP2SwStarted = False
                        P2stretchWatch.Stop()
                        P2stretchWatch.Reset()
                        isP1ShwStarted = True
                        isP1KeyDown = False
                    End If
                End If
            End If
            If isP1KeyDown = True Then
                ' Glue starts only when it is not already active. Gold marks the ball or
                ' mini-balls that will stick.
                If player1U1 = 5 Then
                    If isGlue = False Then
                        If isBallsplit = False Then
                            Ball.BackColor = Color.Gold
                        ElseIf isBallsplit = True Then
                            miniBall1.BackColor = Color.Gold
                            miniBall2.BackColor = Color.Gold
                            miniBall3.BackColor = Color.Gold
                        End If
                        ' The 30-second glue timer restarts from zero.
                        GlueWatch.Reset()
                        GlueWatch.Start()
                        If P1pbsArechanged = False Then
                            If Not IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = player1U2
                                player1U2 = player1U3
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                            If IsNothing(p1Upgrade3) And Not IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = player1U2
                                player1U2 = 0
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                            If IsNothing(p1Upgrade3) And IsNothing(p1Upgrade2) And Not IsNothing(p1Upgrade1) Then
                                player1U1 = 0
                                player1U2 = 0
                                player1U3 = 0
                                P1pbsArechanged = True
                            End If
                        End If
                        P1pbsArechanged = False
                        isGlue = True
                        isP1KeyDown = False
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors ActivateP1Upgrade for player 2 and the W key: the missile starts below PlayerBlock2
    ''' and flies down, the stretch acts on PlayerBlock2 and the shrink on PlayerBlock1. The stretch
    ''' branch here does not test for a glued ball.
    ''' </summary>
    Public Sub ActivateP2Upgrade()
        If IsNothing(p2Upgrade1.Image) = True Then        'If there's no upgrade available, forget it.
            Exit Sub
        End If
        If Not IsNothing(p2Upgrade1) Then
            If isP2KeyDown = True Then
                If player2U1 = 1 Then
                    If isP2Missilein = False Then
                        P2Missile.Visible = True
                        P2Missile.Size = PictureBox1.Size
                        ' The missile is spawned 21 pixels below the top of PlayerBlock2 and
                        ' centred the same way as player 1's.
                        P2Missile.Top = PlayerBlock2.Top + 21
                        P2Missile.Left = PlayerBlock2.Left + PlayerBlock2.Width / 2 - P2Missile.Width / 2
                        P2Missile.Image = My.Resources.missile
                        ' The image is turned 180 degrees so the missile points down, the way it
                        ' flies.
                        P2Missile.Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
                        P2Missile.SizeMode = PictureBoxSizeMode.Zoom
                        Me.Controls.Add(P2Missile)
                        If P2pbsArechanged = False Then
                            If Not IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = player2U3
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = 0
                                player1U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                        End If
                        P2pbsArechanged = False
                        isP2Missilein = True
                        isP2KeyDown = False
                    End If
                End If
            End If
            If isP2KeyDown = True Then
                If player2U1 = 2 Then
                    If isP1Glued = False And isP2Glued = False Then
                        If isBallsplit = False Then
                            Ball.Visible = False
                            Me.Controls.Remove(Ball)
                            miniBall1.Visible = True
                            miniBall2.Visible = True
                            miniBall3.Visible = True
                            miniBall1.BorderStyle = BorderStyle.FixedSingle
                            miniBall2.BorderStyle = BorderStyle.FixedSingle
                            miniBall3.BorderStyle = BorderStyle.FixedSingle
                            miniBall1.BackColor = Ball.BackColor
                            miniBall2.BackColor = Ball.BackColor
                            miniBall3.BackColor = Ball.BackColor
                            miniBall1.Size = PictureBox8.Size
                            miniBall2.Size = PictureBox8.Size
                            miniBall3.Size = PictureBox8.Size
                            miniBall1.Location = Ball.Location
                            miniBall2.Top = Ball.Top
                            miniBall2.Left = Ball.Left + Ball.Width - miniBall2.Width
                            miniBall3.Top = Ball.Top + Ball.Height - miniBall3.Height
                            miniBall3.Left = Ball.Left
                            Me.Controls.Add(miniBall1)
                            Me.Controls.Add(miniBall2)
                            Me.Controls.Add(miniBall3)
                            Ball.Location = New Point(835, 322)
                            If P2pbsArechanged = False Then
                                If Not IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                    player2U1 = player2U2
                                    player2U2 = player2U3
                                    player2U3 = 0
                                    P2pbsArechanged = True
                                End If
                                If IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                    player2U1 = player2U2
                                    player2U2 = 0
                                    player2U3 = 0
                                    P2pbsArechanged = True
                                End If
                                If IsNothing(p2Upgrade3) And IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                    player2U1 = 0
                                    player2U2 = 0
                                    player2U3 = 0
                                    P2pbsArechanged = True
                                End If
                            End If
                            P2pbsArechanged = False
                            isBallsplit = True
                            isP2KeyDown = False
                        End If
                    End If
                End If
            End If
            ' Player 2's stretch likewise stops player 1's shrink watch, so that shrink's restore
            ' cannot later resize PlayerBlock2.
            If isP2KeyDown = True Then
                If player2U1 = 3 Then
                    If isP2SwStarted = False Then
                        PlayerBlock2.Size = New Size(183, 14)
                        PlayerBlock2.Left -= 29
                        P2stretchWatch.Reset()
                        P2stretchWatch.Start()
                        If P2pbsArechanged = False Then
                            If Not IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = player2U3
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = 0
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                        End If
                        P2pbsArechanged = False
                        isP1ShwStarted = False
                        P1shortWatch.Stop()
                        P1shortWatch.Reset()
                        isP2SwStarted = True
                        isP2KeyDown = False
                    End If
                End If
            End If
            ' Player 2's shrink targets PlayerBlock1 and stops player 1's stretch watch for the
            ' same reason.
            If isP2KeyDown = True Then
                If player2U1 = 4 Then
                    If isP2ShwStarted = False Then
                        PlayerBlock1.Size = New Size(63, 14)
                        PlayerBlock1.Left += 31
                        P2shortWatch.Reset()
                        P2shortWatch.Start()
                        If P2pbsArechanged = False Then
                            If Not IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = player2U3
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = 0
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                        End If
                        P2pbsArechanged = False
                        isP1SwStarted = False
                        P1stretchWatch.Stop()
                        P1stretchWatch.Reset()
                        isP2ShwStarted = True
                        isP2KeyDown = False
                    End If
                End If
            End If
            ' One GlueWatch and one isGlue flag serve both players, so while either player's glue
            ' is active the other cannot start glue.
            If isP2KeyDown = True Then
                If player2U1 = 5 Then
                    If isGlue = False Then
                        If isBallsplit = False Then
                            Ball.BackColor = Color.Gold
                        ElseIf isBallsplit = True Then
                            miniBall1.BackColor = Color.Gold
                            miniBall2.BackColor = Color.Gold
                            miniBall3.BackColor = Color.Gold
                        End If
                        GlueWatch.Reset()
                        GlueWatch.Start()
                        If P2pbsArechanged = False Then
                            If Not IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = player2U3
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And Not IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = player2U2
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                            If IsNothing(p2Upgrade3) And IsNothing(p2Upgrade2) And Not IsNothing(p2Upgrade1) Then
                                player2U1 = 0
                                player2U2 = 0
                                player2U3 = 0
                                P2pbsArechanged = True
                            End If
                        End If
                        P2pbsArechanged = False
                        isGlue = True
                        isP2KeyDown = False
                    End If
                End If
            End If
        End If
    End Sub

    'Update function for Lives
    Public Sub Update1Lives()
        ' No lower bound is applied here. Callers compare PlayerOneLives with 1 after the call to
        ' detect the end of the game.
        PlayerOneLives = PlayerOneLives - 1
    End Sub
    ''' <summary>
    ''' Same as Update1Lives, for player 2.
    ''' </summary>
    Public Sub Update2Lives()
        PlayerTwoLives = PlayerTwoLives - 1
    End Sub

    'Variables
    Public Property Upgd1Speed() As Integer
        Get
            ' Pixels added to the box's Top each tick on side 1; the value 2 moves it down toward
            ' PlayerBlock1.
            Return int1USpeedY
        End Get
        Set(value As Integer)
            int1USpeedY = value
        End Set
    End Property
    Public Property Upgd2Speed() As Integer
        Get
            ' Step for side 2; the value -2 moves the box up toward PlayerBlock2.
            Return int2USpeedY
        End Get
        Set(value As Integer)
            int2USpeedY = value
        End Set
    End Property
    Public Property BallX() As Integer
        Get
            ' BallX and BallY read and write the Ball control's position directly, so each
            ' assignment moves the ball on screen at once.
            Return Ball.Left
        End Get
        Set(value As Integer)
            Ball.Left = value
        End Set
    End Property
    Public Property BallY() As Integer
        Get
            Return Ball.Top
        End Get
        Set(value As Integer)
            Ball.Top = value
        End Set
    End Property
    Public Property PlayerOneLives() As Integer
        Get
            ' PlayerOneLives and PlayerTwoLives only wrap their fields. Game-over tests run where
            ' the lives are spent, not here.
            Return int1Lives
        End Get
        Set(value As Integer)
            int1Lives = value
        End Set
    End Property
    Public Property PlayerTwoLives() As Integer
        Get
            Return int2Lives
        End Get
        Set(value As Integer)
            int2Lives = value
        End Set
    End Property
    Public Property SpeedX() As Integer
        Get
            ' Its sign is the ball's horizontal direction: the walls flip it, and resets and
            ' merges set it to 6 or -6.
            Return intSpeedX
        End Get
        Set(value As Integer)
            intSpeedX = value
        End Set
    End Property
    Public Property SpeedY() As Integer
        Get
            ' Its sign is the ball's vertical direction: block hits, glue catches and the top wall
            ' flip it.
            Return intSpeedY
        End Get
        Set(value As Integer)
            intSpeedY = value
        End Set
    End Property

    ''' <summary>
    ''' p_Random must be set before the first call.
    ''' </summary>
    Function Random(max As Integer) As Integer
        ' Returns a value from 0 to max - 1 through the two-argument overload.
        Return Random(0, max)
    End Function

    Function Random(min As Integer, max As Integer) As Integer
        ' Random.Next excludes max, so Random(45, 611) yields a value from 45 to 610.
        Return p_Random.Next(min, max)
    End Function
End Class
