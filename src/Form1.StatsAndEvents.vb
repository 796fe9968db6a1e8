Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------------------------------------------------------------
    'BELOW ARE THE VARIABLES USED TO DECLARE SPRITE AND GRAPHIC COMPONENTS.  THE ANATOMY OF THE JLSGRAPHIC OR JLSSPRITE OBJECT IS CONTAINED HERE

    Public Structure JLSgraphic ' DECLARE ALL GRAPHIC VARIABLES AS STRUCTURES
        Dim filename As String 'Store the file path and name of the background image
        Dim alt_filename As String 'Store the file path and name of the background image
        Dim showing_primary_file As Boolean
        Dim X As Integer 'Store the X coordinate of where to display the image
        Dim Y As Integer 'Store the Y coordinate of where to display the image
        Dim Width As Integer 'Store the width of the image
        Dim Height As Integer 'Store the height of the image
    End Structure

    Public Structure JLSsprite ' DECLARE ALL SPRITE VARIABLES AS STRUCTURES
        Dim filename As String 'Store the file path and name of the background image
        Dim X As Integer 'Store the X coordinate of where to display the image
        Dim Y As Integer 'Store the Y coordinate of where to display the image
        Dim Width As Integer 'Store the width of the image
        Dim Height As Integer 'Store the height of the image
        Dim numFrames As Integer 'Store the numver of frames in the sprite
        Dim currentFrame As Integer 'Store the current frame that is displayed
        Dim extension As String 'Store the extension of the sprite files
    End Structure

    Public Structure graphic 'declare the structure
        Dim pb As System.Windows.Forms.PictureBox 'define the picture box for the graphic
        Dim XoffSet As Integer 'define the graphic component's X offset value from the canvas
        Dim YoffSet As Integer 'define the graphic component's Y offset value from the canvas
        Dim color As String
    End Structure

    Public Structure pegInfo
        Dim pegColor As String
        Dim pegStartboxIndex As Integer
        Dim pegPegboardIndex As Integer
    End Structure

    Public Structure pegboardInfo
        Dim requiredColor As String
        Dim hasPeg As Integer
    End Structure

    Public Structure scanStops
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' Appends one session record to two files per student in appPath, a readable text log and a
    ''' CSV for spreadsheets, and creates each file with a header on first use. activityStartTime,
    ''' activityEndTime and the stats counters must be filled before this runs. The early exit on
    ''' zero good presses also keeps the average below from dividing by zero.
    ''' </summary>
    Public Sub write_stats()

        ' Do not write any stats if studentId is 1111 (a demo/test student)
        If setStudentId = 1111 Then Exit Sub

        ' Do not write any stats if no appropriate presses were recorded
        If globvars.statsNumGoodPresses = 0 Then Exit Sub

        ' Write all stats for current session to stats data file
        Dim currEntry As String
        Dim file_mode As Object
        Dim write_header As Boolean
        Dim mainstream As System.IO.FileStream
        Dim mainsw As System.IO.StreamWriter
        Dim mainpath As String

        ' Str puts a leading space before a positive number, so the trims are what make id 42 give
        ' "stats_42_student.txt". appPath is joined with no separator, so it must already end in
        ' one.
        mainpath = globvars.appPath + "stats_" + LTrim(RTrim(Str(setStudentId))) + "_student.txt"
        ' The FileMode is kept in an Object, and the header is written only when the file is new,
        ' so every later session adds its record under the first header.
        If System.IO.File.Exists(mainpath) Then
            file_mode = FileMode.Append
            write_header = False
        Else
            file_mode = FileMode.Create
            write_header = True
        End If
        ' FileMode.Append is accepted only together with FileAccess.Write, which both branches
        ' use.
        mainstream = New FileStream(mainpath, file_mode, FileAccess.Write, FileShare.Write)
        mainsw = New StreamWriter(mainstream)

        ' Write documentation header at top on file
        If write_header Then
            ' Header block: a blank line, the title with the student's name, another blank line,
            ' then a divider. Each per-session record below is closed by the same divider.
            mainsw.WriteLine("")
            mainsw.WriteLine("(Cause and Effect Factory) Statistics for " + setStudentName)
            mainsw.WriteLine("")
            mainsw.WriteLine("-------------------------------------------------------------")
        End If

        ' write individual piecees of information 
        mainsw.WriteLine("Session Date = " + Now())

        ' Average response time is the accumulated statsTimeDiff divided by the appropriate
        ' presses and rounded to three places, reported as seconds. For example, 12.5 over 4
        ' presses gives 3.125.
        Dim sec As Double = Math.Round(globvars.statsTimeDiff / globvars.statsNumGoodPresses, 3)
        ' activityDuration is computed here from the two timestamps set by the activity code
        ' rather than being passed in.
        activityDuration = activityEndTime - activityStartTime
        ' Splits the duration into whole minutes and leftover seconds: 179.6 total seconds gives
        ' Int(179.6 / 60) = 2 minutes and Int(179.6 Mod 60) = Int(59.6) = 59 seconds.
        Dim seconds As Integer = CInt(Int(activityDuration.TotalSeconds Mod 60))
        Dim minutes As Integer = CInt(Int(activityDuration.TotalSeconds / 60))
        mainsw.WriteLine("Session Duration = " + Str(minutes) + " minutes and " + Str(seconds) + " seconds")
        mainsw.WriteLine("Number of Activities Played With =  " + Str(globvars.statsNumToys))
        ' Every counted press that was not appropriate is reported as inappropriate, so this
        ' figure is the difference of the two counters.
        mainsw.WriteLine("Total Number of Inappropriate Presses  =  " + Str(globvars.statsNumPresses - globvars.statsNumGoodPresses))
        mainsw.WriteLine("Total Number of Appropriate Presses  =  " + Str(globvars.statsNumGoodPresses))
        mainsw.WriteLine("Average Prompt Response Time =  " + Str(sec) + " Seconds")
        mainsw.WriteLine("-------------------------------------------------------------")
        ' Flushing and closing both the writer and the stream releases the file before the CSV is
        ' opened, and lets the next session append to it.
        mainsw.Flush()
        mainsw.Close()
        mainstream.Close()

        ' Now write .csv files for use in Excel
        Dim csvstream As System.IO.FileStream
        Dim csvsw As System.IO.StreamWriter
        Dim csvpath As String

        ' Same name as the text log but with .csv. Button10_Click opens this exact path.
        csvpath = globvars.appPath + "stats_" + LTrim(RTrim(Str(setStudentId))) + "_student.csv"
        If System.IO.File.Exists(csvpath) Then
            file_mode = FileMode.Append
            write_header = False
        Else
            file_mode = FileMode.Create
            write_header = True
        End If
        csvstream = New FileStream(csvpath, file_mode, FileAccess.Write, FileShare.Write)
        csvsw = New StreamWriter(csvstream)

        If write_header Then
            ' Six header rows: the title sits in the second column, and the last three rows stack
            ' the column titles so each word lines up over the six comma-separated fields of every
            ' record row.
            csvsw.WriteLine(",,,,,,")
            csvsw.WriteLine(",(Cause and Effect Factory) Statistics for " + setStudentName + ",,,,")
            csvsw.WriteLine(",,,,,,")
            csvsw.WriteLine(",,,,,Average Prompt")
            csvsw.WriteLine(",,Number of,Inappropriate,Appropriate,Response Time")
            csvsw.WriteLine("Date,Duration,    Toys,  Presses,  Presses,   In Seconds")
        End If

        ' The row starts with activityStartTime, turned into text by VB's implicit Date to String
        ' conversion, so its format follows the current culture.
        currEntry = activityStartTime
        ' The duration text holds no commas, so it stays in the single Duration column. Str adds a
        ' leading space to each number.
        currEntry = currEntry + "," + Str(minutes) + " minutes and " + Str(seconds) + " seconds"
        currEntry = currEntry + "," + Str(globvars.statsNumToys)
        currEntry = currEntry + "," + Str(globvars.statsNumPresses - globvars.statsNumGoodPresses)
        currEntry = currEntry + "," + Str(globvars.statsNumGoodPresses)
        ' Str always writes a period as the decimal point, so a value such as 3.125 stays one
        ' column even where the culture uses a decimal comma.
        currEntry = currEntry + "," + Str(sec)
        csvsw.WriteLine(currEntry)
        csvsw.Flush()
        csvsw.Close()
        csvstream.Close()

    End Sub

    'Thread and timers

    Private Sub Timer_Hand_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Same effect as Timer_Frame_Tick: either timer only flags that the next frame may be
        ' shown.
        Show_Next_Frame = True

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub FrameActivity_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Every pressable surface, from the graphics and backgrounds to the labels, frame and
        ' form, sends its MouseDown to picbox_Mousedown, so a press anywhere is judged the same
        ' way.
        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic3_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic4_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic5_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic6_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic7_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic8_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic9_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub picBack1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub picBack2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub picHand_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        ' Each MouseUp re-arms picbox_Mousedown through up_clicked. A switch held down is handled
        ' once, and a new press is looked at only after a release.
        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------


    Private Sub Graphic4_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic6_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic7_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic8_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Graphic9_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picBack1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picBack2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub picHand_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------
    'Label events for events away from the touch screen
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub LabelActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub LabelActivity_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub LabelActivity_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------
    'Frame events for events away from the touch screen
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub FrameActivity_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        picbox_Mousedown()

    End Sub
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub FrameActivity_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        up_clicked = True

    End Sub

    '---------------------------------------------------------------------------------------------------------------------------------------------
    ' MAIN MENU BUTTON LOGIC
    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCheckAll.Click

        Dim i As Integer

        For i = 0 To CheckActivity.Items.Count - 1
            CheckActivity.SetItemChecked(i, True)
        Next
        ' After a bulk change the highlight goes back to the first activity, index 0.
        Highlight_Activity(0, "FIRST")

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub ButtonUncheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUncheckAll.Click

        Dim i As Integer

        For i = 0 To CheckActivity.Items.Count - 1
            CheckActivity.SetItemChecked(i, False)
        Next
        Highlight_Activity(0, "FIRST")

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------
    Private Sub PicUserGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicUserGuide.Click

        ' Shell returns at once without waiting while explorer opens the user guide page stored in
        ' appPath.
        Shell("explorer """ + globvars.appPath + "aobj_user_guide.htm""", AppWinStyle.NormalFocus)

    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------
    'Activity timers
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Timer_Frame_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Frame.Tick

        Show_Next_Frame = True

    End Sub

    Private Sub TabControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.GotFocus

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub RadioBackgroundMusicON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBackgroundMusicON.CheckedChanged

    End Sub

    Private Sub RadioBackgroundMusicOFF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioBackgroundMusicOFF.CheckedChanged

    End Sub

    Private Sub TabPage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage2.Click

    End Sub

    ''' <summary>
    ''' Loads a chosen JPG as the custom prompt picture and selects option 6. Nothing is saved until
    ''' Button5_Click_1 runs.
    ''' </summary>
    Private Sub ButtonAddImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddImage.Click
        Dim ofd As New OpenFileDialog
        Dim filename As String
        ofd.Filter = "JPG files (*.jpg)|*.jpg"
        ' The dialog result is ignored. On Cancel, FileName stays empty and the If below skips
        ' everything.
        ofd.ShowDialog()
        filename = ofd.FileName
        If filename <> "" Then
            ' Image.FromFile keeps the picture file open for as long as the image is in use, so the
            ' picture it replaces is disposed first.
            If PicPromptImage6.Image IsNot Nothing Then PicPromptImage6.Image.Dispose()
            PicPromptImage6.Image = System.Drawing.Image.FromFile(filename)
            ' Restores the label from the saved setSwitchInterval, dropping any plus or minus
            ' changes not yet saved.
            labelSwitchInterval.Text = setSwitchInterval
            ' Remembered so Button5_Click_1 can refuse option 6 when no custom picture was added.
            customSwitchImageFileName = filename
            RadioButton6.Checked = True
        End If
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The buttons are tested in order 1 to 6, so if more than one were checked the highest
        ' number would win.
        If RadioButton1.Checked = True Then
            setSwitchImageNumber = 1
        End If
        If RadioButton2.Checked = True Then
            setSwitchImageNumber = 2
        End If
        If RadioButton3.Checked = True Then
            setSwitchImageNumber = 3
        End If
        If RadioButton4.Checked = True Then
            setSwitchImageNumber = 4
        End If
        If RadioButton5.Checked = True Then
            setSwitchImageNumber = 5
        End If
        If RadioButton6.Checked = True Then
            setSwitchImageNumber = 6
            ' setSwitchImageNumber is already 6 in memory when this check exits, but
            ' write_student_options is not reached, so nothing is saved.
            If customSwitchImageFileName = "" Then
                MsgBox("Error: You chose to display a custom graphic but you did not add a prompt picture." + vbLf + "Click on the 'Add your own prompt picture' button to add a custom prompt picture", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
                Exit Sub
            End If
        End If
        ' Taken from the label, which the plus and minus buttons keep at whole numbers from 0 up.
        setSwitchInterval = CInt(labelSwitchInterval.Text)
        ' 1 means presses wait for the switch prompt and 2 means they do not, matching the test in
        ' picbox_Mousedown.
        If CheckWaitForPrompt.Checked Then
            Settings.setWaitForPrompt = 1
        Else
            setWaitForPrompt = 2
        End If

        ' Writes all of the student's current options, not only those on this tab.
        write_student_options(setStudentId)
        MsgBox("Options saved for " + setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
    End Sub

    Private Sub GroupPromptImages_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupPromptImages.Enter

    End Sub

    Private Sub ButtonIntervalPlus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIntervalPlus.Click
        ' The label text is converted to a number, incremented and converted back, so "3" becomes
        ' "4". There is no upper limit.
        labelSwitchInterval.Text = labelSwitchInterval.Text + 1
    End Sub

    Private Sub ButtonIntervalMinus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonIntervalMinus.Click
        ' 0 is the floor. An interval of 0 makes picbox_Mousedown accept every released press,
        ' whatever the wait setting.
        If labelSwitchInterval.Text = 0 Then
            MsgBox("You can't set the switch prompt interval to less than 0")
        Else
            labelSwitchInterval.Text = labelSwitchInterval.Text - 1
        End If
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged

    End Sub

    Private Sub Button6_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Button6, Button8, Button12 and ButtonAudioMainMenu all return to the main menu through
        ' show_main_menu.
        show_main_menu()
    End Sub

    Private Sub Timer_Switch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Switch.Tick
        ' Timer_Switch brings up the switch prompt, and Timer_Switch_Visible, below, takes it down
        ' again.
        showSwitchPrompt()
    End Sub

    Private Sub Timer_Switch_Visible_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Switch_Visible.Tick
        hideSwitchPrompt()
    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Clears the custom picture and selects the first prompt picture on screen.
        ' setSwitchImageNumber and the saved options change only when Button5_Click_1 runs.
        If PicPromptImage6.Image IsNot Nothing Then PicPromptImage6.Image.Dispose()
        PicPromptImage6.Image = Nothing
        customSwitchImageFileName = ""
        RadioButton1.Checked = True
    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------
    'Form events for events away from the touch screen
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub me_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        picbox_Mousedown()
    End Sub

    Private Sub me_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        up_clicked = True
    End Sub

    Private Sub me_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    Private Sub RadioMenuLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMenuLoop.CheckedChanged

        ' The two menu-loop radio buttons set menuLooping directly, with no save step.
        menuLooping = True

    End Sub

    Private Sub CheckActivity_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckActivity.SelectedIndexChanged

        Highlight_Activity(0, "FIRST")

    End Sub

    Private Sub FrameLogon_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrameLogon.Enter

    End Sub

    Private Sub RadioMenuNoLoop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioMenuNoLoop.CheckedChanged
        menuLooping = False
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Index 2 is the third tab, and selecting it calls show_calibration_object.
        If TabControl1.SelectedIndex = 2 Then
            show_calibration_object()
        End If
    End Sub

    Private Sub pb4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb4.Click

    End Sub

    Private Sub pb2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb2.Click

    End Sub

    Private Sub pb2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb2.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub pb3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb3.Click

    End Sub

    Private Sub pb3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb3.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub pb4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb4.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub pb5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pb5.Click

    End Sub

    Private Sub picbox_Mousedown()
        ' Until a MouseUp has set up_clicked since the last handled press, further presses are
        ' ignored.
        If up_clicked = False Then ' nothing has changed
            Exit Sub
        End If
        ' This method only ever sets pressed_enter to True, never False, through any of three
        ' tests: waiting is off, the interval is 0, or waiting is on and the prompt is showing.
        ' With setWaitForPrompt 1, setSwitchInterval 5 and switchDisplayed False, none of them
        ' applies.
        If setWaitForPrompt <> 1 Then ' not waiting for prompt
            pressed_enter = True
        End If
        If setSwitchInterval = 0 Then ' no switch prompt interval 
            pressed_enter = True
        End If
        If setWaitForPrompt = 1 And switchDisplayed = True Then
            pressed_enter = True
        End If
        ' Cleared even when the press was not accepted, so the student must release before the
        ' next press is looked at.
        up_clicked = False
        If pressed_enter = True Then
            ' statsNumPresses is the total that write_stats reduces by statsNumGoodPresses to get
            ' the inappropriate presses.
            globvars.statsNumPresses = globvars.statsNumPresses + 1
        End If

    End Sub

    Private Sub pb5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb5.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub PicSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSwitch.Click

    End Sub

    Private Sub PicSwitch_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicSwitch.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub pb2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb2.MouseUp
        up_clicked = True
    End Sub

    Private Sub pb3_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb3.MouseUp
        up_clicked = True
    End Sub

    Private Sub pb4_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb4.MouseUp
        up_clicked = True
    End Sub

    Private Sub pb5_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb5.MouseUp
        up_clicked = True
    End Sub

    Private Sub PicSwitch_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PicSwitch.MouseUp
        up_clicked = True
    End Sub

    ''' <summary>
    ''' Copies the chosen wave file into appPath under the student's id, making it the active prompt
    ''' at once without any save button.
    ''' </summary>
    Private Sub ButtonCustomAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCustomAudio.Click
        Dim ofd As New OpenFileDialog
        Dim filename As String
        Dim audiofilename As String
        ofd.Filter = "Wave files (*.wav)|*.wav"
        ofd.ShowDialog()
        filename = ofd.FileName
        If filename <> "" Then
            ' One prompt file per student, for example "student_audioprompt_7.wav" for id 7.
            ' ButtonPlayAudio_Click and ButtonAudioReset_Click build the same name.
            audiofilename = appPath + "student_audioprompt_" + LTrim(RTrim(Str(setStudentId))) + ".wav"
            ' Overwrite is True, so a new choice replaces the student's earlier prompt.
            File.Copy(filename, audiofilename, True)
            MsgBox("The New Audio Prompt is now Active", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If
    End Sub

    Private Sub ButtonAudioMainMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudioMainMenu.Click
        show_main_menu()
    End Sub

    Private Sub ButtonPlayAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPlayAudio.Click
        Dim filename As String
        filename = appPath + "student_audioprompt_" + LTrim(RTrim(Str(setStudentId))) + ".wav"
        If File.Exists(filename) Then
            Sound.SoundLocation = filename
            Sound.Load()
            ' PlaySync blocks the form until the clip finishes. Load first reads the whole file.
            Sound.PlaySync()
            Sound.Stop()

        Else
            MsgBox("No custom audio prompt was set", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If
    End Sub

    Private Sub ButtonAudioReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAudioReset.Click
        Dim filename As String
        filename = appPath + "student_audioprompt_" + LTrim(RTrim(Str(setStudentId))) + ".wav"
        ' The file itself is the setting: deleting it clears the custom prompt, and its absence is
        ' how the other buttons know none was set.
        If File.Exists(filename) Then
            File.Delete(filename)
            MsgBox("The custom audio prompt has been cleared", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        Else
            MsgBox("No custom audio prompt was set", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If
    End Sub

    Private Sub MP1_OnCompleted1(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Called when songDX finishes. MP1_is_playing drops to False unless restartMP1 asks for
        ' the clip to be played again.
        MP1_is_playing = False
        If restartMP1 = True Then
            MP1_is_playing = True
            songDX.Play()
        End If
    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        up_clicked = True
    End Sub

    '----------------------------------------------------------------------------------------------------------------------------------------------
    'Keyboard switches: <Enter> is switch 1, <Space> is switch 2, <Esc> ends the session
    '----------------------------------------------------------------------------------------------------------------------------------------------

    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim mouse_up As Boolean
        ' Windows takes the focus from a control that is hidden, Mono leaves it there (Start Playing
        ' keeps it during a session, and Space would click it), so such a control gets no key.
        If ActiveControl IsNot Nothing AndAlso Not ActiveControl.Visible Then e.Handled = True
        If e.KeyCode = Keys.Enter Then
            ' A held key repeats its KeyDown, so only the first one after a KeyUp is a press. It is
            ' judged as a mouse press, without touching the mouse's own up_clicked.
            If up_pressed = False Then
                Exit Sub
            End If
            up_pressed = False
            mouse_up = up_clicked
            up_clicked = True
            picbox_Mousedown()
            up_clicked = mouse_up
        End If
        If e.KeyCode = Keys.Space Then
            pressed_a = True
        End If
        If e.KeyCode = Keys.Escape Then
            pressed_esc = True
        End If
    End Sub

    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If ActiveControl IsNot Nothing AndAlso Not ActiveControl.Visible Then e.Handled = True
        If e.KeyCode = Keys.Enter Then
            up_pressed = True
        End If
    End Sub

    Private Sub RadioOneSwitch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioOneSwitch.CheckedChanged

    End Sub

    Private Sub RadioTwoSwitches_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioTwoSwitches.CheckedChanged

    End Sub

    Private Sub ButtonSaveSwitchFunc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveSwitchFunc.Click
        ' One switch is saved as setStudentSwitches 1, and any other choice is saved as 2.
        If RadioOneSwitch.Checked Then
            setStudentSwitches = 1
        Else
            setStudentSwitches = 2
        End If

        write_student_options(setStudentId)
        MsgBox("Options saved for " + setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
    End Sub

    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        show_main_menu()
    End Sub

    Private Sub TabPage6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage6.Click

    End Sub

    Private Sub LabelStudentMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelStudentMusic.Click

    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim i As Integer
        ' At least one prompt must stay on. With none checked, nothing is changed or saved.
        If Check_Audio_Prompt_1.Checked = False And Check_Audio_Prompt_2.Checked = False And _
           Check_Audio_Prompt_3.Checked = False And Check_Audio_Prompt_4.Checked = False And _
           Check_Audio_Prompt_5.Checked = False And Check_Audio_Prompt_6.Checked = False And _
           Check_Audio_Prompt_7.Checked = False Then
            MsgBox("At least one prompt has to be checked off", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
            Exit Sub
        End If
        ' All seven flags are cleared first, so only the boxes checked now end up as 1. Index 0 is
        ' not touched.
        For i = 1 To 7
            setAudioPrompt(i) = 0
        Next i
        If Check_Audio_Prompt_1.Checked = True Then
            setAudioPrompt(1) = 1
        End If
        If Check_Audio_Prompt_2.Checked = True Then
            setAudioPrompt(2) = 1
        End If
        If Check_Audio_Prompt_3.Checked = True Then
            setAudioPrompt(3) = 1
        End If
        If Check_Audio_Prompt_4.Checked = True Then
            setAudioPrompt(4) = 1
        End If
        If Check_Audio_Prompt_5.Checked = True Then
            setAudioPrompt(5) = 1
        End If
        If Check_Audio_Prompt_6.Checked = True Then
            setAudioPrompt(6) = 1
        End If
        If Check_Audio_Prompt_7.Checked = True Then
            setAudioPrompt(7) = 1
        End If

        write_student_options(setStudentId)
        MsgBox("Options saved for " + setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
    End Sub

    Private Sub LabelPressesInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelPressesInfo.Click

    End Sub
    Private Sub LabelPressesInfo_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelPressesInfo.MouseDown
        picbox_Mousedown()
    End Sub

    Private Sub LabelPressesInfo_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LabelPressesInfo.MouseUp
        up_clicked = True
    End Sub

    Private Sub Form1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint

    End Sub

    Private Sub startActivity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles startActivity.SelectedIndexChanged
        Dim act As String
        ' The SelectedItem text is passed to Activity_to_Index, so the list entries must use names
        ' that function knows.
        act = startActivity.SelectedItem.ToString
        Highlight_Activity(Activity_to_Index(act), "CURRENT")
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim filename As String
        filename = appPath + "stats_" + LTrim(RTrim(Str(setStudentId))) + "_student.csv"

        If File.Exists(filename) Then
            ' Process.Start opens the file with whatever program Windows associates with its
            ' extension. The path matches the one write_stats builds.
            System.Diagnostics.Process.Start(filename)
        Else
            MsgBox("No data collected for student " + setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim filename As String
        filename = appPath + "stats_" + LTrim(RTrim(Str(setStudentId))) + "_student.txt"

        If File.Exists(filename) Then
            System.Diagnostics.Process.Start(filename)
        Else
            MsgBox("No data collected for student " + setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If

    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        show_main_menu()
    End Sub

End Class
