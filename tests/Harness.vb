Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, answers its message boxes, and presses its keys through the
''' form's own key events.
''' </summary>
Module Harness

    Public Dialogs As New List(Of String)
    Private WithEvents answerer As New Timer With {.Interval = 50}

    Public Function StartForm() As toys.Form1
        ' The sound players of earlier tests hold PulseAudio connections until they are finalized,
        ' and the server takes 64 at most.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        ' Mono's SoundPlayer loops each sound on a pool thread: one that starts late, after its Stop,
        ' plays on beside the next one and can crash the sound library.
        Threading.ThreadPool.SetMinThreads(64, 64)
        ' As at the program's start, no student is chosen yet.
        toys.Settings.setStudentName = ""
        Dialogs.Clear()
        answerer.Enabled = True
        Dim form As New toys.Form1
        form.Show()
        Pump(0.5)
        Return form
    End Function

    ' Clicks Yes or OK on every message box that is open, and notes its title.
    Private Sub answerer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If TypeOf f Is toys.Form1 Then Continue For
            Dialogs.Add(f.Text)
            Dim button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Yes" OrElse b.Text = "OK")
            If button IsNot Nothing Then button.PerformClick() Else f.Close()
        Next
    End Sub

    ' Lets the form handle its messages for the given number of seconds.
    Public Sub Pump(ByVal seconds As Double)
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        Do While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' Adds a student on the options screen and returns their id.
    Public Function AddStudent(ByVal form As toys.Form1, ByVal name As String) As Integer
        ClickOn(form.PicOptions)
        form.TabControl1.SelectedTab = form.TabPage1
        form.TextAddStudent.Text = name
        form.ButtonAddStudent.PerformClick()
        Pump(0.3)
        Return toys.Settings.setStudentId
    End Function

    ' Removes every student's files but Teacher's options, and all statistics.
    Public Sub RemoveStudents()
        For Each name In Directory.GetFiles(toys.appPath, "student_*").Concat(Directory.GetFiles(toys.appPath, "stats_*"))
            If Not Path.GetFileName(name).StartsWith("student_1111_options") Then File.Delete(name)
        Next
    End Sub

    ' The path of a student's statistics file with the given extension.
    Public Function Stats(ByVal id As Integer, ByVal extension As String) As String
        Return toys.appPath & "stats_" & id & "_student." & extension
    End Function

    ' Clicks a control through its own Click event, as a mouse click does.
    Public Sub ClickOn(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Private WithEvents feeder As New Timer With {.Interval = 100}
    Private fedForm As Form
    Private fedKey As Keys
    ' Keys typed one a tick, then Esc, when a test sets them; each is posted, as the keyboard's
    ' messages are, so that what it starts does not hold the timer. A mouse click on Start
    ' Playing leaves it the focus.
    Public Typed As Queue(Of Keys)

    ' Logs the student on at a quick speed, ticks the given activities and plays them, looping
    ' or once, with a mouse click on the form (or the given key) every tenth of a second.
    Public Sub Play(ByVal form As toys.Form1, ByVal student As String, ByVal key As Keys, ByVal looping As Boolean, ByVal ParamArray activities As Integer())
        ClickOn(form.PicStart)
        form.ListLogon.Text = student
        toys.Settings.setKillCycles = 50000
        For i = 0 To 11
            form.CheckActivity.SetItemChecked(i, activities.Contains(i))
        Next
        form.startActivity.Text = form.Activity(activities(0))
        form.RadioMenuLoop.Checked = looping
        form.RadioMenuNoLoop.Checked = Not looping
        fedForm = form
        fedKey = key
        feeder.Enabled = True
        form.ButtonStartActivities.Focus()
        form.ButtonStartActivities.PerformClick()
        feeder.Enabled = False
    End Sub

    Public Sub PlayOnce(ByVal form As toys.Form1, ByVal student As String, ByVal ParamArray activities As Integer())
        Play(form, student, Keys.None, False, activities)
    End Sub

    Private Sub feeder_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles feeder.Tick
        If Typed IsNot Nothing Then
            Dim key = If(Typed.Count > 0, Typed.Dequeue(), Keys.Escape)
            fedForm.BeginInvoke(Sub() TypeKey(fedForm, key))
            Exit Sub
        End If
        If fedKey <> Keys.None Then
            Press(fedForm, fedKey)
            Exit Sub
        End If
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fedForm, {args})
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(fedForm, {args})
    End Sub

    Public Sub Press(ByVal form As Form, ByVal key As Keys)
        KeyDown(form, key)
        KeyUp(form, key)
    End Sub

    ' Types a key as the keyboard does while a toy runs: the toys' DoEvents loops hand its
    ' messages to the window of the control that has the focus, and the form sees them first
    ' through its key preview.
    Public Sub TypeKey(ByVal form As Form, ByVal key As Keys)
        Dim target As Control = form
        Do While target.Controls.Cast(Of Control).Any(Function(c) c.ContainsFocus)
            target = target.Controls.Cast(Of Control).First(Function(c) c.ContainsFocus)
        Loop
        For Each message In {&H100, &H101}
            Dim m = Windows.Forms.Message.Create(target.Handle, message, New IntPtr(key), IntPtr.Zero)
            GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {m})
        Next
    End Sub

    Public Sub KeyDown(ByVal form As Form, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(key)})
    End Sub

    Public Sub KeyUp(ByVal form As Form, ByVal key As Keys)
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(key)})
    End Sub

End Module
