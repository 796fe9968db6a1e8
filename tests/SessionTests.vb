''' <summary>
''' xUnit builds a new instance for each test, so every test gets a fresh form from the field
''' initializer and has students removed on Dispose. Sessions are played through Harness.Play. That
''' helper logs on, ticks the given activity indexes with the first as start activity, and clicks
''' Start Playing. While the session runs, it clicks the form every tenth of a second unless a key
''' is given. Assertions read the toys counters and the student's stats files, paired as .txt
''' summary and .csv records.
''' </summary>
Public Class SessionTests
    Implements IDisposable

    Private ReadOnly form As toys.Form1 = StartForm()

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveStudents()
        form.Close()
    End Sub

    <Fact>
    Public Sub StartPlayingWithNothingTickedIsRefused()
        ' With nothing ticked, Start Playing shows one message box and the logon frame stays
        ' visible.
        ClickOn(form.PicStart)
        form.ButtonUncheckAll.PerformClick()
        Dim shown = Harness.Dialogs.Count
        form.ButtonStartActivities.PerformClick()
        Pump(0.3)
        Assert.Equal(shown + 1, Harness.Dialogs.Count)
        Assert.True(form.FrameLogon.Visible)
    End Sub

    <Fact>
    Public Sub TheFirstPassStartsAtTheStartActivity()
        ' Activity 9 is listed first, so it is the start activity even though 6 is the lower
        ' index, and the session is expected to end after one toy, still on 9.
        PlayOnce(form, "Teacher", 9, 6)
        Assert.Equal(1, toys.statsNumToys)
        Assert.Equal(form.Activity(9), form.currentActivity)
    End Sub

    <Fact>
    Public Sub ASessionAppendsOneRecordToTheStudentsStatsAndSavesTheChoices()
        Dim id = AddStudent(form, "Pat")
        PlayOnce(form, "Pat", 6, 9)
        Dim text = File.ReadAllText(Stats(id, "txt"))
        Assert.Contains("Statistics for Pat", text)
        Assert.Contains("Number of Activities Played With =   2", text)
        Assert.Contains("Total Number of Appropriate Presses  =   " & toys.statsNumGoodPresses, text)
        ' The fields read from the last csv record are: field 2, activities played; field 4, good
        ' presses; field 5, mean time per good press rounded to three places.
        Dim record = File.ReadAllLines(Stats(id, "csv")).Last().Split(","c)
        Assert.Equal(" 2", record(2))
        Assert.Equal(" " & toys.statsNumGoodPresses, record(4))
        Assert.Equal(Math.Round(toys.statsTimeDiff / toys.statsNumGoodPresses, 3), Val(record(5)))

        ' A second session adds one more Session Date block to the summary and one line to the
        ' csv, taking it from 7 to 8 lines.
        PlayOnce(form, "Pat", 6)
        Assert.Equal(2, File.ReadAllLines(Stats(id, "txt")).Count(Function(l) l.StartsWith("Session Date")))
        Assert.Equal(8, File.ReadAllLines(Stats(id, "csv")).Length)

        ' Logging Pat on again must load the choices saved by the last session: 6 ticked, 9
        ' unticked and 6 as the start activity.
        form.ListLogon.Text = "Teacher"
        form.ListLogon.Text = "Pat"
        Assert.True(form.CheckActivity.GetItemChecked(6))
        Assert.False(form.CheckActivity.GetItemChecked(9))
        Assert.Equal(form.Activity(6), form.startActivity.Text)
    End Sub

    <Fact>
    Public Sub NoStatsAreWrittenForTeacherOrWithoutAGoodPress()
        PlayOnce(form, "Teacher", 6)
        Assert.False(File.Exists(Stats(1111, "txt")))
        Dim id = AddStudent(form, "Pat")
        ' Space ends Pat's only toy before any good press, and then neither stats file may be
        ' written.
        Play(form, "Pat", Keys.Space, False, 6)
        Assert.False(File.Exists(Stats(id, "txt")))
        Assert.False(File.Exists(Stats(id, "csv")))
    End Sub

    <Fact>
    Public Sub WithWaitForPromptOnlyPressesDuringThePromptCount()
        AddStudent(form, "Pat")
        form.TabControl1.SelectedTab = form.TabPage4
        form.labelSwitchInterval.Text = "1"
        form.CheckWaitForPrompt.Checked = True
        form.Button5.PerformClick()
        Dim seen = False
        ' The timer records whether the switch picture was ever visible during the session, which
        ' shows that a prompt was displayed while presses were being counted.
        Dim watch As New Timer With {.Interval = 50, .Enabled = True}
        AddHandler watch.Tick, Sub() seen = seen Or form.PicSwitch.Visible
        Play(form, "Pat", Keys.Enter, False, 6)
        watch.Dispose()
        Assert.True(seen)
        Assert.Equal(1, toys.statsNumToys)
        Assert.True(toys.statsTimeDiff >= 0)
    End Sub

End Class
