''' <summary>
''' Lets the user pick a table that shares a foreign key with a given table, and returns the join
''' condition between the two. Before the form loads, the caller sets Database and TableName, and
''' may set JoinedTable to preselect an entry. Load reads the connection's foreign-key schema and
''' fills cboJoins alongside a parallel array of condition strings. Choosing an item copies its
''' table name and condition into JoinedTable and CurrentJoin. The caller reads these after OK or
''' Cancel closes the form with the matching DialogResult.
''' </summary>
Public Class dlgJoins

    Private m_sTable As String
    Private m_dbSelteZo As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Holds one join condition per combo item, at the same index as that item's position in
    ''' cboJoins.
    ''' </summary>
    Private m_sJoins() As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private m_sJoin As String
    Public Property CurrentJoin() As String
        Get
            CurrentJoin = m_sJoin
        End Get
        Set(ByVal value As String)
            m_sJoin = String.Intern(value)
        End Set
    End Property

    Private m_sJoinedTable As String
    Public Property JoinedTable() As String
        Get
            JoinedTable = m_sJoinedTable
        End Get
        Set(ByVal value As String)
            m_sJoinedTable = String.Intern(value)
        End Set
    End Property

    Public WriteOnly Property Database() As System.Data.OleDb.OleDbConnection
        Set(ByVal value As System.Data.OleDb.OleDbConnection)
            m_dbSelteZo = value
        End Set
    End Property

    Public WriteOnly Property TableName() As String
        Set(ByVal value As String)
            m_sTable = String.Intern(value)
        End Set
    End Property

    Private Sub dlgJoins_Load(ByVal sender As Object, _
                              ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Restrictions(3) As String
        Dim dtSchema As System.Data.DataTable
        Dim sb As System.Text.StringBuilder

        'get all the joins
        ' In the OLE DB Foreign_Keys restrictions, index 2 is PK_TABLE_NAME; none is set, since
        ' the table may stand on either side, and the loop below keeps its keys.
        dtSchema = m_dbSelteZo.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Foreign_Keys, Restrictions)

        sb = New System.Text.StringBuilder
        Try
            With sb
                For Each dr As System.Data.DataRow In dtSchema.Rows
                    ' A key where the table is the primary side lists the foreign-key table. A
                    ' self-referencing key matches both tests and is listed twice.
                    If String.CompareOrdinal(dr("PK_TABLE_NAME").ToString, m_sTable) = 0 Then
                        cboJoins.Items.Add(dr("FK_TABLE_NAME").ToString)
                        ' Growing the array to the new item count keeps its upper bound equal to
                        ' the combo's last index, so each condition lands beside its item.
                        ReDim Preserve m_sJoins(0 To cboJoins.Items.Count - 1)
                        .Length = 0
                        .Append(dr("PK_TABLE_NAME").ToString)
                        .Append(".")
                        .Append(dr("PK_COLUMN_NAME").ToString)
                        .Append(" = ")
                        .Append(dr("FK_TABLE_NAME").ToString)
                        .Append(".")
                        .Append(dr("FK_COLUMN_NAME").ToString)
                        m_sJoins(UBound(m_sJoins)) = .ToString
                    End If
                    If String.CompareOrdinal(dr("FK_TABLE_NAME").ToString, m_sTable) = 0 Then
                        cboJoins.Items.Add(dr("PK_TABLE_NAME").ToString)
                        ReDim Preserve m_sJoins(0 To cboJoins.Items.Count - 1)
                        .Length = 0
                        ' The condition is always written primary side first, whichever side the
                        ' table is on; a key from Orders.CustomerId to Customers.Id gives
                        ' Customers.Id = Orders.CustomerId.
                        .Append(dr("PK_TABLE_NAME").ToString)
                        .Append(".")
                        .Append(dr("PK_COLUMN_NAME").ToString)
                        .Append(" = ")
                        .Append(dr("FK_TABLE_NAME").ToString)
                        .Append(".")
                        .Append(dr("FK_COLUMN_NAME").ToString)
                        m_sJoins(UBound(m_sJoins)) = .ToString
                    End If
                Next dr
            End With

            ' Selecting the item raises SelectedIndexChanged, which also fills CurrentJoin from
            ' the parallel array.
            If m_sJoinedTable.Length > 0 Then cboJoins.SelectedItem = m_sJoinedTable

        Finally
            Restrictions = Nothing
            sb.Length = 0
            sb.Capacity = 0
            sb = Nothing
        End Try

    End Sub

    Private Sub cboJoins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoins.SelectedIndexChanged
        m_sJoinedTable = cboJoins.Text
        ' SelectedIndex points at the right condition because Load filled the items and the array
        ' in step.
        m_sJoin = m_sJoins(cboJoins.SelectedIndex)
    End Sub
End Class
