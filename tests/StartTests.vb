''' <summary>
''' Tests build the start form with a helper, simulate clicks on its menu pictures, and check the
''' visible panels and loaded file paths. Settings such as appPath, switchImage and songArray are
''' read from the toys module once the form has loaded. Each test closes its own form, except the
''' exit test, where the click itself must dispose it.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub FormOpensFullScreenOnTheMainMenu()
        Dim form = StartForm()
        Assert.Equal(Screen.PrimaryScreen.Bounds.Size, form.Size)
        Assert.True(form.PanelLogo.Visible)
        Assert.False(form.PanelOptions.Visible)
        form.Close()
    End Sub

    <Fact>
    Public Sub LoadSetsTheProgramFolderAndTheStockFiles()
        Dim form = StartForm()
        ' appPath is joined straight to a file name, so this check relies on it ending with a path
        ' separator.
        Assert.True(File.Exists(toys.appPath & "aobj_initial_speed.txt"))
        For i = 1 To 5
            Assert.True(File.Exists(toys.switchImage(i)))
        Next
        For i = 1 To 7
            Assert.True(File.Exists(form.audioPromptFilenames(i)))
            Assert.True(File.Exists(form.rewardFilenames(i)))
            Assert.True(File.Exists(form.rewardTextNames(i)))
        Next
        ' Slot 0 is skipped. Sorting the next NumBackgroundSongs entries and comparing them with
        ' 1..N checks they are a permutation: with three songs, {2,3,1} passes but {1,1,3} fails.
        Dim songs = toys.songArray.Skip(1).Take(toys.NumBackgroundSongs).OrderBy(Function(n) n)
        Assert.Equal(Enumerable.Range(1, toys.NumBackgroundSongs), songs)
        form.Close()
    End Sub

    <Fact>
    Public Sub StartShowsTheLogonScreenWithTheTwelveActivities()
        Dim form = StartForm()
        ClickOn(form.PicStart)
        Assert.True(form.FrameLogon.Visible)
        Assert.False(form.PanelLogo.Visible)
        Assert.Equal(12, form.CheckActivity.Items.Count)
        Assert.Contains("Teacher", form.ListLogon.Items.Cast(Of String))
        form.Close()
    End Sub

    <Fact>
    Public Sub OptionsShowsTheTabsForTeacher()
        Dim form = StartForm()
        ClickOn(form.PicOptions)
        Assert.True(form.PanelOptions.Visible)
        Assert.False(form.PanelLogo.Visible)
        Assert.Equal("Teacher", form.studentlist.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub ExitPictureClosesTheProgram()
        Dim form = StartForm()
        ClickOn(form.PictureBox1)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub UserGuideOpensThePageThroughExplorer()
        Dim log = Path.GetTempFileName()
        ' The variable is set before the form starts, and the log file it names must then contain
        ' the explorer command for the guide page.
        Environment.SetEnvironmentVariable("STUBS_LOG", log)
        Dim form = StartForm()
        ClickOn(form.PicUserGuide)
        Pump(1)
        Assert.Contains("explorer " & toys.appPath & "aobj_user_guide.htm", File.ReadAllText(log))
        form.Close()
    End Sub

End Class
