Imports Microsoft.DirectX
Imports Microsoft.DirectX.AudioVideoPlayback
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' move_to_JLSgraphic slides the source picture in straight-line steps until it sits just
    ''' outside one side of dest_JLSgraphic, redrawing it on the form's surface at each step.
    ''' Because source_JLSgraphic is ByRef, its X and Y end at the last drawn position, so a later
    ''' move starts from there. Nothing here erases the earlier drawings.
    ''' </summary>
    Private Sub move_to_JLSgraphic(ByRef source_JLSgraphic As JLSgraphic, ByVal dest_JLSgraphic As JLSgraphic, ByVal parm_side As String, ByVal parm_killtime As Double, Optional ByVal parm_adjustX As Integer = 0, Optional ByVal parm_adjustY As Integer = 0)
        Dim dest_Xcoord As Integer
        Dim dest_Ycoord As Integer
        Dim loopnum As Integer
        Dim deltan As Integer
        Dim adjustX As Double
        Dim adjustY As Double
        Dim change_adjustY As Integer
        Dim incrX As Integer
        Dim incrY As Integer
        Dim num_pixels As Integer
        Dim distanceX As Double
        Dim distanceY As Double

        ' The graphics object and the bitmap are created once for the whole slide and disposed at
        ' the end, not per step.
        Dim g As Graphics = CreateGraphics()
        Dim bpsource As Bitmap

        num_pixels = 0

        'store original starting position of sprite
        Dim sourceX As Integer
        Dim sourceY As Integer
        sourceX = source_JLSgraphic.X
        sourceY = source_JLSgraphic.Y

        'calculate the destination coordinates
        If parm_side = "LEFT" Then
            dest_Xcoord = dest_JLSgraphic.X - source_JLSgraphic.Width - 1
            dest_Ycoord = dest_JLSgraphic.Y + dest_JLSgraphic.Height / 2 - source_JLSgraphic.Height / 2
        End If
        If parm_side = "RIGHT" Then
            dest_Xcoord = dest_JLSgraphic.X + dest_JLSgraphic.Width + 1
            dest_Ycoord = dest_JLSgraphic.Y + dest_JLSgraphic.Height / 2 - source_JLSgraphic.Height / 2
        End If
        If parm_side = "TOP" Then
            dest_Xcoord = dest_JLSgraphic.X + dest_JLSgraphic.Width / 2 - source_JLSgraphic.Width / 2
            dest_Ycoord = dest_JLSgraphic.Y - source_JLSgraphic.Height - 1
        End If
        If parm_side = "BOTTOM" Then
            dest_Xcoord = dest_JLSgraphic.X + dest_JLSgraphic.Width / 2 - source_JLSgraphic.Width / 2
            dest_Ycoord = dest_JLSgraphic.Y + dest_JLSgraphic.Height + 1
        End If

        ' The adjustments shift the resting point after centring, so they are offsets from the
        ' computed side position.
        dest_Xcoord += parm_adjustX
        dest_Ycoord += parm_adjustY

        ' Setting 96 dpi means the resolution stored in the file does not change the size
        ' DrawImage draws at.
        bpsource = Bitmap.FromFile(source_JLSgraphic.filename)
        bpsource.SetResolution(96, 96)

        distanceX = dest_Xcoord - sourceX
        distanceY = dest_Ycoord - sourceY

        ' The longer axis sets the step count, so the picture moves exactly one pixel on that axis
        ' per step. Example: a move of (30, 10) takes 30 steps of (1, 0.333), and Y changes on
        ' steps 2, 5, 8 and so on as CInt rounds the running total.
        If Math.Abs(distanceX) > Math.Abs(distanceY) Then
            num_pixels = Math.Abs(distanceX)
        Else
            num_pixels = Math.Abs(distanceY)
        End If
        ' When the picture already sits at its target, num_pixels is 0. These Double divisions
        ' then give NaN instead of throwing, and the loop below runs no times, so nothing is drawn
        ' and X and Y are unchanged.
        distanceX /= num_pixels
        distanceY /= num_pixels

        'store starting coordinates of sprite
        incrX = source_JLSgraphic.X
        incrY = source_JLSgraphic.Y

        ' Each position is recomputed from the fixed start plus a rounded running offset, so
        ' rounding never accumulates. On the last step the offset rounds to the full distance and
        ' the picture lands on the target.
        For loopnum = 1 To num_pixels
            adjustX += distanceX
            adjustY += distanceY

            deltan = CInt(adjustX)
            change_adjustY = CInt(adjustY)

            source_JLSgraphic.X = incrX + deltan
            source_JLSgraphic.Y = incrY + change_adjustY
            g.DrawImage(bpsource, source_JLSgraphic.X, source_JLSgraphic.Y)
            ' kill_time receives parm_killtime on every step, so the total slide time grows with
            ' the step count. DoEvents then lets the form handle painting and key presses
            ' mid-slide.
            kill_time(parm_killtime, 1)
            Application.DoEvents()
        Next

        bpsource.Dispose()
        bpsource = Nothing
        g.Dispose()
        g = Nothing
    End Sub
    ''' <summary>
    ''' Same slide as move_to_JLSgraphic, except the target is a JLSsprite, whose X, Y, Width and
    ''' Height set the resting point. The source is still a single-file JLSgraphic, not a frame
    ''' sequence.
    ''' </summary>
    Private Sub move_to_TORBEROSprite(ByRef source_JLSgraphic As JLSgraphic, ByVal dest_JLSsprite As JLSsprite, ByVal parm_side As String, ByVal parm_killtime As Double, Optional ByVal parm_adjustX As Integer = 0, Optional ByVal parm_adjustY As Integer = 0)
        Dim dest_Xcoord As Integer
        Dim dest_Ycoord As Integer
        Dim loopnum As Integer
        Dim deltan As Integer
        Dim adjustX As Double
        Dim adjustY As Double
        Dim change_adjustY As Integer
        Dim incrX As Integer
        Dim incrY As Integer
        Dim num_pixels As Integer
        Dim distanceX As Double
        Dim distanceY As Double

        Dim g As Graphics = CreateGraphics()
        Dim bpsource As Bitmap
        num_pixels = 0

        'store original starting position of sprite
        Dim sourceX As Integer
        Dim sourceY As Integer
        sourceX = source_JLSgraphic.X
        sourceY = source_JLSgraphic.Y

        'calculate the destination coordinates
        If parm_side = "LEFT" Then
            dest_Xcoord = dest_JLSsprite.X - source_JLSgraphic.Width - 1
            dest_Ycoord = dest_JLSsprite.Y + dest_JLSsprite.Height / 2 - source_JLSgraphic.Height / 2
        End If
        If parm_side = "RIGHT" Then
            dest_Xcoord = dest_JLSsprite.X + dest_JLSsprite.Width + 1
            dest_Ycoord = dest_JLSsprite.Y + dest_JLSsprite.Height / 2 - source_JLSgraphic.Height / 2
        End If
        If parm_side = "TOP" Then
            dest_Xcoord = dest_JLSsprite.X + dest_JLSsprite.Width / 2 - source_JLSgraphic.Width / 2
            dest_Ycoord = dest_JLSsprite.Y - source_JLSgraphic.Height - 1
        End If
        If parm_side = "BOTTOM" Then
            dest_Xcoord = dest_JLSsprite.X + dest_JLSsprite.Width / 2 - source_JLSgraphic.Width / 2
            dest_Ycoord = dest_JLSsprite.Y + dest_JLSsprite.Height + 1
        End If

        dest_Xcoord += parm_adjustX
        dest_Ycoord += parm_adjustY

        bpsource = Bitmap.FromFile(source_JLSgraphic.filename)
        bpsource.SetResolution(96, 96)

        distanceX = dest_Xcoord - sourceX
        distanceY = dest_Ycoord - sourceY

        ' Same step rule: one pixel per step on the longer axis, and no steps when the picture is
        ' already at the target.
        If Math.Abs(distanceX) > Math.Abs(distanceY) Then
            num_pixels = Math.Abs(distanceX)
        Else
            num_pixels = Math.Abs(distanceY)
        End If
        distanceX /= num_pixels
        distanceY /= num_pixels

        'store starting coordinates of sprite
        incrX = source_JLSgraphic.X
        incrY = source_JLSgraphic.Y

        ' Each step redraws at the start position plus the rounded running offset, then yields to
        ' kill_time and DoEvents.
        For loopnum = 1 To num_pixels
            adjustX += distanceX
            adjustY += distanceY

            deltan = CInt(adjustX)
            change_adjustY = CInt(adjustY)

            source_JLSgraphic.X = incrX + deltan
            source_JLSgraphic.Y = incrY + change_adjustY
            g.DrawImage(bpsource, source_JLSgraphic.X, source_JLSgraphic.Y)
            kill_time(parm_killtime, 1)
            Application.DoEvents()
        Next

        bpsource.Dispose()
        bpsource = Nothing
        g.Dispose()
        g = Nothing
    End Sub
    ''' <summary>
    ''' Slides the source picture beside a PictureBox, taking the target bounds from Left, Top,
    ''' Width and Height. Those are relative to the box's container, so they match the form's
    ''' drawing surface only when the box sits directly on the form.
    ''' </summary>
    Private Sub move_to_picturebox(ByRef source_JLSgraphic As JLSgraphic, ByVal dest_Picturebox As PictureBox, ByVal parm_side As String, ByVal parm_killtime As Double, Optional ByVal parm_adjustX As Integer = 0, Optional ByVal parm_adjustY As Integer = 0)
        Dim dest_Xcoord As Integer
        Dim dest_Ycoord As Integer
        Dim loopnum As Integer
        Dim deltan As Integer
        Dim adjustX As Double
        Dim adjustY As Double
        Dim change_adjustY As Integer
        Dim incrX As Integer
        Dim incrY As Integer
        Dim num_pixels As Integer
        Dim distanceX As Double
        Dim distanceY As Double
        Dim g As Graphics
        Dim bpsource As Bitmap

        g = CreateGraphics()
        num_pixels = 0

        'store original starting position of sprite
        Dim sourceX As Integer
        Dim sourceY As Integer
        sourceX = source_JLSgraphic.X
        sourceY = source_JLSgraphic.Y

        'calculate the destination coordinates
        If parm_side = "LEFT" Then
            dest_Xcoord = dest_Picturebox.Left - source_JLSgraphic.Width - 1
            dest_Ycoord = dest_Picturebox.Top + dest_Picturebox.Height / 2 - source_JLSgraphic.Height / 2
        End If
        If parm_side = "RIGHT" Then
            dest_Xcoord = dest_Picturebox.Left + dest_Picturebox.Width + 1
            dest_Ycoord = dest_Picturebox.Top + dest_Picturebox.Height / 2 - source_JLSgraphic.Height / 2
        End If
        If parm_side = "TOP" Then
            dest_Xcoord = dest_Picturebox.Left + dest_Picturebox.Width / 2 - source_JLSgraphic.Width / 2
            dest_Ycoord = dest_Picturebox.Top - source_JLSgraphic.Height - 1
        End If
        If parm_side = "BOTTOM" Then
            dest_Xcoord = dest_Picturebox.Left + dest_Picturebox.Width / 2 - source_JLSgraphic.Width / 2
            dest_Ycoord = dest_Picturebox.Top + dest_Picturebox.Height + 1
        End If

        ' Here the adjustments are added after the bitmap loads; the result is the same as in the
        ' other two move methods.
        bpsource = Bitmap.FromFile(source_JLSgraphic.filename)
        bpsource.SetResolution(96, 96)
        dest_Xcoord += parm_adjustX
        dest_Ycoord += parm_adjustY

        distanceX = dest_Xcoord - sourceX
        distanceY = dest_Ycoord - sourceY

        ' Step count and per-step deltas follow the same longer-axis rule.
        If Math.Abs(distanceX) > Math.Abs(distanceY) Then
            num_pixels = Math.Abs(distanceX)
        Else
            num_pixels = Math.Abs(distanceY)
        End If
        distanceX /= num_pixels
        distanceY /= num_pixels

        'store starting coordinates of sprite
        incrX = source_JLSgraphic.X
        incrY = source_JLSgraphic.Y

        For loopnum = 1 To num_pixels
            adjustX += distanceX
            adjustY += distanceY

            deltan = CInt(adjustX)
            change_adjustY = CInt(adjustY)

            ' The ByRef source keeps the last drawn point, as in the other move methods.
            source_JLSgraphic.X = incrX + deltan
            source_JLSgraphic.Y = incrY + change_adjustY
            g.DrawImage(bpsource, source_JLSgraphic.X, source_JLSgraphic.Y)
            kill_time(parm_killtime, 1)
            Application.DoEvents()
        Next

        bpsource.Dispose()
        bpsource = Nothing
        g.Dispose()
        g = Nothing
    End Sub
    ''' <summary>
    ''' Steps through parm_numframes frames of a sprite, loading each frame from its own file and
    ''' drawing it at the sprite's X and Y. Pacing comes either from kill_time or, when parm_timer
    ''' is True, from Timer_Frame. currentFrame is left at the last frame shown, so the next call
    ''' continues from there.
    ''' </summary>
    Private Sub animate_JLSsprite(ByRef parm_JLSsprite As JLSsprite, ByVal parm_direction As String, ByVal parm_numframes As Integer, ByVal parm_killtime As Double, Optional ByVal parm_timer As Boolean = False, Optional ByVal parm_timer_interval As Integer = 0)
        Dim g As Graphics
        Dim bsource As Bitmap
        Dim frameno As Integer

        g = CreateGraphics()

        For frameno = 1 To parm_numframes
            ' Frames are numbered 1 to numFrames and wrap: with 4 frames, forward from 4 goes to 1
            ' and reverse from 1 goes to 4. Any other direction string leaves currentFrame
            ' unchanged, so the same frame is redrawn each time.
            If parm_direction = "FORWARD" Then
                parm_JLSsprite.currentFrame = parm_JLSsprite.currentFrame + 1
                If parm_JLSsprite.currentFrame > parm_JLSsprite.numFrames Then
                    parm_JLSsprite.currentFrame = 1
                End If
            End If
            If parm_direction = "REVERSE" Then
                parm_JLSsprite.currentFrame = parm_JLSsprite.currentFrame - 1
                If parm_JLSsprite.currentFrame < 1 Then
                    parm_JLSsprite.currentFrame = parm_JLSsprite.numFrames
                End If
            End If
            ' The file name is filename, an underscore, the frame number and the extension; for
            ' example, frame 3 with extension "png" gives filename_3.png.
            bsource = Bitmap.FromFile(parm_JLSsprite.filename & "_" & LTrim(RTrim(CStr((parm_JLSsprite.currentFrame)))) & "." & parm_JLSsprite.extension)
            bsource.SetResolution(96, 96)
            g.DrawImage(bsource, parm_JLSsprite.X, parm_JLSsprite.Y)
            ' The bitmap is disposed as soon as it is drawn, so only one frame file is open at a
            ' time.
            bsource.Dispose()
            bsource = Nothing

            Application.DoEvents()
            ' In timer mode the interval must be at least 1, since Timer.Interval rejects smaller
            ' values; the default 0 only suits the kill_time path. The wait below ends only once
            ' Show_Next_Frame is set True, which nothing in this method does.
            If parm_timer Then
                Show_Next_Frame = False
                Timer_Frame.Interval = parm_timer_interval
                Timer_Frame.Enabled = True
                While Not Show_Next_Frame
                    Application.DoEvents()
                End While
            Else
                kill_time(parm_killtime, 1)
            End If
        Next frameno

        g.Dispose()
        g = Nothing
    End Sub
    ''' <summary>
    ''' Draws the sprite's current frame once at its X and Y without changing currentFrame. It uses
    ''' the same file name pattern as animate_JLSsprite.
    ''' </summary>
    Private Sub show_JLSsprite(ByRef parm_JLSsprite As JLSsprite)
        Dim g As Graphics
        Dim bsource As Bitmap
        g = CreateGraphics()
        bsource = Bitmap.FromFile(parm_JLSsprite.filename & "_" & LTrim(RTrim(CStr((parm_JLSsprite.currentFrame)))) & "." & parm_JLSsprite.extension)
        bsource.SetResolution(96, 96)
        g.DrawImage(bsource, parm_JLSsprite.X, parm_JLSsprite.Y)
        bsource.Dispose()
        bsource = Nothing
        g.Dispose()
        g = Nothing
    End Sub
    ''' <summary>
    ''' Same frame stepping and pacing as animate_JLSsprite, but each frame becomes the PictureBox's
    ''' Image instead of being drawn on the form. The box therefore repaints the frame itself, and
    ''' the frame survives later repaints of the form.
    ''' </summary>
    Private Sub animate_PBsprite(ByRef parm_pb As PictureBox, ByRef parm_JLSsprite As JLSsprite, ByVal parm_direction As String, ByVal parm_numframes As Integer, ByVal parm_killtime As Double, Optional ByVal parm_timer As Boolean = False, Optional ByVal parm_timer_interval As Integer = 0)
        Dim frameno As Integer

        For frameno = 1 To parm_numframes
            If parm_direction = "FORWARD" Then
                parm_JLSsprite.currentFrame = parm_JLSsprite.currentFrame + 1
                If parm_JLSsprite.currentFrame > parm_JLSsprite.numFrames Then
                    parm_JLSsprite.currentFrame = 1
                End If
            End If
            If parm_direction = "REVERSE" Then
                parm_JLSsprite.currentFrame = parm_JLSsprite.currentFrame - 1
                If parm_JLSsprite.currentFrame < 1 Then
                    parm_JLSsprite.currentFrame = parm_JLSsprite.numFrames
                End If
            End If

            ' Image.FromFile keeps the frame's file open while the Image is in use, and the image
            ' is handed to the box, so the frame it replaces is disposed first.
            If parm_pb.Image IsNot Nothing Then parm_pb.Image.Dispose()
            parm_pb.Image = Image.FromFile(parm_JLSsprite.filename & "_" & LTrim(RTrim(CStr((parm_JLSsprite.currentFrame)))) & "." & parm_JLSsprite.extension)
            Application.DoEvents()
            ' Timer pacing follows the same rule here: the interval must be at least 1, and
            ' Show_Next_Frame must be set True elsewhere to end the wait.
            If parm_timer Then
                Show_Next_Frame = False
                Timer_Frame.Interval = parm_timer_interval
                Timer_Frame.Enabled = True
                While Not Show_Next_Frame
                    Application.DoEvents()
                End While
            Else
                kill_time(parm_killtime, 1)
            End If


        Next frameno

    End Sub
    Private Sub TabPage4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Adds a student: it trims the typed name, rejects empty and duplicate names, then picks the
    ''' first free id and saves options for it. The name is trimmed before both checks, so leading
    ''' and trailing spaces never make a name count as new.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' These globals and changeKillCycle are set on every click, before validation, so they are
        ' in place when write_student_options runs.
        setBackgroundMusic = BACKGROUND_MUSIC_ON
        setKillCycles = 102400
        changeKillCycle = 102400

        TextAddStudent.Text = LTrim(RTrim(TextAddStudent.Text))

        ' setStudentName takes the trimmed text even when the name is then rejected as empty or
        ' duplicate.
        setStudentName = TextAddStudent.Text  'set global student name

        If Len(TextAddStudent.Text) = 0 Then
            MsgBox("Please enter a student name", MsgBoxStyle.DefaultButton1, "Cause and Effect Factory")
        Else
            If duplicate_name(TextAddStudent.Text) Then
                MsgBox("Student already exists", MsgBoxStyle.DefaultButton1, "Cause and Effect Factory")
            Else
                Dim currentID As Integer 'current student id
                Dim studentfilename As String
                ' Ids start at 1111 and climb past every id whose options file exists; with the
                ' 1111 and 1112 files present, the new student gets 1113. appPath is joined
                ' straight to the file name, so it must end with a separator. Str pads a positive
                ' number with a leading space for the sign, which LTrim removes.
                currentID = 1111
                studentfilename = appPath & "student_" & LTrim(RTrim(Str(currentID))) & "_options.lgn"
                While System.IO.File.Exists(studentfilename)
                    currentID = currentID + 1
                    studentfilename = appPath & "student_" & LTrim(RTrim(Str(currentID))) & "_options.lgn"
                End While
                setStudentId = currentID 'name not duplicated and file name not taken, so set global variable

                ' Options are written before the name appears in the list, so the file for this id
                ' exists once the student is visible.
                write_student_options(setStudentId)
                studentlist.Items.Add(TextAddStudent.Text)
                ' Setting Text selects the new entry in the list.
                studentlist.Text = TextAddStudent.Text
                studentlist.Refresh()
                TextAddStudent.Text = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the CSV statistics for setStudentId with whatever program the shell associates with
    ''' the file. The id is the one last set by selecting or adding a student.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim studentfilename As String
        studentfilename = appPath & "stats_" & LTrim(RTrim(Str(setStudentId))) & "_student.csv"
        If System.IO.File.Exists(studentfilename) Then
            Process.Start(studentfilename)
        Else
            MsgBox("No data collected for student " & setStudentName, MsgBoxStyle.DefaultButton1, "Cause and Effect Factory")
        End If

    End Sub
    ''' <summary>
    ''' Same as the CSV handler, but for the plain-text statistics file of the same student.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim studentfilename As String
        studentfilename = appPath & "stats_" & LTrim(RTrim(Str(setStudentId))) & "_student.txt"
        If System.IO.File.Exists(studentfilename) Then
            Process.Start(studentfilename)
        Else
            MsgBox("No data collected for student " & setStudentName, MsgBoxStyle.DefaultButton1, "Cause and Effect Factory")
        End If

    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        show_main_menu()
    End Sub
    Private Sub LabStudentLit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Order matters: the name is stored first, read_student_options loads options by that name,
    ''' and only then is Populate_Toy_Choices given setStudentId. It therefore sees the value the
    ''' global holds after the options were read.
    ''' </summary>
    Private Sub ListLogon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListLogon.SelectedIndexChanged
        setStudentName = ListLogon.Text
        read_student_options(setStudentName)
        Populate_Toy_Choices(setStudentId)

    End Sub
    ''' <summary>
    ''' Hides the student frame and shows the logo panel in its place.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FrameLogon.Visible = False
        PanelLogo.Visible = True
    End Sub
    ''' <summary>
    ''' Runs a session: it checks that at least one activity is ticked, then plays the ticked toys
    ''' in checklist order from the chosen start activity. The whole list repeats while menuLooping
    ''' is True. Esc ends the session, after which stats are written and the logon frame returns.
    ''' </summary>
    Private Sub ButtonStartActivities_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartActivities.Click
        Dim tempcount As Integer
        Dim itemState As CheckState

        Dim atleastonechecked As Boolean

        Dim g As Graphics

        Dim i As Integer

        Dim infile As System.IO.StreamReader
        Dim line As String

        atleastonechecked = False

        'read in initial speed from system resource file
        infile = New System.IO.StreamReader(appPath + "aobj_initial_speed.txt")
        line = infile.ReadLine
        curtainKillCycles = Val(line)
        infile.Close()

        ' The form is cleared to black before the check, so the screen goes black even when the
        ' user is then told to tick an activity.
        g = CreateGraphics()
        g.Clear(Color.Black)
        For tempcount = 0 To CheckActivity.Items.Count - 1
            itemState = CheckActivity.GetItemCheckState(tempcount)
            If itemState = CheckState.Checked Then
                atleastonechecked = True
            End If
        Next

        If Not atleastonechecked Then
            MsgBox("Please check off at least one activity", MsgBoxStyle.DefaultButton1, "Cause and Effect Factory")
        Else

            FrameLogon.Visible = False

            If Not ESCInfoShown Then
                ' The Chr(10) pairs put a blank line between the three instructions in the box.
                MsgBox("Press <Esc> to return to the activity selection menu." & Chr(10) & Chr(10) & "Press <Enter> or the left mouse click to activate the activity." & Chr(10) & Chr(10) & "Press <Space> to advance to the next activity.", MsgBoxStyle.DefaultButton1, "General Information")
                ESCInfoShown = True
            End If

            Dim looping As Boolean
            looping = True

            ' Stats are reset and the start time is taken before the Try, so write_stats below
            ' always has a start time, even if the loop fails.
            initStats()
            activityStartTime = Now

            Try
                Dim activityIndex As Integer
                ' Choices are saved once before the first activity and again after each finished
                ' one.
                Save_Toy_Choices(setStudentId)

                ' The first pass begins at the chosen activity; later passes restart at 0.
                activityIndex = Activity_to_Index(startActivity.Text)
                Do While looping
                    Application.DoEvents()
                    ' Items before activityIndex are skipped on the first pass. Unticked items are
                    ' skipped entirely, with no highlight or save.
                    For i = activityIndex To CheckActivity.Items.Count - 1

                        itemState = CheckActivity.GetItemCheckState(i)
                        If itemState = CheckState.Checked Then
                            playWithToyAgain = True
                            ' Each index matches exactly one of the If blocks below, and indices
                            ' above 11 match none, so such an item is only highlighted and saved.
                            ' The toy is run again and again until it clears playWithToyAgain.
                            If i = 0 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    peanut_butter()
                                Loop
                            End If
                            ' Exit Do leaves the outer Do While looping, not just this For, so Esc
                            ' ends the whole session at once and skips the highlight and save for
                            ' the current item. A check follows each block so that Esc is seen
                            ' right after the toy returns.
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 1 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    squeeze_bottle()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 2 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    soda()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 3 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    lollipop()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 4 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    forklift()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 5 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    pretzel()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 6 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    loading_dock()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 7 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    corn()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 8 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    xylophone()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 9 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    street_signs()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 10 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    bridge()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            If i = 11 Then
                                currentActivity = Activity(i)
                                Do While playWithToyAgain
                                    jelly_beans()
                                Loop
                            End If
                            If pressed_esc Then
                                Exit Do
                            End If
                            ' Reached only when the item ran to completion without Esc.
                            Highlight_Activity(i, "NEXT")
                            Save_Toy_Choices(setStudentId)
                        Else

                        End If

                    Next

                    ' Example: starting at index 5 with menuLooping True plays ticked items 5 to
                    ' 11, then 0 to 11 again and again until Esc. With menuLooping False the
                    ' session ends after the first pass.
                    If menuLooping Then
                        looping = True
                        activityIndex = 0
                    Else
                        looping = False
                    End If
                Loop
            Catch ex As Exception
                ' Any error inside the session is shown in a message box, and the code after the
                ' Try still runs, so statistics are written for a failed session too.
                MsgBox(ex.Message)
            End Try

            ' The end time and stats are written whether the session ended by Esc, by finishing or
            ' by an error.
            activityEndTime = Now
            write_stats()
            ' pressed_esc is cleared so the next session does not stop at its first check.
            pressed_esc = False
            clearPicBoxes()
            FrameLogon.Visible = True
        End If
        g.Dispose()
        g = Nothing

    End Sub
End Class
