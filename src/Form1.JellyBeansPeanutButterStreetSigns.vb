Option Explicit On
Imports System.IO               'Sound
Imports System.Object
Imports System.Math
Imports Microsoft.DirectX.AudioVideoPlayback

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the jelly bean toy. For each of four flavours, one press slides the box along the belt
    ''' to the next slot and a second press drops that flavour into it. A final press ends the toy.
    ''' Escape, or pressed_a being set, at any prompt jumps straight to Wind_Down, which releases
    ''' the music, both sound players and the drawing surface.
    ''' </summary>
    Public Sub jelly_beans()
        Dim j As Integer
        Const num_jelly_beans As Integer = 4
        Dim jelly_dispenser As New JLSgraphic
        ' Arrays are sized num_jelly_beans so indices 1 to 4 can be used; index 0 is never filled.
        Dim jelly_bean(num_jelly_beans) As JLSgraphic
        Dim jelly_bean_file(num_jelly_beans) As String
        Dim jelly_pos(num_jelly_beans) As Integer
        Dim g As System.Drawing.Graphics
        Dim background_music As Microsoft.DirectX.AudioVideoPlayback.Audio
        Dim conveyer_belt As New JLSgraphic
        Dim snd_conveyer_belt As System.Media.SoundPlayer
        Dim snd_filler As System.Media.SoundPlayer

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Set up - First step is to remove any pic objects and unwanted artifacts
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        clearPicBoxes()

        up_pressed = True
        ' Cleared so an escape left over from an earlier activity does not end this one at its
        ' first prompt.
        pressed_esc = False

        Sound.Stop()

        ' Drawing surface for the form, used only to paint the form black at wind-down and then
        ' disposed.
        g = CreateGraphics()

        'Load the dipenser and jelly beans
        pb5.Image = Image.FromFile(appPath & "jellybean_dispenser.png")
        ' Centres the dispenser horizontally: a 1024-wide form and a 400-wide picture box give
        ' Left = 312.
        pb5.Left = (Width - pb5.Width) / 2
        pb5.Top = 0
        pb5.Visible = True

        'Set these offset positions to match the jelly_dispenser pic box
        jelly_pos(1) = pb5.Left - 15
        ' Slots are 150 pixels apart, starting 15 left of the dispenser. With pb5.Left = 312 they
        ' are 297, 447, 597 and 747, and the box travels right until its Left reaches each one in
        ' turn.
        jelly_pos(2) = jelly_pos(1) + 150
        jelly_pos(3) = jelly_pos(2) + 150
        jelly_pos(4) = jelly_pos(3) + 150

        'Load the jelly beans below the dispenser
        jelly_bean_file(1) = appPath & "jelly_beans_grape.png"
        jelly_bean_file(2) = appPath & "jelly_beans_lemon.png"
        jelly_bean_file(3) = appPath & "jelly_beans_cherry.png"
        jelly_bean_file(4) = appPath & "jelly_beans_lime.png"
        For j = 1 To num_jelly_beans
            ' Each bean starts hidden just under the dispenser, 55 pixels right of its own slot,
            ' so each flavour sits over its own position.
            init_JLSgraphic(jelly_bean(j), jelly_bean_file(j), jelly_pos(j) + 55, pb5.Top + pb5.Height, "", "HIDE")
        Next j

        Randomize()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Set up - Load other graphic images
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        init_JLSgraphic(conveyer_belt, appPath & "conveyer_belt_stop_900.png", (Width - 900) / 2, Height - 150, appPath & "conveyer_belt_spin_900.png", "")

        'Now load up Pic Boxes for jellybean_box
        pb4.Image = Image.FromFile(appPath & "jellybean_box.png")
        ' The belt is centred by (Width - 900) / 2 and placed 150 pixels up; the box starts 10
        ' pixels in from the belt's left end, resting on its top edge.
        pb4.Left = conveyer_belt.X + 10
        pb4.Top = conveyer_belt.Y - pb4.Height
        pb4.Visible = True

        ' startMusic takes the variable ByRef and assigns a new Audio object to it; every later
        ' pause, restart and the final Dispose act on that object.
        startMusic(background_music)

        'Setup the sounds
        snd_conveyer_belt = New System.Media.SoundPlayer
        ' Each player is loaded here, before the activity begins, so that PlayLooping during the
        ' animation plays an already loaded file.
        snd_conveyer_belt.SoundLocation = appPath & "conveyor_belt.wav"
        snd_conveyer_belt.Load()
        snd_filler = New System.Media.SoundPlayer
        snd_filler.SoundLocation = appPath & "jif_deposit.wav"
        snd_filler.Load()

        initSwitchPrompt(0, 0, "TOPRIGHT")
        initPressesInfo(8)

        ' Each pass needs two presses: the first moves the box to slot j, the second drops bean j
        ' into it.
        For j = 1 To num_jelly_beans

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            ' Waits for a switch step. The DoEvents calls around wait_for_step let key and timer
            ' events set the pressed flags. Escape or pressed_a abandons the toy, and
            ' pressed_enter moves on. Any other outcome waits again.
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then GoTo Wind_Down
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            ' Music is paused for every animated step and resumed after it, so the machine sounds
            ' play on their own.
            pauseMusic(background_music)

            ' Toggled once before and once after the slide, so the belt graphic is back in its
            ' first state whenever the box stands still.
            toggle_file_JLSgraphic(conveyer_belt)

            'Start the motor
            snd_conveyer_belt.PlayLooping()

            ' Moves one pixel per pass, with a delay scaled by setKillCycles, so a larger setting
            ' slows the slide. The loop stops as soon as Left is at or past the slot, so a box
            ' already there does not move.
            While pb4.Left < jelly_pos(j)
                pb4.Left = pb4.Left + 1
                kill_time(Settings.setKillCycles * 2, 1)
                Application.DoEvents()
            End While

            'Stop the motor
            toggle_file_JLSgraphic(conveyer_belt)
            snd_conveyer_belt.Stop()

            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then GoTo Wind_Down
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)
            ' The start sound is called before the filler loop begins, so it comes first.
            playSyncSoundDX(appPath & "jellybean_start.wav")

            'Start the motor
            snd_filler.PlayLooping()

            'Make the jelly grow out of the dispenser with the right color
            grow_JLSgraphic(jelly_bean(j), "DOWN", Settings.setKillCycles * 3)
            ' The bean grows down out of the dispenser, then drops until its bottom edge meets the
            ' top of the box (pb4.Top minus its height), then collapses downward. All three steps
            ' use three times the base delay.
            move_JLSgraphic_Until(jelly_bean(j), "DOWN", pb4.Top - jelly_bean(j).Height, Settings.setKillCycles * 3)
            collapse_JLSgraphic(jelly_bean(j), "DOWN", Settings.setKillCycles * 3)

            snd_filler.Stop()
            playSyncSoundDX(appPath & "jellybean_land.wav")

            RestartMusic(background_music)

        Next j

        'Create a prompt file on the screen
        ActivateSwitchPrompt()
        ' One more press after the last bean, so the filled box stays on screen until the user
        ' moves on.
        While True
            Application.DoEvents()
            wait_for_step()
            Application.DoEvents()
            If pressed_esc Or pressed_a Then GoTo Wind_Down
            If pressed_enter Then Exit While
        End While
        DeactivateSwitchPrompt()
        RefreshPressesInfo()

' Reached by falling through after the final press or by GoTo from any prompt. The music and both
' players already exist at every jump, so the disposals below always have objects to act on.
Wind_Down:
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Winda down - Stop sounds, clear screen, free memory
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Sound.Stop()

        ' Stopped, disposed and set to Nothing, so this Audio object is let go before the next
        ' activity's startMusic creates another.
        background_music.Stop()
        background_music.Dispose()
        background_music = Nothing

        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False

        Toy_Over()

        ' The form is painted black before g is disposed; g must not be used after this.
        g.Clear(Color.Black)
        g.Dispose()

        snd_conveyer_belt.Dispose()
        snd_conveyer_belt = Nothing

        snd_filler.Dispose()
        snd_filler = Nothing

        ' Set on every exit, whether the toy ran to the end or was left early.
        Settings.activityStatus = "Finished the activity"

    End Sub

    ''' <summary>
    ''' Runs the peanut butter toy for two jars. Presses move each jar under the gripper, fill it,
    ''' raise it to the label, label it, raise it to the cap, cap it, and lift it away onto the
    ''' ledge. After the first jar a new label and cap are fed in for the second, and after the
    ''' second jar a last press ends the toy. Escape or pressed_a leaves through Exit For, which
    ''' lands on the same wind-down code.
    ''' </summary>
    Public Sub peanut_butter()

        Dim g As System.Drawing.Graphics
        Dim j As Integer
        ' Index 0 is unused; the jars are 1 and 2.
        Dim jarArray(2) As JLSgraphic
        ' Despite its name, jar holds the filler picture that drops onto each jar. pusher is
        ' re-created with different pictures for the label push, the cap push and the final lift.
        Dim jar As JLSgraphic
        Dim label As JLSgraphic
        Dim cap As JLSgraphic
        Dim gripper As JLSgraphic
        Dim pusher As JLSgraphic
        Dim background_music As Microsoft.DirectX.AudioVideoPlayback.Audio
        Dim conveyer_top As JLSgraphic
        Dim conveyer_cap As JLSgraphic
        Dim conveyer_belt As JLSgraphic
        Dim ledge As JLSgraphic

        Dim snd_conveyer_belt As System.Media.SoundPlayer
        Dim snd_filler As System.Media.SoundPlayer
        Dim snd_deposit As System.Media.SoundPlayer
        Dim snd_gripper_up As System.Media.SoundPlayer
        Dim snd_pusher As System.Media.SoundPlayer
        Dim snd_label As System.Media.SoundPlayer
        Dim snd_cap_down As System.Media.SoundPlayer
        Dim snd_jar_away As System.Media.SoundPlayer

        clearPicBoxes()

        up_pressed = True
        pressed_esc = False

        Sound.Stop()

        g = CreateGraphics()

        Randomize()

        ' The belt runs along the bottom from X 0, 70 pixels up. The gripper stands 10 pixels past
        ' the belt's right end at the same Y, which is also where it returns after each jar.
        init_JLSgraphic(conveyer_belt, appPath & "conveyer_belt_stop.png", 0, Height - 70, appPath & "conveyer_belt_start.png", "")
        init_JLSgraphic(gripper, appPath & "jif_raiser.png", conveyer_belt.X + conveyer_belt.Width + 10, conveyer_belt.Y, "", "")
        init_JLSgraphic(jar, appPath & "jif_deposit.png", 0, 0, "", "HIDE")

        'Now load up Pic Boxes for the conveyor_belt and background
        pb3.Visible = False
        ' Hidden while its picture and bounds change, then shown. It spans the full width from 20
        ' pixels above the bottom, with LabelPressesInfo's height taken off its own height.
        pb3.Image = Image.FromFile(appPath & "concrete_floor.jpg")
        pb3.SizeMode = PictureBoxSizeMode.StretchImage
        pb3.Left = 0
        pb3.Top = Height - 20
        pb3.Width = Width
        pb3.Height = Height - pb3.Top - LabelPressesInfo.Height
        pb3.Visible = True

        'Setup the sounds
        snd_conveyer_belt = New System.Media.SoundPlayer
        snd_conveyer_belt.SoundLocation = appPath & "conveyor_belt.wav"
        snd_conveyer_belt.Load()
        snd_filler = New System.Media.SoundPlayer
        snd_filler.SoundLocation = appPath & "jif_filler.wav"
        snd_filler.Load()
        snd_deposit = New System.Media.SoundPlayer
        snd_deposit.SoundLocation = appPath & "jif_deposit.wav"
        snd_deposit.Load()
        snd_gripper_up = New System.Media.SoundPlayer
        snd_gripper_up.SoundLocation = appPath & "wave_gripper_up.wav"
        snd_gripper_up.Load()
        snd_pusher = New System.Media.SoundPlayer
        snd_pusher.SoundLocation = appPath & "jif_pusher.wav"
        snd_pusher.Load()
        snd_label = New System.Media.SoundPlayer
        snd_label.SoundLocation = appPath & "jif_label.wav"
        snd_label.Load()
        snd_cap_down = New System.Media.SoundPlayer
        snd_cap_down.SoundLocation = appPath & "jif_cap_down.wav"
        snd_cap_down.Load()
        snd_jar_away = New System.Media.SoundPlayer
        snd_jar_away.SoundLocation = appPath & "jif_jar_away.wav"
        snd_jar_away.Load()

        initSwitchPrompt(0, 0, "TOPMIDDLE")
        initPressesInfo(14)

        ' Jar 1 starts on the belt 10 pixels in from its left end, resting on the belt top; its
        ' second picture file is the filled jar.
        init_JLSgraphic(jarArray(1), appPath & "jif_jar_empty.png", 0, 0, appPath & "jif_jar.png", "HIDE")
        jarArray(1).X = conveyer_belt.X + 10
        jarArray(1).Y = conveyer_belt.Y - jarArray(1).Height
        show_JLSgraphic(jarArray(1))

        'Repeat this stuff for every Jar put in the gripper
        init_JLSgraphic(jarArray(2), appPath & "jif_jar_empty.png", 0, 0, appPath & "jif_jar.png", "HIDE")
        ' Jar 2 waits one belt width further left; with the belt at X 0 that is 10 minus the belt
        ' width, and it moves right along with jar 1.
        jarArray(2).X = jarArray(1).X - conveyer_belt.Width
        jarArray(2).Y = jarArray(1).Y
        show_JLSgraphic(jarArray(2))

        ' The label waits 80 pixels right of the gripper and a jar height plus 60 pixels above the
        ' gripper's Y. The cap waits 200 pixels higher still.
        init_JLSgraphic(label, appPath & "jif_label.png", gripper.X + gripper.Width + 80, gripper.Y - jarArray(1).Height - 60, "", "")
        init_JLSgraphic(cap, appPath & "jif_cap.png", label.X, label.Y - 200, "", "")
        ' Each small conveyor sits 4 pixels under the label or cap it carries, and runs only while
        ' that piece is being pushed.
        init_JLSgraphic(conveyer_top, appPath & "conveyer_belt_stop.png", gripper.X + gripper.Width + 10, label.Y + label.Height + 4, appPath & "conveyer_belt_start.png", "")
        init_JLSgraphic(conveyer_cap, appPath & "conveyer_belt_stop.png", conveyer_top.X, cap.Y + cap.Height + 4, appPath & "conveyer_belt_start.png", "")
        ' The ledge is 80 pixels above the line where the jar tops rest on the belt.
        init_JLSgraphic(ledge, appPath & "jif_ledge.png", 0, jarArray(1).Y - 80, "", "")

        startMusic(background_music)

        ' Two passes, one per jar; the second pass ends with its own Exit For after a last prompt.
        For j = 1 To 2

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)

            'Turn on the conveyor_belt and jar motor
            snd_conveyer_belt.PlayLooping()
            toggle_file_JLSgraphic(conveyer_belt)
            ' For jar 2 only that jar moves, at double delay. For jar 1 both jars move together,
            ' so jar 2 keeps its one-belt-width gap. The target X centres a jar on the gripper: a
            ' 100-wide gripper and a 60-wide jar give gripper.X + 20.
            If j = 2 Then
                move_JLSgraphic_Until(jarArray(j), "RIGHT", gripper.X + (gripper.Width - jarArray(j).Width) / 2, Settings.setKillCycles * 2)
            Else
                move_together_JLSgraphic_Until(jarArray(2), jarArray(1), "RIGHT", gripper.X + (gripper.Width - jarArray(j).Width) / 2, Settings.setKillCycles)
            End If
            toggle_file_JLSgraphic(conveyer_belt)
            snd_conveyer_belt.Stop()

            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            'Fill the jar with the peatnut_butter
            pauseMusic(background_music)

            snd_filler.PlayLooping()
            ' The filler is centred over the jar and starts just above the top of the form, then
            ' drops until its bottom is 3 pixels below the jar's top.
            jar.X = jarArray(j).X + (jarArray(j).Width - jar.Width) / 2
            jar.Y = -1 * jar.Height
            move_JLSgraphic_Until(jar, "DOWN", jarArray(j).Y - jar.Height + 3, Settings.setKillCycles * 1.5)

            snd_filler.Stop()
            ' The deposit sound replaces the filler sound while the jar's overlay runs upward. The
            ' filler sound then returns as the filler climbs back off the top of the form.
            snd_deposit.PlayLooping()
            overlay_JLSgraphic(jarArray(j), "UP", Settings.setKillCycles * 3)
            snd_deposit.Stop()
            snd_filler.PlayLooping()

            move_JLSgraphic_Until(jar, "UP", (jar.Height * -1), Settings.setKillCycles)
            snd_filler.Stop()

            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            'Raise the jar
            pauseMusic(background_music)
            snd_gripper_up.PlayLooping()
            ' Gripper and jar rise together to 49 pixels above the label's Y.
            move_together_JLSgraphic_Until(gripper, jarArray(j), "UP", label.Y - 49, Settings.setKillCycles)
            snd_gripper_up.Stop()
            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)

            'Put on the label 
            snd_pusher.PlayLooping()
            ' The pusher starts at the right edge of the form, centred on the label's height, and
            ' first closes in until its left edge touches the label's right edge.
            init_JLSgraphic(pusher, appPath & "jif_pusher.png", Width, 0, "", "HIDE")
            pusher.Y = label.Y + (label.Height - pusher.Height) / 2

            move_JLSgraphic_Until(pusher, "LEFT", label.X + label.Width, Settings.setKillCycles)

            ' The top conveyor is toggled on for the push and back straight after it.
            toggle_file_JLSgraphic(conveyer_top)
            snd_pusher.Stop()
            snd_label.PlayLooping()

            ' Pushes the label left to 5 pixels inside the jar's left edge; the pusher then goes
            ' back to the right edge alone.
            move_together_JLSgraphic_Until(pusher, label, "LEFT", jarArray(j).X + 5, Settings.setKillCycles)

            snd_label.Stop()
            toggle_file_JLSgraphic(conveyer_top)
            snd_pusher.PlayLooping()
            move_JLSgraphic_Until(pusher, "RIGHT", Width, Settings.setKillCycles)
            snd_pusher.Stop()

            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)

            ' The jar's picture file is switched to the labelled one once the label has been
            ' carried onto it.
            jarArray(j).filename = (appPath & "jif_jar_with_label.png")
            snd_gripper_up.PlayLooping()
            ' The second lift brings the jar up to 65 pixels below the cap's Y.
            move_together_JLSgraphic_Until(gripper, jarArray(j), "UP", cap.Y + 65, Settings.setKillCycles)
            snd_gripper_up.Stop()

            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)

            ' The pusher is re-created with the small picture for the cap, again starting at the
            ' right edge and centred on the cap's height.
            init_JLSgraphic(pusher, appPath & "jif_pusher_small.png", Width, 0, "", "HIDE")
            pusher.Y = cap.Y + (cap.Height - pusher.Height) / 2

            snd_pusher.PlayLooping()
            move_JLSgraphic_Until(pusher, "LEFT", cap.X + cap.Width, Settings.setKillCycles)
            snd_pusher.Stop()

            snd_label.PlayLooping()

            toggle_file_JLSgraphic(conveyer_cap)
            ' The cap is pushed to 4 pixels inside the jar's left edge, while its conveyor runs.
            move_together_JLSgraphic_Until(pusher, cap, "LEFT", jarArray(j).X + 4, Settings.setKillCycles)

            snd_label.Stop()
            toggle_file_JLSgraphic(conveyer_cap)

            snd_cap_down.PlayLooping()
            ' The cap drops until it overlaps the jar's top by 20 pixels. The jar then takes its
            ' capped picture and moves 17 pixels up at the same moment.
            move_JLSgraphic_Until(cap, "DOWN", jarArray(j).Y - cap.Height + 20, Settings.setKillCycles)
            jarArray(j).filename = (appPath & "jif_jar_full.png")
            jarArray(j).Y = jarArray(j).Y - 17

            snd_cap_down.Stop()

            playSyncSoundDX(appPath & "jif_cap_on.wav")

            snd_pusher.PlayLooping()
            move_JLSgraphic_Until(pusher, "RIGHT", Width, Settings.setKillCycles)
            snd_pusher.Stop()

            RestartMusic(background_music)

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then Exit For
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)

            ' The pusher now carries the gripper picture. Centred over the jar, it comes down from
            ' above the form until its bottom meets the jar's top.
            init_JLSgraphic(pusher, appPath & "jif_gripper.png", Width, 0, "", "HIDE")
            pusher.X = jarArray(j).X + (jarArray(j).Width - pusher.Width) / 2
            pusher.Y = -1 * pusher.Height
            snd_jar_away.PlayLooping()
            move_JLSgraphic_Until(pusher, "DOWN", jarArray(j).Y - pusher.Height, Settings.setKillCycles)
            snd_jar_away.Stop()
            playSyncSoundDX(appPath & "jif_click.wav")

            snd_jar_away.PlayLooping()
            ' Jar and lifter rise to the top of the form, slide left, then lower onto the ledge.
            ' Jar 1 stops 5 pixels from the left edge, and jar 2 stops 10 pixels right of jar 1,
            ' so the finished jars stand side by side.
            move_together_JLSgraphic_Until(jarArray(j), pusher, "UP", 0, Settings.setKillCycles)
            If j = 1 Then
                move_together_JLSgraphic_Until(pusher, jarArray(j), "LEFT", 5, Settings.setKillCycles)
            Else
                move_together_JLSgraphic_Until(pusher, jarArray(j), "LEFT", jarArray(1).X + jarArray(1).Width + 10, Settings.setKillCycles)
            End If
            ' Lowered until the jar's bottom is 19 pixels above the ledge's Y.
            move_together_JLSgraphic_Until(pusher, jarArray(j), "DOWN", ledge.Y - jarArray(j).Height - 19, Settings.setKillCycles)

            snd_jar_away.Stop()
            playSyncSoundDX(appPath & "jif_click.wav")
            snd_jar_away.PlayLooping()
            ' The lifter leaves alone, going up until it is fully above the form.
            move_JLSgraphic_Until(pusher, "UP", pusher.Height * -1, Settings.setKillCycles)
            snd_jar_away.Stop()

            snd_gripper_up.PlayLooping()
            ' The gripper drops back to the belt's Y at half the delay, which puts it where it
            ' started, ready for the next jar and for the label position below.
            move_JLSgraphic_Until(gripper, "DOWN", conveyer_belt.Y, Settings.setKillCycles / 2)
            snd_gripper_up.Stop()

            RestartMusic(background_music)

            ' After jar 1 only, a fresh label and cap are fed in from the right edge to the spots
            ' they started at. Each has its pusher right behind it and its conveyor running during
            ' the push.
            If j <> 2 Then
                pauseMusic(background_music)

                snd_pusher.PlayLooping()
                ' Because the gripper is back at the belt's Y, gripper.Y minus the jar height
                ' minus 60 gives the same label Y as the first setup.
                init_JLSgraphic(label, appPath & "jif_label.png", Width, gripper.Y - jarArray(j).Height - 60, "", "")
                init_JLSgraphic(pusher, appPath & "jif_pusher.png", label.X + label.Width, 0, "", "HIDE")
                pusher.Y = label.Y + (label.Height - pusher.Height) / 2
                toggle_file_JLSgraphic(conveyer_top)
                move_together_JLSgraphic_Until(pusher, label, "LEFT", gripper.X + gripper.Width + 80, Settings.setKillCycles / 2)
                toggle_file_JLSgraphic(conveyer_top)
                move_JLSgraphic_Until(pusher, "RIGHT", Width, Settings.setKillCycles / 2)
                snd_pusher.Stop()

                snd_pusher.PlayLooping()
                ' The cap again sits 200 pixels above the label, matching its first position.
                init_JLSgraphic(cap, appPath & "jif_cap.png", Width, label.Y - 200, "", "")
                init_JLSgraphic(pusher, appPath & "jif_pusher_small.png", cap.X + cap.Width, 0, "", "HIDE")
                pusher.Y = cap.Y + (cap.Height - pusher.Height) / 2

                toggle_file_JLSgraphic(conveyer_cap)
                move_together_JLSgraphic_Until(pusher, cap, "LEFT", gripper.X + gripper.Width + 80, Settings.setKillCycles / 2)
                toggle_file_JLSgraphic(conveyer_cap)
                move_JLSgraphic_Until(pusher, "RIGHT", Width, Settings.setKillCycles / 2)
                snd_pusher.Stop()

                RestartMusic(background_music)
            Else
                'Create a prompt file on the screen
                ActivateSwitchPrompt()
                ' After jar 2, this last prompt is followed by Exit For. Exit For inside the While
                ' leaves the enclosing For, so escape here also reaches wind-down.
                While True
                    Application.DoEvents()
                    wait_for_step()
                    Application.DoEvents()
                    If pressed_esc Or pressed_a Then Exit For
                    If pressed_enter Then Exit While
                End While
                DeactivateSwitchPrompt()
                RefreshPressesInfo()
                Exit For
            End If


        Next j

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Winda down - Stop sounds, clear screen, free memory
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Sound.Stop()

        ' Reached by the loop ending or by Exit For. The music and all eight players were created
        ' before the loop, so every disposal below has an object.
        background_music.Stop()
        background_music.Dispose()
        background_music = Nothing

        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False

        Toy_Over()

        g.Clear(Color.Black)
        g.Dispose()

        snd_conveyer_belt.Dispose()
        snd_conveyer_belt = Nothing

        snd_filler.Dispose()
        snd_filler = Nothing

        snd_deposit.Dispose()
        snd_deposit = Nothing

        snd_gripper_up.Dispose()
        snd_gripper_up = Nothing

        snd_pusher.Dispose()
        snd_pusher = Nothing

        snd_label.Dispose()
        snd_label = Nothing

        snd_cap_down.Dispose()
        snd_cap_down = Nothing

        snd_jar_away.Dispose()
        snd_jar_away = Nothing

        Settings.activityStatus = "Finished the activity"

    End Sub

    ''' <summary>
    ''' Resumes the paused track. While Background_is_playing is False, it also sets the flag,
    ''' rewinds to position 0 and plays again, so the track then starts from its beginning; later
    ''' calls only resume.
    ''' </summary>
    Public Sub RestartMusic(ByRef DXBackground As Microsoft.DirectX.AudioVideoPlayback.Audio)

        DXBackground.Play()
        If Background_is_playing = False Then
            Background_is_playing = True
            DXBackground.CurrentPosition = 0
            DXBackground.Play()
        End If

    End Sub
    Public Sub pauseMusic(ByRef DXBackground As Microsoft.DirectX.AudioVideoPlayback.Audio)

        ' Pausing keeps the position, so RestartMusic carries on from the same point.
        DXBackground.Pause()

    End Sub
    ''' <summary>
    ''' Creates the activity's Audio object, starts it, and hands it back through the ByRef
    ''' argument. musicNum steps to the next song and wraps: with NumBackgroundSongs = 3, a musicNum
    ''' of 3 becomes 4 and is reset to 1.
    ''' </summary>
    Public Sub startMusic(ByRef DXBackground As Microsoft.DirectX.AudioVideoPlayback.Audio)

        'Increment the music counter
        musicNum = musicNum + 1
        If musicNum > NumBackgroundSongs Then
            musicNum = 1
        End If

        If setBackgroundMusic = BACKGROUND_MUSIC_ON Then
            ' Str puts a leading space before a positive number, and the trims take it off, so a
            ' songArray value of 7 gives background_music_7.mp3.
            DXBackground = New Microsoft.DirectX.AudioVideoPlayback.Audio(appPath & "background_music_" & LTrim(RTrim(Str(songArray(musicNum)))) & ".mp3")
            AddHandler DXBackground.Ending, AddressOf DXBackgroundMusicEnds
            DXBackground.Play()
        Else
            ' With background music turned off, a silence file is still played, so callers pause,
            ' restart and dispose an Audio object either way. Both branches attach
            ' DXBackgroundMusicEnds to Ending.
            DXBackground = New Microsoft.DirectX.AudioVideoPlayback.Audio(appPath & "background_music_silence.mp3")
            AddHandler DXBackground.Ending, AddressOf DXBackgroundMusicEnds
            DXBackground.Play()
        End If

    End Sub

    ''' <summary>
    ''' Runs the street sign toy. Three signs hang above three poles, and each press lowers one sign
    ''' onto its pole with a crunch before its gripper rises. A final press ends the toy, and escape
    ''' or pressed_a at any prompt jumps to Wind_Down.
    ''' </summary>
    Public Sub street_signs()

        Dim j As Integer
        Dim g As System.Drawing.Graphics
        Dim pole(3) As JLSgraphic
        Dim sign(3) As JLSgraphic
        Dim gripper(3) As JLSgraphic
        Dim background_music As Microsoft.DirectX.AudioVideoPlayback.Audio

        Dim snd_crunch As System.Media.SoundPlayer
        Dim snd_gripper_down As System.Media.SoundPlayer
        Dim snd_gripper_up As System.Media.SoundPlayer

        clearPicBoxes()

        up_pressed = True
        pressed_esc = False

        Sound.Stop()

        g = CreateGraphics()

        Randomize()

        'Now load up the Pic Box for the floor
        pb3.Visible = False

        pb3.Image = Image.FromFile(appPath & "concrete_floor.jpg")
        pb3.SizeMode = PictureBoxSizeMode.StretchImage
        pb3.Left = 0
        pb3.Top = Height - 50
        pb3.Width = Width
        pb3.Height = Height - pb3.Top - LabelPressesInfo.Height
        pb3.Visible = True

        ' Poles stand at a quarter, a half and three quarters of the width, 325 pixels up; a
        ' 1200-wide form gives X 300, 600 and 900.
        init_JLSgraphic(pole(1), appPath & "sign_pole.png", Width / 4, Height - 325, "", "")
        init_JLSgraphic(pole(2), appPath & "sign_pole.png", Width / 4 * 2, Height - 325, "", "")
        init_JLSgraphic(pole(3), appPath & "sign_pole.png", Width / 4 * 3, Height - 325, "", "")

        init_JLSgraphic(sign(1), appPath & "sign_one_way.png", pole(1).X - 50, 150, "", "HIDE")
        init_JLSgraphic(sign(2), appPath & "sign_handicapped.png", pole(2).X - 50, 150, "", "HIDE")
        init_JLSgraphic(sign(3), appPath & "sign_yield.png", pole(3).X - 50, 150, "", "HIDE")
        For j = 1 To 3
            ' The starting X of pole X minus 50 is replaced by one that centres the sign on its
            ' pole: a 200-wide sign on a 20-wide pole gives pole.X - 90.
            sign(j).X = pole(j).X - (sign(j).Width - pole(j).Width) / 2
            show_JLSgraphic(sign(j))
        Next j

        ' Each gripper is centred on its pole and lowered from the top until its bottom meets its
        ' sign's top. This runs during setup, before the music starts or any prompt appears.
        For j = 1 To 3
            init_JLSgraphic(gripper(j), appPath & "gripper.png", 0, 0, "", "HIDE")
            gripper(j).X = pole(j).X - (gripper(j).Width - pole(j).Width) / 2
            gripper(j).Y = 0
            move_JLSgraphic_Until(gripper(j), "DOWN", sign(j).Y - gripper(j).Height, Settings.setKillCycles)
        Next j

        ' The music and the three players are created before the first prompt, so any jump to
        ' Wind_Down finds them all to dispose.
        startMusic(background_music)
        snd_gripper_up = New System.Media.SoundPlayer
        snd_gripper_up.SoundLocation = appPath & "wave_gripper_up.wav"
        snd_gripper_up.Load()
        snd_gripper_down = New System.Media.SoundPlayer
        snd_gripper_down.SoundLocation = appPath & "wave_gripper_down.wav"
        snd_gripper_down.Load()
        snd_crunch = New System.Media.SoundPlayer
        snd_crunch.SoundLocation = appPath & "sign_crunch.wav"
        snd_crunch.Load()

        initSwitchPrompt(0, Height - PicSwitch.Height - 150, "")
        initPressesInfo(3)

        For j = 1 To 3

            'Create a prompt file on the screen
            ActivateSwitchPrompt()
            While True
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If pressed_esc Or pressed_a Then GoTo Wind_Down
                If pressed_enter Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            pauseMusic(background_music)

            'move the sign down
            snd_gripper_down.PlayLooping()
            ' Gripper and sign go down together until the sign's bottom meets the pole's top.
            move_together_JLSgraphic_Until(gripper(j), sign(j), "DOWN", pole(j).Y - sign(j).Height, Settings.setKillCycles)
            snd_gripper_down.Stop()

            snd_crunch.PlayLooping()
            ' Then, at double delay under the crunch sound, they go down again by half the sign's
            ' height, so the sign ends with its lower half over the pole.
            move_together_JLSgraphic_Until(gripper(j), sign(j), "DOWN", pole(j).Y - sign(j).Height / 2, Settings.setKillCycles * 2)
            snd_crunch.Stop()

            ' A short hold with the sign in place before the gripper lifts back to the top of the
            ' form.
            TORBERO_sleep(0.5)


            snd_gripper_up.PlayLooping()
            move_JLSgraphic_Until(gripper(j), "UP", 0, Settings.setKillCycles)
            snd_gripper_up.Stop()

            RestartMusic(background_music)

        Next j

        'Create a prompt file on the screen
        ActivateSwitchPrompt()
        While True
            Application.DoEvents()
            wait_for_step()
            Application.DoEvents()
            If pressed_esc Or pressed_a Then GoTo Wind_Down
            If pressed_enter Then Exit While
        End While
        DeactivateSwitchPrompt()
        RefreshPressesInfo()

' Reached by falling through after the final press or by GoTo from any prompt, and runs the same
' release steps as the other activities.
Wind_Down:
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Winda down - Stop sounds, clear screen, free memory
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Sound.Stop()

        background_music.Stop()
        background_music.Dispose()
        background_music = Nothing

        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False

        Toy_Over()

        g.Clear(Color.Black)
        g.Dispose()

        snd_gripper_up.Dispose()
        snd_gripper_up = Nothing

        snd_gripper_down.Dispose()
        snd_gripper_down = Nothing

        snd_crunch.Dispose()
        snd_crunch = Nothing

        Settings.activityStatus = "Finished the activity"

    End Sub

End Class
