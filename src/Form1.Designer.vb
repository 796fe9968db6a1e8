Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.PanelLogo = New System.Windows.Forms.Panel
        Me.LabelTrial = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PicStart = New System.Windows.Forms.PictureBox
        Me.PicUserGuide = New System.Windows.Forms.PictureBox
        Me.PicOptions = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.PanelOptions = New System.Windows.Forms.Panel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ButtonSelectMainMenu = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ButtonAddStudent = New System.Windows.Forms.Button
        Me.TextAddStudent = New System.Windows.Forms.TextBox
        Me.DeleteStudent = New System.Windows.Forms.Button
        Me.studentlist = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ButtonScanMainMenu = New System.Windows.Forms.Button
        Me.LabelStudentMusic = New System.Windows.Forms.Label
        Me.ButtonSaveScan = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioBackgroundMusicOFF = New System.Windows.Forms.RadioButton
        Me.RadioBackgroundMusicON = New System.Windows.Forms.RadioButton
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.ButtonSpeedMainMenu = New System.Windows.Forms.Button
        Me.LabelStudentSpeed = New System.Windows.Forms.Label
        Me.ButtonSaveSpeed = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupPromptImages = New System.Windows.Forms.GroupBox
        Me.CheckWaitForPrompt = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ButtonIntervalMinus = New System.Windows.Forms.Button
        Me.ButtonIntervalPlus = New System.Windows.Forms.Button
        Me.labelSwitchInterval = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.ButtonAddImage = New System.Windows.Forms.Button
        Me.PicPromptImage6 = New System.Windows.Forms.PictureBox
        Me.PicPromptImage5 = New System.Windows.Forms.PictureBox
        Me.PicPromptImage4 = New System.Windows.Forms.PictureBox
        Me.PicPromptImage3 = New System.Windows.Forms.PictureBox
        Me.PicPromptImage2 = New System.Windows.Forms.PictureBox
        Me.PicPromptImage1 = New System.Windows.Forms.PictureBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Check_Audio_Prompt_7 = New System.Windows.Forms.CheckBox
        Me.Check_Audio_Prompt_6 = New System.Windows.Forms.CheckBox
        Me.Check_Audio_Prompt_5 = New System.Windows.Forms.CheckBox
        Me.Check_Audio_Prompt_4 = New System.Windows.Forms.CheckBox
        Me.Check_Audio_Prompt_3 = New System.Windows.Forms.CheckBox
        Me.Check_Audio_Prompt_2 = New System.Windows.Forms.CheckBox
        Me.Check_Audio_Prompt_1 = New System.Windows.Forms.CheckBox
        Me.LabelStudentAudio = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.ButtonCustomAudio = New System.Windows.Forms.Button
        Me.ButtonAudioReset = New System.Windows.Forms.Button
        Me.ButtonPlayAudio = New System.Windows.Forms.Button
        Me.ButtonAudioMainMenu = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Button8 = New System.Windows.Forms.Button
        Me.ButtonSaveSwitchFunc = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelSwitchFunctions = New System.Windows.Forms.Label
        Me.RadioTwoSwitches = New System.Windows.Forms.RadioButton
        Me.RadioOneSwitch = New System.Windows.Forms.RadioButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.LabelStats = New System.Windows.Forms.Label
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.FrameLogon = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.startActivity = New System.Windows.Forms.ListBox
        Me.RadioMenuLoop = New System.Windows.Forms.RadioButton
        Me.RadioMenuNoLoop = New System.Windows.Forms.RadioButton
        Me.ButtonUncheckAll = New System.Windows.Forms.Button
        Me.ButtonCheckAll = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.ButtonStartActivities = New System.Windows.Forms.Button
        Me.CheckActivity = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListLogon = New System.Windows.Forms.ListBox
        Me.Timer_Frame = New System.Windows.Forms.Timer(Me.components)
        Me.LabelPressesInfo = New System.Windows.Forms.Label
        Me.pb5 = New System.Windows.Forms.PictureBox
        Me.PicSwitch = New System.Windows.Forms.PictureBox
        Me.pb4 = New System.Windows.Forms.PictureBox
        Me.pb3 = New System.Windows.Forms.PictureBox
        Me.pb2 = New System.Windows.Forms.PictureBox
        Me.Timer_Switch = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_Switch_Visible = New System.Windows.Forms.Timer(Me.components)
        Me.PanelLogo.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicUserGuide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOptions.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupPromptImages.SuspendLayout()
        CType(Me.PicPromptImage6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPromptImage5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPromptImage4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPromptImage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPromptImage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicPromptImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.FrameLogon.SuspendLayout()
        CType(Me.pb5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSwitch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelLogo
        '
        Me.PanelLogo.BackColor = System.Drawing.Color.Black
        Me.PanelLogo.Controls.Add(Me.LabelTrial)
        Me.PanelLogo.Controls.Add(Me.PictureBox1)
        Me.PanelLogo.Controls.Add(Me.PicStart)
        Me.PanelLogo.Controls.Add(Me.PicUserGuide)
        Me.PanelLogo.Controls.Add(Me.PicOptions)
        Me.PanelLogo.Controls.Add(Me.PicLogo)
        Me.PanelLogo.Location = New System.Drawing.Point(81, 12)
        Me.PanelLogo.Name = "PanelLogo"
        Me.PanelLogo.Size = New System.Drawing.Size(758, 576)
        Me.PanelLogo.TabIndex = 20
        '
        'LabelTrial
        '
        Me.LabelTrial.BackColor = System.Drawing.Color.Transparent
        Me.LabelTrial.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTrial.ForeColor = System.Drawing.Color.PeachPuff
        Me.LabelTrial.Location = New System.Drawing.Point(141, 308)
        Me.LabelTrial.Name = "LabelTrial"
        Me.LabelTrial.Size = New System.Drawing.Size(490, 28)
        Me.LabelTrial.TabIndex = 10
        Me.LabelTrial.Text = "Trial Information"
        Me.LabelTrial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(577, 388)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(150, 150)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'PicStart
        '
        Me.PicStart.Image = CType(resources.GetObject("PicStart.Image"), System.Drawing.Image)
        Me.PicStart.Location = New System.Drawing.Point(396, 387)
        Me.PicStart.Name = "PicStart"
        Me.PicStart.Size = New System.Drawing.Size(150, 150)
        Me.PicStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicStart.TabIndex = 8
        Me.PicStart.TabStop = False
        '
        'PicUserGuide
        '
        Me.PicUserGuide.Image = CType(resources.GetObject("PicUserGuide.Image"), System.Drawing.Image)
        Me.PicUserGuide.Location = New System.Drawing.Point(215, 387)
        Me.PicUserGuide.Name = "PicUserGuide"
        Me.PicUserGuide.Size = New System.Drawing.Size(150, 150)
        Me.PicUserGuide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicUserGuide.TabIndex = 7
        Me.PicUserGuide.TabStop = False
        '
        'PicOptions
        '
        Me.PicOptions.Image = CType(resources.GetObject("PicOptions.Image"), System.Drawing.Image)
        Me.PicOptions.Location = New System.Drawing.Point(34, 387)
        Me.PicOptions.Name = "PicOptions"
        Me.PicOptions.Size = New System.Drawing.Size(150, 150)
        Me.PicOptions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicOptions.TabIndex = 6
        Me.PicOptions.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(34, 16)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(700, 278)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicLogo.TabIndex = 2
        Me.PicLogo.TabStop = False
        '
        'PanelOptions
        '
        Me.PanelOptions.BackColor = System.Drawing.Color.Black
        Me.PanelOptions.Controls.Add(Me.TabControl1)
        Me.PanelOptions.Location = New System.Drawing.Point(6, 98)
        Me.PanelOptions.Name = "PanelOptions"
        Me.PanelOptions.Size = New System.Drawing.Size(849, 592)
        Me.PanelOptions.TabIndex = 21
        Me.PanelOptions.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.TabControl1.Location = New System.Drawing.Point(28, 29)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(828, 524)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 27)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(820, 493)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Select a Student"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox3.Controls.Add(Me.ButtonSelectMainMenu)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.DeleteStudent)
        Me.GroupBox3.Controls.Add(Me.studentlist)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox3.Location = New System.Drawing.Point(41, 23)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(736, 457)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        '
        'ButtonSelectMainMenu
        '
        Me.ButtonSelectMainMenu.BackColor = System.Drawing.Color.Thistle
        Me.ButtonSelectMainMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSelectMainMenu.Location = New System.Drawing.Point(457, 356)
        Me.ButtonSelectMainMenu.Name = "ButtonSelectMainMenu"
        Me.ButtonSelectMainMenu.Size = New System.Drawing.Size(162, 68)
        Me.ButtonSelectMainMenu.TabIndex = 6
        Me.ButtonSelectMainMenu.Text = "Main Menu"
        Me.ButtonSelectMainMenu.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Maroon
        Me.Label9.Location = New System.Drawing.Point(54, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(328, 97)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.PowderBlue
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.ButtonAddStudent)
        Me.GroupBox4.Controls.Add(Me.TextAddStudent)
        Me.GroupBox4.Location = New System.Drawing.Point(457, 43)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(162, 213)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Adding a Student"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(17, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(125, 68)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Enter the Student's name and click the ""Add the Student"" button."
        '
        'ButtonAddStudent
        '
        Me.ButtonAddStudent.BackColor = System.Drawing.Color.PowderBlue
        Me.ButtonAddStudent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddStudent.Location = New System.Drawing.Point(20, 165)
        Me.ButtonAddStudent.Name = "ButtonAddStudent"
        Me.ButtonAddStudent.Size = New System.Drawing.Size(122, 31)
        Me.ButtonAddStudent.TabIndex = 1
        Me.ButtonAddStudent.Text = "Add the Student"
        Me.ButtonAddStudent.UseVisualStyleBackColor = False
        '
        'TextAddStudent
        '
        Me.TextAddStudent.Location = New System.Drawing.Point(20, 119)
        Me.TextAddStudent.Name = "TextAddStudent"
        Me.TextAddStudent.Size = New System.Drawing.Size(122, 24)
        Me.TextAddStudent.TabIndex = 0
        '
        'DeleteStudent
        '
        Me.DeleteStudent.BackColor = System.Drawing.Color.DarkRed
        Me.DeleteStudent.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteStudent.ForeColor = System.Drawing.Color.Yellow
        Me.DeleteStudent.Location = New System.Drawing.Point(457, 271)
        Me.DeleteStudent.Name = "DeleteStudent"
        Me.DeleteStudent.Size = New System.Drawing.Size(162, 79)
        Me.DeleteStudent.TabIndex = 1
        Me.DeleteStudent.Text = "Delete Student"
        Me.DeleteStudent.UseVisualStyleBackColor = False
        '
        'studentlist
        '
        Me.studentlist.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.studentlist.FormattingEnabled = True
        Me.studentlist.ItemHeight = 20
        Me.studentlist.Location = New System.Drawing.Point(51, 138)
        Me.studentlist.Name = "studentlist"
        Me.studentlist.Size = New System.Drawing.Size(331, 284)
        Me.studentlist.Sorted = True
        Me.studentlist.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.ButtonScanMainMenu)
        Me.TabPage2.Controls.Add(Me.LabelStudentMusic)
        Me.TabPage2.Controls.Add(Me.ButtonSaveScan)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 27)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(820, 493)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Background Music"
        '
        'ButtonScanMainMenu
        '
        Me.ButtonScanMainMenu.BackColor = System.Drawing.Color.Thistle
        Me.ButtonScanMainMenu.Location = New System.Drawing.Point(383, 430)
        Me.ButtonScanMainMenu.Name = "ButtonScanMainMenu"
        Me.ButtonScanMainMenu.Size = New System.Drawing.Size(202, 32)
        Me.ButtonScanMainMenu.TabIndex = 3
        Me.ButtonScanMainMenu.Text = "Main Menu"
        Me.ButtonScanMainMenu.UseVisualStyleBackColor = False
        '
        'LabelStudentMusic
        '
        Me.LabelStudentMusic.Location = New System.Drawing.Point(63, 24)
        Me.LabelStudentMusic.Name = "LabelStudentMusic"
        Me.LabelStudentMusic.Size = New System.Drawing.Size(622, 18)
        Me.LabelStudentMusic.TabIndex = 2
        Me.LabelStudentMusic.Text = "?"
        Me.LabelStudentMusic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonSaveScan
        '
        Me.ButtonSaveScan.BackColor = System.Drawing.Color.PaleGreen
        Me.ButtonSaveScan.Location = New System.Drawing.Point(165, 430)
        Me.ButtonSaveScan.Name = "ButtonSaveScan"
        Me.ButtonSaveScan.Size = New System.Drawing.Size(196, 33)
        Me.ButtonSaveScan.TabIndex = 1
        Me.ButtonSaveScan.Text = "Save Changes"
        Me.ButtonSaveScan.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox2.Controls.Add(Me.RadioBackgroundMusicOFF)
        Me.GroupBox2.Controls.Add(Me.RadioBackgroundMusicON)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(63, 73)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(686, 340)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Background Music"
        '
        'RadioBackgroundMusicOFF
        '
        Me.RadioBackgroundMusicOFF.AutoSize = True
        Me.RadioBackgroundMusicOFF.Location = New System.Drawing.Point(196, 176)
        Me.RadioBackgroundMusicOFF.Name = "RadioBackgroundMusicOFF"
        Me.RadioBackgroundMusicOFF.Size = New System.Drawing.Size(229, 28)
        Me.RadioBackgroundMusicOFF.TabIndex = 2
        Me.RadioBackgroundMusicOFF.TabStop = True
        Me.RadioBackgroundMusicOFF.Text = "Background Music OFF"
        Me.RadioBackgroundMusicOFF.UseVisualStyleBackColor = True
        '
        'RadioBackgroundMusicON
        '
        Me.RadioBackgroundMusicON.AutoSize = True
        Me.RadioBackgroundMusicON.Location = New System.Drawing.Point(196, 101)
        Me.RadioBackgroundMusicON.Name = "RadioBackgroundMusicON"
        Me.RadioBackgroundMusicON.Size = New System.Drawing.Size(219, 28)
        Me.RadioBackgroundMusicON.TabIndex = 1
        Me.RadioBackgroundMusicON.TabStop = True
        Me.RadioBackgroundMusicON.Text = "Background Music ON"
        Me.RadioBackgroundMusicON.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.ButtonSpeedMainMenu)
        Me.TabPage3.Controls.Add(Me.LabelStudentSpeed)
        Me.TabPage3.Controls.Add(Me.ButtonSaveSpeed)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 27)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(820, 493)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Animation Speed"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 450)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 18)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'ButtonSpeedMainMenu
        '
        Me.ButtonSpeedMainMenu.BackColor = System.Drawing.Color.Thistle
        Me.ButtonSpeedMainMenu.Location = New System.Drawing.Point(449, 443)
        Me.ButtonSpeedMainMenu.Name = "ButtonSpeedMainMenu"
        Me.ButtonSpeedMainMenu.Size = New System.Drawing.Size(225, 35)
        Me.ButtonSpeedMainMenu.TabIndex = 14
        Me.ButtonSpeedMainMenu.Text = "Main Menu"
        Me.ButtonSpeedMainMenu.UseVisualStyleBackColor = False
        '
        'LabelStudentSpeed
        '
        Me.LabelStudentSpeed.Location = New System.Drawing.Point(33, 12)
        Me.LabelStudentSpeed.Name = "LabelStudentSpeed"
        Me.LabelStudentSpeed.Size = New System.Drawing.Size(681, 18)
        Me.LabelStudentSpeed.TabIndex = 13
        Me.LabelStudentSpeed.Text = "?"
        Me.LabelStudentSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonSaveSpeed
        '
        Me.ButtonSaveSpeed.BackColor = System.Drawing.Color.PaleGreen
        Me.ButtonSaveSpeed.Location = New System.Drawing.Point(192, 443)
        Me.ButtonSaveSpeed.Name = "ButtonSaveSpeed"
        Me.ButtonSaveSpeed.Size = New System.Drawing.Size(205, 35)
        Me.ButtonSaveSpeed.TabIndex = 12
        Me.ButtonSaveSpeed.Text = "Save Changes"
        Me.ButtonSaveSpeed.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Black
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(33, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(737, 397)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.SkyBlue
        Me.Button3.Location = New System.Drawing.Point(127, 309)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(118, 46)
        Me.Button3.TabIndex = 7
        Me.Button3.Text = "Go Slower"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.SkyBlue
        Me.Button2.Location = New System.Drawing.Point(478, 308)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(132, 46)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Go Faster"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.SkyBlue
        Me.Button1.Location = New System.Drawing.Point(297, 308)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(129, 47)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Show Speed"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupPromptImages)
        Me.TabPage4.Location = New System.Drawing.Point(4, 27)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(820, 493)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Prompt Images"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupPromptImages
        '
        Me.GroupPromptImages.BackColor = System.Drawing.Color.Silver
        Me.GroupPromptImages.Controls.Add(Me.CheckWaitForPrompt)
        Me.GroupPromptImages.Controls.Add(Me.Button7)
        Me.GroupPromptImages.Controls.Add(Me.Label6)
        Me.GroupPromptImages.Controls.Add(Me.Label5)
        Me.GroupPromptImages.Controls.Add(Me.Label4)
        Me.GroupPromptImages.Controls.Add(Me.ButtonIntervalMinus)
        Me.GroupPromptImages.Controls.Add(Me.ButtonIntervalPlus)
        Me.GroupPromptImages.Controls.Add(Me.labelSwitchInterval)
        Me.GroupPromptImages.Controls.Add(Me.Button6)
        Me.GroupPromptImages.Controls.Add(Me.Button5)
        Me.GroupPromptImages.Controls.Add(Me.RadioButton6)
        Me.GroupPromptImages.Controls.Add(Me.RadioButton5)
        Me.GroupPromptImages.Controls.Add(Me.RadioButton4)
        Me.GroupPromptImages.Controls.Add(Me.RadioButton3)
        Me.GroupPromptImages.Controls.Add(Me.RadioButton2)
        Me.GroupPromptImages.Controls.Add(Me.RadioButton1)
        Me.GroupPromptImages.Controls.Add(Me.ButtonAddImage)
        Me.GroupPromptImages.Controls.Add(Me.PicPromptImage6)
        Me.GroupPromptImages.Controls.Add(Me.PicPromptImage5)
        Me.GroupPromptImages.Controls.Add(Me.PicPromptImage4)
        Me.GroupPromptImages.Controls.Add(Me.PicPromptImage3)
        Me.GroupPromptImages.Controls.Add(Me.PicPromptImage2)
        Me.GroupPromptImages.Controls.Add(Me.PicPromptImage1)
        Me.GroupPromptImages.Location = New System.Drawing.Point(24, 6)
        Me.GroupPromptImages.Name = "GroupPromptImages"
        Me.GroupPromptImages.Size = New System.Drawing.Size(753, 484)
        Me.GroupPromptImages.TabIndex = 0
        Me.GroupPromptImages.TabStop = False
        '
        'CheckWaitForPrompt
        '
        Me.CheckWaitForPrompt.Location = New System.Drawing.Point(371, 353)
        Me.CheckWaitForPrompt.Name = "CheckWaitForPrompt"
        Me.CheckWaitForPrompt.Size = New System.Drawing.Size(333, 61)
        Me.CheckWaitForPrompt.TabIndex = 22
        Me.CheckWaitForPrompt.Text = "Check here if the student must wait for the switch prompt in order for the switch" & _
            " press to work"
        Me.CheckWaitForPrompt.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(186, 430)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(150, 45)
        Me.Button7.TabIndex = 21
        Me.Button7.Text = "Clear the custom prompt picture"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Maroon
        Me.Label6.Location = New System.Drawing.Point(378, 235)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(307, 13)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Click the plus or minus button to change the number of seconds"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Maroon
        Me.Label5.Location = New System.Drawing.Point(359, 259)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(345, 24)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Set the number to 0 to turn off prompting"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(360, 209)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(344, 18)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "The number of seconds in between switch prompts"
        '
        'ButtonIntervalMinus
        '
        Me.ButtonIntervalMinus.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonIntervalMinus.Location = New System.Drawing.Point(525, 292)
        Me.ButtonIntervalMinus.Name = "ButtonIntervalMinus"
        Me.ButtonIntervalMinus.Size = New System.Drawing.Size(51, 40)
        Me.ButtonIntervalMinus.TabIndex = 17
        Me.ButtonIntervalMinus.Text = "-"
        Me.ButtonIntervalMinus.UseVisualStyleBackColor = True
        '
        'ButtonIntervalPlus
        '
        Me.ButtonIntervalPlus.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonIntervalPlus.Location = New System.Drawing.Point(453, 292)
        Me.ButtonIntervalPlus.Name = "ButtonIntervalPlus"
        Me.ButtonIntervalPlus.Size = New System.Drawing.Size(51, 40)
        Me.ButtonIntervalPlus.TabIndex = 16
        Me.ButtonIntervalPlus.Text = "+"
        Me.ButtonIntervalPlus.UseVisualStyleBackColor = True
        '
        'labelSwitchInterval
        '
        Me.labelSwitchInterval.AutoSize = True
        Me.labelSwitchInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelSwitchInterval.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.labelSwitchInterval.Location = New System.Drawing.Point(599, 279)
        Me.labelSwitchInterval.Name = "labelSwitchInterval"
        Me.labelSwitchInterval.Size = New System.Drawing.Size(51, 55)
        Me.labelSwitchInterval.TabIndex = 15
        Me.labelSwitchInterval.Text = "0"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Thistle
        Me.Button6.Location = New System.Drawing.Point(543, 433)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(150, 32)
        Me.Button6.TabIndex = 14
        Me.Button6.Text = "Main Menu"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.PaleGreen
        Me.Button5.Location = New System.Drawing.Point(387, 433)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(150, 33)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "Save Changes"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(207, 193)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(79, 22)
        Me.RadioButton6.TabIndex = 12
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "Custom"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(59, 193)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(68, 22)
        Me.RadioButton5.TabIndex = 11
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "Purple"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(590, 13)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(55, 22)
        Me.RadioButton4.TabIndex = 10
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Blue"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(401, 13)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(69, 22)
        Me.RadioButton3.TabIndex = 9
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Yellow"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(232, 13)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(53, 22)
        Me.RadioButton2.TabIndex = 8
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Red"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(51, 10)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(67, 22)
        Me.RadioButton1.TabIndex = 7
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Green"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'ButtonAddImage
        '
        Me.ButtonAddImage.Location = New System.Drawing.Point(186, 375)
        Me.ButtonAddImage.Name = "ButtonAddImage"
        Me.ButtonAddImage.Size = New System.Drawing.Size(150, 49)
        Me.ButtonAddImage.TabIndex = 6
        Me.ButtonAddImage.Text = "Add your own prompt picture"
        Me.ButtonAddImage.UseVisualStyleBackColor = True
        '
        'PicPromptImage6
        '
        Me.PicPromptImage6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicPromptImage6.Location = New System.Drawing.Point(185, 216)
        Me.PicPromptImage6.Name = "PicPromptImage6"
        Me.PicPromptImage6.Size = New System.Drawing.Size(150, 150)
        Me.PicPromptImage6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPromptImage6.TabIndex = 5
        Me.PicPromptImage6.TabStop = False
        '
        'PicPromptImage5
        '
        Me.PicPromptImage5.Location = New System.Drawing.Point(17, 216)
        Me.PicPromptImage5.Name = "PicPromptImage5"
        Me.PicPromptImage5.Size = New System.Drawing.Size(150, 150)
        Me.PicPromptImage5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPromptImage5.TabIndex = 4
        Me.PicPromptImage5.TabStop = False
        '
        'PicPromptImage4
        '
        Me.PicPromptImage4.Location = New System.Drawing.Point(533, 37)
        Me.PicPromptImage4.Name = "PicPromptImage4"
        Me.PicPromptImage4.Size = New System.Drawing.Size(150, 150)
        Me.PicPromptImage4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPromptImage4.TabIndex = 3
        Me.PicPromptImage4.TabStop = False
        '
        'PicPromptImage3
        '
        Me.PicPromptImage3.Location = New System.Drawing.Point(362, 38)
        Me.PicPromptImage3.Name = "PicPromptImage3"
        Me.PicPromptImage3.Size = New System.Drawing.Size(150, 150)
        Me.PicPromptImage3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPromptImage3.TabIndex = 2
        Me.PicPromptImage3.TabStop = False
        '
        'PicPromptImage2
        '
        Me.PicPromptImage2.Location = New System.Drawing.Point(187, 37)
        Me.PicPromptImage2.Name = "PicPromptImage2"
        Me.PicPromptImage2.Size = New System.Drawing.Size(150, 150)
        Me.PicPromptImage2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPromptImage2.TabIndex = 1
        Me.PicPromptImage2.TabStop = False
        '
        'PicPromptImage1
        '
        Me.PicPromptImage1.Location = New System.Drawing.Point(17, 37)
        Me.PicPromptImage1.Name = "PicPromptImage1"
        Me.PicPromptImage1.Size = New System.Drawing.Size(150, 150)
        Me.PicPromptImage1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicPromptImage1.TabIndex = 0
        Me.PicPromptImage1.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox8)
        Me.TabPage5.Controls.Add(Me.LabelStudentAudio)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Controls.Add(Me.ButtonAudioMainMenu)
        Me.TabPage5.Location = New System.Drawing.Point(4, 27)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(820, 493)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Audio Prompt"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox8.Controls.Add(Me.Button9)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_7)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_6)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_5)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_4)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_3)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_2)
        Me.GroupBox8.Controls.Add(Me.Check_Audio_Prompt_1)
        Me.GroupBox8.Location = New System.Drawing.Point(545, 53)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(247, 404)
        Me.GroupBox8.TabIndex = 3
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Program provided audio prompts"
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.PaleGreen
        Me.Button9.Location = New System.Drawing.Point(26, 347)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(196, 33)
        Me.Button9.TabIndex = 8
        Me.Button9.Text = "Save Changes"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(19, 43)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(203, 77)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "If the custom audio prompt is not set, the program will randomly use any of the f" & _
            "ollowing checked off audio prompts:"
        '
        'Check_Audio_Prompt_7
        '
        Me.Check_Audio_Prompt_7.AutoSize = True
        Me.Check_Audio_Prompt_7.Location = New System.Drawing.Point(55, 293)
        Me.Check_Audio_Prompt_7.Name = "Check_Audio_Prompt_7"
        Me.Check_Audio_Prompt_7.Size = New System.Drawing.Size(134, 22)
        Me.Check_Audio_Prompt_7.TabIndex = 6
        Me.Check_Audio_Prompt_7.Text = "Click the mouse"
        Me.Check_Audio_Prompt_7.UseVisualStyleBackColor = True
        '
        'Check_Audio_Prompt_6
        '
        Me.Check_Audio_Prompt_6.AutoSize = True
        Me.Check_Audio_Prompt_6.Location = New System.Drawing.Point(55, 264)
        Me.Check_Audio_Prompt_6.Name = "Check_Audio_Prompt_6"
        Me.Check_Audio_Prompt_6.Size = New System.Drawing.Size(142, 22)
        Me.Check_Audio_Prompt_6.TabIndex = 5
        Me.Check_Audio_Prompt_6.Text = "Touch the screen"
        Me.Check_Audio_Prompt_6.UseVisualStyleBackColor = True
        '
        'Check_Audio_Prompt_5
        '
        Me.Check_Audio_Prompt_5.AutoSize = True
        Me.Check_Audio_Prompt_5.Location = New System.Drawing.Point(55, 235)
        Me.Check_Audio_Prompt_5.Name = "Check_Audio_Prompt_5"
        Me.Check_Audio_Prompt_5.Size = New System.Drawing.Size(136, 22)
        Me.Check_Audio_Prompt_5.TabIndex = 4
        Me.Check_Audio_Prompt_5.Text = "Press the switch"
        Me.Check_Audio_Prompt_5.UseVisualStyleBackColor = True
        '
        'Check_Audio_Prompt_4
        '
        Me.Check_Audio_Prompt_4.AutoSize = True
        Me.Check_Audio_Prompt_4.Location = New System.Drawing.Point(55, 206)
        Me.Check_Audio_Prompt_4.Name = "Check_Audio_Prompt_4"
        Me.Check_Audio_Prompt_4.Size = New System.Drawing.Size(85, 22)
        Me.Check_Audio_Prompt_4.TabIndex = 3
        Me.Check_Audio_Prompt_4.Text = "You do it"
        Me.Check_Audio_Prompt_4.UseVisualStyleBackColor = True
        '
        'Check_Audio_Prompt_3
        '
        Me.Check_Audio_Prompt_3.AutoSize = True
        Me.Check_Audio_Prompt_3.Location = New System.Drawing.Point(55, 177)
        Me.Check_Audio_Prompt_3.Name = "Check_Audio_Prompt_3"
        Me.Check_Audio_Prompt_3.Size = New System.Drawing.Size(96, 22)
        Me.Check_Audio_Prompt_3.TabIndex = 2
        Me.Check_Audio_Prompt_3.Text = "Make it go"
        Me.Check_Audio_Prompt_3.UseVisualStyleBackColor = True
        '
        'Check_Audio_Prompt_2
        '
        Me.Check_Audio_Prompt_2.AutoSize = True
        Me.Check_Audio_Prompt_2.Location = New System.Drawing.Point(55, 148)
        Me.Check_Audio_Prompt_2.Name = "Check_Audio_Prompt_2"
        Me.Check_Audio_Prompt_2.Size = New System.Drawing.Size(87, 22)
        Me.Check_Audio_Prompt_2.TabIndex = 1
        Me.Check_Audio_Prompt_2.Text = "Your turn"
        Me.Check_Audio_Prompt_2.UseVisualStyleBackColor = True
        '
        'Check_Audio_Prompt_1
        '
        Me.Check_Audio_Prompt_1.AutoSize = True
        Me.Check_Audio_Prompt_1.Location = New System.Drawing.Point(55, 119)
        Me.Check_Audio_Prompt_1.Name = "Check_Audio_Prompt_1"
        Me.Check_Audio_Prompt_1.Size = New System.Drawing.Size(66, 22)
        Me.Check_Audio_Prompt_1.TabIndex = 0
        Me.Check_Audio_Prompt_1.Text = "Press"
        Me.Check_Audio_Prompt_1.UseVisualStyleBackColor = True
        '
        'LabelStudentAudio
        '
        Me.LabelStudentAudio.Location = New System.Drawing.Point(37, 17)
        Me.LabelStudentAudio.Name = "LabelStudentAudio"
        Me.LabelStudentAudio.Size = New System.Drawing.Size(681, 33)
        Me.LabelStudentAudio.TabIndex = 2
        Me.LabelStudentAudio.Text = "?"
        Me.LabelStudentAudio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.LightGray
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.ButtonAudioReset)
        Me.GroupBox5.Controls.Add(Me.ButtonPlayAudio)
        Me.GroupBox5.Location = New System.Drawing.Point(22, 53)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(453, 349)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Use your own audio prompt"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.ButtonCustomAudio)
        Me.GroupBox6.Location = New System.Drawing.Point(24, 40)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(396, 144)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Custom Audio Prompt"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(14, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(366, 58)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "The audio prompt is a wave file that you previously recorded or you can select an" & _
            "y existing wave file to use as your audio prompt."
        '
        'ButtonCustomAudio
        '
        Me.ButtonCustomAudio.BackColor = System.Drawing.Color.PaleGreen
        Me.ButtonCustomAudio.Location = New System.Drawing.Point(17, 89)
        Me.ButtonCustomAudio.Name = "ButtonCustomAudio"
        Me.ButtonCustomAudio.Size = New System.Drawing.Size(366, 40)
        Me.ButtonCustomAudio.TabIndex = 0
        Me.ButtonCustomAudio.Text = "Choose a New Audio Prompt (Wave File)"
        Me.ButtonCustomAudio.UseVisualStyleBackColor = False
        '
        'ButtonAudioReset
        '
        Me.ButtonAudioReset.BackColor = System.Drawing.Color.NavajoWhite
        Me.ButtonAudioReset.Location = New System.Drawing.Point(41, 275)
        Me.ButtonAudioReset.Name = "ButtonAudioReset"
        Me.ButtonAudioReset.Size = New System.Drawing.Size(366, 45)
        Me.ButtonAudioReset.TabIndex = 3
        Me.ButtonAudioReset.Text = "Clear the Custom Audio Prompt"
        Me.ButtonAudioReset.UseVisualStyleBackColor = False
        '
        'ButtonPlayAudio
        '
        Me.ButtonPlayAudio.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ButtonPlayAudio.Location = New System.Drawing.Point(41, 210)
        Me.ButtonPlayAudio.Name = "ButtonPlayAudio"
        Me.ButtonPlayAudio.Size = New System.Drawing.Size(366, 42)
        Me.ButtonPlayAudio.TabIndex = 2
        Me.ButtonPlayAudio.Text = "Play the Custom Audio Prompt for this Student"
        Me.ButtonPlayAudio.UseVisualStyleBackColor = False
        '
        'ButtonAudioMainMenu
        '
        Me.ButtonAudioMainMenu.BackColor = System.Drawing.Color.Thistle
        Me.ButtonAudioMainMenu.Location = New System.Drawing.Point(143, 426)
        Me.ButtonAudioMainMenu.Name = "ButtonAudioMainMenu"
        Me.ButtonAudioMainMenu.Size = New System.Drawing.Size(224, 36)
        Me.ButtonAudioMainMenu.TabIndex = 1
        Me.ButtonAudioMainMenu.Text = "Main Menu"
        Me.ButtonAudioMainMenu.UseVisualStyleBackColor = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button8)
        Me.TabPage6.Controls.Add(Me.ButtonSaveSwitchFunc)
        Me.TabPage6.Controls.Add(Me.GroupBox7)
        Me.TabPage6.Location = New System.Drawing.Point(4, 27)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(820, 493)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Switch Functions"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Thistle
        Me.Button8.Location = New System.Drawing.Point(400, 443)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(202, 32)
        Me.Button8.TabIndex = 4
        Me.Button8.Text = "Main Menu"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'ButtonSaveSwitchFunc
        '
        Me.ButtonSaveSwitchFunc.BackColor = System.Drawing.Color.PaleGreen
        Me.ButtonSaveSwitchFunc.Location = New System.Drawing.Point(187, 443)
        Me.ButtonSaveSwitchFunc.Name = "ButtonSaveSwitchFunc"
        Me.ButtonSaveSwitchFunc.Size = New System.Drawing.Size(196, 33)
        Me.ButtonSaveSwitchFunc.TabIndex = 2
        Me.ButtonSaveSwitchFunc.Text = "Save Changes"
        Me.ButtonSaveSwitchFunc.UseVisualStyleBackColor = False
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.DarkGray
        Me.GroupBox7.Controls.Add(Me.Panel2)
        Me.GroupBox7.Controls.Add(Me.Panel1)
        Me.GroupBox7.Location = New System.Drawing.Point(55, 20)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(705, 403)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Lavender
        Me.Panel2.Controls.Add(Me.LabelSwitchFunctions)
        Me.Panel2.Controls.Add(Me.RadioTwoSwitches)
        Me.Panel2.Controls.Add(Me.RadioOneSwitch)
        Me.Panel2.Location = New System.Drawing.Point(29, 27)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(642, 219)
        Me.Panel2.TabIndex = 7
        '
        'LabelSwitchFunctions
        '
        Me.LabelSwitchFunctions.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSwitchFunctions.Location = New System.Drawing.Point(3, 11)
        Me.LabelSwitchFunctions.Name = "LabelSwitchFunctions"
        Me.LabelSwitchFunctions.Size = New System.Drawing.Size(636, 30)
        Me.LabelSwitchFunctions.TabIndex = 5
        Me.LabelSwitchFunctions.Text = "Click on the switch setting to be used with the student"
        Me.LabelSwitchFunctions.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RadioTwoSwitches
        '
        Me.RadioTwoSwitches.BackColor = System.Drawing.Color.Transparent
        Me.RadioTwoSwitches.ForeColor = System.Drawing.Color.Green
        Me.RadioTwoSwitches.Location = New System.Drawing.Point(28, 138)
        Me.RadioTwoSwitches.Name = "RadioTwoSwitches"
        Me.RadioTwoSwitches.Size = New System.Drawing.Size(597, 61)
        Me.RadioTwoSwitches.TabIndex = 1
        Me.RadioTwoSwitches.TabStop = True
        Me.RadioTwoSwitches.Text = "The student is using two switches.  The first switch activates the activity.  The" & _
            " program will move on to the next activity only when the second switch is pressed."
        Me.RadioTwoSwitches.UseVisualStyleBackColor = False
        '
        'RadioOneSwitch
        '
        Me.RadioOneSwitch.BackColor = System.Drawing.Color.Transparent
        Me.RadioOneSwitch.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RadioOneSwitch.Location = New System.Drawing.Point(28, 56)
        Me.RadioOneSwitch.Name = "RadioOneSwitch"
        Me.RadioOneSwitch.Size = New System.Drawing.Size(597, 93)
        Me.RadioOneSwitch.TabIndex = 0
        Me.RadioOneSwitch.TabStop = True
        Me.RadioOneSwitch.Text = resources.GetString("RadioOneSwitch.Text")
        Me.RadioOneSwitch.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(29, 266)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(643, 116)
        Me.Panel1.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Maroon
        Me.Label12.Location = New System.Drawing.Point(28, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(559, 18)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Switch 2 (optional) - <Space> key moves on to the next activity selected in the m" & _
            "enu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Maroon
        Me.Label11.Location = New System.Drawing.Point(28, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(416, 18)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Switch 1 - <Enter> key or left mouse click activates the activity" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Maroon
        Me.Label10.Location = New System.Drawing.Point(3, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(636, 28)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Key Definitions && Switch Emulation"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.LabelStats)
        Me.TabPage7.Controls.Add(Me.Button12)
        Me.TabPage7.Controls.Add(Me.Button11)
        Me.TabPage7.Controls.Add(Me.Button10)
        Me.TabPage7.Location = New System.Drawing.Point(4, 27)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(820, 493)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "View Data"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'LabelStats
        '
        Me.LabelStats.Location = New System.Drawing.Point(69, 26)
        Me.LabelStats.Name = "LabelStats"
        Me.LabelStats.Size = New System.Drawing.Size(684, 29)
        Me.LabelStats.TabIndex = 3
        Me.LabelStats.Text = "?"
        Me.LabelStats.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.Thistle
        Me.Button12.Location = New System.Drawing.Point(263, 344)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(294, 63)
        Me.Button12.TabIndex = 2
        Me.Button12.Text = "Main Menu"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.SkyBlue
        Me.Button11.Location = New System.Drawing.Point(263, 200)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(293, 82)
        Me.Button11.TabIndex = 1
        Me.Button11.Text = "View the data in text format"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.SkyBlue
        Me.Button10.Location = New System.Drawing.Point(263, 87)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(293, 82)
        Me.Button10.TabIndex = 0
        Me.Button10.Text = "View the data in spreadsheet format"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'FrameLogon
        '
        Me.FrameLogon.BackColor = System.Drawing.Color.SteelBlue
        Me.FrameLogon.Controls.Add(Me.Label15)
        Me.FrameLogon.Controls.Add(Me.Label14)
        Me.FrameLogon.Controls.Add(Me.startActivity)
        Me.FrameLogon.Controls.Add(Me.RadioMenuLoop)
        Me.FrameLogon.Controls.Add(Me.RadioMenuNoLoop)
        Me.FrameLogon.Controls.Add(Me.ButtonUncheckAll)
        Me.FrameLogon.Controls.Add(Me.ButtonCheckAll)
        Me.FrameLogon.Controls.Add(Me.Label2)
        Me.FrameLogon.Controls.Add(Me.Button4)
        Me.FrameLogon.Controls.Add(Me.ButtonStartActivities)
        Me.FrameLogon.Controls.Add(Me.CheckActivity)
        Me.FrameLogon.Controls.Add(Me.Label1)
        Me.FrameLogon.Controls.Add(Me.ListLogon)
        Me.FrameLogon.ForeColor = System.Drawing.Color.White
        Me.FrameLogon.Location = New System.Drawing.Point(12, 12)
        Me.FrameLogon.Name = "FrameLogon"
        Me.FrameLogon.Size = New System.Drawing.Size(830, 712)
        Me.FrameLogon.TabIndex = 22
        Me.FrameLogon.TabStop = False
        Me.FrameLogon.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(482, 165)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(218, 20)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Check off the activities to play"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(29, 518)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(279, 30)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Select the activity to start with"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'startActivity
        '
        Me.startActivity.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.startActivity.FormattingEnabled = True
        Me.startActivity.Location = New System.Drawing.Point(29, 552)
        Me.startActivity.Name = "startActivity"
        Me.startActivity.Size = New System.Drawing.Size(279, 121)
        Me.startActivity.TabIndex = 11
        '
        'RadioMenuLoop
        '
        Me.RadioMenuLoop.AutoSize = True
        Me.RadioMenuLoop.Location = New System.Drawing.Point(399, 115)
        Me.RadioMenuLoop.Name = "RadioMenuLoop"
        Me.RadioMenuLoop.Size = New System.Drawing.Size(393, 17)
        Me.RadioMenuLoop.TabIndex = 10
        Me.RadioMenuLoop.TabStop = True
        Me.RadioMenuLoop.Text = "Continuously loop through the selected activities until the ""Esc"" key is pressed"
        Me.RadioMenuLoop.UseVisualStyleBackColor = True
        '
        'RadioMenuNoLoop
        '
        Me.RadioMenuNoLoop.AutoSize = True
        Me.RadioMenuNoLoop.Location = New System.Drawing.Point(399, 79)
        Me.RadioMenuNoLoop.Name = "RadioMenuNoLoop"
        Me.RadioMenuNoLoop.Size = New System.Drawing.Size(364, 17)
        Me.RadioMenuNoLoop.TabIndex = 9
        Me.RadioMenuNoLoop.TabStop = True
        Me.RadioMenuNoLoop.Text = "Return to this screen after all of the activities selected were played once"
        Me.RadioMenuNoLoop.UseVisualStyleBackColor = True
        '
        'ButtonUncheckAll
        '
        Me.ButtonUncheckAll.BackColor = System.Drawing.Color.Transparent
        Me.ButtonUncheckAll.ForeColor = System.Drawing.Color.Black
        Me.ButtonUncheckAll.Location = New System.Drawing.Point(646, 194)
        Me.ButtonUncheckAll.Name = "ButtonUncheckAll"
        Me.ButtonUncheckAll.Size = New System.Drawing.Size(139, 22)
        Me.ButtonUncheckAll.TabIndex = 8
        Me.ButtonUncheckAll.Text = "Uncheck All"
        Me.ButtonUncheckAll.UseVisualStyleBackColor = False
        '
        'ButtonCheckAll
        '
        Me.ButtonCheckAll.BackColor = System.Drawing.Color.Transparent
        Me.ButtonCheckAll.ForeColor = System.Drawing.Color.Black
        Me.ButtonCheckAll.Location = New System.Drawing.Point(380, 194)
        Me.ButtonCheckAll.Name = "ButtonCheckAll"
        Me.ButtonCheckAll.Size = New System.Drawing.Size(139, 22)
        Me.ButtonCheckAll.TabIndex = 7
        Me.ButtonCheckAll.Text = "Check All"
        Me.ButtonCheckAll.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(539, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 25)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Activities"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(676, 592)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(116, 40)
        Me.Button4.TabIndex = 5
        Me.Button4.Text = "Main Menu"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'ButtonStartActivities
        '
        Me.ButtonStartActivities.BackColor = System.Drawing.Color.Transparent
        Me.ButtonStartActivities.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStartActivities.ForeColor = System.Drawing.Color.Black
        Me.ButtonStartActivities.Location = New System.Drawing.Point(380, 592)
        Me.ButtonStartActivities.Name = "ButtonStartActivities"
        Me.ButtonStartActivities.Size = New System.Drawing.Size(203, 40)
        Me.ButtonStartActivities.TabIndex = 4
        Me.ButtonStartActivities.Text = "Start Playing"
        Me.ButtonStartActivities.UseVisualStyleBackColor = False
        '
        'CheckActivity
        '
        Me.CheckActivity.CheckOnClick = True
        Me.CheckActivity.Font = New System.Drawing.Font("Lucida Sans", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckActivity.ForeColor = System.Drawing.Color.Black
        Me.CheckActivity.FormattingEnabled = True
        Me.CheckActivity.Location = New System.Drawing.Point(380, 230)
        Me.CheckActivity.Name = "CheckActivity"
        Me.CheckActivity.Size = New System.Drawing.Size(412, 329)
        Me.CheckActivity.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(29, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(279, 25)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Student Login"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ListLogon
        '
        Me.ListLogon.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListLogon.FormattingEnabled = True
        Me.ListLogon.ItemHeight = 24
        Me.ListLogon.Location = New System.Drawing.Point(29, 77)
        Me.ListLogon.Name = "ListLogon"
        Me.ListLogon.Size = New System.Drawing.Size(279, 436)
        Me.ListLogon.TabIndex = 0
        '
        'Timer_Frame
        '
        '
        'LabelPressesInfo
        '
        Me.LabelPressesInfo.AutoSize = True
        Me.LabelPressesInfo.BackColor = System.Drawing.Color.DarkBlue
        Me.LabelPressesInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LabelPressesInfo.Location = New System.Drawing.Point(865, 50)
        Me.LabelPressesInfo.Name = "LabelPressesInfo"
        Me.LabelPressesInfo.Size = New System.Drawing.Size(190, 13)
        Me.LabelPressesInfo.TabIndex = 25
        Me.LabelPressesInfo.Text = "Number of presses left in this activity = "
        Me.LabelPressesInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelPressesInfo.Visible = False
        '
        'pb5
        '
        Me.pb5.BackColor = System.Drawing.Color.Transparent
        Me.pb5.Location = New System.Drawing.Point(868, 162)
        Me.pb5.Name = "pb5"
        Me.pb5.Size = New System.Drawing.Size(213, 170)
        Me.pb5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb5.TabIndex = 5
        Me.pb5.TabStop = False
        Me.pb5.Visible = False
        '
        'PicSwitch
        '
        Me.PicSwitch.Location = New System.Drawing.Point(937, 366)
        Me.PicSwitch.Name = "PicSwitch"
        Me.PicSwitch.Size = New System.Drawing.Size(111, 92)
        Me.PicSwitch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicSwitch.TabIndex = 3
        Me.PicSwitch.TabStop = False
        Me.PicSwitch.Visible = False
        '
        'pb4
        '
        Me.pb4.BackColor = System.Drawing.Color.Transparent
        Me.pb4.Location = New System.Drawing.Point(868, 91)
        Me.pb4.Name = "pb4"
        Me.pb4.Size = New System.Drawing.Size(213, 170)
        Me.pb4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb4.TabIndex = 2
        Me.pb4.TabStop = False
        Me.pb4.Visible = False
        '
        'pb3
        '
        Me.pb3.BackColor = System.Drawing.Color.Transparent
        Me.pb3.Location = New System.Drawing.Point(888, 206)
        Me.pb3.Name = "pb3"
        Me.pb3.Size = New System.Drawing.Size(193, 154)
        Me.pb3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb3.TabIndex = 1
        Me.pb3.TabStop = False
        Me.pb3.Visible = False
        '
        'pb2
        '
        Me.pb2.BackColor = System.Drawing.Color.Transparent
        Me.pb2.Location = New System.Drawing.Point(900, 414)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(169, 157)
        Me.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb2.TabIndex = 0
        Me.pb2.TabStop = False
        Me.pb2.Visible = False
        '
        'Timer_Switch
        '
        '
        'Timer_Switch_Visible
        '
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1301, 703)
        Me.Controls.Add(Me.FrameLogon)
        Me.Controls.Add(Me.LabelPressesInfo)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.PicSwitch)
        Me.Controls.Add(Me.pb5)
        Me.Controls.Add(Me.pb3)
        Me.Controls.Add(Me.pb4)
        Me.Controls.Add(Me.PanelLogo)
        Me.Controls.Add(Me.PanelOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cause & Effect Factory"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelLogo.ResumeLayout(False)
        Me.PanelLogo.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicUserGuide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOptions.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupPromptImages.ResumeLayout(False)
        Me.GroupPromptImages.PerformLayout()
        CType(Me.PicPromptImage6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPromptImage5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPromptImage4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPromptImage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPromptImage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicPromptImage1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.FrameLogon.ResumeLayout(False)
        Me.FrameLogon.PerformLayout()
        CType(Me.pb5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSwitch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
