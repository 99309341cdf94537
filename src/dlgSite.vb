''' <summary>
''' Clicking OK_Button sets DialogResult to OK and closes the window, so whoever opened this dialog
''' can read OK as its result.
''' </summary>
Public Class dlgSite

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
