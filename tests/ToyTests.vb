Public Class ToyTests

    <Fact>
    Public Sub LoadingDockPlaysToItsReward()
        Dim form = StartForm()
        PlayOnce(form, 6)
        Assert.Equal(5, toys.statsNumGoodPresses)
        Assert.Equal(1, toys.statsNumToys)
        Assert.True(form.FrameLogon.Visible)
        form.Close()
    End Sub

End Class
