Imports Microsoft.DirectX.AudioVideoPlayback
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Private f As DateTime

    ''' <summary>
    ''' Runs three cars across a lifting bridge. Each car needs three presses: it drives onto the
    ''' screen and waits, drives up to the barrier and honks, then the bridge rises, the barrier
    ''' drops and the car crosses. After the third press the barrier grows back and the bridge
    ''' lowers, ready for the next car. One more press after the last car ends the scene.
    ''' </summary>
    Sub bridge()
        Dim picBarrier, picCar, picRaiser, picBlack As toys.Form1.JLSgraphic
        Dim soundBackground As Microsoft.DirectX.AudioVideoPlayback.Audio
        Dim strCPath(), strCRestingPath(), strCRunningPath() As String
        Dim lngWidthLess(8), lngWidthStart(8) As Integer 'element 0 should never be used
        Dim cCar As Integer
        Dim z As Integer

        ' ReDim to 3 gives indices 0 to 3; only 1 to 3 are filled and the car loop reads only
        ' those.
        ReDim strCPath(3)
        ReDim strCRestingPath(3)
        ReDim strCRunningPath(3)

        strCPath(1) = globvars.appPath & "bridge_car_blue.png"
        strCPath(2) = globvars.appPath & "bridge_car_silver.png"
        strCPath(3) = globvars.appPath & "bridge_car_red.png"

        strCRunningPath(1) = globvars.appPath & "bridge_car_blue_moving.png"
        strCRunningPath(2) = globvars.appPath & "bridge_car_silver_moving.png"
        strCRunningPath(3) = globvars.appPath & "bridge_car_red_moving.png"


        ' Half the form height, converted to Integer with VB rounding; e.g. a height of 769 gives
        ' 384.5, which rounds to 384. The road, the barrier and the cars all line up on this y.
        z = Me.Height / 2 'line height

        ' Clears the previous scene's pictures and resets the key state before anything is drawn,
        ' so the first wait cannot be satisfied by a press left over from an earlier activity.
        Call clearPicBoxes()
        up_pressed = True
        pressed_esc = False
        Sound.Stop()
        ' Draws straight onto the form surface, so this steel strip is not kept by the form.
        ' FinishToy clears it to black and disposes this Graphics.
        Dim Canvas As Graphics = Me.CreateGraphics 'draw on entire canvas
        Randomize()

        ' SetResolution(96, 96) makes DrawImage at a point draw the tile at its pixel size on a 96
        ' DPI screen, whatever DPI the file stores.
        Dim CImage As Bitmap = Bitmap.FromFile(globvars.appPath & "bridge_steel.png")
        CImage.SetResolution(96, 96)
        Dim z2 As Integer = CImage.Width
        Dim x2 As Integer
        ' Tiles the steel image along the road line, stepping by the tile width. E.g. a form 1024
        ' wide with 200-wide tiles draws at x = 1, 201, 401, 601, 801 and 1001; the last tile is
        ' cut off by the form edge.
        For x2 = 1 To Me.Width Step z2
            Canvas.DrawImage(CImage, x2, z)
        Next

        ' The pixels are already on the form, so the bitmap can go now, which also releases the
        ' file.
        CImage.Dispose()
        CImage = Nothing


        Call init_JLSgraphic(picBlack, globvars.appPath & "bridge_black.png", Me.Width - 600, z, "", "")

        ' soundBackground is Nothing here, and FinishToy calls Stop and Dispose on it, so
        ' startMusic must leave it holding an Audio object.
        Call startMusic(soundBackground)

        ' Each player is loaded once up front so PlayLooping can start with the animation instead
        ' of loading the file on the first move.
        Dim soundCarHorn As New System.Media.SoundPlayer
        soundCarHorn.SoundLocation = globvars.appPath & "bridge_car.wav"
        soundCarHorn.Load()
        Dim soundRaiser As New System.Media.SoundPlayer
        soundRaiser.SoundLocation = globvars.appPath & "bridge_lift.wav"
        soundRaiser.Load()
        Dim soundGate As New System.Media.SoundPlayer
        soundGate.SoundLocation = globvars.appPath & "bridge_gate.wav"
        soundGate.Load()

        ' Places the switch prompt against the top right: 71 px plus its own width in from the
        ' right edge, at y = 1.
        Call initSwitchPrompt(Me.Width - 71 - PicSwitch.Width, 1, False)
        ' 9 is three presses per car times three cars; the closing press after the loop is not
        ' part of this figure.
        Call initPressesInfo(9)

        ' Loaded at 0,0 with HIDE so its width and height are known before it is placed and shown.
        ' It sits 100 px in from the right edge with its bottom on the form bottom.
        Call init_JLSgraphic(picRaiser, globvars.appPath & "bridge_raiser.png", 0, 0, "", "HIDE")
        picRaiser.X = Me.Width - picRaiser.Width - 100
        picRaiser.Y = Me.Height - picRaiser.Height
        Call show_JLSgraphic(picRaiser)

        Call init_JLSgraphic(picBarrier, globvars.appPath & "bridge_barrier.png", 0, 0, "", "HIDE")
        ' The barrier stands 10 px left of the raiser with its bottom edge on the road line z.
        picBarrier.X = picRaiser.X - picBarrier.Width - 10
        picBarrier.Y = z - picBarrier.Height
        Call show_JLSgraphic(picBarrier)

        For cCar = 1 To 3

            ' picCar is reused for every car, loaded with the still image and the moving image as
            ' its alternate.
            Call init_JLSgraphic(picCar, strCPath(cCar), 0, 0, strCRunningPath(cCar), "HIDE")
            ' Starts fully off the left edge; e.g. a car 150 wide begins at X = -150, and the move
            ' below brings it right until X reaches 0, just inside the form.
            picCar.X = (picCar.Width * -1)
            picCar.Y = z - picCar.Height
            ' Every car move runs inside a horn loop, with toggle_file_JLSgraphic before and
            ' after. That swaps in the alternate image for the move and swaps back once the car
            ' stops.
            soundCarHorn.PlayLooping()
            Call toggle_file_JLSgraphic(picCar)
            Call move_JLSgraphic_Until(picCar, "RIGHT", 0, setKillCycles)
            Call toggle_file_JLSgraphic(picCar)
            soundCarHorn.Stop()

            ' Standard press wait. DoEvents on both sides of wait_for_step keeps the form painting
            ' and lets the key handlers set the Keystrokes flags. Esc or the a flag jumps to
            ' FinishToy, Enter leaves the loop, and anything else loops again.
            Call ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                Call wait_for_step()
                Application.DoEvents()

                ' The jump skips every remaining car, but FinishToy still stops the music,
                ' disposes the players and clears the screen.
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                'check if space was hit
                If Keystrokes.pressed_enter Then
                    Exit While 'if it was, get out of the loop
                End If
            End While 'if it wasn't, keep looping
            ' After a press the prompt is hidden and the counter moves on. The background music is
            ' paused so the effects that follow play alone, and RestartMusic resumes it once the
            ' animation ends.
            Call DeactivateSwitchPrompt()
            Call RefreshPressesInfo()
            Call pauseMusic(soundBackground)

            soundCarHorn.PlayLooping()
            Call toggle_file_JLSgraphic(picCar)
            ' Stops the car with its right edge touching the barrier's left edge: target X =
            ' barrier.X - car.Width.
            Call move_JLSgraphic_Until(picCar, "RIGHT", picBarrier.X - picCar.Width, setKillCycles)
            Call toggle_file_JLSgraphic(picCar)
            soundCarHorn.Stop()
            Call playSyncSoundDX(globvars.appPath & "bridge_honk.wav")
            Call RestartMusic(soundBackground)

            Call ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                Call wait_for_step()
                Application.DoEvents()

                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                'check if space was hit
                If Keystrokes.pressed_enter Then
                    Exit While 'if it was, get out of the loop
                End If
            End While 'if it wasn't, keep looping
            Call DeactivateSwitchPrompt()
            Call RefreshPressesInfo()
            Call pauseMusic(soundBackground)

            soundRaiser.PlayLooping()
            ' Raises the raiser until its top is one pixel above the road line. The barrier then
            ' collapses downward. setKillCycles is doubled for both moves, as it is for the other
            ' bridge parts.
            Call move_JLSgraphic_Until(picRaiser, "UP", z - 1, setKillCycles * 2)
            soundRaiser.Stop()
            soundGate.PlayLooping()
            Call collapse_JLSgraphic(picBarrier, "DOWN", setKillCycles * 2)
            soundGate.Stop()

            soundCarHorn.PlayLooping()
            Call toggle_file_JLSgraphic(picCar)
            ' The target is Me.Width, so the car ends fully off the right edge and the next car
            ' can start from the left.
            Call move_JLSgraphic_Until(picCar, "RIGHT", Me.Width, setKillCycles)
            Call toggle_file_JLSgraphic(picCar)
            soundCarHorn.Stop()
            Call RestartMusic(soundBackground)

            Call ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                Call wait_for_step()
                Application.DoEvents()

                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                'check if space was hit
                If Keystrokes.pressed_enter Then
                    Exit While 'if it was, get out of the loop
                End If
            End While 'if it wasn't, keep looping
            Call DeactivateSwitchPrompt()
            Call RefreshPressesInfo()
            Call pauseMusic(soundBackground)

            ' Moves the barrier's Y down by its own height before grow_JLSgraphic draws it back
            ' upward from there.
            picBarrier.Y = picBarrier.Y + picBarrier.Height
            soundGate.PlayLooping()
            Call grow_JLSgraphic(picBarrier, "UP", setKillCycles * 2)
            soundGate.Stop()
            soundRaiser.PlayLooping()
            ' Returns the raiser to Me.Height - Height, the same resting Y it was given when first
            ' placed.
            Call move_JLSgraphic_Until(picRaiser, "DOWN", Me.Height - picRaiser.Height, setKillCycles * 2)
            soundRaiser.Stop()
            Call RestartMusic(soundBackground)

        Next cCar

        ' One more press after the third car, so the last thing the learner does also ends the
        ' scene.
        Call ActivateSwitchPrompt()
        While True
            Application.DoEvents()
            Call wait_for_step()
            Application.DoEvents()

            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

            'check if space was hit
            If Keystrokes.pressed_enter Then
                Exit While 'if it was, get out of the loop
            End If
        End While 'if it wasn't, keep looping
        Call DeactivateSwitchPrompt()
        Call RefreshPressesInfo()

' Reached both when the loops finish and through GoTo on Esc or a, so all cleanup for the scene
' lives here.
FinishToy:
        Sound.Stop()
        ' Stop, then Dispose, then Nothing releases the DirectX audio object. This relies on
        ' startMusic having set soundBackground.
        soundBackground.Stop()
        soundBackground.Dispose()
        soundBackground = Nothing
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Call Toy_Over()

        ' Clears the form surface, including the steel strip, to black before the Graphics is
        ' disposed.
        Canvas.Clear(Color.Black)
        Canvas.Dispose()

        Canvas = Nothing

        soundCarHorn.Dispose()
        soundCarHorn = Nothing
        soundRaiser.Dispose()
        soundRaiser = Nothing
        soundGate.Dispose()
        soundGate = Nothing

        ' Set last, after all cleanup, so the status only changes once the scene is fully torn
        ' down.
        activityStatus = "Finished the activity"

    End Sub
    ''' <summary>
    ''' Packs four cans, one at a time. One press brings a can along the belt. A second press sends
    ''' the gripper down to pick it up, carry it across, drop it onto a stack and return to the top
    ''' left. One more press after the fourth can ends the scene.
    ''' </summary>
    Sub soda()

        ' Indices 1 to 4 hold the gripper's X target for each can; index 0 is unused.
        Dim lngMove(4) As Integer
        Dim aryCName(4) As String
        Dim picCan, picGripper, picStackCoke, picStackSprite As toys.Form1.JLSgraphic
        Dim x As Integer
        Dim soundBackground As Microsoft.DirectX.AudioVideoPlayback.Audio
        Dim Canvas As System.Drawing.Graphics

        Call clearPicBoxes()
        up_pressed = True
        pressed_esc = False
        Sound.Stop()
        Canvas = Me.CreateGraphics
        Randomize()
        ' pb3 is hidden while its image and bounds are set, then shown, so no half-sized floor
        ' flashes up. It is a strip that starts 50 px above the form bottom and stops at the
        ' presses label; e.g. with a label 20 high it is 30 px tall.
        pb3.Visible = False
        pb3.Image = Image.FromFile(globvars.appPath & "concrete_floor.jpg")
        pb3.SizeMode = PictureBoxSizeMode.StretchImage
        pb3.Left = 0
        pb3.Top = Me.Height - 50
        pb3.Width = Me.Width
        pb3.Height = Me.Height - pb3.Top - LabelPressesInfo.Height
        pb3.Visible = True

        ' picCan holds the conveyor belt, with the running belt image as its alternate, placed at
        ' half the form height. The cans themselves use picCan2.
        Call init_JLSgraphic(picCan, globvars.appPath & "conveyer_belt_stop.png", 0, Me.Height / 2, globvars.appPath & "conveyer_belt_start.png", "")
        Call init_JLSgraphic(picGripper, globvars.appPath & "soda_gripper.png", 0, 0, "", "")
        Call init_JLSgraphic(picStackCoke, globvars.appPath & "soda_stack_coke.png", 0, 0, "", "HIDE")
        ' The Coke stack stands its own width plus 200 px right of the belt's X, and 50 px up, so
        ' its bottom meets the top of the floor strip.
        picStackCoke.X = picCan.X + picStackCoke.Width + 200
        picStackCoke.Y = Me.Height - picStackCoke.Height - 50
        Call show_JLSgraphic(picStackCoke)
        Call init_JLSgraphic(picStackSprite, globvars.appPath & "soda_stack_sprite.png", 0, 0, "", "HIDE")
        ' The Sprite stack stands 100 px right of the Coke stack and shares its Y, so one drop
        ' height fits both stacks.
        picStackSprite.X = picStackCoke.X + picStackCoke.Width + 100
        picStackSprite.Y = picStackCoke.Y
        Call show_JLSgraphic(picStackSprite)



        ' Sets the can order Coke, Sprite, Sprite, Coke; the loop reads aryCName(x) for the x-th
        ' can.
        aryCName(1) = globvars.appPath & "soda_coke.png"
        aryCName(2) = globvars.appPath & "soda_sprite.png"
        aryCName(3) = globvars.appPath & "soda_sprite.png"
        aryCName(4) = globvars.appPath & "soda_coke.png"

        ' The first can of each kind goes 100 px in from its stack's right edge and the second
        ' goes 200 px in, so the two cans stand side by side. E.g. a Coke stack at X = 400 and 300
        ' wide gives 600 for can 1 and 500 for can 4.
        lngMove(1) = picStackCoke.X + picStackCoke.Width - 100
        lngMove(2) = picStackSprite.X + picStackSprite.Width - 100
        lngMove(3) = picStackSprite.X + picStackSprite.Width - 200
        lngMove(4) = picStackCoke.X + picStackCoke.Width - 200

        Call startMusic(soundBackground)

        Dim soundGripUp As New System.Media.SoundPlayer
        Dim soundGripSide As New System.Media.SoundPlayer
        Dim soundGripDown As New System.Media.SoundPlayer
        Dim soundConveyerBelt As New System.Media.SoundPlayer
        soundGripUp.SoundLocation = globvars.appPath & "wave_gripper_up.wav"
        soundGripUp.Load()
        soundGripSide.SoundLocation = globvars.appPath & "squeeze_tinygrip_move.wav"
        soundGripSide.Load()
        soundGripDown.SoundLocation = globvars.appPath & "wave_gripper_down.wav"
        soundGripDown.Load()
        soundConveyerBelt.SoundLocation = globvars.appPath & "conveyor_belt.wav"
        soundConveyerBelt.Load()

        Call initSwitchPrompt(0, 0, "TOPRIGHT")
        ' 8 is two presses per can times four cans; the closing press is not part of this figure.
        Call initPressesInfo(8)
        Dim picCan2 As toys.Form1.JLSgraphic
        For x = 1 To 4
            ' With BACKGROUND_MUSIC_ON the music is started again at the top of each can.
            If setBackgroundMusic = BACKGROUND_MUSIC_ON Then soundBackground.Play()

            Call ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                Call wait_for_step()
                Application.DoEvents()

                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                'check if space was hit
                If Keystrokes.pressed_enter Then
                    Exit While 'if it was, get out of the loop
                End If
            End While 'if it wasn't, keep looping
            Call DeactivateSwitchPrompt()
            Call RefreshPressesInfo()
            Call pauseMusic(soundBackground)

            ' picCan2 is reloaded for every can from that can's image.
            Call init_JLSgraphic(picCan2, aryCName(x), 0, 0, "", "HIDE")
            ' The can starts fully off the left edge, with its bottom resting on the belt's top.
            picCan2.X = -1 * picCan2.Width
            picCan2.Y = picCan.Y - picCan2.Height
            soundConveyerBelt.PlayLooping()
            ' The belt shows its running image only while the can travels. The can stops with its
            ' right edge 35 px short of the belt's right end.
            Call toggle_file_JLSgraphic(picCan)
            Call move_JLSgraphic_Until(picCan2, "RIGHT", picCan.Width - picCan2.Width - 35, setKillCycles * 2)
            Call toggle_file_JLSgraphic(picCan)
            soundConveyerBelt.Stop()
            Call RestartMusic(soundBackground)
            Call ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                Call wait_for_step()
                Application.DoEvents()

                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                'check if space was hit
                If Keystrokes.pressed_enter Then
                    Exit While 'if it was, get out of the loop
                End If
            End While 'if it wasn't, keep looping
            Call DeactivateSwitchPrompt()
            Call RefreshPressesInfo()
            Call pauseMusic(soundBackground)

            soundGripSide.PlayLooping()
            ' Centres the gripper over the can: X = can.X + (can.Width - gripper.Width) / 2. E.g.
            ' a 60-wide can at 500 and a 100-wide gripper gives 480.
            Call move_JLSgraphic_Until(picGripper, "RIGHT", picCan2.X + ((picCan2.Width - picGripper.Width) / 2), setKillCycles)
            soundGripSide.Stop()
            soundGripDown.PlayLooping()
            ' Lowers the gripper until its bottom edge meets the can's top.
            Call move_JLSgraphic_Until(picGripper, "DOWN", picCan2.Y - picGripper.Height, setKillCycles)
            soundGripDown.Stop()

            soundGripUp.PlayLooping()
            ' Gripper and can rise together to the top of the form, then travel right together to
            ' this can's lngMove target.
            Call move_together_JLSgraphic_Until(picCan2, picGripper, "UP", 0, setKillCycles)
            soundGripUp.Stop()

            soundGripSide.PlayLooping()
            Call move_together_JLSgraphic_Until(picGripper, picCan2, "RIGHT", lngMove(x), setKillCycles)
            soundGripSide.Stop()

            soundGripDown.PlayLooping()
            ' Lowers until the can's bottom sits on the stack top. picStackSprite.Y is used for
            ' both kinds, which works because both stacks share one Y.
            Call move_together_JLSgraphic_Until(picGripper, picCan2, "DOWN", picStackSprite.Y - picCan2.Height, setKillCycles)
            soundGripDown.Stop()

            Call playSyncSoundDX(globvars.appPath & "soda_clunk.wav")
            soundGripUp.PlayLooping()
            ' The gripper goes back up and left to 0,0, where every can's pickup starts.
            Call move_JLSgraphic_Until(picGripper, "UP", 0, setKillCycles)
            soundGripUp.Stop()

            soundGripSide.PlayLooping()
            Call move_JLSgraphic_Until(picGripper, "LEFT", 0, setKillCycles)
            soundGripSide.Stop()

            Call RestartMusic(soundBackground)

        Next

        Call ActivateSwitchPrompt()
        While True
            Application.DoEvents()
            Call wait_for_step()
            Application.DoEvents()

            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

            'check if space was hit
            If Keystrokes.pressed_enter Then
                Exit While 'if it was, get out of the loop
            End If
        End While 'if it wasn't, keep looping
        Call DeactivateSwitchPrompt()
        Call RefreshPressesInfo()

FinishToy:
        ' Same cleanup as the bridge scene. The soda players are disposed after Toy_Over and the
        ' form is cleared.
        Sound.Stop()
        soundBackground.Stop()
        soundBackground.Dispose()
        soundBackground = Nothing
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Call Toy_Over()

        ' Clears the whole form surface to black.
        Canvas.Clear(Color.Black)
        Canvas.Dispose()

        soundGripUp.Dispose()
        soundGripUp = Nothing
        soundGripSide.Dispose()
        soundGripSide = Nothing
        soundGripDown.Dispose()
        soundGripDown = Nothing
        soundConveyerBelt.Dispose()
        soundConveyerBelt = Nothing

        activityStatus = "Finished the activity"

    End Sub
    ''' <summary>
    ''' Runs two rounds of two cartons, soccer then beachball, with four presses per carton. The
    ''' presses bring the carton along the belt, lift it by gripper onto the forklift, drive the
    ''' fork under it, and raise it onto its ledge before the forklift backs away. One more press
    ''' after the last carton ends the scene.
    ''' </summary>
    Sub forklift()

        Dim picConveyerBelt, picBin, picForklift, picFork, picGripper As toys.Form1.JLSgraphic
        ' Only indices 1 and 2 are used; ledge x receives carton x.
        Dim picLedge(2) As toys.Form1.JLSgraphic
        Dim strBoxName() As String
        Dim x, rounds As Integer
        Dim soundBackground As Microsoft.DirectX.AudioVideoPlayback.Audio
        Dim Canvas As System.Drawing.Graphics


        ' ReDim to 2 fills indices 1 and 2, matched by index to picLedge, so each carton type
        ' always lands on its own ledge.
        ReDim strBoxName(2)

        strBoxName(1) = globvars.appPath & "forklift_carton_soccer.png"
        strBoxName(2) = globvars.appPath & "forklift_carton_beachball.png"

        Call clearPicBoxes()
        up_pressed = True
        pressed_esc = False
        Sound.Stop()
        Canvas = Me.CreateGraphics
        Randomize()
        pb3.Visible = False
        pb3.Image = Image.FromFile(globvars.appPath & "concrete_floor.jpg")
        pb3.SizeMode = PictureBoxSizeMode.StretchImage
        pb3.Left = 0
        pb3.Top = Me.Height - 50
        pb3.Width = Me.Width
        pb3.Height = Me.Height - pb3.Top - LabelPressesInfo.Height
        pb3.Visible = True


        ' The belt runs along the left, 500 px above the form bottom, with the running image as
        ' its alternate.
        Call init_JLSgraphic(picConveyerBelt, globvars.appPath & "conveyer_belt_stop.png", 0, 0, globvars.appPath & "conveyer_belt_start.png", "HIDE")
        picConveyerBelt.X = 0
        picConveyerBelt.Y = Me.Height - 500
        Call show_JLSgraphic(picConveyerBelt)
        Call init_JLSgraphic(picGripper, globvars.appPath & "forklift_gripper.png", 0, 0, "", "")
        Call init_JLSgraphic(picLedge(1), globvars.appPath & "forklift_ledge_soccer.png", 0, 0, "", "HIDE")
        ' Both ledges are flush with the right edge, at Y = 300 for soccer and Y = 500 for
        ' beachball.
        picLedge(1).X = Me.Width - picLedge(1).Width
        picLedge(1).Y = 300
        Call show_JLSgraphic(picLedge(1))
        Call init_JLSgraphic(picLedge(2), globvars.appPath & "forklift_ledge_beachball.png", 0, 0, "", "HIDE")
        picLedge(2).X = Me.Width - picLedge(2).Width
        picLedge(2).Y = 500
        Call show_JLSgraphic(picLedge(2))

        Call init_JLSgraphic(picForklift, globvars.appPath & "forklift_car.png", 0, 0, "", "HIDE")
        ' The forklift's right edge lines up with the belt's right end, and its bottom sits 50 px
        ' above the form bottom, on the floor strip.
        picForklift.X = picConveyerBelt.Width - picForklift.Width
        picForklift.Y = Me.Height - 50 - picForklift.Height
        Call show_JLSgraphic(picForklift)
        Call init_JLSgraphic(picFork, globvars.appPath & "forklift_fork.png", 0, 0, "", "HIDE")
        ' The fork starts just right of the forklift, with its bottom 85 px above the forklift's
        ' bottom.
        picFork.X = picForklift.X + picForklift.Width
        picFork.Y = picForklift.Y + picForklift.Height - picFork.Height - 85
        Call show_JLSgraphic(picFork)

        Call startMusic(soundBackground)

        Dim soundGripUp As New System.Media.SoundPlayer
        soundGripUp.SoundLocation = globvars.appPath & "xyl_gripper2_up.wav"
        soundGripUp.Load()
        Dim soundGripSide As New System.Media.SoundPlayer
        soundGripSide.SoundLocation = globvars.appPath & "squeeze_tinygrip_up.wav"
        soundGripSide.Load()
        Dim soundGripDown As New System.Media.SoundPlayer
        soundGripDown.SoundLocation = globvars.appPath & "xyl_gripper2_down.wav"
        soundGripDown.Load()
        Dim soundForklift As New System.Media.SoundPlayer
        soundForklift.SoundLocation = globvars.appPath & "forklift_forward.wav"
        soundForklift.Load()
        Dim soundForkliftReverse As New System.Media.SoundPlayer
        soundForkliftReverse.SoundLocation = globvars.appPath & "forklift_reverse.wav"
        soundForkliftReverse.Load()
        Dim soundBoom As New System.Media.SoundPlayer
        soundBoom.SoundLocation = globvars.appPath & "forklift_lift_raise.wav"
        soundBoom.Load()
        Dim soundFork As New System.Media.SoundPlayer
        soundFork.SoundLocation = globvars.appPath & "forklift_lift_right.wav"
        soundFork.Load()
        Dim soundConveyerBelt As New System.Media.SoundPlayer
        soundConveyerBelt.SoundLocation = globvars.appPath & "conveyor_belt3.wav"
        soundConveyerBelt.Load()

        Call initSwitchPrompt(0, 0, "TOPMIDDLE")
        ' 16 is four presses per carton, times two cartons, times two rounds; the closing press is
        ' not part of this figure.
        Call initPressesInfo(16)
        ' Two passes over the same two cartons; rounds also sets how far along its ledge each
        ' carton is placed.
        For rounds = 1 To 2
            For x = 1 To 2

                ' picBin is reloaded for each carton and starts off the left edge, resting on the
                ' belt.
                Call init_JLSgraphic(picBin, strBoxName(x), 0, 0, "", "HIDE")
                picBin.X = (picBin.Width * -1)
                picBin.Y = picConveyerBelt.Y - picBin.Height
                If setBackgroundMusic = BACKGROUND_MUSIC_ON Then soundBackground.Play()
                Call ActivateSwitchPrompt()
                While True
                    Application.DoEvents()
                    Call wait_for_step()
                    Application.DoEvents()

                    If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                    'check if space was hit
                    If Keystrokes.pressed_enter Then
                        Exit While 'if it was, get out of the loop
                    End If
                End While 'if it wasn't, keep looping
                Call DeactivateSwitchPrompt()
                Call RefreshPressesInfo()
                Call pauseMusic(soundBackground)

                soundConveyerBelt.PlayLooping()
                Call toggle_file_JLSgraphic(picConveyerBelt)
                ' The carton stops with its right edge 30 px short of the belt's right end, and
                ' the belt shows its running image only during the move.
                Call move_JLSgraphic_Until(picBin, "RIGHT", picConveyerBelt.Width - picBin.Width - 30, setKillCycles * 2)
                Call toggle_file_JLSgraphic(picConveyerBelt)
                soundConveyerBelt.Stop()
                Call RestartMusic(soundBackground)

                Call ActivateSwitchPrompt()
                While True
                    Application.DoEvents()
                    Call wait_for_step()
                    Application.DoEvents()

                    If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                    'check if space was hit
                    If Keystrokes.pressed_enter Then
                        Exit While 'if it was, get out of the loop
                    End If
                End While 'if it wasn't, keep looping
                Call DeactivateSwitchPrompt()
                Call RefreshPressesInfo()
                Call pauseMusic(soundBackground)

                soundGripSide.PlayLooping()
                ' The gripper moves to the carton's X, lowers onto its top, then lifts it to the
                ' top of the form.
                Call move_JLSgraphic_Until(picGripper, "RIGHT", picBin.X, setKillCycles)
                soundGripSide.Stop()
                soundGripDown.PlayLooping()
                Call move_JLSgraphic_Until(picGripper, "DOWN", picBin.Y - picGripper.Height, setKillCycles)
                soundGripDown.Stop()
                Call playSyncSoundDX(globvars.appPath & "forklift_bin_hookup.wav")
                soundGripUp.PlayLooping()
                Call move_together_JLSgraphic_Until(picBin, picGripper, "UP", 0, setKillCycles)
                soundGripUp.Stop()

                soundGripSide.PlayLooping()
                ' Carries the carton right to the ledge X minus the carton width minus 40. It then
                ' lowers the carton until its bottom is 12 px above the forklift's bottom, so the
                ' carton sits in front of the forklift.
                Call move_together_JLSgraphic_Until(picGripper, picBin, "RIGHT", picLedge(x).X - picBin.Width - 40, setKillCycles)
                soundGripSide.Stop()
                soundGripDown.PlayLooping()
                Call move_together_JLSgraphic_Until(picGripper, picBin, "DOWN", picForklift.Y + picForklift.Height - picBin.Height - 12, setKillCycles)
                soundGripDown.Stop()
                Call playSyncSoundDX(globvars.appPath & "forklift_first_drop.wav")
                ' The gripper goes back to 0,0 for the next carton.
                soundGripUp.PlayLooping()
                Call move_JLSgraphic_Until(picGripper, "UP", 0, setKillCycles)
                soundGripUp.Stop()
                soundGripSide.PlayLooping()
                Call move_JLSgraphic_Until(picGripper, "LEFT", 0, setKillCycles)
                soundGripSide.Stop()

                Call RestartMusic(soundBackground)

                Call ActivateSwitchPrompt()
                While True
                    Application.DoEvents()
                    Call wait_for_step()
                    Application.DoEvents()

                    If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                    'check if space was hit
                    If Keystrokes.pressed_enter Then
                        Exit While 'if it was, get out of the loop
                    End If
                End While 'if it wasn't, keep looping
                Call DeactivateSwitchPrompt()
                Call RefreshPressesInfo()
                Call pauseMusic(soundBackground)

                ' Approach in four steps: drive to the carton, drop the fork to ground level,
                ' drive on to 6 px short of the carton's X, then raise the fork. The fork's bottom
                ' ends 8 px below the carton's bottom.
                soundForklift.PlayLooping()
                Call move_together_JLSgraphic_Until(picForklift, picFork, "RIGHT", picBin.X - picFork.Width, setKillCycles)
                Call move_JLSgraphic_Until(picFork, "DOWN", picForklift.Y + picForklift.Height - picFork.Height, setKillCycles)
                Call move_together_JLSgraphic_Until(picForklift, picFork, "RIGHT", picBin.X - 6, setKillCycles)
                Call move_JLSgraphic_Until(picFork, "UP", picBin.Y + picBin.Height - picFork.Height + 8, setKillCycles)
                soundForklift.Stop()
                Call RestartMusic(soundBackground)

                Call ActivateSwitchPrompt()
                While True
                    Application.DoEvents()
                    Call wait_for_step()
                    Application.DoEvents()

                    If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

                    'check if space was hit
                    If Keystrokes.pressed_enter Then
                        Exit While 'if it was, get out of the loop
                    End If
                End While 'if it wasn't, keep looping
                Call DeactivateSwitchPrompt()
                Call RefreshPressesInfo()
                Call pauseMusic(soundBackground)

                ' Lifts fork and carton together until the carton's bottom is 20 px above its
                ' ledge, at double setKillCycles.
                soundBoom.PlayLooping()
                Call move_together_JLSgraphic_Until(picFork, picBin, "UP", picLedge(x).Y - picBin.Height - 20, setKillCycles * 2)
                soundBoom.Stop()
                soundFork.PlayLooping()
                ' Slides the carton right. The target is Me.Width - carton.Width in round 1 and
                ' 130 px further left in round 2. E.g. a form 1280 wide and a carton 120 wide give
                ' 1160 and then 1030, so the two cartons sit side by side on the ledge.
                Call move_together_JLSgraphic_Until(picFork, picBin, "RIGHT", Me.Width - picBin.Width - 130 * (rounds - 1), setKillCycles * 2)
                soundFork.Stop()
                soundFork.PlayLooping()
                ' The fork pulls back until its right edge meets the carton's left edge, and the
                ' carton then drops the 20 px onto the ledge.
                Call move_JLSgraphic_Until(picFork, "LEFT", picBin.X - picFork.Width, setKillCycles)
                soundFork.Stop()

                Call move_JLSgraphic_Until(picBin, "DOWN", picLedge(x).Y - picBin.Height, setKillCycles)

                Call playSyncSoundDX(globvars.appPath & "forklift_boom.wav")

                soundFork.PlayLooping()
                ' The fork returns against the forklift and lowers to the forklift's bottom line,
                ' the same height it was lowered to before the pickup.
                Call move_JLSgraphic_Until(picFork, "LEFT", picForklift.X + picForklift.Width, setKillCycles)
                soundFork.Stop()
                soundBoom.PlayLooping()
                Call move_JLSgraphic_Until(picFork, "DOWN", picForklift.Y + picForklift.Height - picFork.Height, setKillCycles)
                soundBoom.Stop()
                soundForkliftReverse.PlayLooping()
                ' The forklift backs up until its X reaches the belt's right end, ready for the
                ' next carton.
                Call move_together_JLSgraphic_Until(picForklift, picFork, "LEFT", picConveyerBelt.X + picConveyerBelt.Width, setKillCycles)
                soundForkliftReverse.Stop()

                Call RestartMusic(soundBackground)


            Next
        Next

        Call ActivateSwitchPrompt()
        While True
            Application.DoEvents()
            Call wait_for_step()
            Application.DoEvents()

            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo FinishToy

            'check if space was hit
            If Keystrokes.pressed_enter Then
                Exit While 'if it was, get out of the loop
            End If
        End While 'if it wasn't, keep looping
        Call DeactivateSwitchPrompt()
        Call RefreshPressesInfo()

FinishToy:
        ' Same cleanup as the other scenes, reached normally or through GoTo. All eight forklift
        ' players are disposed after Toy_Over.
        Sound.Stop()
        soundBackground.Stop()
        soundBackground.Dispose()
        soundBackground = Nothing
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Call Toy_Over()

        soundGripUp.Dispose()
        soundGripSide.Dispose()
        soundGripDown.Dispose()
        soundForklift.Dispose()
        soundForkliftReverse.Dispose()
        soundBoom.Dispose()
        soundFork.Dispose()
        soundConveyerBelt.Dispose()
        soundGripUp = Nothing
        soundGripSide = Nothing
        soundGripDown = Nothing
        soundForklift = Nothing
        soundForkliftReverse = Nothing
        soundBoom = Nothing
        soundFork = Nothing
        soundConveyerBelt = Nothing

        ' Clears the form surface to black before disposing the Graphics.
        Canvas.Clear(Color.Black)
        Canvas.Dispose()

        activityStatus = "Finished the activity"

    End Sub
End Class
