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

    Public Sub Press(ByVal form As Form, ByVal key As Keys)
        Dim args As New KeyEventArgs(key)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {args})
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {args})
    End Sub

End Module
