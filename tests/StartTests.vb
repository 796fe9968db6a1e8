Public Class StartTests

    <Fact>
    Public Sub FormOpensFullScreenOnTheMainMenu()
        Dim form = StartForm()
        Assert.True(form.Visible)
        Assert.Equal(Screen.PrimaryScreen.Bounds.Size, form.Size)
        Assert.True(form.PanelLogo.Visible)
        Assert.False(form.PanelOptions.Visible)
        form.Close()
    End Sub

End Class
