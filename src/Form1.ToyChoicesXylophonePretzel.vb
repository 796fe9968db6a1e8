Option Strict Off
Option Explicit On

Imports System.Threading
Imports Microsoft.DirectX.AudioVideoPlayback
Imports System.Drawing
Imports System.Math
Imports System.Windows.Forms


Partial Public Class Form1
	Inherits System.Windows.Forms.Form
	
#Region "Windows Form Designer generated code "
#End Region 
	
    '02152005 - setup arrays for activities and presses
    Private a As Date
    Private d As Date

    '********************************************
    'external functions
    '********************************************
    Private Function addPath(ByVal parm_filename As String) As String
        ' A name that contains any backslash comes back unchanged, and any other name gets appPath
        ' put in front. For example, "a.png" becomes appPath & "a.png", while "img\a.png" is
        ' returned as is.
        Dim i As Integer
        ' stripAppPath already ends the program on an empty name. It can still return empty when
        ' the name equals appPath exactly, ignoring case, and that case also ends the program here
        ' with no cleanup.
        If stripAppPath(parm_filename) = "" Then
            MsgBox("attempted to add a path to an empty filename in routine addPath")
            End
        End If
        ' Scans one character at a time. The first backslash found means the name is treated as
        ' already carrying a path.
        For i = 1 To Len(parm_filename)
            If Mid(parm_filename, i, 1) = "\" Then
                addPath = parm_filename
                Exit Function
            End If
        Next
        ' Reached only when no backslash was found, so the name is a bare file name.
        addPath = appPath & parm_filename
    End Function

    ''' <summary>
    ''' Removes a leading appPath, ignoring case, only when what remains has no backslash. For
    ''' example, appPath &amp; "a.wav" gives "a.wav", but appPath &amp; "sub\a.wav" is returned
    ''' whole so its folder is not lost.
    ''' </summary>
    Private Function stripAppPath(ByVal parm_filename As String) As String
        Dim i As Integer
        Dim found_it As Boolean
        Dim outstring As String

        If parm_filename = "" Then
            MsgBox("attempted to strip the path from an empty filename in routine stripAppPath", , "Pick and Choose")
            End
        End If

        ' Takes the first Len(appPath) characters. If the name is shorter than appPath, Mid
        ' returns the whole name, which then cannot match unless the two are equal.
        outstring = Mid(parm_filename, 1, Len(appPath))
        If LCase(outstring) = LCase(appPath) Then
            outstring = Mid(parm_filename, Len(appPath) + 1)
            found_it = False
            ' Any backslash left after the prefix means a subfolder, and then the full original
            ' name is kept.
            For i = 1 To Len(outstring)
                If Mid(outstring, i, 1) = "\" Then found_it = True
            Next i
            If found_it = True Then
                Return (parm_filename)
            Else
                Return (outstring)
            End If
        Else
            Return (parm_filename)
        End If
    End Function

    '02152005 - This sub used to clear the screen area
    Public Sub clearPicBoxes()
        ' Resets the screen and the per-activity state so that every activity starts from the same
        ' blank scene, whatever ran before.
        pb2.Visible = False
        pb3.Visible = False
        pb4.Visible = False
        pb5.Visible = False
        pb2.Image = Nothing
        pb3.Image = Nothing
        pb4.Image = Nothing
        pb5.Image = Nothing
        ' AutoSize lets the next image loaded into each box take its natural size, so layouts such
        ' as pb5.Width in the xylophone follow the image.
        pb2.SizeMode = PictureBoxSizeMode.AutoSize
        pb3.SizeMode = PictureBoxSizeMode.AutoSize
        pb4.SizeMode = PictureBoxSizeMode.AutoSize
        pb5.SizeMode = PictureBoxSizeMode.AutoSize
        PicSwitch.Visible = False
        up_clicked = True
        ' Press and wrong-press counts start at zero for each activity.
        activityNumPresses = 0
        activityNumWrong = 0
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        LabelPressesInfo.Visible = False
        ' Clears key flags left from the last activity. Otherwise an old Esc or "a" would make the
        ' first wait loop jump straight to toy_over.
        pressed_esc = False
        pressed_a = False
        restartMP1 = True
        pressedOnce = False
        ' Lets the form repaint the hidden boxes before the activity starts drawing with its own
        ' Graphics object.
        Application.DoEvents()
    End Sub

    '02202005 - Moved from AlphaForm that was sub initPressesInfo
    Public Sub initPressesInfo(ByVal parm_tot_presses As Integer)
        ' Sets the count that RefreshPressesInfo lowers by one per accepted press.
        pressesRemaining = parm_tot_presses
        ' Str puts a leading space before a non-negative number, so Str(5) is " 5"; the trims
        ' strip it, leaving PressesString & "5".
        LabelPressesInfo.Text = PressesString & LTrim(RTrim(Str(pressesRemaining)))
        LabelPressesInfo.Left = 0
        LabelPressesInfo.AutoSize = False
        LabelPressesInfo.Width = Me.Width
        ' Bottom edge: for a form 768 high and a label 23 high, Top is 745.
        LabelPressesInfo.Top = Me.Height - LabelPressesInfo.Height
        LabelPressesInfo.Visible = True
        Application.DoEvents()
    End Sub

    '02202005 - Moved from AlphaForm that was sub RefreshPressesInfo
    ' Refreshes the presses remaining and centers the text
    Public Sub RefreshPressesInfo()
        ' The count is lowered before it is shown, so the label always shows what is left after
        ' the press just taken.
        pressesRemaining -= 1
        LabelPressesInfo.Text = PressesString & LTrim(RTrim(Str(pressesRemaining)))
        ' Centres the label. Because initPressesInfo made it as wide as the form, this gives 0
        ' while the form keeps that width; for example, (1024 - 1024) / 2 = 0.
        LabelPressesInfo.Left = (Width - LabelPressesInfo.Width) / 2
        LabelPressesInfo.Visible = True
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Loads a student's saved choices: twelve lines of 1 or 0 for the check boxes, then the name
    ''' of the starting activity.
    ''' </summary>
    Public Sub Populate_Toy_Choices(ByVal parm_setstudentid As Integer)
        Dim i As Integer
        Dim filename As String, linein As String, tmp As Integer
        Dim fp As IO.StreamReader

        ' For student 3 this gives appPath & "student_3_toys_checked.txt"; the trims remove the
        ' space Str puts before the number.
        filename = appPath & "student_" & LTrim(RTrim(Str(parm_setstudentid))) & "_toys_checked.txt"

        ' When there is no file, the check boxes are left as they are and only the starting
        ' activity is set, so Activity must already hold at least one entry.
        If System.IO.File.Exists(filename) = False Then
            'no toyfile, initialize toylist to default value
            startActivity.Text = Activity(0)

            Exit Sub
        End If

        fp = New IO.StreamReader(filename)

        For i = 0 To 11
            linein = fp.ReadLine
            ' Val reads the leading number, so "1" and "1.0" check the item, while "0", blank
            ' lines or text leave it unchecked.
            tmp = Val(linein)
            If tmp = 1 Then
                CheckActivity.SetItemChecked(i, True)
            Else
                CheckActivity.SetItemChecked(i, False)
            End If
        Next i

        linein = fp.ReadLine

        startActivity.Text = linein


        ' Closing here releases the file, so Save_Toy_Choices can delete and recreate it later.
        fp.Close()

    End Sub

    ''' <summary>
    ''' Writes the same layout that Populate_Toy_Choices reads: twelve lines of 1 or 0, then the
    ''' starting activity text.
    ''' </summary>
    Public Sub Save_Toy_Choices(ByVal parm_setstudentid As Integer)
        Dim i As Integer
        Dim filename As String
        Dim fp As IO.FileStream
        Dim sw As IO.StreamWriter
        Dim s As Windows.Forms.CheckState

        filename = appPath & "student_" & LTrim(RTrim(Str(parm_setstudentid))) & "_toys_checked.txt"

        ' The old file is removed first because FileMode.CreateNew throws if the file already
        ' exists.
        If System.IO.File.Exists(filename) Then
            System.IO.File.Delete(filename)
        End If

        fp = New IO.FileStream(filename, IO.FileMode.CreateNew, IO.FileAccess.Write, IO.FileShare.Write)
        sw = New IO.StreamWriter(fp)

        For i = 0 To 11
            ' Only Checked is saved as 1; Unchecked and Indeterminate are both written as 0.
            s = CheckActivity.GetItemCheckState(i)

            If s = CheckState.Checked Then
                sw.WriteLine("1")
            Else
                sw.WriteLine("0")
            End If
        Next
        ' Thirteenth line, read back into startActivity.Text when the choices are loaded.
        sw.WriteLine(startActivity.Text)
        ' The writer is flushed and closed before the stream beneath it, so no buffered text is
        ' lost.
        sw.Flush()
        sw.Close()
        fp.Close()

    End Sub
#Region "Activities"

    ''' <summary>
    ''' Five rounds. In each, a press makes the gripper take the next bar from the bin and lay it on
    ''' the base, and the bar's note plays as it settles. A last press ends the activity.
    ''' </summary>
    Public Sub xylophone()
        'drop bar into xylophone
        Dim Xylophone_Base As JLSgraphic
        ' Arrays are declared 0 to 5, but only indexes 1 to 5 are filled and used, matching the
        ' loop counter n.
        Dim xy_files(5) As String
        Dim xy_px(5) As Integer
        Dim xy_sounds(5) As String
        Dim music_change As Audio

        Dim gripper As JLSgraphic
        Dim XyGripperMoveSound As System.Media.SoundPlayer
        Dim XyGripperDropSound As System.Media.SoundPlayer
        Dim bar As JLSgraphic

        Dim g As System.Drawing.Graphics
        Dim snd As System.Media.SoundPlayer
        Dim n As Integer

        xy_files(1) = appPath + "xylophone_notes_1.png"
        xy_files(2) = appPath + "xylophone_notes_2.png"
        xy_files(3) = appPath + "xylophone_notes_3.png"
        xy_files(4) = appPath + "xylophone_notes_4.png"
        xy_files(5) = appPath + "xylophone_notes_5.png"

        ' Bar landing offsets from the base's left edge, 100 pixels apart. For example, bar 3 ends
        ' at Xylophone_Base.X + 230.
        xy_px(1) = 30
        xy_px(2) = 130
        xy_px(3) = 230
        xy_px(4) = 330
        xy_px(5) = 430

        ' Note sound for each bar, played as that bar settles onto the base.
        xy_sounds(1) = appPath + "xyl_note_1.wav"
        xy_sounds(2) = appPath + "xyl_note_2.wav"
        xy_sounds(3) = appPath + "xyl_note_3.wav"
        xy_sounds(4) = appPath + "xyl_note_4.wav"
        xy_sounds(5) = appPath + "xyl_note_5.wav"

        clearPicBoxes()
        up_pressed = True
        pressed_esc = False

        Sound.Stop() 'activity 18 has background music, need to turn it off before we start
        ' This Graphics object is used only at the end, to paint the form black before it is
        ' disposed.
        g = CreateGraphics()

        ' Whether toy_over is reached through Esc or by finishing, it calls music_change.Stop
        ' without a check, so music_change must hold an Audio object from here on.
        startMusic(music_change)

        'init sounds
        XyGripperMoveSound = New System.Media.SoundPlayer
        ' Load reads the wave file now, so the later PlayLooping calls start without a pause for
        ' loading.
        XyGripperMoveSound.SoundLocation = appPath & "xyl_gripper.wav"
        XyGripperMoveSound.Load()

        XyGripperDropSound = New System.Media.SoundPlayer
        XyGripperDropSound.SoundLocation = appPath & "xyl_gripper_move.wav"
        XyGripperDropSound.Load()

        initSwitchPrompt(1, 1, "TOPRIGHT")
        ' Sets the count of presses shown at the bottom of the screen.
        initPressesInfo(5)

        'bin
        pb5.Image = Image.FromFile(appPath + "xylophone_bin.png")
        pb5.Left = 20
        ' The bin sits 400 pixels above the bottom edge, and the base is later aligned to the same
        ' top line.
        pb5.Top = Height - 400
        pb5.Visible = True

        'xylophone base
        init_JLSgraphic(Xylophone_Base, appPath + "xylophone_base.png", 0, 0, "", "HIDE")
        ' Centred, then moved 100 pixels right. For a 1024-wide form and a 600-wide base, X =
        ' (1024 - 600) / 2 + 100 = 312.
        Xylophone_Base.X = (Width - Xylophone_Base.Width) / 2 + 100
        Xylophone_Base.Y = pb5.Top
        show_JLSgraphic(Xylophone_Base)

        'gripper and bar
        init_JLSgraphic(gripper, appPath + "xylophone_gripper.png", 0, 0, "", "")


        ' note calibration for xylophone may vary.  monitor positioning may vary with instlallation
        For n = 1 To 5
            ' A new player for each bar, disposed once that bar has been placed.
            snd = New System.Media.SoundPlayer()
            snd.SoundLocation = xy_sounds(n)
            snd.Load()

            init_JLSgraphic(bar, xy_files(n), 0, 0, "", "HIDE")
            ' The bar is centred across the bin and set 60 pixels below its top.
            bar.X = pb5.Left + (pb5.Width - bar.Width) / 2
            bar.Y = pb5.Top + 60
            show_JLSgraphic(bar)

            ' Waits for the switch. Esc or "a" is checked before Enter, so it wins if both are
            ' set, and it jumps past all remaining rounds to cleanup.
            ActivateSwitchPrompt()
            While True
                ' Keys from the Keyboard
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()

                If (pressed_esc = True) Or (pressed_a = True) Then GoTo toy_over
                If pressed_enter = True Then Exit While
            End While
            DeactivateSwitchPrompt()

            ' The count goes down only after Enter is accepted, never on Esc.
            RefreshPressesInfo()

            ' Background music pauses during the animation and resumes when this bar is done.
            pauseMusic(music_change)

            'slow drop in xylophone
            ' move gripper right
            XyGripperDropSound.PlayLooping()
            ' The gripper moves right until it is centred over the bar.
            move_JLSgraphic_Until(gripper, "RIGHT", bar.X + (bar.Width - gripper.Width) / 2, setKillCycles)
            XyGripperDropSound.Stop()
            'move gripper down
            XyGripperMoveSound.PlayLooping()
            ' The gripper's bottom edge comes down to the bar's top edge.
            move_JLSgraphic_Until(gripper, "DOWN", bar.Y - gripper.Height, setKillCycles)
            XyGripperMoveSound.Stop()

            'pick up bar
            playSyncSoundDX(appPath + "xyl_pickup.wav")
            'move gripper and bar up
            XyGripperMoveSound.PlayLooping()
            move_together_JLSgraphic_Until(bar, gripper, "UP", 0, setKillCycles)
            XyGripperMoveSound.Stop()

            'move gripper and bar right
            XyGripperDropSound.PlayLooping()
            ' Carries the bar to its own slot: the base's X plus this bar's offset.
            move_together_JLSgraphic_Until(gripper, bar, "RIGHT", Xylophone_Base.X + xy_px(n), setKillCycles)
            XyGripperDropSound.Stop()
            ' move gripper and bar down
            XyGripperMoveSound.PlayLooping()
            ' Lowered until the bar's vertical middle reaches the base's top.
            move_together_JLSgraphic_Until(gripper, bar, "DOWN", Xylophone_Base.Y - bar.Height / 2, setKillCycles)
            XyGripperMoveSound.Stop()

            '  move the gripper up
            move_JLSgraphic_Until(gripper, "UP", gripper.Height, setKillCycles)

            'release the bar
            move_JLSgraphic_Until(gripper, "DOWN", bar.Y - gripper.Height, setKillCycles / 4)

            ' The note starts just before the final settle, so it sounds as the bar lands.
            snd.Play()
            ' The resting line drops 5 pixels per bar: bar 1 ends at base Y - 10, and bar 5 ends
            ' at base Y + 10.
            move_together_JLSgraphic_Until(gripper, bar, "DOWN", Xylophone_Base.Y - 15 + (n * 5), setKillCycles)

            ' move gripper up
            move_JLSgraphic_Until(gripper, "UP", 0, setKillCycles)

            'move gripper left
            move_JLSgraphic_Until(gripper, "LEFT", 0, setKillCycles)
            ' Releases this bar's note before the next round makes a new player.
            snd.Dispose()
            snd = Nothing

            RestartMusic(music_change)
        Next

        ' One more press after the last bar, so the student closes the activity.
        ActivateSwitchPrompt()
        While True ' Keys from the Keyboard
            Application.DoEvents()
            wait_for_step()
            Application.DoEvents()

            If (pressed_esc = True) Or (pressed_a = True) Then GoTo toy_over
            If pressed_enter = True Then Exit While
        End While

        DeactivateSwitchPrompt()

        RefreshPressesInfo()

        '***********************
toy_over:
        '***********************

        Sound.Stop() 'activity 18 had background music, need to turn it off
        ' Music is stopped and released here on both the finished path and the Esc path.
        music_change.Stop()
        music_change.Dispose()
        music_change = Nothing
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Toy_Over()

        ' The form is painted black after Toy_Over, so no part of the scene stays visible.
        g.Clear(Color.Black)
        g.Dispose()
        XyGripperMoveSound.Dispose()
        XyGripperMoveSound = Nothing
        XyGripperDropSound.Dispose()
        XyGripperDropSound = Nothing
        ' An Esc during a round leaves that bar's note player to release here.
        If snd IsNot Nothing Then snd.Dispose()

        ' Set on both exits, including an early Esc.
        activityStatus = "Finished the activity"

    End Sub

    ''' <summary>
    ''' Three rounds of three presses each. The first press drops dough from the dropper, the second
    ''' bakes it into a pretzel inside the oven, and the third has the gripper carry it into the
    ''' box. A last press ends the activity.
    ''' </summary>
    Public Sub pretzel()
        ' description> starting the oven activity
        Dim pretzel_oven As JLSgraphic = Nothing
        Dim bp_pretzel_box As JLSgraphic = Nothing
        Dim pretzel_dropper As JLSgraphic = Nothing
        Dim pretzel_gripper As JLSgraphic = Nothing

        Dim dough As JLSgraphic
        Dim dropcount As Integer

        Dim g As System.Drawing.Graphics
        Dim music_change As Audio

        Dim dropperDownSound As System.Media.SoundPlayer
        Dim waveDropperDownSound As System.Media.SoundPlayer


        Dim snd As System.Media.SoundPlayer
        Dim gripperGrabSound As System.Media.SoundPlayer
        Dim dropperUpSound As System.Media.SoundPlayer

        '*****************************************
        'activity 5 - pretzel oven
        '*****************************************

        clearPicBoxes()

        up_pressed = True
        pressed_esc = False

        Sound.Stop() 'activity 18 has background music, need to turn it off before we start
        g = CreateGraphics()

        ' As in the xylophone, music_change must hold an Audio object from here on, because both
        ' exits stop and dispose it.
        startMusic(music_change)

        snd = New System.Media.SoundPlayer
        snd.SoundLocation = appPath & "pretzel_oven_1_2.wav"
        snd.Load()

        'second ding sound  
        Dim dsnd2 As New System.Media.SoundPlayer
        ' Each oven stage has its own preloaded player: snd while the dough is shaped, then dsnd2,
        ' dsnd3 and dsnd4 in turn.
        dsnd2.SoundLocation = appPath & "pretzel_oven_3.wav"
        dsnd2.Load()

        Dim dsnd3 As New System.Media.SoundPlayer
        dsnd3.SoundLocation = appPath & "pretzel_oven_4.wav"
        dsnd3.Load()

        Dim dsnd4 As New System.Media.SoundPlayer
        dsnd4.SoundLocation = appPath & "pretzel_oven_5.wav"
        dsnd4.Load()

        dropperDownSound = New System.Media.SoundPlayer
        dropperDownSound.SoundLocation = appPath & "jif_deposit.wav"
        dropperDownSound.Load()

        waveDropperDownSound = New System.Media.SoundPlayer
        waveDropperDownSound.SoundLocation = appPath & "wave_gripper_down.wav"
        waveDropperDownSound.Load()


        gripperGrabSound = New System.Media.SoundPlayer
        gripperGrabSound.SoundLocation = appPath & "pretzel_gripper_1.wav"
        gripperGrabSound.Load()

        dropperUpSound = New System.Media.SoundPlayer
        dropperUpSound.SoundLocation = appPath & "lollipop_wrapper.wav"
        dropperUpSound.Load()

        initSwitchPrompt(1, 1, "TOPRIGHT")
        ' Nine presses, three for each of the three rounds.
        initPressesInfo(9)

        ' The second image is the one the two toggle_file_JLSgraphic calls later switch to and
        ' back, for the oven door opening and closing.
        init_JLSgraphic(pretzel_oven, appPath + "pretzel_oven.png", 0, 0, appPath + "pretzel_oven_on.png", "HIDE")
        pretzel_oven.X = 5
        ' The oven's bottom sits 150 pixels above the form's bottom edge.
        pretzel_oven.Y = Height - pretzel_oven.Height - 150
        show_JLSgraphic(pretzel_oven)

        init_JLSgraphic(bp_pretzel_box, appPath + "pretzel_box.png", 0, 0, "", "HIDE")
        ' The box sits 5 pixels right of the oven, with its top at Y 250.
        bp_pretzel_box.X = pretzel_oven.X + pretzel_oven.Width + 5
        bp_pretzel_box.Y = 250
        show_JLSgraphic(bp_pretzel_box)

        'this will init gripper and dropper to appropriate starting locations
        init_JLSgraphic(pretzel_dropper, appPath + "pretzel_dropper.png", pretzel_oven.X, 0, "", "")
        ' This starting X is the same one the gripper is moved back to at the end of each round,
        ' so every round begins from the same spot.
        init_JLSgraphic(pretzel_gripper, appPath + "pretzel_gripper.png", pretzel_oven.X + 573 + 73, 0, "", "")

        For dropcount = 1 To 3

            ' A new, hidden dough graphic each round; it becomes visible only as it grows out of
            ' the dropper.
            init_JLSgraphic(dough, appPath + "pretzel_dough.png", 0, 0, "", "HIDE")

            ActivateSwitchPrompt()
            While True ' Keys from the Keyboard

                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()

                If (pressed_esc = True) Or (pressed_a = True) Then GoTo toy_over
                If pressed_enter = True Then Exit While
            End While
            DeactivateSwitchPrompt()

            ' The first of three count drops in this round.
            RefreshPressesInfo()

            '*******************************************
            ' part 1 the raising of the grip 
            ' put the graphic to pool the dough in the dropper
            ' include the sound of the gripper coming down
            ' this will also pool the dough at the bottom of the gripper
            ' gripper will be above the dropper
            ' dropper will be open
            '*******************************************
            pauseMusic(music_change)

            ' stop sound and move dropper down
            waveDropperDownSound.PlayLooping()

            ' Twice the cycles for this move. The dropper stops 30 pixels above the oven's top.
            move_JLSgraphic_Until(pretzel_dropper, "DOWN", pretzel_oven.Y - pretzel_dropper.Height - 30, setKillCycles * 2)

            waveDropperDownSound.Stop()

            'the dough would be centered at the bottom of the gripper
            dough.X = pretzel_dropper.X + (pretzel_dropper.Width - dough.Width) / 2 - 3
            ' The dough starts at the dropper's bottom edge, centred under it and 3 pixels to the
            ' left, then grows down and falls into the oven.
            dough.Y = pretzel_dropper.Y + pretzel_dropper.Height

            dropperDownSound.PlayLooping()
            grow_JLSgraphic(dough, "DOWN", setKillCycles * 6)
            move_JLSgraphic_Until(dough, "DOWN", pretzel_oven.Y + pretzel_oven.Height - dough.Height - 112, setKillCycles)

            dropperDownSound.Stop()


            waveDropperDownSound.PlayLooping()
            'give it a sound on this one
            move_JLSgraphic_Until(pretzel_dropper, "UP", 0, setKillCycles)
            waveDropperDownSound.Stop()

            '*****************************************################
            ' part 2 the oven
            '*****************************************************
            RestartMusic(music_change)
            ActivateSwitchPrompt()
            While True ' Keys from the Keyboard
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If (pressed_esc = True) Or (pressed_a = True) Then GoTo toy_over
                If pressed_enter = True Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            'open the oven here`
            pauseMusic(music_change)

            'open the door
            toggle_file_JLSgraphic(pretzel_oven)

            ' The shaping sound plays over the collapse of the raw dough.
            snd.PlayLooping()
            TORBERO_sleep(1)
            'this will shrink "dough" until it is invisible
            collapse_JLSgraphic(dough, "RIGHT", setKillCycles * 6)
            snd.Stop()
            'dough formed for the oven

            dsnd2.PlayLooping()
            ' dsnd2 loops for this timed wait before the pretzel appears.
            TORBERO_sleep(3)
            dsnd2.Stop()

            ' The new pretzel's Y uses dough.Height as it stands before this call, which is the
            ' size after the collapse above.
            init_JLSgraphic(dough, appPath + "pretzel.png", pretzel_oven.X + 573, pretzel_oven.Y + pretzel_oven.Height - dough.Height - 112, "", "HIDE")

            dsnd3.PlayLooping()
            ' The pretzel grows in from the right while dsnd3 loops.
            grow_JLSgraphic(dough, "RIGHT", setKillCycles * 6)
            dsnd3.Stop()

            'end the oven sound here
            dsnd4.Play()
            'these are the door for the oven.  there is no particular sequence of the door opening when or how long it will be left open to cool

            'close the oven
            toggle_file_JLSgraphic(pretzel_oven)

            ' this is drop it into the box
            ' restart the backgound music            

            RestartMusic(music_change)
            ActivateSwitchPrompt()
            While True ' Keys from the Keyboard
                Application.DoEvents()
                wait_for_step()
                Application.DoEvents()
                If (pressed_esc = True) Or (pressed_a = True) Then GoTo toy_over
                If pressed_enter = True Then Exit While
            End While
            DeactivateSwitchPrompt()
            RefreshPressesInfo()

            '*****************************************************'
            ' part 3 .the dropper down and snagging the pretzel in the oven and then dropping it into the box
            '*****************************************************
            pauseMusic(music_change)
            ' drop your gripper
            gripperGrabSound.PlayLooping()
            ' The gripper comes down to the pretzel's top edge.
            move_JLSgraphic_Until(pretzel_gripper, "DOWN", dough.Y, setKillCycles)
            gripperGrabSound.Stop()

            playSyncSoundDX(appPath + "pretzel_spear.wav")

            ' move the gripper so that it catches the dough
            gripperGrabSound.PlayLooping()
            ' Lifts the pretzel to the top. Next the pair moves right until the pretzel is centred
            ' over the box, then down until its bottom meets the box top.
            move_together_JLSgraphic_Until(dough, pretzel_gripper, "UP", 0, setKillCycles)

            'move gripper and dough to box
            move_together_JLSgraphic_Until(pretzel_gripper, dough, "RIGHT", bp_pretzel_box.X + (bp_pretzel_box.Width - dough.Width) / 2, setKillCycles)

            ' put the gripper down on top of the box and "drop" the dough
            move_together_JLSgraphic_Until(pretzel_gripper, dough, "DOWN", bp_pretzel_box.Y - dough.Height, setKillCycles)
            gripperGrabSound.Stop()

            dropperUpSound.PlayLooping()
            ' shrink the dough so that it is inside the box        
            collapse_JLSgraphic(dough, "DOWN", setKillCycles * 3)
            ' The pretzel is collapsed into the box; the drop sound then plays to the end before
            ' the gripper moves.
            dropperUpSound.Stop()

            playSyncSoundDX(appPath + "pretzel_drop.wav")

            ' lift the gripper off of the box
            gripperGrabSound.PlayLooping()
            move_JLSgraphic_Until(pretzel_gripper, "UP", 0, setKillCycles)
            ' Back to the starting X set when the gripper was created.
            move_JLSgraphic_Until(pretzel_gripper, "LEFT", pretzel_oven.X + 573 + 73, setKillCycles)
            gripperGrabSound.Stop()

            RestartMusic(music_change)

        Next

        ' A last press closes the activity after the third pretzel is boxed.
        ActivateSwitchPrompt()
        While True ' Keys from the Keyboard
            Application.DoEvents()
            wait_for_step()
            Application.DoEvents()

            If (pressed_esc = True) Or (pressed_a = True) Then GoTo toy_over
            If pressed_enter = True Then Exit While

        End While
        DeactivateSwitchPrompt()
        RefreshPressesInfo()


        '***********************
toy_over:
        '***********************

        Sound.Stop() 'activity 18 had background music, need to turn it off
        ' Cleanup shared by the finished path and the Esc path: stop the music, the timers and the
        ' scene.
        music_change.Stop()
        music_change.Dispose()
        music_change = Nothing
        Timer_Switch.Enabled = False
        Timer_Switch_Visible.Enabled = False
        Toy_Over()

        g.Clear(Color.Black)
        g.Dispose()

        ' All the players loaded at the start are released here, on both exits.
        snd.Dispose()
        snd = Nothing

        dsnd2.Dispose()
        dsnd2 = Nothing

        dsnd3.Dispose()
        dsnd3 = Nothing

        dsnd4.Dispose()
        dsnd4 = Nothing

        dropperDownSound.Dispose()
        dropperDownSound = Nothing

        waveDropperDownSound.Dispose()
        waveDropperDownSound = Nothing

        gripperGrabSound.Dispose()
        gripperGrabSound = Nothing

        dropperUpSound.Dispose()
        dropperUpSound = Nothing

        ' Set on both exits, including an early Esc.
        activityStatus = "Finished the activity"
    End Sub

#End Region

End Class
