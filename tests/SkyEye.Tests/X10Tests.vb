''' <summary>
''' Clicks the heater picture twice through its OnClick method and checks each time that lngreturn
''' becomes 1 and then 0. The picture is expected to switch between the Heater_On and Heater_Off
''' resources, compared by colour, so K1 turns on and then off.
''' </summary>
Public Class X10Tests

    <Fact>
    Public Sub ClickingTheHeaterPictureSwitchesK1OnAndOffInTurn()
        StartUp.WithMainForm(
            Sub(form)
                Assert.True(form.X10Toggle.Visible)
                Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_Off, form.X10Toggle.Image))
                Ui.Raise(form.X10Toggle, "OnClick", EventArgs.Empty)
                Assert.Equal(1L, form.lngreturn)
                Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_On, form.X10Toggle.Image))
                Ui.Raise(form.X10Toggle, "OnClick", EventArgs.Empty)
                Assert.Equal(0L, form.lngreturn)
                Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_Off, form.X10Toggle.Image))
            End Sub)
    End Sub

End Class
