''' <summary>
''' Checks how Form1 handles Enter, Space and Esc by raising its key events through Harness, either
''' directly with Press, KeyDown and KeyUp or as posted keys queued in Typed. Assertions then read
''' the program's shared counters and flags in the toys module. Each test starts its own form with
''' StartForm and closes it at the end. Where a test depends on shared toys state, it sets that
''' state directly before pressing. Sessions run inside Harness.Play's click on Start Playing, so
''' the assertions after Play read the state the session left behind.
''' </summary>
Public Class KeyTests

    <Fact>
    Public Sub EnterIsAcceptedUnderTheMouseRulesAndCountsOnceWhileHeld()
        Dim form = StartForm()
        toys.statsNumPresses = 0
        toys.Settings.setWaitForPrompt = 1
        toys.Settings.setSwitchInterval = 5
        toys.switchDisplayed = False
        ' With no prompt shown (switchDisplayed False), wait-for-prompt on and up_pressed set,
        ' Enter is expected to be ignored: pressed_enter stays False and nothing is counted.
        toys.up_pressed = True
        Press(form, Keys.Enter)
        Assert.False(toys.pressed_enter)
        Assert.Equal(0, toys.statsNumPresses)

        toys.switchDisplayed = True
        ' Two KeyDowns with no KeyUp between them stand for a held, repeating key, which must
        ' count as one press.
        KeyDown(form, Keys.Enter)
        KeyDown(form, Keys.Enter)
        Assert.True(toys.pressed_enter)
        Assert.Equal(1, toys.statsNumPresses)
        ' A KeyUp ends the hold, so the next full press counts again and the total goes from 1 to
        ' 2.
        KeyUp(form, Keys.Enter)
        Press(form, Keys.Enter)
        Assert.Equal(2, toys.statsNumPresses)
        form.Close()
    End Sub

    <Fact>
    Public Sub SpaceEndsTheToyAndMovesToTheNextTickedOne()
        Dim form = StartForm()
        ' Space ends activity 6 early, and a session that does not loop is expected to go on to
        ' activity 8, record no good press, and end back on the logon screen.
        Play(form, "Teacher", Keys.Space, False, 6, 8)
        Assert.Equal(form.Activity(8), form.currentActivity)
        Assert.Equal(0, toys.statsNumGoodPresses)
        Assert.True(form.FrameLogon.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub EscEndsALoopingSessionAndShowsTheLogonScreen()
        Dim form = StartForm()
        ' In looping mode, Esc must end the whole session while it is still on activity 6, and
        ' pressed_esc is expected to be cleared again by the time the logon screen shows.
        Play(form, "Teacher", Keys.Escape, True, 6, 8)
        Assert.Equal(form.Activity(6), form.currentActivity)
        Assert.False(toys.pressed_esc)
        Assert.True(form.FrameLogon.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub KeysTypedDuringASessionReachOnlyTheFormInOneAndTwoSwitchMode()
        ' Start Playing keeps the focus that the mouse gave it; Space released on it must not
        ' start a second session inside the first.
        Dim form = StartForm()
        Dim id = AddStudent(form, "Ann")
        Dim csvFile = Stats(id, "csv")
        For Each switches In {1, 2}
            ClickOn(form.PicOptions)
            form.TabControl1.SelectedTab = form.TabPage6
            form.RadioOneSwitch.Checked = switches = 1
            form.RadioTwoSwitches.Checked = switches = 2
            form.ButtonSaveSwitchFunc.PerformClick()
            File.Delete(csvFile)
            ' Twenty Enters, then one Space, then fifty more Enters are fed one per 100 ms tick,
            ' and Escape follows once the queue is empty.
            Typed = New Queue(Of Keys)(Enumerable.Repeat(Keys.Enter, 20).Append(Keys.Space).Concat(Enumerable.Repeat(Keys.Enter, 50)))
            Play(form, "Ann", Keys.None, False, 6, 7)
            Typed = Nothing
            Assert.Equal(switches, toys.Settings.setStudentSwitches)
            Dim csv = File.ReadAllLines(csvFile)
            ' Deleting the csv first means it holds only this session's output: 7 lines, the last
            ' with 2 played activities in its third field.
            Assert.Equal(7, csv.Length)
            Assert.Equal(" 2", csv.Last().Split(","c)(2))
        Next
        RemoveStudents()
        form.Close()
    End Sub

End Class
