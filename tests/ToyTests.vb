''' <summary>
''' Plays each activity, indices 0 to 11, once as Teacher and checks that one toy was counted,
''' pressesRemaining ends at -1, and the logon frame shows again.
''' </summary>
Public Class ToyTests

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(6)>
    <InlineData(7)>
    <InlineData(8)>
    <InlineData(9)>
    <InlineData(10)>
    <InlineData(11)>
    Public Sub ToyPlaysFromItsFirstStepToItsReward(ByVal activity As Integer)
        Dim form = StartForm()
        PlayOnce(form, "Teacher", activity)
        Assert.Equal(1, toys.statsNumToys)
        Assert.Equal(-1, toys.pressesRemaining)
        Assert.True(form.FrameLogon.Visible)
        form.Close()
    End Sub

End Class
