Public Class X10Tests

    <Fact>
    Public Sub ClickingTheHeaterPictureSwitchesK1OnAndOffInTurn()
        Ui.Run(Sub()
                   Dim form = StartUp.OpenMainForm()
                   Try
                       Assert.True(form.X10Toggle.Visible)
                       Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_Off, form.X10Toggle.Image))
                       Ui.Raise(form.X10Toggle, "OnClick", EventArgs.Empty)
                       Assert.Equal(1L, form.lngreturn)
                       Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_On, form.X10Toggle.Image))
                       Ui.Raise(form.X10Toggle, "OnClick", EventArgs.Empty)
                       Assert.Equal(0L, form.lngreturn)
                       Assert.True(Scratch.SameColour(Global.SkyEye.My.Resources.Heater_Off, form.X10Toggle.Image))
                   Finally
                       form.Close()
                   End Try
               End Sub)
    End Sub

End Class
