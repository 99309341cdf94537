''' <summary>
''' Lets the user pick the sort columns of a table, and optionally of a joined table, by moving
''' column names between two list boxes and choosing one direction for all of them. The caller sets
''' Database, TableName, JoinedTable and CurrentSelection before showing the dialog. On load, column
''' names come from the OLE DB schema into lbUnselected, and the current selection is parsed back
''' into lbSelected and the radio buttons. Every add and remove button moves items through MoveList.
''' On OK the chosen columns are joined into CurrentSelection, each followed by ASC or DESC, and the
''' dialog closes with an OK result.
''' </summary>
Public Class dlgChooseOrder
    Inherits selteZoClasses.selteZoLook.gMForm

    Private m_sTable As String
    Private m_dbSelteZo As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Holds the incoming selection, which DecodeSelection consumes piece by piece while loading,
    ''' and is rebuilt by OK_Button_Click; the value "*" is shown as one selected item instead of
    ''' being parsed.
    ''' </summary>
    Private m_sSelection As String
    Private m_sJoinedTable As String
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sbString As New System.Text.StringBuilder
        Dim I As Integer
        Try
            ' With columns T.A and T.B selected and Descending checked, this yields "T.A DESC, T.B
            ' DESC"; with no selected column the selection becomes an empty string.
            For I = 0 To lbSelected.Items.Count - 1
                If I > 0 Then
                    sbString.Append(", ")
                End If
                sbString.Append(lbSelected.Items(I).ToString)
                ' The direction word follows each column, since SQL applies it to one column
                ' only; DecodeSelection reads it from the last one.
                If rbAscOrder.Checked Then
                    sbString.Append(" ASC")
                Else
                    sbString.Append(" DESC")
                End If
            Next
            m_sSelection = sbString.ToString
            sbString.Length = 0
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Finally
            sbString.Length = 0
            sbString.Capacity = 0
            sbString = Nothing
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Public WriteOnly Property JoinedTable() As String
        Set(ByVal value As String)
            ' An empty string means no joined table; Load reads its Length, so it must be set
            ' before the form loads.
            m_sJoinedTable = String.Intern(value)
        End Set
    End Property
    Public WriteOnly Property TableName() As String
        Set(ByVal value As String)
            m_sTable = String.Intern(value)
        End Set
    End Property
    Public WriteOnly Property Database() As Data.OleDb.OleDbConnection
        Set(ByVal value As Data.OleDb.OleDbConnection)
            m_dbSelteZo = value
        End Set
    End Property
    Public Property CurrentSelection() As String
        Get
            Return m_sSelection
        End Get
        Set(ByVal value As String)
            m_sSelection = String.Intern(value)
        End Set
    End Property
    Private Sub dlgChooseOrder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dtColumns As New Data.DataTable
        Dim rwColumn As Data.DataRow
        Dim sbString As New System.Text.StringBuilder
        ' The four restriction slots follow the OLE DB Columns schema order (catalog, schema,
        ' table, column); only the table slot is filled, so every column of that table is
        ' returned.
        Dim sRestrictions(3) As String

        lbUnselected.Items.Clear()

        sRestrictions(2) = m_sTable

        Try
            dtColumns = m_dbSelteZo.GetSchema("Columns", sRestrictions)
            For Each rwColumn In dtColumns.Rows
                sbString.Length = 0
                sbString.Append(m_sTable)
                sbString.Append(".")
                ' Index 3 of each schema row is the column name. A name with a space after its
                ' first character is wrapped in brackets, so column Ship Date of Orders becomes
                ' "Orders.[Ship Date]".
                If rwColumn(3).ToString.IndexOf(" ") > 0 Then
                    sbString.Append("[")
                End If
                sbString.Append(rwColumn(3).ToString)
                If rwColumn(3).ToString.IndexOf(" ") > 0 Then
                    sbString.Append("]")
                End If
                lbUnselected.Items.Add(sbString.ToString)
            Next
            ' Joined-table columns are appended after the main table's, reusing the same
            ' restriction array with only the table slot changed.
            If m_sJoinedTable.Length > 0 Then
                sRestrictions(2) = m_sJoinedTable
                dtColumns = m_dbSelteZo.GetSchema("Columns", sRestrictions)
                For Each rwColumn In dtColumns.Rows
                    sbString.Length = 0
                    sbString.Append(m_sJoinedTable)
                    sbString.Append(".")
                    If rwColumn(3).ToString.IndexOf(" ") > 0 Then
                        sbString.Append("[")
                    End If
                    sbString.Append(rwColumn(3).ToString)
                    If rwColumn(3).ToString.IndexOf(" ") > 0 Then
                        sbString.Append("]")
                    End If
                    lbUnselected.Items.Add(sbString.ToString)
                Next
            End If
            ' Parsing runs only after both tables' columns are listed, since DecodeSelection
            ' matches saved names against lbUnselected; any value other than "*", including an
            ' empty one, goes through it.
            If String.CompareOrdinal(m_sSelection, "*") = 0 Then
                lbSelected.Items.Add(m_sSelection)
            Else
                DecodeSelection()
            End If
        Finally
            sRestrictions = Nothing
        End Try
    End Sub
    Private Sub DecodeSelection()
        Dim sItem As String
        Dim I As Integer
        Try
            If m_sSelection.Length > 0 Then
                ' The direction is the word after the last space, and any word other than ASC
                ' counts as descending. For "Orders.ID DESC, Orders.[Ship Date] DESC" this gives
                ' "DESC", and the rest, without the word after each column, is
                ' "Orders.ID, Orders.[Ship Date]".
                sItem = m_sSelection.Substring(m_sSelection.LastIndexOf(" ") + 1)
                If String.CompareOrdinal(sItem.ToUpper, "ASC") = 0 Then
                    rbAscOrder.Checked = True
                    rbDescOrder.Checked = False
                Else
                    rbAscOrder.Checked = False
                    rbDescOrder.Checked = True
                End If
                m_sSelection = m_sSelection.Substring(0, m_sSelection.LastIndexOf(" ")).Replace(" " & sItem & ",", ",")
            Else
                ' With no saved selection, ascending is the default and no column is restored.
                rbAscOrder.Checked = True
                rbDescOrder.Checked = False
            End If
            ' Each comma-delimited name is matched exactly, by ordinal and case-sensitive
            ' comparison, against lbUnselected; a name with no match is skipped without notice.
            Do While m_sSelection.IndexOf(",") >= 0
                sItem = m_sSelection.Substring(0, m_sSelection.IndexOf(",")).Trim
                For I = 0 To lbUnselected.Items.Count - 1
                    If String.CompareOrdinal(sItem, lbUnselected.Items(I).ToString) = 0 Then
                        lbUnselected.SetSelected(I, True)
                        MoveList(lbUnselected, lbSelected)
                        Exit For
                    End If
                Next
                m_sSelection = m_sSelection.Substring(m_sSelection.IndexOf(",") + 1).Trim
            Loop
            ' After the loop the remaining text is the last name, which is only marked here; if it
            ' has no match, nothing is marked and the following MoveList moves nothing.
            For I = 0 To lbUnselected.Items.Count - 1
                If String.CompareOrdinal(m_sSelection, lbUnselected.Items(I).ToString) = 0 Then
                    lbUnselected.SetSelected(I, True)
                    Exit For
                End If
            Next
            ' Each restored column is moved as it is found, so the columns keep their saved order.
            MoveList(lbUnselected, lbSelected)
        Finally
            sItem = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' The marked items are taken in list order before any is removed, since not every ListBox
    ''' shifts the remaining selection on RemoveAt (mono's does not), so items keep their
    ''' relative order and are added at the end of the receiver.
    ''' </summary>
    Private Sub MoveList(ByVal vlbSender As ListBox, ByVal vlbReceiver As ListBox)
        ' When nothing is selected the array has length zero and the loop adds and removes
        ' nothing.
        Dim oItems(vlbSender.SelectedItems.Count - 1) As Object

        vlbSender.SelectedItems.CopyTo(oItems, 0)
        ' Clearing before the removals leaves the sender with nothing marked after the move.
        vlbSender.ClearSelected()
        For Each oItem As Object In oItems
            vlbReceiver.Items.Add(oItem)
            vlbSender.Items.Remove(oItem)
        Next
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        Dim I As Integer
        ' A "*" placeholder from Load is dropped before real columns are added, so it does not end
        ' up beside them.
        If lbSelected.Items.Count > 0 AndAlso String.CompareOrdinal(lbSelected.Items(0).ToString, "*") = 0 Then
            lbSelected.Items.RemoveAt(0)
        End If
        For I = 0 To lbUnselected.Items.Count - 1
            lbUnselected.SetSelected(I, True)
        Next
        MoveList(lbUnselected, lbSelected)
    End Sub

    Private Sub cmdAddOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddOne.Click
        ' Moves only the items currently marked in lbUnselected, appending them to lbSelected.
        MoveList(lbUnselected, lbSelected)
    End Sub

    Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
        Dim I As Integer
        ' Every item, including a "*" placeholder, is marked and goes back to the end of
        ' lbUnselected.
        For I = 0 To lbSelected.Items.Count - 1
            lbSelected.SetSelected(I, True)
        Next
        MoveList(lbSelected, lbUnselected)
    End Sub

    Private Sub cmdDelOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelOne.Click
        ' Moves only the items marked in lbSelected back to the end of lbUnselected.
        MoveList(lbSelected, lbUnselected)
    End Sub
End Class
