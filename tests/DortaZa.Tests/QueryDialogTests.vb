''' <summary>
''' Each query dialog, opened on the sample database as frmMain opens it, driven through its
''' controls and buttons.
''' </summary>
Public Class QueryDialogTests

    ''' <summary>
    ''' Opens the field dialog on Customers joined with Orders, so the columns of both tables are
    ''' listed, each qualified by its table name, with sSelection as the starting selected list.
    ''' </summary>
    Private Shared Function OpenFields(ByVal sSelection As String) As dlgChooseField
        Dim dlg As New dlgChooseField
        dlg.Database = SampleDatabase.Connection
        dlg.TableName = "Customers"
        dlg.JoinedTable = "Orders"
        dlg.CurrentSelection = sSelection
        dlg.Show()
        Return dlg
    End Function

    <Fact>
    Public Sub FieldsListsBothTablesGivesTheChoiceAndRestoresIt()
        Dim dlg As dlgChooseField = OpenFields("*")

        ' A column name with a space comes bracketed, as Jet SQL needs it.
        Assert.Contains("Orders.[Ship Date]", ItemsOf(dlg.lbUnselected.Items))
        ' A selection of * shows as the one item *.
        Assert.Equal({"*"}, ItemsOf(dlg.lbSelected.Items))
        MarkAll(dlg.lbUnselected, "Customers.Name", "Orders.[Ship Date]")
        dlg.cmdAddOne.PerformClick()
        MarkAll(dlg.lbUnselected, "Customers.Id")
        dlg.cmdAddOne.PerformClick()
        dlg.OK_Button.PerformClick()
        ' Items added in two clicks keep their click order in the comma-joined result.
        Assert.Equal("Customers.Name, Orders.[Ship Date], Customers.Id", dlg.CurrentSelection)

        ' The choice comes back in its own order, not in the order of the columns.
        dlg = OpenFields(dlg.CurrentSelection)
        Assert.Equal({"Customers.Name", "Orders.[Ship Date]", "Customers.Id"}, ItemsOf(dlg.lbSelected.Items))
        ' A field already chosen is left out of the unselected list.
        Assert.DoesNotContain("Customers.Name", ItemsOf(dlg.lbUnselected.Items))
        dlg.Close()
    End Sub

    <Fact>
    Public Sub FieldsMovesAllAndBackAndDropsTheAsterisk()
        Dim dlg As dlgChooseField = OpenFields("*")
        Dim nColumns As Integer = dlg.lbUnselected.Items.Count

        ' Add all moves every column across and removes the starting *, so the selected count
        ' equals the column count read before.
        dlg.cmdAddAll.PerformClick()
        Assert.Equal(nColumns, dlg.lbSelected.Items.Count)
        Assert.DoesNotContain("*", ItemsOf(dlg.lbSelected.Items))
        Assert.Empty(dlg.lbUnselected.Items)

        MarkAll(dlg.lbSelected, "Customers.Id")
        dlg.cmdDelOne.PerformClick()
        ' Removing one field puts it back on the unselected side.
        Assert.Equal({"Customers.Id"}, ItemsOf(dlg.lbUnselected.Items))
        dlg.cmdDelAll.PerformClick()
        Assert.Empty(dlg.lbSelected.Items)
        dlg.Close()
    End Sub

    ''' <summary>
    ''' An empty JoinedTable means only Orders' columns are offered.
    ''' </summary>
    Private Shared Function OpenOrder(ByVal sSelection As String) As dlgChooseOrder
        Dim dlg As New dlgChooseOrder
        dlg.Database = SampleDatabase.Connection
        dlg.TableName = "Orders"
        dlg.JoinedTable = ""
        dlg.CurrentSelection = sSelection
        dlg.Show()
        Return dlg
    End Function

    <Fact>
    Public Sub OrderGivesColumnsWithTheDirectionAndRestoresThem()
        Dim dlg As dlgChooseOrder = OpenOrder("")

        ' With no saved order the direction starts ascending.
        Assert.True(dlg.rbAscOrder.Checked)
        MarkAll(dlg.lbUnselected, "Orders.Amount")
        dlg.cmdAddOne.PerformClick()
        MarkAll(dlg.lbUnselected, "Orders.[Ship Date]")
        dlg.cmdAddOne.PerformClick()
        dlg.rbDescOrder.Checked = True
        dlg.OK_Button.PerformClick()
        ' The one direction setting applies to every column, so DESC is written after each, though
        ' it was picked after the columns were added.
        Assert.Equal("Orders.Amount DESC, Orders.[Ship Date] DESC", dlg.CurrentSelection)

        ' The columns come back in their sort priority, not in the order of the table.
        dlg = OpenOrder(dlg.CurrentSelection)
        ' The direction is read back from the saved suffix.
        Assert.True(dlg.rbDescOrder.Checked)
        Assert.Equal({"Orders.Amount", "Orders.[Ship Date]"}, ItemsOf(dlg.lbSelected.Items))
        dlg.OK_Button.PerformClick()
        Assert.Equal("Orders.Amount DESC, Orders.[Ship Date] DESC", dlg.CurrentSelection)

        ' An explicit ASC restores ascending and is written back unchanged.
        dlg = OpenOrder("Orders.Id ASC")
        Assert.True(dlg.rbAscOrder.Checked)
        Assert.Equal({"Orders.Id"}, ItemsOf(dlg.lbSelected.Items))
        dlg.OK_Button.PerformClick()
        Assert.Equal("Orders.Id ASC", dlg.CurrentSelection)
    End Sub

    Private Shared Function OpenCondition(ByVal sCondition As String) As dlgCondition
        Dim dlg As New dlgCondition
        dlg.Database = SampleDatabase.Connection
        dlg.TableName = "Customers"
        dlg.JoinedTable = "Orders"
        dlg.CurrentCondition = sCondition
        dlg.Show()
        Return dlg
    End Function

    ''' <summary>
    ''' Picks the field and operator by their text in an empty dialog, types the constant and
    ''' presses OK, returning the condition the dialog composed.
    ''' </summary>
    Private Shared Function Condition(ByVal sField As String, ByVal sOperator As String, ByVal sConstant As String) As String
        Dim dlg As dlgCondition = OpenCondition("")
        dlg.cboFields.SelectedIndex = dlg.cboFields.Items.IndexOf(sField)
        dlg.cboOperators.SelectedIndex = dlg.cboOperators.Items.IndexOf(sOperator)
        dlg.txtConstant.Text = sConstant
        dlg.OK_Button.PerformClick()
        Return dlg.CurrentCondition
    End Function

    <Fact>
    Public Sub ConditionQuotesTextAndRestoresIt()
        Dim dlg As dlgCondition

        ' A text field's constant is wrapped in single quotes.
        Assert.Equal("Customers.City = 'Leeds'", Condition("Customers.City", "=", "Leeds"))

        ' Restoring splits the saved text into field, operator and constant; the constant keeps
        ' its quotes, so OK rebuilds the same text.
        dlg = OpenCondition("Customers.City LIKE 'Le%'")
        Assert.Equal("Customers.City", dlg.cboFields.Text)
        Assert.Equal("LIKE", dlg.cboOperators.Text)
        Assert.Equal("'Le%'", dlg.txtConstant.Text)
        dlg.OK_Button.PerformClick()
        Assert.Equal("Customers.City LIKE 'Le%'", dlg.CurrentCondition)

        ' OK with no field picked leaves the dialog open.
        dlg = OpenCondition("")
        dlg.OK_Button.PerformClick()
        Assert.True(dlg.Visible)
        ' DialogResult stays None, so a ShowDialog would not have returned.
        Assert.Equal(DialogResult.None, dlg.DialogResult)
        dlg.Close()
    End Sub

    <Fact>
    Public Sub ConditionWritesDatesAsJetLiteralsAndAnEmptyConstantAsZero()
        Dim dlg As dlgCondition

        ' A date field's typed constant is parsed and written as a Jet #...# literal, which the
        ' Fill stub later turns into a quoted string.
        Assert.Equal("Orders.[Ship Date] > #2024-01-05#", Condition("Orders.[Ship Date]", ">", "5 January 2024"))
        ' A number field with no constant compares against 0 instead of nothing.
        Assert.Equal("Orders.Amount >= 0", Condition("Orders.Amount", ">=", ""))

        ' A restored date keeps its form when OK is pressed again.
        dlg = OpenCondition("Orders.[Ship Date] <= #2024-01-05#")
        Assert.Equal("Orders.[Ship Date]", dlg.cboFields.Text)
        dlg.OK_Button.PerformClick()
        Assert.Equal("Orders.[Ship Date] <= #2024-01-05#", dlg.CurrentCondition)
    End Sub

    <Fact>
    Public Sub JoinsListsLinkedTablesAndGivesTheJoin()
        Dim dlg As New dlgJoins

        dlg.Database = SampleDatabase.Connection
        ' Orders holds the key to Customers and OrderLines holds the key to Orders.
        dlg.TableName = "Orders"
        dlg.JoinedTable = ""
        dlg.Show()
        ' Orders refers to Customers and is referred to by OrderLines, so both directions of a
        ' foreign key are offered; the sort checks membership only.
        Assert.Equal({"Customers", "OrderLines"}, ItemsOf(dlg.cboJoins.Items).OrderBy(Function(s) s))
        dlg.cboJoins.SelectedIndex = dlg.cboJoins.Items.IndexOf("Customers")
        dlg.OK_Button.PerformClick()

        Assert.Equal(DialogResult.OK, dlg.DialogResult)
        Assert.Equal("Customers", dlg.JoinedTable)
        ' The ON clause puts the key's own table first, then the Orders column that holds it.
        Assert.Equal("Customers.Id = Orders.CustomerId", dlg.CurrentJoin)
    End Sub

    <Fact>
    Public Sub RecallListsTheSitesQueriesAndGivesThePickedOne()
        Dim dlg As New dlgRecall

        dlg.DataConnect = SampleDatabase.Connection
        dlg.Database = 1
        dlg.Show()
        ' Site 1's saved queries are listed by their descriptions, not by their SQL.
        Assert.Equal({"Customers in Leeds", "Orders shipped on 5 January 2024"}, ItemsOf(dlg.cboSQL.Items))
        dlg.cboSQL.SelectedIndex = 1
        dlg.OK_Button.PerformClick()

        Assert.Equal("SELECT * FROM Orders WHERE Orders.[Ship Date] = #2024-01-05#", dlg.Query)
        ' Id belongs to the picked saved query, 2 for the second item in the sample.
        Assert.Equal(2, dlg.Id)
    End Sub

End Class
