'################################################################################
'Form5: shows why the update check failed (Form1.ErrorMessage).
'################################################################################
Public Class Form5

    ''' <summary>
    ''' VisibleChanged fires on both show and hide, so the label is refreshed from
    ''' Form1.ErrorMessage each time the form opens.
    ''' </summary>
    Private Sub Form5_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ErrorLabel.Text = Form1.ErrorMessage
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
