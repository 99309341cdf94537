''' <summary>
''' Shows the saved SQL statements for one application database and returns the one the user picks.
''' Before the form loads, the caller sets DataConnect and Database. Load reads the matching
''' tblSavedSQL rows, listing each title in cboSQL and keeping its SQL text and Id in parallel
''' arrays. Picking a title copies the matching entries into Query and Id, which stay Nothing and 0
''' until a pick is made.
''' </summary>
Public Class dlgRecall

    Private m_nId As Integer
    Private m_nDatabase As Integer
    Private m_nIds() As Integer
    Private dbSeltezo As System.Data.OleDb.OleDbConnection
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public WriteOnly Property DataConnect() As System.Data.OleDb.OleDbConnection
        Set(ByVal value As System.Data.OleDb.OleDbConnection)
            dbSeltezo = value
        End Set
    End Property

    Public WriteOnly Property Database() As Integer
        Set(ByVal value As Integer)
            m_nDatabase = value
        End Set
    End Property

    Public ReadOnly Property Query() As String
        Get
            Query = m_sQuery
        End Get
    End Property

    Public ReadOnly Property Id() As Integer
        Get
            Id = m_nId
        End Get
    End Property

    Private m_sQuery As String
    Private m_sQueries() As String

    Private Sub dlgRecall_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sb As New System.Text.StringBuilder
        Dim dbCommand As New System.Data.OleDb.OleDbCommand
        Dim dbAdapter As New System.Data.OleDb.OleDbDataAdapter
        Dim dsDataset As New System.Data.DataSet
        Dim nIndex As Integer

        Try
            With sb
                ' The number is appended as text, so Database = 3 gives SELECT * FROM tblSavedSQL
                ' WHERE App_Db = 3 ;.
                .Append("SELECT * FROM tblSavedSQL WHERE App_Db = ")
                .Append(m_nDatabase.ToString)
                .Append(" ;")
            End With

            dbCommand.Connection = dbSeltezo
            dbCommand.CommandText = sb.ToString

            dbAdapter.SelectCommand = dbCommand
            dbAdapter.Fill(dsDataset, "dataset")
            ' ReDim takes an upper bound, so with 4 rows each array gets 5 slots and the last one
            ' is never filled.
            ReDim m_sQueries(dsDataset.Tables("dataset").Rows.Count)
            ReDim m_nIds(dsDataset.Tables("dataset").Rows.Count)

            nIndex = 0
            ' Items are added in the same order the arrays are filled, so the Nth title added
            ' matches slot N of both arrays.
            For Each rowDB As System.Data.DataRow In dsDataset.Tables("dataset").Rows
                m_sQueries(nIndex) = rowDB("SQLString").ToString
                m_nIds(nIndex) = CInt(rowDB("Id"))
                cboSQL.Items.Add(rowDB("SQLTitle").ToString)
                nIndex += 1
            Next rowDB
            ' Set only after every row is loaded; if the query throws, the flag stays False and
            ' selections are ignored.
            m_bInitialised = True

        Finally
            sb.Length = 0
            sb.Capacity = 0
            sb = Nothing
            dsDataset.Dispose()
            dsDataset = Nothing
            dbAdapter.Dispose()
            dbAdapter = Nothing
            dbCommand.Dispose()
            dbCommand = Nothing
        End Try

    End Sub

    Private Sub cboSQL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSQL.SelectedIndexChanged
        ' The flag and the index test stop this from reading the arrays before Load fills them, or
        ' when the selection is cleared to -1.
        If m_bInitialised AndAlso cboSQL.SelectedIndex >= 0 Then
            m_sQuery = m_sQueries(cboSQL.SelectedIndex)
            m_nId = m_nIds(cboSQL.SelectedIndex)
        End If
    End Sub

    Private m_bInitialised As Boolean = False
End Class
