''' <summary>
''' Each test gets a new form from the constructor, and Dispose removes every student's files and
''' statistics except Teacher's options. Because of this, each test starts with only Teacher, and
''' new ids begin at 1112. The tests select a tab page, change its controls and click its save
''' button. They then check the student's options file line by line, and check the controls again
''' after the student is selected anew. The helpers below keep that file path and the reselect step
''' in one place.
''' </summary>
Public Class OptionsTests
    Implements IDisposable

    Private ReadOnly form As toys.Form1

    Public Sub New()
        form = StartForm()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveStudents()
        form.Close()
    End Sub

    Private Function AddStudent(ByVal name As String) As Integer
        Return Harness.AddStudent(form, name)
    End Function

    Private Function OptionsFile(ByVal id As Integer) As String()
        Return File.ReadAllLines(toys.appPath & "student_" & id & "_options.lgn")
    End Function

    ''' <summary>
    ''' Passing through Teacher first makes the text actually change, so the student's options are
    ''' loaded again rather than left as the controls already show them.
    ''' </summary>
    Private Sub Reselect(ByVal name As String)
        form.studentlist.Text = "Teacher"
        form.studentlist.Text = name
    End Sub

    <Fact>
    Public Sub SelectingAStudentLoadsTheirOptionsAndNamesThemOnTheTabs()
        Dim id = AddStudent("Pat")
        form.TabControl1.SelectedTab = form.TabPage2
        ' Music off is saved for Pat only: Teacher, selected next, is expected to have it on, with
        ' setStudentId back at 1111.
        form.RadioBackgroundMusicOFF.Checked = True
        form.ButtonSaveScan.PerformClick()
        form.studentlist.Text = "Teacher"
        Assert.Equal(1111, toys.Settings.setStudentId)
        Assert.True(form.RadioBackgroundMusicON.Checked)
        form.studentlist.Text = "Pat"
        Assert.Equal(id, toys.Settings.setStudentId)
        Assert.Equal("Pat", toys.Settings.setStudentName)
        Assert.True(form.RadioBackgroundMusicOFF.Checked)
        For Each label In {form.LabelStudentMusic, form.LabelStudentSpeed, form.LabelStudentAudio, form.LabelStats}
            Assert.EndsWith("Pat", label.Text)
        Next
    End Sub

    <Fact>
    Public Sub AddingAStudentTakesTheNextIdAndRefusesEmptyOrDuplicateNames()
        ' With all students removed after the previous test, ids start at 1112 and rise by one per
        ' student.
        Assert.Equal(1112, AddStudent("Pat"))
        Assert.Equal("Pat", OptionsFile(1112)(0))
        Assert.Equal(1113, AddStudent("Sam"))
        Dim shown = Harness.Dialogs.Count
        ' A blank name and "pat", which differs from Pat only in case, are each refused with one
        ' message box, so no 1114 file appears and the list keeps Teacher, Pat and Sam.
        AddStudent("  ")
        AddStudent("pat")
        Assert.Equal(shown + 2, Harness.Dialogs.Count)
        Assert.False(File.Exists(toys.appPath & "student_1114_options.lgn"))
        Assert.Equal(3, form.studentlist.Items.Count)

        ' A refused name leaves the current student's name and options as they were.
        form.studentlist.Text = "Sam"
        form.TabControl1.SelectedTab = form.TabPage2
        form.RadioBackgroundMusicOFF.Checked = True
        form.ButtonSaveScan.PerformClick()
        ' Saving after the refused name must still write to Sam's file, under Sam's name.
        AddStudent("pat")
        form.TabControl1.SelectedTab = form.TabPage6
        form.ButtonSaveSwitchFunc.PerformClick()
        Assert.Equal("Sam", OptionsFile(1113)(0))
        Assert.Equal(" 2", OptionsFile(1113)(3))
    End Sub

    <Fact>
    Public Sub DeletingAStudentRemovesTheirFilesButNotTeacher()
        Dim id = AddStudent("Pat")
        ' An empty stats file is created so that the delete also has a statistics file to remove.
        File.WriteAllText(toys.appPath & "stats_" & id & "_student.txt", "")
        form.studentlist.Text = "Pat"
        form.DeleteStudent.PerformClick()
        Assert.Empty(Directory.GetFiles(toys.appPath, "*_" & id & "_*"))
        Assert.DoesNotContain("Pat", form.studentlist.Items.Cast(Of String))
        Assert.Equal("Teacher", form.studentlist.Text)
        ' With Teacher selected, the delete must leave Teacher's options file in place.
        form.DeleteStudent.PerformClick()
        Assert.True(File.Exists(toys.appPath & "student_1111_options.lgn"))
    End Sub

    <Fact>
    Public Sub EachTabSavesItsOptionForTheSelectedStudent()
        Dim id = AddStudent("Pat")
        form.TabControl1.SelectedTab = form.TabPage6
        form.RadioTwoSwitches.Checked = True
        form.ButtonSaveSwitchFunc.PerformClick()
        form.TabControl1.SelectedTab = form.TabPage4
        form.RadioButton4.Checked = True
        form.CheckWaitForPrompt.Checked = True
        form.ButtonIntervalPlus.PerformClick()
        form.Button5.PerformClick()
        form.TabControl1.SelectedTab = form.TabPage5
        form.Check_Audio_Prompt_2.Checked = False
        form.Button9.PerformClick()
        Dim saved = OptionsFile(id)
        ' Each save wrote its own line, and after the reselect the controls show the same values,
        ' so saving and loading agree.
        Assert.Equal(" 4", saved(4))
        Assert.Equal(" 6", saved(6))
        Assert.Equal(" 2", saved(7))
        Assert.Equal(" 0", saved(9))
        Assert.Equal(" 1", saved(15))

        Reselect("Pat")
        Assert.True(form.RadioTwoSwitches.Checked)
        Assert.True(form.RadioButton4.Checked)
        Assert.True(form.CheckWaitForPrompt.Checked)
        Assert.Equal("6", form.labelSwitchInterval.Text)
        Assert.False(form.Check_Audio_Prompt_2.Checked)
        Assert.True(form.Check_Audio_Prompt_3.Checked)
    End Sub

    <Fact>
    Public Sub SpeedGoesFasterToAFloorOf100AndSlowerByDoubling()
        Dim id = AddStudent("Pat")
        form.TabControl1.SelectedTab = form.TabPage3
        form.changeKillCycle = 400
        form.Button2.PerformClick()
        Assert.Equal(200, form.changeKillCycle)
        form.Button2.PerformClick()
        form.Button2.PerformClick()
        Assert.Equal(100, form.changeKillCycle)
        form.Button3.PerformClick()
        form.ButtonSaveSpeed.PerformClick()
        Assert.Equal(" 200", OptionsFile(id)(2))
        Reselect("Pat")
        Assert.Equal(200, form.changeKillCycle)
    End Sub

    <Fact>
    Public Sub SavesRefuseAZeroFloorIntervalACustomPromptWithNoPictureAndNoAudioPrompt()
        Dim id = AddStudent("Pat")
        Dim before = OptionsFile(id)
        form.TabControl1.SelectedTab = form.TabPage4
        ' With the label at 0, minus leaves it at 0.
        form.labelSwitchInterval.Text = "0"
        form.ButtonIntervalMinus.PerformClick()
        Assert.Equal("0", form.labelSwitchInterval.Text)
        form.Button7.PerformClick()
        ' A custom prompt with no picture and, below, all seven audio prompts unticked must each
        ' be refused, leaving the file exactly as it was before.
        form.RadioButton6.Checked = True
        form.Button5.PerformClick()
        form.TabControl1.SelectedTab = form.TabPage5
        For Each box In {form.Check_Audio_Prompt_1, form.Check_Audio_Prompt_2, form.Check_Audio_Prompt_3, form.Check_Audio_Prompt_4,
                         form.Check_Audio_Prompt_5, form.Check_Audio_Prompt_6, form.Check_Audio_Prompt_7}
            box.Checked = False
        Next
        form.Button9.PerformClick()
        Assert.Equal(before, OptionsFile(id))
    End Sub

    <Fact>
    Public Sub CustomAudioPromptPlaysAndClears()
        Dim id = AddStudent("Pat")
        Dim prompt = toys.appPath & "student_audioprompt_" & id & ".wav"
        ' A built-in prompt is copied in as the student's own wave so that Play has a file, and
        ' Reset must then delete it.
        File.Copy(form.audioPromptFilenames(1), prompt)
        form.TabControl1.SelectedTab = form.TabPage5
        form.ButtonPlayAudio.PerformClick()
        form.ButtonAudioReset.PerformClick()
        Assert.False(File.Exists(prompt))
    End Sub

    <Fact>
    Public Sub ViewDataSaysWhenNoDataWasCollected()
        AddStudent("Pat")
        Dim shown = Harness.Dialogs.Count
        form.TabControl1.SelectedTab = form.TabPage7
        ' Pat has no stats files, so each of the two view buttons is expected to show one message
        ' box.
        form.Button10.PerformClick()
        form.Button11.PerformClick()
        Pump(0.3)
        Assert.Equal(shown + 2, Harness.Dialogs.Count)
    End Sub

End Class
