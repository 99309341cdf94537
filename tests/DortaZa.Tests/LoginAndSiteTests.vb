''' <summary>
''' Drives the two forms that Sub Main shows before the main window, through their controls as a
''' user would. The login test checks that closing and wrong credentials both leave the form up, and
''' that the right pair disposes it. The site test checks the four choices and that OK returns with
''' only the checked one set.
''' </summary>
Public Class LoginAndSiteTests

    <Fact>
    Public Sub LoginRefusesWrongCredentialsAndAnyCloseUntilAdminGivesThePassword()
        Dim frm As New LoginForm1
        Dim bWarned As Boolean

        ' Close on a shown login form must not hide it; only a good login ends it.
        frm.Show()
        frm.Close()
        Assert.True(frm.Visible)

        frm.UsernameTextBox.Text = "Admin"
        frm.PasswordTextBox.Text = "wrong"
        ' Armed before the click, because the warning box blocks until this handler closes it.
        WhenShown(Of Form)(Sub(msg)
                               bWarned = True
                               msg.Close()
                           End Sub, "Invalid Credentials")
        frm.OK.PerformClick()
        Assert.True(bWarned)
        Assert.True(frm.Visible)
        Assert.Equal({"Admin", "wrong"}, {frm.UsernameTextBox.Text, frm.PasswordTextBox.Text})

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
