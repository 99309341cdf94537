''' <summary>
''' frmMain on the sample database as Sub Main hands it on: site 1's connection and number.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' Showing the form runs its Load, which fills cboTables and selects the first table, so each
    ''' test starts on a composed query.
    ''' </summary>
    Private Shared Function OpenMain() As frmMain
        Dim frm As New frmMain
        frm.DataConnect = SampleDatabase.Connection
        frm.Database = 1
        frm.Show()
        Return frm
    End Function

    <Fact>
    Public Sub MainListsTheTablesAndRunShowsTheRowsOfTheQuery()
        Dim frm As frmMain = OpenMain()

        ' Load adds the tables in the order GetSchema returns them, so this pins the sample file's
        ' table order.
        Assert.Equal({"tblSavedSQL", "Customers", "Orders", "OrderLines"}, ItemsOf(frm.cboTables.Items))
        frm.cboTables.SelectedItem = "Orders"
        ' Choosing a table resets every part to its default, leaving the bare form that ShowSQL
        ' builds.
        Assert.Equal("SELECT * FROM Orders", frm.txtSQL.Text)
        frm.cmdRun.PerformClick()
        Assert.Equal(4, frm.dgvRows.Rows.Count)

        ' An edited query, with a date as the Condition dialog writes it.
        frm.txtSQL.Text = "SELECT Orders.Id FROM Orders WHERE Orders.[Ship Date] = #2024-01-05#"
        ' The Fill stub rewrites the #...# literal as a quoted string, so SQLite compares it with
        ' the stored text and matches ids 1 and 3, read back as Long.
        frm.cmdRun.PerformClick()
        Assert.Equal({1L, 3L}, frm.dgvRows.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value))

        ' A query that the database refuses shows its message; the window and its rows stay.
        Dim bWarned As Boolean
        frm.txtSQL.Text = "SELECT Orders.Nothing FROM Orders"
        WhenShown(Of Form)(Sub(msg)
                               bWarned = True
                               msg.Close()
                           End Sub, "Run")
        ' cmdRun catches the DbException and shows it in a box titled Run, and dgvRows stays bound
        ' to the previous result, hence the two rows.
        frm.cmdRun.PerformClick()
        Assert.True(bWarned)
        Assert.True(frm.Visible)
        Assert.Equal(2, frm.dgvRows.Rows.Count)
        frm.Close()
    End Sub

    <Fact>
    Public Sub EachDialogChangesTheQueryShownAndANewTableStartsAnew()
        Dim frm As frmMain = OpenMain()

        ' Every WhenShown is armed before its click, because ShowDialog blocks until the handler
        ' presses OK.
        frm.cboTables.SelectedItem = "Customers"
        WhenShown(Of dlgJoins)(Sub(dlg)
                                   dlg.cboJoins.SelectedIndex = 0
                                   dlg.OK_Button.PerformClick()
                               End Sub)
        frm.cmdJoins.PerformClick()
        WhenShown(Of dlgChooseField)(Sub(dlg)
                                         MarkAll(dlg.lbUnselected, "Customers.Name", "Orders.Amount")
                                         dlg.cmdAddOne.PerformClick()
                                         dlg.OK_Button.PerformClick()
                                     End Sub)
        frm.cmdFields.PerformClick()
        WhenShown(Of dlgCondition)(Sub(dlg)
                                       dlg.cboFields.SelectedItem = "Customers.City"
                                       dlg.txtConstant.Text = "Leeds"
                                       dlg.OK_Button.PerformClick()
                                   End Sub)
        frm.cmdCondition.PerformClick()
        WhenShown(Of dlgChooseOrder)(Sub(dlg)
                                         MarkAll(dlg.lbUnselected, "Orders.Amount")
                                         dlg.cmdAddOne.PerformClick()
                                         dlg.rbDescOrder.Checked = True
                                         dlg.OK_Button.PerformClick()
                                     End Sub)
        frm.cmdOrder.PerformClick()

        ' ShowSQL reran after each dialog's OK, so the text now holds the join, the fields, the
        ' quoted condition and the order together.
        Assert.Equal("SELECT Customers.Name, Orders.Amount FROM Customers INNER JOIN Orders ON Customers.Id = Orders.CustomerId" &
                     " WHERE Customers.City = 'Leeds' ORDER BY Orders.Amount DESC", frm.txtSQL.Text)
        frm.cmdRun.PerformClick()
        ' Column 1 is Orders.Amount, and DESC puts the largest first.
        Assert.Equal({210.0, 120.5, 35.0}, frm.dgvRows.Rows.Cast(Of DataGridViewRow).Select(Function(r) CDbl(r.Cells(1).Value)))

        WhenShown(Of dlgRecall)(Sub(dlg)
                                    dlg.cboSQL.SelectedIndex = 0
                                    dlg.OK_Button.PerformClick()
                                End Sub)
        frm.cmdRecall.PerformClick()
        ' Recall writes txtSQL directly and leaves the stored parts alone.
        Assert.Equal("SELECT * FROM Customers WHERE Customers.City = 'Leeds'", frm.txtSQL.Text)

        frm.cboTables.SelectedItem = "Orders"
        ' A new table discards the earlier join, fields, condition and order.
        Assert.Equal("SELECT * FROM Orders", frm.txtSQL.Text)
        frm.Close()
    End Sub

End Class
