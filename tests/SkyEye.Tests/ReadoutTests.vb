''' <summary>
''' Checks the readouts that follow the cursor: position, pixel value and magnitude over the
''' preview, position and magnitude over the detection picture, and full-path tooltips on the path
''' boxes. Each readout is hidden again when the cursor leaves.
''' </summary>
Public Class ReadoutTests

    <Fact>
    Public Sub CursorOverThePreviewShowsPositionPixelValueAndMagnitude()
        StartUp.WithMainForm(
            Sub(form)
                ' An even grey of 100 makes the pixel value and magnitude the same wherever the
                ' cursor is.
                form.MainPreviewWindow.Image = Scratch.GreyFrame(160, 120, 100)
                form.Activate()
                form.Refresh()
                ' The system cursor and the raised event both point at (30, 40), so the readout
                ' agrees whichever position the handler uses.
                Cursor.Position = form.MainPreviewWindow.PointToScreen(New Point(30, 40))
                Application.DoEvents()
                Ui.Raise(form.MainPreviewWindow, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 30, 40, 0))
                Assert.True(form.xLocation.Visible And form.MagLabel.Visible And form.pixValLbl.Visible)
                Assert.Equal("Cur: x=30", form.xLocation.Text)
                Assert.Equal("y=40", form.yLocation.Text)
                Assert.Equal("pix=100", form.pixValLbl.Text)
                ' 255 / (100 * ln 2.4), to one decimal.
                Assert.Equal("Mag=2.9", form.MagLabel.Text)
                Ui.Raise(form.MainPreviewWindow, "OnMouseLeave", EventArgs.Empty)
                ' Leaving the preview hides all four labels together.
                Assert.False(form.xLocation.Visible Or form.yLocation.Visible Or form.MagLabel.Visible Or form.pixValLbl.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub CursorOverTheDetectionPictureShowsPositionAndMagnitude()
        StartUp.WithMainForm(
            Sub(form)
                form.OptionTab.SelectedTab = form.TabPage2
                ' A full-white picture gives the brightest magnitude case.
                form.PictureBox2.Image = Scratch.GreyFrame(160, 120, 255)
                form.Refresh()
                Cursor.Position = form.PictureBox2.PointToScreen(New Point(12, 8))
                Application.DoEvents()
                Ui.Raise(form.PictureBox2, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 12, 8, 0))
                Assert.Equal("x=12   y=8", form.xDetectionLabel.Text)
                ' Bright pixels (magnitude 1.3 or less) are lowered by 2.3: 1.1 becomes -1.2.
                Assert.Equal("Mag=-1.2", form.MagDetectionLabel.Text)
                Ui.Raise(form.PictureBox2, "OnMouseLeave", EventArgs.Empty)
                ' Leaving the picture hides both detection labels.
                Assert.False(form.xDetectionLabel.Visible Or form.MagDetectionLabel.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub HoveringOverAPathBoxShowsTheWholePathAsItsToolTip()
        StartUp.WithMainForm(
            Sub(form)
                form.OptionTab.SelectedTab = form.TabPage1
                ' The same rule holds for all three path boxes: hovering shows the whole text as
                ' the tooltip.
                For Each box In New TextBox() {form.ImagePathTextbox, form.ServerPathTextBox, form.Placeholdertextbox}
                    box.Text = "/a/long/path/to/" & box.Name & ".jpg"
                    Ui.Raise(box, "OnMouseHover", EventArgs.Empty)
                    Assert.Equal(box.Text, form.ToolTip1.GetToolTip(box))
                Next
            End Sub)
    End Sub

End Class
