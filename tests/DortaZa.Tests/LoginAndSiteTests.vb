Public Class LoginAndSiteTests

    <Fact>
    Public Sub LoginRefusesACloseUntilAdminGivesThePassword()
        Dim frm As New LoginForm1

        frm.Show()
        frm.Close()
        Assert.True(frm.Visible)

        frm.UsernameTextBox.Text = "Admin"
        frm.PasswordTextBox.Text = "<PASSWORD>"
        frm.OK.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub SiteShowsFourSitesAndOkReturnsTheOneChecked()
        Dim dlg As New dlgSite

        dlg.Show()
        Assert.Equal({"Site 1", "Site 2", "Site 3", "Site 4"}, {dlg.rbSite1.Text, dlg.rbSite2.Text, dlg.rbSite3.Text, dlg.rbsite4.Text})
        Assert.Equal("Read the database of site 3", dlg.ttSite.GetToolTip(dlg.rbSite3))
        dlg.rbSite3.Checked = True
        dlg.OK_Button.PerformClick()

        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.True(dlg.rbSite3.Checked)
        Assert.False(dlg.rbSite1.Checked)
    End Sub

End Class
