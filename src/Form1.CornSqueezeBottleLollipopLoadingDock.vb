Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "global vars"

#End Region


#Region "corn"

    Public Sub corn()

        'Setting Start/End of toy actions
        clearPicBoxes()
        Keystrokes.up_pressed = True
        ' pressed_esc is cleared before the first wait so that an Escape left over from an earlier
        ' screen does not send the first loop straight to Getout.
        Keystrokes.pressed_esc = False
        ' The shared player is stopped here and again at Getout, so no earlier sound plays over
        ' the factory effects.
        Sound.Stop()

        'Background Music
        Dim musicPlayer As Microsoft.DirectX.AudioVideoPlayback.Audio
        Dim piece_of_shit_graphics As Graphics 'to temporarily give the frickin background a fracking new COLOR.
        ' Graphics from CreateGraphics draws straight onto the form. It is kept until Getout,
        ' where it paints the form black and is then disposed.
        piece_of_shit_graphics = CreateGraphics()
        ' The same musicPlayer variable is passed to every pauseMusic and RestartMusic call below,
        ' and it is stopped and disposed at Getout.
        startMusic(musicPlayer)

        'Special Sound Effects
        Dim sound_corndrop1 As New System.Media.SoundPlayer
        ' All eight effect players are created and loaded before the first switch wait, so each of
        ' them exists when a GoTo Getout reaches the Dispose calls at the end. Load reads each wav
        ' now, before any animation starts.
        sound_corndrop1.SoundLocation = globvars.appPath & "corn_drop_1.wav"
        sound_corndrop1.Load()
        Dim sound_corndrop2 As New System.Media.SoundPlayer
        sound_corndrop2.SoundLocation = globvars.appPath & "corn_drop_2.wav"
        sound_corndrop2.Load()
        Dim sound_cornmachine1 As New System.Media.SoundPlayer
        sound_cornmachine1.SoundLocation = globvars.appPath & "corn_machine_1.wav"
        sound_cornmachine1.Load()
        Dim sound_cornmachine2 As New System.Media.SoundPlayer
        sound_cornmachine2.SoundLocation = globvars.appPath & "corn_machine_2.wav"
        sound_cornmachine2.Load()
        Dim sound_cornfillcan As New System.Media.SoundPlayer
        sound_cornfillcan.SoundLocation = globvars.appPath & "corn_fill_can.wav"
        sound_cornfillcan.Load()
        Dim sound_conveyorbelt As New System.Media.SoundPlayer
        sound_conveyorbelt.SoundLocation = globvars.appPath & "conveyor_belt.wav"
        sound_conveyorbelt.Load()
        Dim sound_wavegripper_up As New System.Media.SoundPlayer
        sound_wavegripper_up.SoundLocation = globvars.appPath & "wave_gripper_up.wav"
        sound_wavegripper_up.Load()
        Dim sound_jifpusher As New System.Media.SoundPlayer
        sound_jifpusher.SoundLocation = globvars.appPath & "jif_pusher.wav"
        sound_jifpusher.Load()

        'Initializing Toy Switch
        initSwitchPrompt(0, 0, "TOPLEFT")
        initPressesInfo(8)

        'Initializing graphics (declaring and loading any non-static graphic (moving or morphing)):
        Dim corn_machine As JLSgraphic = Nothing

        'The Corn Machine
        init_JLSgraphic(corn_machine, globvars.appPath & "corn_machine.png", 0, 0, _
                         globvars.appPath & "corn_machine_on.png", "HIDE")
        ' Centres the machine horizontally. For a 1024 wide form and a 400 wide image, X = (1024 -
        ' 400) / 2 = 312. Y puts the machine's top 550 pixels above the form's bottom edge,
        ' whatever the form height.
        corn_machine.X = (Me.Width - corn_machine.Width) / 2
        corn_machine.Y = Me.Height - 550
        show_JLSgraphic(corn_machine)

        'The Corn Conveyor Belt
        Dim conveyor_belt As JLSgraphic = Nothing
        ' The belt is placed relative to the machine: 250 pixels right of its left edge, with its
        ' top 80 pixels above the form's bottom. The can, garbage and gripper below are all
        ' positioned from the belt and the machine, so they must be set up after both.
        init_JLSgraphic(conveyor_belt, globvars.appPath & "conveyer_belt_stop.png", corn_machine.X + 250, Me.Height - 80, _
                    globvars.appPath & "conveyer_belt_start.png", "")

        'Corn Can Filler
        Dim corn_can As JLSgraphic = Nothing
        ' Each moving part is loaded with "HIDE" at 0,0. It is then given its real position from
        ' its own Width and Height, which are only read after init_JLSgraphic, and only then
        ' passed to show_JLSgraphic.
        init_JLSgraphic(corn_can, globvars.appPath & "corn_can.png", 0, 0, "", "HIDE")
        corn_can.X = corn_machine.X + 286
        ' Sits the can on the belt, so the can's bottom edge equals the belt's top edge.
        corn_can.Y = conveyor_belt.Y - corn_can.Height
        show_JLSgraphic(corn_can)

        'The Corn Machine's Garbage
        Dim corn_garbage As JLSgraphic = Nothing
        init_JLSgraphic(corn_garbage, globvars.appPath & "corn_garbage.png", 0, 0, "", "HIDE")
        corn_garbage.X = corn_machine.X - 90
        ' Puts the garbage 90 pixels left of the machine, with its bottom edge level with the
        ' belt's bottom edge.
        corn_garbage.Y = conveyor_belt.Y + conveyor_belt.Height - corn_garbage.Height
        show_JLSgraphic(corn_garbage)

        'The Corn Machine's Chute
        Dim corn_chute As JLSgraphic = Nothing
        init_JLSgraphic(corn_chute, globvars.appPath & "corn_chute.png", 0, 0, "", "HIDE")
        corn_chute.X = corn_machine.X + 110
        corn_chute.Y = 0
        show_JLSgraphic(corn_chute)

        'The Corn Machine's Dropper
        Dim corn_dropper As JLSgraphic = Nothing
        init_JLSgraphic(corn_dropper, globvars.appPath & "corn_dropper.png", 0, 0, "", "HIDE")
        corn_dropper.X = corn_chute.X + 18
        ' The dropper sits 18 pixels in from the chute's left edge, flush with the chute's bottom.
        ' A cob sliding down the chute stops on the dropper's top at 144.
        corn_dropper.Y = corn_chute.Y + corn_chute.Height - corn_dropper.Height
        show_JLSgraphic(corn_dropper)

        'The Corn Machine's Can Gripper
        Dim corn_gripper As JLSgraphic = Nothing
        init_JLSgraphic(corn_gripper, globvars.appPath & "corn_gripper.png", 0, 0, "", "HIDE")
        ' The gripper parks 20 pixels left of where the can stops at 248. Example: belt right end
        ' 1162, can width 100, so the gripper is at X 1012 and the can stops at 1162 - 100 - 30 =
        ' 1032.
        corn_gripper.X = conveyor_belt.X + conveyor_belt.Width - corn_can.Width - 50
        corn_gripper.Y = 0
        show_JLSgraphic(corn_gripper)

        'Full Activity
        For i As Integer = 1 To 2
            'Initializing Corn Cob
            Dim corn_cob As JLSgraphic
            ' A fresh cob is created on each of the two laps, because the previous one was
            ' collapsed into the machine.
            init_JLSgraphic(corn_cob, globvars.appPath & "corn_cob.png", 0, 0, "", "HIDE")
            ' Centres the cob in the chute. With chute X 500, chute width 120 and cob width 60, X
            ' = 500 + 30 = 530.
            corn_cob.X = corn_chute.X + (corn_chute.Width - corn_cob.Width) / 2
            ' Starts the cob wholly above the top edge, so it slides into view down the chute.
            corn_cob.Y = -1 * corn_cob.Height

            ' This is the wait used before every step. The prompt is shown, and the loop runs
            ' until Enter exits it or Escape or A jumps to Getout. Then the prompt is hidden and
            ' RefreshPressesInfo counts the press.
            ActivateSwitchPrompt()

            While True
                ' DoEvents on both sides of wait_for_step lets the key handlers set the Keystrokes
                ' flags tested just below. Without it the loop would never see a press. Escape and
                ' A are tested before Enter, so quitting wins when both are set.
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            ' Music is paused during each animated step so the looping effect is heard on its own.
            ' It is restarted before the next prompt.
            pauseMusic(musicPlayer)

            'Pushing a Corn Cob down the gravity-powered chute:
            sound_corndrop1.PlayLooping()
            ' PlayLooping returns at once, so the effect lasts exactly as long as the move call
            ' runs, and the Stop after the call ends it. The same bracket is used around every
            ' animation below.
            move_JLSgraphic_Until(corn_cob, "DOWN", corn_dropper.Y - corn_cob.Height, setKillCycles)
            sound_corndrop1.Stop()

            'Loading the Corn Cob into the Corn Machine
            RestartMusic(musicPlayer)

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(musicPlayer)

            sound_jifpusher.PlayLooping()
            ' The dropper collapses RIGHT to open the way. The cob then falls until its bottom
            ' meets the machine's top and collapses DOWN into the machine.
            collapse_JLSgraphic(corn_dropper, "RIGHT", setKillCycles)
            sound_jifpusher.Stop()
            sound_corndrop2.PlayLooping()
            move_JLSgraphic_Until(corn_cob, "DOWN", corn_machine.Y - corn_cob.Height, setKillCycles * 2)
            sound_corndrop2.Stop()
            sound_cornmachine1.PlayLooping()
            ' Switches the machine to the second file given to init_JLSgraphic. The matching call
            ' at 188 switches it back, so the toggles pair up around the canning step.
            toggle_file_JLSgraphic(corn_machine)
            collapse_JLSgraphic(corn_cob, "DOWN", setKillCycles * 4)
            sound_cornmachine1.Stop()

            sound_cornfillcan.PlayLooping()
            ' Two niblet streams per cob. Each is a new graphic that starts under the machine, 300
            ' pixels right of its left edge, grows downward, falls until its bottom meets the
            ' can's top, then collapses into the can.
            For j As Integer = 1 To 2
                Dim niblet As JLSgraphic
                init_JLSgraphic(niblet, globvars.appPath & "corn_niblets.png", 0, 0, "", "HIDE")
                niblet.X = corn_machine.X + 300
                niblet.Y = corn_machine.Y + corn_machine.Height
                grow_JLSgraphic(niblet, "DOWN", setKillCycles * 4)
                move_JLSgraphic_Until(niblet, "DOWN", (corn_can.Y - niblet.Height), setKillCycles * 4)
                collapse_JLSgraphic(niblet, "DOWN", setKillCycles * 4)
            Next
            sound_cornfillcan.Stop()

            toggle_file_JLSgraphic(corn_machine)

            ' The dropper's X is shifted by its own Width before it grows to the LEFT, reversing
            ' the collapse to the RIGHT at 166. This gives the next lap's cob a dropper to stop
            ' on.
            corn_dropper.X = corn_dropper.X + corn_dropper.Width
            sound_jifpusher.PlayLooping()
            grow_JLSgraphic(corn_dropper, "LEFT", setKillCycles)
            sound_jifpusher.Stop()
            RestartMusic(musicPlayer)

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            'Cutting the Corn Cob Kernals off
            pauseMusic(musicPlayer)
            sound_cornmachine2.PlayLooping()
            toggle_file_JLSgraphic(corn_machine)
            TORBERO_sleep(1)
            ' Two stripped cobs per lap. Each starts with its top 59 pixels above the machine's
            ' bottom edge and 10 pixels in from its left, falls until its bottom meets the
            ' garbage's top, and collapses into it. playSyncSoundDX then plays the drop sound.
            For j As Integer = 1 To 2
                Dim corn_cob_stripped As JLSgraphic
                init_JLSgraphic(corn_cob_stripped, globvars.appPath & "corn_cob_stripped.png", 0, 0, _
                                "", "HIDE")
                corn_cob_stripped.X = corn_machine.X + 10
                corn_cob_stripped.Y = corn_machine.Y + corn_machine.Height - 59
                grow_JLSgraphic(corn_cob_stripped, "DOWN", setKillCycles * 3)
                move_JLSgraphic_Until(corn_cob_stripped, "DOWN", corn_garbage.Y - corn_cob_stripped.Height, setKillCycles * 3)
                collapse_JLSgraphic(corn_cob_stripped, "DOWN", setKillCycles * 3)
                playSyncSoundDX(globvars.appPath & "corn_garbage.wav")
            Next
            ' The second toggle of this pair returns the machine to its first image before the
            ' next lap or the can step.
            toggle_file_JLSgraphic(corn_machine)
            sound_cornmachine2.Stop()
            RestartMusic(musicPlayer)
        Next


        'Moving Can Under Machine
        ActivateSwitchPrompt()

        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While

        DeactivateSwitchPrompt()
        RefreshPressesInfo()

        'ACTION!
        sound_conveyorbelt.PlayLooping()
        ' The belt shows its moving image only while the can travels. The toggle at 250 switches
        ' it back.
        toggle_file_JLSgraphic(conveyor_belt)
        move_JLSgraphic_Until(corn_can, "RIGHT", conveyor_belt.X + conveyor_belt.Width - corn_can.Width - 30, _
                         setKillCycles * 2)
        toggle_file_JLSgraphic(conveyor_belt)
        sound_conveyorbelt.Stop()


        'Cut Sequence
        ActivateSwitchPrompt()

        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While

        DeactivateSwitchPrompt()
        RefreshPressesInfo()

        'ACTION!
        sound_jifpusher.PlayLooping()
        ' The gripper comes down until 60 pixels of it overlap the can's top. Then 274 lifts the
        ' can and the gripper together to Y 0.
        move_JLSgraphic_Until(corn_gripper, "DOWN", corn_can.Y - corn_gripper.Height + 60, setKillCycles)
        playSyncSoundDX(globvars.appPath & "corn_garbage.wav")
        sound_jifpusher.Stop()
        sound_wavegripper_up.PlayLooping()
        move_together_JLSgraphic_Until(corn_can, corn_gripper, "UP", 0, setKillCycles)
        sound_wavegripper_up.Stop()


        'Done with Toy
        ActivateSwitchPrompt()

        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While

        DeactivateSwitchPrompt()
        RefreshPressesInfo()

' Getout is reached both by falling through after the last press and by GoTo from any wait loop.
' Everything below runs on both paths, so whatever is released here has to exist before the first
' wait.
Getout:
        Sound.Stop()

        'Clear Screen

        musicPlayer.Stop()
        musicPlayer.Dispose()
        musicPlayer = Nothing

        ' Both switch timers are turned off before Toy_Over, so their Tick handlers stop once the
        ' activity has ended or been escaped.
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Toy_Over()


        ' Painting the form black happens after Toy_Over, using the Graphics taken at the start.
        piece_of_shit_graphics.Clear(System.Drawing.Color.Black)
        piece_of_shit_graphics.Dispose()

        sound_corndrop1.Dispose()
        sound_corndrop1 = Nothing
        sound_corndrop2.Dispose()
        sound_corndrop2 = Nothing
        sound_cornmachine1.Dispose()
        sound_cornmachine1 = Nothing
        sound_cornmachine2.Dispose()
        sound_cornmachine2 = Nothing
        sound_cornfillcan.Dispose()
        sound_cornfillcan = Nothing
        sound_conveyorbelt.Dispose()
        sound_conveyorbelt = Nothing
        sound_wavegripper_up.Dispose()
        sound_wavegripper_up = Nothing
        sound_jifpusher.Dispose()
        sound_jifpusher = Nothing

        'Finished
        activityStatus = "Finished the activity"

    End Sub

#End Region

#Region "squeeze_bottle"

    ''' <summary>
    ''' Bottle capping. A filler fills the row of bottle bottoms once, then four caps ride the belt.
    ''' The gripper places each cap on the bottles, and each cap takes two presses.
    ''' </summary>
    Public Sub squeeze_bottle()

        'Setting Start/End of toy actions
        clearPicBoxes()
        Keystrokes.up_pressed = True
        Keystrokes.pressed_esc = False
        Sound.Stop()
        Dim piece_of_shit_graphics As Graphics 'In order to temporarily make the duh background re-colorable.
        piece_of_shit_graphics = CreateGraphics() 'In order to temporarily make the duh background re-colorable.

        'Background Music
        Dim musicPlayer As Microsoft.DirectX.AudioVideoPlayback.Audio
        startMusic(musicPlayer) 'to start the music playing.

        'Initializing Sound Effects
        Dim sound_conveyorbelt As New System.Media.SoundPlayer
        sound_conveyorbelt.SoundLocation = globvars.appPath & "conveyor_belt.wav"
        sound_conveyorbelt.Load()
        Dim sound_wavegripper_up As New System.Media.SoundPlayer
        sound_wavegripper_up.SoundLocation = globvars.appPath & "wave_gripper_up.wav"
        sound_wavegripper_up.Load()
        Dim sound_tinygripperup As New System.Media.SoundPlayer
        sound_tinygripperup.SoundLocation = globvars.appPath & "squeeze_tinygrip_up.wav"
        sound_tinygripperup.Load()
        Dim sound_gripper_move As New System.Media.SoundPlayer
        sound_gripper_move.SoundLocation = globvars.appPath & "squeeze_tinygrip_move.wav"
        sound_gripper_move.Load()
        Dim sound_tinygripperdown As New System.Media.SoundPlayer
        sound_tinygripperdown.SoundLocation = globvars.appPath & "squeeze_tinygrip_down.wav"
        sound_tinygripperdown.Load()
        Dim sound_jifdeposit As New System.Media.SoundPlayer
        sound_jifdeposit.SoundLocation = globvars.appPath & "jif_deposit.wav"
        sound_jifdeposit.Load()

        'Initializing Toy Switch
        initSwitchPrompt(1, Me.Height - PicSwitch.Height - 80, False)
        initPressesInfo(8)

        'Initializing Top Caps to put on the bottles.
        Dim bottle_cap(4) As JLSgraphic
        Dim bottle_cap_val(4) As String

        ' The caps alternate ketchup and mustard images.
        bottle_cap_val(1) = globvars.appPath & "squeeze_bottle_cap_ketchup.png"
        bottle_cap_val(2) = globvars.appPath & "squeeze_bottle_cap_mustard.png"
        bottle_cap_val(3) = globvars.appPath & "squeeze_bottle_cap_ketchup.png"
        bottle_cap_val(4) = globvars.appPath & "squeeze_bottle_cap_mustard.png"
        ' Each spacing is the distance from the left edge of the bottle bottoms to the centre of
        ' where that cap lands.
        Dim bottle_cap_spacing(4) As Integer

        'Setting the floor
        pb3.Visible = False
        pb3.Image = Image.FromFile(globvars.appPath & "concrete_floor.jpg")
        pb3.SizeMode = PictureBoxSizeMode.StretchImage
        pb3.Left = 0
        pb3.Top = Me.Height - 50
        pb3.Width = Me.Width
        pb3.Height = Me.Height - pb3.Top - Me.LabelPressesInfo.Height
        pb3.Visible = True

        'Initializing Conveyor Belt
        Dim conveyor_belt As JLSgraphic = Nothing
        ' The belt starts at X 0, with its top halfway down the form.
        init_JLSgraphic(conveyor_belt, globvars.appPath & "conveyer_belt_stop.png", 0, Me.Height / 2, _
                    globvars.appPath & "conveyer_belt_start.png", "")

        'Initializing ketchup bottle(bottoms)
        Dim squeeze_bottle_bottoms As JLSgraphic = Nothing
        init_JLSgraphic(squeeze_bottle_bottoms, globvars.appPath & "squeeze_bottle_bottoms_empty.png", 0, 0, _
                        globvars.appPath & "squeeze_bottle_bottoms.png", "HIDE")
        ' The bottles stand 40 pixels past the belt's right end. Their bottom sits 51 pixels above
        ' the form's bottom, one pixel above the floor strip's top at Height - 50.
        squeeze_bottle_bottoms.X = conveyor_belt.X + conveyor_belt.Width + 40
        squeeze_bottle_bottoms.Y = Me.Height - squeeze_bottle_bottoms.Height - 51
        show_JLSgraphic(squeeze_bottle_bottoms)

        'Initializing Filler
        Dim squeeze_bottle_filler As JLSgraphic = Nothing
        ' The filler starts at the top edge, straight above the bottles at the same X.
        init_JLSgraphic(squeeze_bottle_filler, globvars.appPath & "squeeze_bottle_filler.png", squeeze_bottle_bottoms.X, 0, "", "")

        'Initializing Gripper
        Dim squeeze_bottle_gripper As JLSgraphic = Nothing
        init_JLSgraphic(squeeze_bottle_gripper, globvars.appPath & "squeeze_bottle_gripper.png", _
             0, 0, "", "")

        'Initializing Bottle Caps
        For j As Integer = 1 To 4
            ' Every cap starts just off the left edge (X = -Width), resting on the belt's top.
            init_JLSgraphic(bottle_cap(j), bottle_cap_val(j), 0, 0, "", "HIDE")
            bottle_cap(j).X = -1 * bottle_cap(j).Width
            bottle_cap(j).Y = conveyor_belt.Y - bottle_cap(j).Height
        Next

        ' Cap X is computed at 509 as bottoms.X + spacing - cap.Width / 2. With bottoms at X 700
        ' and a 40 wide cap, cap 1 lands at 700 + 55 - 20 = 735. Caps are placed in the order 55,
        ' 315, 186, 447, not left to right.
        bottle_cap_spacing(1) = 55
        bottle_cap_spacing(2) = 315
        bottle_cap_spacing(3) = 186
        bottle_cap_spacing(4) = 447

        'Loading Down Bottom Sides
        ActivateSwitchPrompt()

        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While

        DeactivateSwitchPrompt()

        sound_wavegripper_up.PlayLooping()
        ' The filler descends until its bottom meets the bottles' top. overlay_JLSgraphic with
        ' "UP" brings in the filled image given as the second file. The filler then rises to
        ' -Height, fully off screen.
        move_JLSgraphic_Until(squeeze_bottle_filler, "DOWN", squeeze_bottle_bottoms.Y - squeeze_bottle_filler.Height, setKillCycles)
        sound_wavegripper_up.Stop()
        sound_jifdeposit.PlayLooping()
        overlay_JLSgraphic(squeeze_bottle_bottoms, "UP", setKillCycles * 3)
        sound_jifdeposit.Stop()
        RestartMusic(musicPlayer)
        sound_wavegripper_up.PlayLooping()
        move_JLSgraphic_Until(squeeze_bottle_filler, "UP", -1 * squeeze_bottle_filler.Height, setKillCycles)
        sound_wavegripper_up.Stop()
        RestartMusic(musicPlayer)

        'Loading Bottle Tops
        For j As Integer = 1 To 4

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(musicPlayer)

            'Moves cap into correct spot...
            sound_conveyorbelt.PlayLooping()
            toggle_file_JLSgraphic(conveyor_belt)
            ' The belt starts at X 0, so its Width is also its right end. Each cap stops 20 pixels
            ' short of that end.
            move_JLSgraphic_Until(bottle_cap(j), "RIGHT", conveyor_belt.Width - bottle_cap(j).Width - 20, setKillCycles * 2)
            toggle_file_JLSgraphic(conveyor_belt)
            sound_conveyorbelt.Stop()

            RestartMusic(musicPlayer)

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()


            'Grabs bottle cap...
            pauseMusic(musicPlayer)

            sound_gripper_move.PlayLooping()
            ' Centres the gripper over the cap, plus one pixel. It then descends to 11 pixels
            ' above the cap's top and lifts the cap with it to Y 0.
            move_JLSgraphic_Until(squeeze_bottle_gripper, "RIGHT", bottle_cap(j).X + (bottle_cap(j).Width - _
                            squeeze_bottle_gripper.Width) / 2 + 1, setKillCycles)
            sound_gripper_move.Stop()
            sound_tinygripperdown.PlayLooping()
            move_JLSgraphic_Until(squeeze_bottle_gripper, "DOWN", bottle_cap(j).Y - 11, setKillCycles)
            sound_tinygripperdown.Stop()
            sound_tinygripperup.PlayLooping()
            move_together_JLSgraphic_Until(bottle_cap(j), squeeze_bottle_gripper, "UP", 0, setKillCycles)
            sound_tinygripperup.Stop()

            'Places bottle cap on top of the bottle
            sound_gripper_move.PlayLooping()
            ' Carries the cap right to its spacing position. Then 513 lowers it until its bottom
            ' meets the bottles' top.
            move_together_JLSgraphic_Until(squeeze_bottle_gripper, bottle_cap(j), "RIGHT", squeeze_bottle_bottoms.X + _
                                           bottle_cap_spacing(j) - bottle_cap(j).Width / 2, setKillCycles)
            sound_gripper_move.Stop()
            sound_tinygripperdown.PlayLooping()
            move_together_JLSgraphic_Until(bottle_cap(j), squeeze_bottle_gripper, "DOWN", _
                                                squeeze_bottle_bottoms.Y - bottle_cap(j).Height, setKillCycles)
            playSyncSoundDX(globvars.appPath & "squeeze_cap_on.wav")
            sound_tinygripperdown.Stop()
            sound_tinygripperup.PlayLooping()
            ' The gripper returns to 0,0 alone, ready for the next cap at the left of the belt.
            move_JLSgraphic_Until(squeeze_bottle_gripper, "UP", 0, setKillCycles)
            sound_tinygripperup.Stop()
            sound_gripper_move.PlayLooping()
            move_JLSgraphic_Until(squeeze_bottle_gripper, "LEFT", 0, setKillCycles)
            sound_gripper_move.Stop()
            RestartMusic(musicPlayer)

        Next

        ' A final press before the shared cleanup at Getout.
        ActivateSwitchPrompt()

        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While

        DeactivateSwitchPrompt()
        RefreshPressesInfo()

        'Done with Toy
Getout:
        ' Same cleanup as corn, reached both after the last press and from any Escape or A.
        Sound.Stop()
        'Clear Screen

        musicPlayer.Stop()
        musicPlayer.Dispose()
        musicPlayer = Nothing

        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Toy_Over()


        piece_of_shit_graphics.Clear(System.Drawing.Color.Black)
        piece_of_shit_graphics.Dispose()

        sound_conveyorbelt.Dispose()
        sound_conveyorbelt = Nothing
        sound_wavegripper_up.Dispose()
        sound_wavegripper_up = Nothing
        sound_jifdeposit.Dispose()
        sound_jifdeposit = Nothing
        sound_tinygripperup.Dispose()
        sound_tinygripperup = Nothing
        sound_gripper_move.Dispose()
        sound_gripper_move = Nothing
        sound_tinygripperdown.Dispose()
        sound_tinygripperdown = Nothing


        'Finished
        activityStatus = "Finished the activity"

    End Sub

#End Region

#Region "lollipop"

    ''' <summary>
    ''' Lollipop wrapping. The gripper lifts three lollipops from the bin onto three sticks, two
    ''' presses each. The wrapping machine then wraps each one (one press each) and leaves, and one
    ''' last press ends the activity.
    ''' </summary>
    Public Sub lollipop()

        ' i is shared by both For loops. It indexes the lollipop, stick and wrapper of the same
        ' flavour.
        Dim i As Integer

        'Setting Start/End of toy actions
        clearPicBoxes()
        Keystrokes.up_pressed = True
        Keystrokes.pressed_esc = False
        Sound.Stop()
        Dim piece_of_shit_graphics As Graphics 'In order to temporarily make the duh background re-colorable.
        piece_of_shit_graphics = CreateGraphics() 'In order to temporarily make the duh background re-colorable.

        'Setting the floor
        pb3.Visible = False
        pb3.Image = Image.FromFile(globvars.appPath & "concrete_floor.jpg")
        pb3.SizeMode = PictureBoxSizeMode.StretchImage
        pb3.Left = 0
        ' Here the floor strip's top is 30 pixels above the form's bottom.
        pb3.Top = Me.Height - 30
        pb3.Width = Me.Width
        pb3.Height = Me.Height - pb3.Top - Me.LabelPressesInfo.Height
        pb3.Visible = True


        'Initializing the lollipop collection bin
        Dim lollipop_bin As JLSgraphic = Nothing
        init_JLSgraphic(lollipop_bin, globvars.appPath & "lollipop_bin.png", 20, pb3.Top + pb3.Height, _
            "", "HIDE")
        init_JLSgraphic(lollipop_bin, globvars.appPath & "lollipop_bin.png", 20, 0, _
            "", "HIDE")
        lollipop_bin.X = 20
        ' The bin's bottom sits 30 pixels above the form's bottom, on the floor strip's top.
        lollipop_bin.Y = Me.Height - lollipop_bin.Height - 30
        show_JLSgraphic(lollipop_bin)


        'Initializing Lollipops
        Dim lollipops(3) As JLSgraphic
        ' Lollipops are stacked in the bin from the bottom up: 3 lowest, 20 pixels above the bin's
        ' bottom, then 2 and 1 above it with 2 pixel gaps. The first loop picks index 1 first, the
        ' topmost. Example: bin Y 500, bin height 200, lollipop height 50 gives Y values 630, 578
        ' and 526.
        init_JLSgraphic(lollipops(3), globvars.appPath & "lollipop_grape.png", 0, 0, "", "HIDE")
        lollipops(3).X = lollipop_bin.X + (lollipop_bin.Width - lollipops(3).Width) / 2
        lollipops(3).Y = lollipop_bin.Y + lollipop_bin.Height - lollipops(3).Height - 20
        show_JLSgraphic(lollipops(3))

        init_JLSgraphic(lollipops(2), globvars.appPath & "lollipop_lime.png", 0, 0, "", "HIDE")
        lollipops(2).X = lollipop_bin.X + (lollipop_bin.Width - lollipops(2).Width) / 2
        lollipops(2).Y = lollipops(3).Y - lollipops(3).Height - 2
        show_JLSgraphic(lollipops(2))

        init_JLSgraphic(lollipops(1), globvars.appPath & "lollipop_cherry.png", 0, 0, "", "HIDE")
        lollipops(1).X = lollipop_bin.X + (lollipop_bin.Width - lollipops(1).Width) / 2
        lollipops(1).Y = lollipops(2).Y - lollipops(3).Height - 2
        show_JLSgraphic(lollipops(1))


        'Initiallizing Gripper
        Dim wave_gripper As JLSgraphic = Nothing
        init_JLSgraphic(wave_gripper, globvars.appPath & "lollipop_gripper.png", 0, 0, "", "HIDE")
        ' The gripper starts at the top edge, centred over the bin.
        wave_gripper.X = lollipop_bin.X + (lollipop_bin.Width - wave_gripper.Width) / 2
        wave_gripper.Y = 0
        show_JLSgraphic(wave_gripper)


        'Initializing Sticks
        Dim lollipop_stick(3) As JLSgraphic
        init_JLSgraphic(lollipop_stick(1), globvars.appPath & "lollipop_stick.png", 0, 0, "", "HIDE")
        ' Stick 1 is placed past the bin by one lollipop width plus 80, and each further stick is
        ' 200 to the right. All stick bottoms line up with the bin's bottom. Example: bin X 20,
        ' width 150, lollipop width 60 gives 310, 510 and 710.
        lollipop_stick(1).X = lollipop_bin.X + lollipop_bin.Width + lollipops(1).Width + 80
        lollipop_stick(1).Y = lollipop_bin.Y + lollipop_bin.Height - lollipop_stick(1).Height
        show_JLSgraphic(lollipop_stick(1))

        init_JLSgraphic(lollipop_stick(2), globvars.appPath & "lollipop_stick.png", 0, 0, "", "HIDE")
        lollipop_stick(2).X = lollipop_stick(1).X + 200
        lollipop_stick(2).Y = lollipop_stick(1).Y
        show_JLSgraphic(lollipop_stick(2))

        init_JLSgraphic(lollipop_stick(3), globvars.appPath & "lollipop_stick.png", 0, 0, "", "HIDE")
        lollipop_stick(3).X = lollipop_stick(2).X + 200
        lollipop_stick(3).Y = lollipop_stick(2).Y
        show_JLSgraphic(lollipop_stick(3))


        'Initializing Wrappings
        Dim lollipop_wrapper(3) As JLSgraphic
        ' Wrappers are only loaded here. They get their position at 805 when their lollipop is
        ' wrapped.
        init_JLSgraphic(lollipop_wrapper(1), globvars.appPath & "lollipop_wrapper_cherry.png", 0, 0, "", "HIDE")
        init_JLSgraphic(lollipop_wrapper(2), globvars.appPath & "lollipop_wrapper_lime.png", 0, 0, "", "HIDE")
        init_JLSgraphic(lollipop_wrapper(3), globvars.appPath & "lollipop_wrapper_grape.png", 0, 0, "", "HIDE")


        'Initializing the LollipopWrapping_Machine
        Dim LollipopWrapping_Machine As JLSgraphic = Nothing
        init_JLSgraphic(LollipopWrapping_Machine, globvars.appPath & "lollipop_wrapping_machine.png", 0, 0, _
                    "", "HIDE")
        ' The machine starts fully off the left edge, at the top.
        LollipopWrapping_Machine.X = -1 * LollipopWrapping_Machine.Width
        LollipopWrapping_Machine.Y = 0
        show_JLSgraphic(lollipop_stick(3))


        'Background Music
        Dim musicPlayer As Microsoft.DirectX.AudioVideoPlayback.Audio
        startMusic(musicPlayer) 'to start the music playing.

        'Loading Sounds
        Dim sound_wavegripper_up As New System.Media.SoundPlayer
        sound_wavegripper_up.SoundLocation = globvars.appPath & "wave_gripper_up.wav"
        sound_wavegripper_up.Load()
        Dim sound_wavegripper_move As New System.Media.SoundPlayer
        sound_wavegripper_move.SoundLocation = globvars.appPath & "wave_gripper_move.wav"
        sound_wavegripper_move.Load()
        Dim sound_wavegripper_down As New System.Media.SoundPlayer
        sound_wavegripper_down.SoundLocation = globvars.appPath & "wave_gripper_down.wav"
        sound_wavegripper_down.Load()
        Dim sound_wrappingmachine As New System.Media.SoundPlayer
        sound_wrappingmachine.SoundLocation = globvars.appPath & "lollipop_wrapping_machine.wav"
        sound_wrappingmachine.Load()
        Dim sound_wrappingmove As New System.Media.SoundPlayer
        sound_wrappingmove.SoundLocation = globvars.appPath & "lollipop_wrapping_move.wav"
        sound_wrappingmove.Load()
        Dim sound_lollipop_wrapper As New System.Media.SoundPlayer
        sound_lollipop_wrapper.SoundLocation = globvars.appPath & "lollipop_wrapper.wav"
        sound_lollipop_wrapper.Load()

        'Initializing Toy Switch
        initSwitchPrompt(0, 0, "TOPRIGHT")
        initPressesInfo(9)

        'Moving Lollipop Sticks...
        For i = 1 To 3

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(musicPlayer)
            sound_wavegripper_down.PlayLooping()
            ' The gripper descends to Y = lollipops(i).Y - 40, then carries that lollipop up to Y
            ' 0.
            move_JLSgraphic_Until(wave_gripper, "DOWN", lollipops(i).Y - 40, setKillCycles)
            sound_wavegripper_down.Stop()

            ' The DoEvents calls between moves let the form handle pending messages between
            ' animation steps.
            System.Windows.Forms.Application.DoEvents()

            sound_wavegripper_up.PlayLooping()
            move_together_JLSgraphic_Until(lollipops(i), wave_gripper, "UP", 0, setKillCycles)
            sound_wavegripper_up.Stop()

            System.Windows.Forms.Application.DoEvents()

            sound_wavegripper_move.PlayLooping()
            ' Centres the lollipop over its stick, less 3 pixels. Example: stick X 310, lollipop
            ' width 60, stick width 10 gives 310 - 25 - 3 = 282.
            move_together_JLSgraphic_Until(wave_gripper, lollipops(i), "RIGHT", _
                                lollipop_stick(i).X - (lollipops(i).Width - lollipop_stick(i).Width) / 2 - 3, setKillCycles)
            sound_wavegripper_move.Stop()

            System.Windows.Forms.Application.DoEvents()
            RestartMusic(musicPlayer)

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(musicPlayer)
            sound_wavegripper_down.PlayLooping()
            ' Lowers the lollipop until its bottom is 20 pixels below the stick's top, so it sits
            ' on the stick.
            move_together_JLSgraphic_Until(wave_gripper, lollipops(i), "DOWN", _
                                        lollipop_stick(i).Y - lollipops(i).Height + 20, setKillCycles)
            sound_wavegripper_down.Stop()
            playSyncSoundDX(globvars.appPath & "lollipop_candy_land.wav")
            sound_wavegripper_up.PlayLooping()
            move_JLSgraphic_Until(wave_gripper, "UP", 0, setKillCycles)
            sound_wavegripper_up.Stop()
            sound_wavegripper_move.PlayLooping()
            ' After the first two, the gripper goes back over the bin for the next lollipop. After
            ' the third, it leaves through the left edge, since nothing is left to carry.
            If i <> 3 Then
                move_JLSgraphic_Until(wave_gripper, "LEFT", lollipop_bin.X + (lollipop_bin.Width - wave_gripper.Width) / 2, setKillCycles)
            Else
                move_JLSgraphic_Until(wave_gripper, "LEFT", -1 * wave_gripper.Width, setKillCycles)
            End If
            sound_wavegripper_move.Stop()
            RestartMusic(musicPlayer)

        Next

        'Wrapping Sticks
        For i = 1 To 3
            pauseMusic(musicPlayer)

            sound_wrappingmove.PlayLooping()
            ' The machine slides over lollipop i before the prompt, so each press only triggers
            ' the wrap itself.
            move_JLSgraphic_Until(LollipopWrapping_Machine, "RIGHT", lollipops(i).X - (LollipopWrapping_Machine.Width - _
                             lollipops(i).Width) / 2, setKillCycles * 1.5)
            sound_wrappingmove.Stop()

            RestartMusic(musicPlayer)

            ActivateSwitchPrompt()

            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While

            DeactivateSwitchPrompt()
            RefreshPressesInfo()


            pauseMusic(musicPlayer)


            sound_wrappingmachine.PlayLooping()
            ' Lowers the machine so a wrapper hanging from its bottom ends 20 pixels above the
            ' lollipop. Example: lollipop Y 400, wrapper height 100, machine height 150 gives
            ' machine Y 130. The wrapper then starts at 280 and moves down to 380 at 809.
            move_JLSgraphic_Until(LollipopWrapping_Machine, "DOWN", lollipops(i).Y - lollipop_wrapper(i).Height - _
                            LollipopWrapping_Machine.Height - 20, setKillCycles * 1.5)
            sound_wrappingmachine.Stop()

            ' The wrapper is centred under the machine, with its top at the machine's bottom edge.
            lollipop_wrapper(i).X = LollipopWrapping_Machine.X + (LollipopWrapping_Machine.Width - lollipop_wrapper(i).Width) / 2
            lollipop_wrapper(i).Y = LollipopWrapping_Machine.Y + LollipopWrapping_Machine.Height
            sound_lollipop_wrapper.PlayLooping()
            grow_JLSgraphic(lollipop_wrapper(i), "DOWN", setKillCycles)
            move_JLSgraphic_Until(lollipop_wrapper(i), "DOWN", lollipops(i).Y - 20, setKillCycles)
            sound_lollipop_wrapper.Stop()

            sound_wrappingmachine.PlayLooping()
            ' The machine rises to Y 0 but keeps its X. The next lap's slide to the RIGHT starts
            ' from there.
            move_JLSgraphic_Until(LollipopWrapping_Machine, "UP", 0, setKillCycles * 1.5)
            sound_wrappingmachine.Stop()

            RestartMusic(musicPlayer)
        Next

        pauseMusic(musicPlayer)
        sound_wrappingmove.PlayLooping()
        ' After the third lollipop, the machine leaves through the left edge.
        move_JLSgraphic_Until(LollipopWrapping_Machine, "LEFT", -1 * LollipopWrapping_Machine.Width, setKillCycles)
        sound_wrappingmove.Stop()
        RestartMusic(musicPlayer)


        'Done with Toy
        ActivateSwitchPrompt()

        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While

        DeactivateSwitchPrompt()
        RefreshPressesInfo()

Getout:
        ' Getout cleanup is the same as in the other two activities and runs on both the finished
        ' path and the Escape or A path.
        Sound.Stop()

        'Clear Screen

        musicPlayer.Stop()
        musicPlayer.Dispose()
        musicPlayer = Nothing

        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Toy_Over()


        piece_of_shit_graphics.Clear(System.Drawing.Color.Black)
        piece_of_shit_graphics.Dispose()


        sound_wavegripper_up.Dispose()
        sound_wavegripper_up = Nothing
        sound_wavegripper_move.Dispose()
        sound_wavegripper_move = Nothing
        sound_wavegripper_down.Dispose()
        sound_wavegripper_down = Nothing
        sound_wrappingmachine.Dispose()
        sound_wrappingmachine = Nothing
        sound_lollipop_wrapper.Dispose()
        sound_lollipop_wrapper = Nothing
        sound_wrappingmove.Dispose()
        sound_wrappingmove = Nothing

        'Finished
        activityStatus = "Finished the activity"

    End Sub

#End Region

#Region "loading_dock"

    ''' <summary>
    ''' A truck stands at the loading dock with three cartons on the dock. Each of the first three
    ''' presses slides one carton into the truck, the fourth closes the truck and sends it away, and
    ''' a last press ends the toy.
    ''' </summary>
    Public Sub loading_dock()

        clearPicBoxes()
        Keystrokes.up_pressed = True
        Keystrokes.pressed_esc = False
        Sound.Stop()

        Dim Canvas As Graphics
        Canvas = CreateGraphics()

        Dim musicPlayer As Microsoft.DirectX.AudioVideoPlayback.Audio
        startMusic(musicPlayer)

        Dim sound_conveyorbelt As New System.Media.SoundPlayer
        sound_conveyorbelt.SoundLocation = globvars.appPath & "conveyor_belt.wav"
        sound_conveyorbelt.Load()
        Dim sound_truck As New System.Media.SoundPlayer
        sound_truck.SoundLocation = globvars.appPath & "forklift_forward.wav"
        sound_truck.Load()

        initSwitchPrompt(0, 0, "TOPRIGHT")
        initPressesInfo(4)

        'The dock, with the truck backed up against its right side
        Dim dock As JLSgraphic = Nothing
        init_JLSgraphic(dock, globvars.appPath & "loading_dock_dock.png", 0, 0, "", "HIDE")
        dock.X = 0
        dock.Y = Me.Height - dock.Height - 50
        show_JLSgraphic(dock)

        Dim truck As JLSgraphic = Nothing
        init_JLSgraphic(truck, globvars.appPath & "loading_dock_truck.png", 0, 0, _
                        globvars.appPath & "loading_dock_truck_closed.png", "HIDE")
        truck.X = dock.X + dock.Width
        truck.Y = dock.Y + dock.Height - truck.Height
        show_JLSgraphic(truck)

        'Three cartons in a row on the dock, carton 1 nearest the truck
        Dim carton(3) As JLSgraphic
        For n As Integer = 1 To 3
            init_JLSgraphic(carton(n), globvars.appPath & "loading_dock_carton.png", 0, 0, "", "HIDE")
            carton(n).X = dock.X + dock.Width - n * (carton(n).Width + 20)
            carton(n).Y = dock.Y - carton(n).Height
            show_JLSgraphic(carton(n))
        Next

        For n As Integer = 1 To 3
            ActivateSwitchPrompt()
            While True
                System.Windows.Forms.Application.DoEvents()
                wait_for_step()
                System.Windows.Forms.Application.DoEvents()
                If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
                If Keystrokes.pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()
            pauseMusic(musicPlayer)

            ' The carton slides into the truck, the first one to the far end.
            sound_conveyorbelt.PlayLooping()
            move_JLSgraphic_Until(carton(n), "RIGHT", truck.X + truck.Width - n * (carton(n).Width + 20), setKillCycles)
            sound_conveyorbelt.Stop()
            playSyncSoundDX(globvars.appPath & "forklift_first_drop.wav")
            RestartMusic(musicPlayer)
        Next

        'The truck closes up and drives away
        ActivateSwitchPrompt()
        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While
        DeactivateSwitchPrompt()
        RefreshPressesInfo()
        pauseMusic(musicPlayer)

        toggle_file_JLSgraphic(truck)
        sound_truck.PlayLooping()
        move_JLSgraphic_Until(truck, "RIGHT", Me.Width, setKillCycles)
        sound_truck.Stop()
        RestartMusic(musicPlayer)

        'Done with Toy
        ActivateSwitchPrompt()
        While True
            System.Windows.Forms.Application.DoEvents()
            wait_for_step()
            System.Windows.Forms.Application.DoEvents()
            If Keystrokes.pressed_esc Or Keystrokes.pressed_a Then GoTo Getout
            If Keystrokes.pressed_enter Then Exit While
        End While
        DeactivateSwitchPrompt()
        RefreshPressesInfo()

Getout:
        Sound.Stop()
        musicPlayer.Stop()
        musicPlayer.Dispose()
        musicPlayer = Nothing
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Toy_Over()

        Canvas.Clear(System.Drawing.Color.Black)
        Canvas.Dispose()

        sound_conveyorbelt.Dispose()
        sound_conveyorbelt = Nothing
        sound_truck.Dispose()
        sound_truck = Nothing

        activityStatus = "Finished the activity"

    End Sub

#End Region

End Class
