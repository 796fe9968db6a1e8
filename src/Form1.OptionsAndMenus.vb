Imports System.IO
Imports System.Drawing.Color
Imports Microsoft.DirectX.AudioVideoPlayback
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up and saves a new student profile. Once the name is accepted, it loads the default
    ''' speed from the first line of aobj_initial_speed.txt and turns background music on (1), so a
    ''' refused add leaves the current student's settings as they were. A non-numeric line gives
    ''' Val a value of 0.
    ''' </summary>
    Private Sub ButtonAddStudent_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ButtonAddStudent.Click
        Dim myline As String

        ' Spaces are trimmed from both ends first, so a name made only of spaces counts as empty
        ' and a padded name is tested for duplicates in its trimmed form.
        TextAddStudent.Text = LTrim(RTrim(TextAddStudent.Text))
        If Len(TextAddStudent.Text) = 0 Then
            MsgBox("Please enter a student name", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
            Exit Sub
        End If
        If duplicate_name(TextAddStudent.Text) Then
            MsgBox("Student already exists", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
            Exit Sub
        End If
        setStudentName = TextAddStudent.Text

        Dim reader As New StreamReader(appPath & "aobj_initial_speed.txt")
        myline = reader.ReadLine()
        setKillCycles = Val(myline)
        reader.Close()
        changeKillCycle = setKillCycles
        setBackgroundMusic = BACKGROUND_MUSIC_ON

        Dim idx As Integer
        Dim fileName As String
        ' Student ids start at 1111, and the loop takes the first number that has no options file.
        ' For example, if files for 1111 and 1112 exist, the new student gets 1113. Str puts a
        ' leading space before positive numbers (" 1111"), which is why LTrim/RTrim wraps it in
        ' every file name.
        idx = 1111
        fileName = appPath & "student_" & LTrim(RTrim(Str(idx))) & "_options.lgn"
        Do While File.Exists(fileName)
            idx = idx + 1
            fileName = appPath & "student_" & LTrim(RTrim(Str(idx))) & "_options.lgn"
        Loop
        setStudentId = idx
        ' The options file is written before the name is added to the list. That file's first line
        ' is what show_options, show_logon and duplicate_name read back as the student's name.
        write_student_options(setStudentId)

        studentlist.Items.Add(TextAddStudent.Text)
        studentlist.Text = TextAddStudent.Text
        studentlist.Refresh()
        TextAddStudent.Text = ""

    End Sub

    ''' <summary>
    ''' Loads the picked student's options into the tabs, so that every tab shows and saves that
    ''' student's options, and names the student on the tabs.
    ''' </summary>
    Private Sub studentlist_SelectedIndexChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles studentlist.SelectedIndexChanged
        setStudentName = studentlist.Text
        populate_screen_options(setStudentName)
        LabelStudentMusic.Text = "Background music for " & setStudentName
        LabelStudentSpeed.Text = "Animation speed for " & setStudentName
        LabelStudentAudio.Text = "Audio prompt for " & setStudentName
        LabelStats.Text = "Data for " & setStudentName
    End Sub

    ''' <summary>
    ''' Removes every per-student file (audio prompt, options, checked toys, text and csv stats) and
    ''' then drops the name from the list. The files are keyed by the shared setStudentId and not by
    ''' the selected name, so both must refer to the same student when this runs.
    ''' </summary>
    Private Sub DeleteStudent_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles DeleteStudent.Click
        Dim os_file As String
        Dim result As Object
        Dim student As String

        ' The check is trimmed and case-insensitive, so "TEACHER" or " teacher " is also
        ' protected.
        If LTrim(RTrim(LCase(studentlist.Text))) = "teacher" Then
            MsgBox("Teacher cannot be deleted", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
            Exit Sub
        End If

        result = MsgBox("Are you sure you want to delete student " & studentlist.Text & "?", _
        MsgBoxStyle.YesNo, "Cause and Effect Factory")

        If result = MsgBoxResult.No Then
            Exit Sub
        End If

        os_file = appPath & "student_audioprompt_" & LTrim(RTrim(Str(setStudentId))) & ".wav"
        If File.Exists(os_file) Then
            File.Delete(os_file)
        End If

        os_file = appPath & "student_" & LTrim(RTrim(Str(setStudentId))) & "_options.lgn"
        If File.Exists(os_file) Then
            File.Delete(os_file)
        End If

        os_file = appPath & "student_" & LTrim(RTrim(Str(setStudentId))) & "_toys_checked.txt"
        If File.Exists(os_file) Then
            File.Delete(os_file)
        End If

        os_file = appPath & "stats_" & LTrim(RTrim(Str(setStudentId))) & "_student.txt"
        If File.Exists(os_file) Then
            File.Delete(os_file)
        End If

        os_file = appPath & "stats_" & LTrim(RTrim(Str(setStudentId))) & "_student.csv"
        If File.Exists(os_file) Then
            File.Delete(os_file)
        End If

        student = studentlist.Text
        ' Afterwards the selection goes back to Teacher and the screen is refilled from Teacher's
        ' options, so the controls no longer show the deleted student's settings.
        studentlist.Items.Remove(studentlist.Text)
        studentlist.Text = "Teacher"
        studentlist.Refresh()

        MsgBox("Student " & student & " has been deleted", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        populate_screen_options("Teacher")

    End Sub

    ''' <summary>
    ''' Opens the student's csv statistics file with whatever program the system links to .csv. If
    ''' no such file exists yet, it shows a message instead.
    ''' </summary>
    Private Sub Button4_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        Dim datafile As String
        datafile = appPath & "stats_" & LTrim(RTrim(Str(setStudentId))) & "_student.csv"
        If File.Exists(datafile) Then
            System.Diagnostics.Process.Start(datafile)
        Else
            MsgBox("No data collected for student " & setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If

    End Sub

    ''' <summary>
    ''' Does the same as Button4_Click but for the plain-text statistics file.
    ''' </summary>
    Private Sub Button5_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        Dim datafile As String
        datafile = appPath & "stats_" & LTrim(RTrim(Str(setStudentId))) & "_student.txt"
        If File.Exists(datafile) Then
            System.Diagnostics.Process.Start(datafile)
        Else
            MsgBox("No data collected for student " & setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
        End If

    End Sub

    Private Sub ButtonSelectMainMenu_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ButtonSelectMainMenu.Click
        show_main_menu()
    End Sub

    ''' <summary>
    ''' Background music is stored as 1 for on and 2 for off. populate_screen_options treats every
    ''' value other than 1 as off.
    ''' </summary>
    Private Sub ButtonSaveScan_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ButtonSaveScan.Click
        If RadioBackgroundMusicON.Checked Then
            setBackgroundMusic = BACKGROUND_MUSIC_ON
        Else
            setBackgroundMusic = BACKGROUND_MUSIC_OFF
        End If

        write_student_options(setStudentId)

        MsgBox("Options saved for " & setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")

    End Sub

    Private Sub ButtonScanMainMenu_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ButtonScanMainMenu.Click
        show_main_menu()
    End Sub

    ''' <summary>
    ''' Runs the speed animation at the current working speed. It then shows the faster and slower
    ''' buttons, which stay hidden until one test has been seen.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        move_calibration_object()
        Button2.Visible = True
        Button3.Visible = True
    End Sub

    Private Sub Button2_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Halving the delay count makes the animation faster. Math.Round rounds halves to even, so
        ' 250 becomes 125 and 101 becomes 50. Anything under 100 is clamped to 100, and in that
        ' case the object is not redrawn.
        changeKillCycle = Math.Round(changeKillCycle / 2)
        If changeKillCycle < 100 Then
            MsgBox("Can't go any faster", MsgBoxStyle.OkOnly, "Cause and Effect Factory")
            changeKillCycle = 100
        Else
            MsgBox("The animation speed was adjusted, click on the ""Show Speed"" button to to see the new speed." & _
                              Chr(10) & Chr(10) & "After examining the speed, you can keep adjusting the speed by clicking on the faster or slower buttons." & _
                              Chr(10) & Chr(10) & "Click on the ""Save Changes"" button to save your changes.")
            show_calibration_object()
        End If
    End Sub

    Private Sub Button3_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Doubling the delay count makes the animation slower. No upper bound is applied here, so
        ' 1000 becomes 2000, then 4000, and so on.
        changeKillCycle = changeKillCycle * 2


        MsgBox("The animation speed was adjusted, click on the ""Show Speed"" button to to see the new speed." & _
                          Chr(10) & Chr(10) & "After examining the speed, you can keep adjusting the speed by clicking on the faster or slower buttons." & _
                                          Chr(10) & Chr(10) & "Click on the ""Save Changes"" button to save your changes.")

        show_calibration_object()
    End Sub

    Private Sub ButtonSaveSpeed_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ButtonSaveSpeed.Click
        ' Only here does the tested value reach setKillCycles and get written to the options file.
        ' Leaving by the main menu button drops the change.
        setKillCycles = changeKillCycle
        write_student_options(setStudentId)
        MsgBox("Options saved for student: " & setStudentName, MsgBoxStyle.OkOnly, "Cause and Effect Factory")
    End Sub

    Private Sub ButtonSpeedMainMenu_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ButtonSpeedMainMenu.Click
        show_main_menu()
    End Sub

    ''' <summary>
    ''' Reads a student's saved options into the shared settings, then mirrors them onto the options
    ''' controls. It also resets changeKillCycle, so the speed test starts from the saved speed.
    ''' </summary>
    Private Sub populate_screen_options(ByVal parm_studentName As String)
        read_student_options(parm_studentName)
        If setBackgroundMusic = BACKGROUND_MUSIC_ON Then
            RadioBackgroundMusicON.Checked = True
        Else
            RadioBackgroundMusicOFF.Checked = True
        End If

        If setStudentSwitches = 1 Then
            RadioOneSwitch.Checked = True
        Else
            RadioTwoSwitches.Checked = True
        End If

        ' Each of the seven audio prompt flags is on only when it equals exactly 1; any other
        ' stored value unchecks the box.
        If setAudioPrompt(1) = 1 Then
            Check_Audio_Prompt_1.Checked = True
        Else
            Check_Audio_Prompt_1.Checked = False
        End If
        If setAudioPrompt(2) = 1 Then
            Check_Audio_Prompt_2.Checked = True
        Else
            Check_Audio_Prompt_2.Checked = False
        End If
        If setAudioPrompt(3) = 1 Then
            Check_Audio_Prompt_3.Checked = True
        Else
            Check_Audio_Prompt_3.Checked = False
        End If
        If setAudioPrompt(4) = 1 Then
            Check_Audio_Prompt_4.Checked = True
        Else
            Check_Audio_Prompt_4.Checked = False
        End If
        If setAudioPrompt(5) = 1 Then
            Check_Audio_Prompt_5.Checked = True
        Else
            Check_Audio_Prompt_5.Checked = False
        End If
        If setAudioPrompt(6) = 1 Then
            Check_Audio_Prompt_6.Checked = True
        Else
            Check_Audio_Prompt_6.Checked = False
        End If
        If setAudioPrompt(7) = 1 Then
            Check_Audio_Prompt_7.Checked = True
        Else
            Check_Audio_Prompt_7.Checked = False
        End If
        changeKillCycle = setKillCycles
        ' Values 1 to 6 pick a switch image button. Any other value leaves whichever button was
        ' already checked.
        If setSwitchImageNumber = 1 Then
            RadioButton1.Checked = True
        End If
        If setSwitchImageNumber = 2 Then
            RadioButton2.Checked = True
        End If
        If setSwitchImageNumber = 3 Then
            RadioButton3.Checked = True
        End If
        If setSwitchImageNumber = 4 Then
            RadioButton4.Checked = True
        End If
        If setSwitchImageNumber = 5 Then
            RadioButton5.Checked = True
        End If
        If setSwitchImageNumber = 6 Then
            RadioButton6.Checked = True
        End If
        ' Image 6 is the custom image. If its file is missing, a saved choice of 6 falls back to
        ' image 1, so no button points at an image that cannot be shown.
        If File.Exists(customSwitchImageFileName) Then
            If PicPromptImage6.Image IsNot Nothing Then PicPromptImage6.Image.Dispose()
            PicPromptImage6.Image = System.Drawing.Image.FromFile(customSwitchImageFileName)
        Else
            If setSwitchImageNumber = 6 Then
                RadioButton1.Checked = True
            End If
        End If
        If setWaitForPrompt = 1 Then
            CheckWaitForPrompt.Checked = True
        Else
            CheckWaitForPrompt.Checked = False
        End If

        ' setSwitchInterval is converted implicitly to text for the label.
        labelSwitchInterval.Text = setSwitchInterval

    End Sub

    Private Sub move_hand()


    End Sub


    ''' <summary>
    ''' Slides the speed test image across GroupBox1 one pixel at a time, from x=50 to x=500 (451
    ''' steps). After each step it counts from 1 to changeKillCycle, so a larger value gives a
    ''' slower slide. At 1000 the whole run makes about 451,000 empty loop passes.
    ''' </summary>
    Private Sub move_calibration_object()
        Dim xx, yy As Integer
        Dim j As Double
        Dim g As Graphics

        g = GroupBox1.CreateGraphics
        Dim tObject As Bitmap = Bitmap.FromFile(appPath & "aobj_animation_speed.jpg")

        ' Setting 96 DPI makes DrawImage at a point draw the bitmap at its pixel size, whatever
        ' resolution is stored in the jpg.
        tObject.SetResolution(96, 96)

        stopSpeedTest = False
        Label3.Text = Str(changeKillCycle)

        ' The buttons are hidden while the animation runs because DoEvents inside the loop can
        ' dispatch clicks. A click on these buttons during the loop would start a second run or
        ' change the speed partway through.
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        ButtonSaveSpeed.Visible = False
        ButtonSpeedMainMenu.Visible = False

        System.Windows.Forms.Application.DoEvents()

        g.DrawImage(tObject, 50, 50)

        xx = 50
        For yy = xx To 500
            ' Each draw does not erase the previous one, so the image leaves a smeared trail
            ' across the box.
            g.DrawImage(tObject, yy, 50)

            For j = 1 To changeKillCycle
            Next
            System.Windows.Forms.Application.DoEvents()
        Next yy

        'Try to make objects disappear, just fill in the back ground color where the object was
        g.FillRectangle(Brushes.Black, 500, 50, tObject.Width, tObject.Height)
        ' The image is drawn again at its start position so the box ends showing the object where
        ' the next run will begin.
        g.DrawImage(tObject, 50, 50)
        Button1.Visible = True
        Button2.Visible = True
        Button3.Visible = True
        ButtonSaveSpeed.Visible = True
        ButtonSpeedMainMenu.Visible = True
        System.Windows.Forms.Application.DoEvents()

        tObject.Dispose()
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the speed test image once at its start position after a speed change and shows the
    ''' Show Speed button again, without running the animation.
    ''' </summary>
    Private Sub show_calibration_object()
        Dim g As Graphics

        g = GroupBox1.CreateGraphics
        Dim tObject As Bitmap = Bitmap.FromFile(appPath & "aobj_animation_speed.jpg")

        tObject.SetResolution(96, 96)

        System.Windows.Forms.Application.DoEvents()

        g.DrawImage(tObject, 50, 50)
        Button1.Visible = True
        System.Windows.Forms.Application.DoEvents()

        tObject.Dispose()
        g.Dispose()
    End Sub

#Region "DX Sound Manager"
    ' Plays music and reaches the end of the music, then the program can repeat it
    Private Sub DXMusicEnds(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When restartMP1 is set, the song is rewound to the start and played again, which makes
        ' it loop. Otherwise the reference is released so a new song can take its place.
        MP1_is_playing = False
        If restartMP1 Then
            MP1_is_playing = True
            songDX.CurrentPosition = 0
            songDX.Play()
        Else
            songDX = Nothing
        End If
    End Sub

    Private Sub DXBackgroundMusicEnds(ByVal sender As Object, ByVal e As System.EventArgs)
        ' These end-of-playback handlers only clear their *_is_playing flags, so any other code
        ' reading those flags sees that playback has finished.
        Background_is_playing = False
    End Sub

    Private Sub DXSoundEnds(ByVal sender As Object, ByVal e As System.EventArgs)
        DXSound_is_playing = False
        ' The single sound's Audio object is released once it ends, unlike the local and reward
        ' sounds, which only clear their flags.
        soundDX = Nothing
    End Sub
    ' Plays sound and reaches the end of the sound
    Private Sub DXLocalSoundEnds(ByVal sender As Object, ByVal e As System.EventArgs)
        DXLocalSound_is_playing = False
    End Sub

    Private Sub DXRewardSoundEnds(ByVal sender As Object, ByVal e As System.EventArgs)
        DXRewardSound_is_playing = False
    End Sub

    ' Plays one sound to its end, as Toy_Over plays the reward sound
    Private Sub playSyncSoundDX(ByVal parm_filename As String)
        DXSound_is_playing = True
        soundDX = Audio.FromFile(parm_filename)
        AddHandler soundDX.Ending, AddressOf DXSoundEnds
        soundDX.Play()
        Do While DXSound_is_playing = True
            Application.DoEvents()
        Loop
    End Sub
#End Region

    ''' <summary>
    ''' Sets the program's folder and the stock file names that the rest of the code reads, and puts
    ''' the background songs in a random order, each song once.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i, j, temp As Integer

        appPath = IO.Path.GetDirectoryName(GetType(Form1).Assembly.Location) & IO.Path.DirectorySeparatorChar

        ' In the order of RadioButton1 to RadioButton5
        switchImage(1) = appPath & "switch_green.png"
        switchImage(2) = appPath & "switch_red.png"
        switchImage(3) = appPath & "switch_yellow.png"
        switchImage(4) = appPath & "switch_blue.png"
        switchImage(5) = appPath & "switch_purple.png"

        ' In the order of Check_Audio_Prompt_1 to Check_Audio_Prompt_7
        audioPromptFilenames(1) = appPath & "prompt_press.wav"
        audioPromptFilenames(2) = appPath & "prompt_your_turn.wav"
        audioPromptFilenames(3) = appPath & "prompt_make_it_go.wav"
        audioPromptFilenames(4) = appPath & "prompt_you_do_it.wav"
        audioPromptFilenames(5) = appPath & "prompt_press_the_switch.wav"
        audioPromptFilenames(6) = appPath & "prompt_touch_the_screen.wav"
        audioPromptFilenames(7) = appPath & "prompt_click_the_mouse.wav"

        For i = 1 To 7
            rewardFilenames(i) = appPath & "reward_" & LTrim(RTrim(Str(i))) & ".wav"
            rewardTextNames(i) = appPath & "reward_" & LTrim(RTrim(Str(i))) & ".png"
        Next

        Randomize()
        For i = 1 To NumBackgroundSongs
            songArray(i) = i
        Next
        For i = NumBackgroundSongs To 2 Step -1
            j = Int(Rnd() * i) + 1
            temp = songArray(i)
            songArray(i) = songArray(j)
            songArray(j) = temp
        Next

        show_main_menu()
    End Sub

    Private Sub PicStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicStart.Click
        show_logon()
    End Sub

    Private Sub PicOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicOptions.Click
        show_options()
    End Sub

    ' The window has no border, so this picture is the way out of the program.
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Close()
    End Sub

    ''' <summary>
    ''' Drawing done through CreateGraphics is not kept by the form, so the surface is cleared to
    ''' black before the logo panel is shown in place of the options panel.
    ''' </summary>
    Private Sub show_main_menu()
        clearPicBoxes()
        Dim g As Graphics
        g = Me.CreateGraphics
        g.Clear(Black)
        g.Dispose()
        PanelOptions.Visible = False
        PanelLogo.Visible = True
    End Sub

    ''' <summary>
    ''' Fills the student list from the first line of every student_*_options.lgn file in appPath.
    ''' It loads Teacher's options into the controls and selects the current student, or Teacher
    ''' when no student is set. Then it loads switch images 1 to 5 and shows the options panel.
    ''' </summary>
    Private Sub show_options()
        TabControl1.SelectedIndex = 0                                           'Open the options tab
        studentlist.Items.Clear()
        Dim studentName As String = ""
        Dim di As New IO.DirectoryInfo(appPath)
        Dim aryFi As IO.FileInfo() = di.GetFiles("student_*_options.lgn")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            Dim reader As New StreamReader(fi.FullName)
            Dim myline As String
            Dim j As Integer
            myline = reader.ReadLine()
            j = 0
            Do While myline <> ""
                j = j + 1
                If j = 1 Then studentlist.Items.Add(myline)
                myline = reader.ReadLine()
            Loop
            reader.Close()
        Next

        ' The controls show Teacher's options even when another student is then selected by name
        ' below.
        populate_screen_options("Teacher")


        If setStudentName = "" Then
            studentlist.Text = "Teacher"
        Else
            studentlist.Text = setStudentName
        End If

        PicPromptImage1.Image = System.Drawing.Image.FromFile(switchImage(1))
        PicPromptImage2.Image = System.Drawing.Image.FromFile(switchImage(2))
        PicPromptImage3.Image = System.Drawing.Image.FromFile(switchImage(3))
        PicPromptImage4.Image = System.Drawing.Image.FromFile(switchImage(4))
        PicPromptImage5.Image = System.Drawing.Image.FromFile(switchImage(5))

        ' Uses the saved image number as an index into switchImage, so that number must be a valid
        ' index there.
        setSwitchImageFilename = switchImage(setSwitchImageNumber)

        PanelOptions.BringToFront()
        PanelOptions.Visible = True
        PanelLogo.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds the logon screen. It lists students from the options files, fills both activity lists
    ''' in the same order as the Activity array and loads the current student's options, or
    ''' Teacher's when none is set. It then restores that student's checked toys.
    ''' </summary>
    Private Sub show_logon()
        clearPicBoxes()
        Application.DoEvents()

        'Examine all .lgn files, to get all students (the first item in each file
        '   contains the name of the student)
        ListLogon.Items.Clear()
        Dim i As Integer
        Dim studentName As String = ""
        Dim di As New IO.DirectoryInfo(appPath)
        Dim aryFi As IO.FileInfo() = di.GetFiles("student_*_options.lgn")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            Dim reader As New StreamReader(fi.FullName)
            Dim myline As String
            Dim j As Integer
            myline = reader.ReadLine()
            j = 0
            Do While myline <> ""
                j = j + 1
                If j = 1 Then ListLogon.Items.Add(myline)
                myline = reader.ReadLine()

            Loop
            reader.Close()
        Next

        PanelOptions.Visible = False
        PanelLogo.Visible = False
        FrameLogon.BringToFront()
        FrameLogon.Visible = True
        ' Activity must already hold at least 12 elements, indexes 0 to 11, before this runs. Item
        ' i in CheckActivity and startActivity lines up with Activity(i), and Highlight_Activity
        ' depends on that.
        Activity(0) = "Peanut Butter Factory"
        Activity(1) = "Ketchup & Mustard Factory"
        Activity(2) = "Sorting Soda Cans"
        Activity(3) = "Lollipop Factory"
        Activity(4) = "Forklift Operator"
        Activity(5) = "Soft Pretzel Bakery"
        Activity(6) = "Loading Dock Operator"
        Activity(7) = "Corn Cannery"
        Activity(8) = "Xylophone Builder"
        Activity(9) = "Street Sign Factory"
        Activity(10) = "Bridge Attendant"
        Activity(11) = "Jellybean Factory"


        CheckActivity.Items.Clear()
        startActivity.Items.Clear()
        For i = 0 To 11
            CheckActivity.Items.Add(Activity(i))
            startActivity.Items.Add(Activity(i))
        Next

        If setStudentName = "" Then
            read_student_options("Teacher")
            ListLogon.Text = "Teacher"
        Else
            read_student_options(setStudentName)
            ListLogon.Text = setStudentName
        End If

        Populate_Toy_Choices(setStudentId)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns the position of an activity name in Activity. An unknown name returns 0, the same
    ''' result as the first activity.
    ''' </summary>
    Private Function Activity_to_Index(ByVal parm_activity As String) As Integer
        Dim i As Integer
        For i = 0 To 11
            If Activity(i) = parm_activity Then
                Return i
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Sets startActivity to a checked activity. If none is checked, it uses Activity(0). "FIRST"
    ''' takes the lowest checked item. "CURRENT" searches from parm_index upward and then wraps to
    ''' the start. "NEXT" searches from parm_index + 1 and then wraps to 0..parm_index. Any other
    ''' mode leaves startActivity unchanged when something is checked.
    ''' </summary>
    Private Sub Highlight_Activity(ByVal parm_index As Integer, ByVal parm_which_one As String)
        Dim chkitm As CheckState
        Dim i As Integer
        Dim found_one As Boolean

        found_one = False
        ' See if any activity is checked
        For i = 0 To CheckActivity.Items.Count - 1
            chkitm = CheckActivity.GetItemCheckState(i)
            If chkitm = CheckState.Checked Then
                found_one = True
            End If
        Next

        If Not found_one Then
            startActivity.Text = Activity(0)
        Else
            If parm_which_one = "FIRST" Then
                For i = 0 To CheckActivity.Items.Count - 1
                    chkitm = CheckActivity.GetItemCheckState(i)
                    If chkitm = CheckState.Checked Then
                        startActivity.Text = Activity(i)
                        Exit Sub
                    End If
                Next
            End If
            If parm_which_one = "CURRENT" Then
                For i = parm_index To CheckActivity.Items.Count - 1
                    chkitm = CheckActivity.GetItemCheckState(i)
                    If chkitm = CheckState.Checked Then
                        startActivity.Text = Activity(i)
                        Exit Sub
                    End If
                Next

                For i = 0 To parm_index - 1
                    chkitm = CheckActivity.GetItemCheckState(i)
                    If chkitm = CheckState.Checked Then
                        startActivity.Text = Activity(i)
                        Exit Sub
                    End If
                Next
            End If
            ' For example, with items 2 and 7 checked and parm_index 7, nothing is found in 8 to
            ' 11, and the wrap finds 2. If only 7 were checked, the wrap ends back on 7 itself.
            If parm_which_one = "NEXT" Then
                For i = parm_index + 1 To CheckActivity.Items.Count - 1
                    chkitm = CheckActivity.GetItemCheckState(i)
                    If chkitm = CheckState.Checked Then
                        startActivity.Text = Activity(i)
                        Exit Sub
                    End If
                Next

                For i = 0 To parm_index
                    chkitm = CheckActivity.GetItemCheckState(i)
                    If chkitm = CheckState.Checked Then
                        startActivity.Text = Activity(i)
                        Exit Sub
                    End If
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Compares the name against the first line of each options file, ignoring case, so "Sam"
    ''' matches a saved "sam". Each reader is closed before returning.
    ''' </summary>
    Private Function duplicate_name(ByVal parm_name As String) As Boolean
        Dim studentName As String = ""
        Dim di As New IO.DirectoryInfo(appPath)
        Dim aryFi As IO.FileInfo() = di.GetFiles("student_*_options.lgn")
        Dim fi As IO.FileInfo
        For Each fi In aryFi
            Dim reader As New StreamReader(fi.FullName)
            Dim myline As String
            myline = reader.ReadLine()
            If LCase(myline) = LCase(parm_name) Then
                reader.Close()
                Return True
            End If
            reader.Close()
        Next
        Return False
    End Function

    ''' <summary>
    ''' Loads an image, draws it on the form at (parm_x, parm_y) unless parm_visible is "HIDE", and
    ''' records the file names, position, pixel size and a primary-image flag in the caller's
    ''' JLSgraphic. Later drawing works from these saved values.
    ''' </summary>
    Private Sub init_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, ByVal parm_filename As String, ByVal parm_x As Integer, ByVal parm_y As Integer, Optional ByVal parm_alt_filename As String = "", Optional ByVal parm_visible As String = "")
        Dim g As Graphics
        g = Me.CreateGraphics

        Dim mypic As Bitmap = Bitmap.FromFile(parm_filename)
        mypic.SetResolution(96, 96)

        If Not parm_visible = "HIDE" Then
            g.DrawImage(mypic, parm_x, parm_y)
        End If

        parm_JLSgraphic.filename = parm_filename
        parm_JLSgraphic.alt_filename = parm_alt_filename
        parm_JLSgraphic.X = parm_x
        parm_JLSgraphic.Y = parm_y
        parm_JLSgraphic.showing_primary_file = True
        parm_JLSgraphic.Width = mypic.Width
        parm_JLSgraphic.Height = mypic.Height
        mypic.Dispose()
        mypic = Nothing
        g.Dispose()
        g = Nothing
    End Sub

    ''' <summary>
    ''' Copies a non-empty file into the install_files folder under its name with the app path
    ''' removed, and only when that copy is not already there.
    ''' </summary>
    Private Sub write_install_files(ByVal parm_filename As String)
        If Not parm_filename = "" Then
            If Not File.Exists("c:\torbero251_v2_source\install_files\" & stripAppPath(parm_filename)) Then
                File.Copy(parm_filename, "c:\torbero251_v2_source\install_files\" & stripAppPath(parm_filename))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reveals an image from the top down in as many steps as its recorded height. Each step draws
    ''' the whole image squeezed into a strip 1, 2, 3 and so on pixels tall at the saved position,
    ''' with kill_time pausing between steps. A 120-pixel image takes 120 draws.
    ''' </summary>
    Private Sub curtain_JLSgraphic(ByRef parm_JLSgraphic As JLSgraphic, ByVal parm_killtime As Double)
        Dim i As Integer
        Dim g As Graphics
        g = Me.CreateGraphics

        Dim mypic As Bitmap = Bitmap.FromFile(parm_JLSgraphic.filename)
        mypic.SetResolution(96, 96)

        For i = 1 To parm_JLSgraphic.Height
            g.DrawImage(mypic, parm_JLSgraphic.X, parm_JLSgraphic.Y, parm_JLSgraphic.Width, i)
            kill_time(parm_killtime, 1)
        Next

        mypic.Dispose()
        g.Dispose()
    End Sub
End Class
