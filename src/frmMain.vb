''' <summary>
''' The main window: the tables of the site's database, the dialogs that build a query on the
''' chosen table, the query text and its rows. Set DataConnect and Database before showing it.
''' </summary>
Public Class frmMain

    Private m_dbSelteZo As System.Data.OleDb.OleDbConnection
    Private m_nDatabase As Integer
    Private m_sTable As String = ""
    Private m_sJoinedTable As String = ""
    Private m_sJoin As String = ""
    Private m_sFields As String = "*"
    Private m_sCondition As String = ""
    Private m_sOrder As String = ""

    Public WriteOnly Property DataConnect() As System.Data.OleDb.OleDbConnection
        Set(ByVal value As System.Data.OleDb.OleDbConnection)
            m_dbSelteZo = value
        End Set
    End Property

    ''' <summary>The site number, which is also the saved-query database number.</summary>
    Public WriteOnly Property Database() As Integer
        Set(ByVal value As Integer)
            m_nDatabase = value
        End Set
    End Property

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Restriction slot 3 of the "Tables" schema is the table type.
        Dim oRestrictions() As String = {Nothing, Nothing, Nothing, "TABLE"}

        For Each dr As DataRow In m_dbSelteZo.GetSchema("Tables", oRestrictions).Rows
            cboTables.Items.Add(dr("TABLE_NAME").ToString)
        Next
        If cboTables.Items.Count > 0 Then cboTables.SelectedIndex = 0
    End Sub

    ' Picking a table starts a new query on it: all fields, no join, no condition, no order.
    Private Sub cboTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTables.SelectedIndexChanged
        m_sTable = cboTables.SelectedItem.ToString
        m_sJoinedTable = ""
        m_sJoin = ""
        m_sFields = "*"
        m_sCondition = ""
        m_sOrder = ""
        ShowSQL()
    End Sub

    Private Sub cmdJoins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJoins.Click
        Using dlg As New dlgJoins
            dlg.Database = m_dbSelteZo
            dlg.TableName = m_sTable
            dlg.JoinedTable = m_sJoinedTable
            dlg.CurrentJoin = m_sJoin
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                m_sJoinedTable = dlg.JoinedTable
                m_sJoin = dlg.CurrentJoin
                ShowSQL()
            End If
        End Using
    End Sub

    Private Sub cmdFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFields.Click
        Using dlg As New dlgChooseField
            dlg.Database = m_dbSelteZo
            dlg.TableName = m_sTable
            dlg.JoinedTable = m_sJoinedTable
            dlg.CurrentSelection = m_sFields
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                m_sFields = dlg.CurrentSelection
                ShowSQL()
            End If
        End Using
    End Sub

    Private Sub cmdCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCondition.Click
        Using dlg As New dlgCondition
            dlg.Database = m_dbSelteZo
            dlg.TableName = m_sTable
            dlg.JoinedTable = m_sJoinedTable
            dlg.CurrentCondition = m_sCondition
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                m_sCondition = dlg.CurrentCondition
                ShowSQL()
            End If
        End Using
    End Sub

    Private Sub cmdOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOrder.Click
        Using dlg As New dlgChooseOrder
            dlg.Database = m_dbSelteZo
            dlg.TableName = m_sTable
            dlg.JoinedTable = m_sJoinedTable
            dlg.CurrentSelection = m_sOrder
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                m_sOrder = dlg.CurrentSelection
                ShowSQL()
            End If
        End Using
    End Sub

    Private Sub cmdRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecall.Click
        Using dlg As New dlgRecall
            dlg.DataConnect = m_dbSelteZo
            dlg.Database = m_nDatabase
            If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                txtSQL.Text = dlg.Query
            End If
        End Using
    End Sub

    ' Runs the query as txtSQL shows it, whether composed, recalled or edited.
    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        Dim dbCommand As New System.Data.OleDb.OleDbCommand
        Dim dbAdapter As New System.Data.OleDb.OleDbDataAdapter
        Dim dsDataset As New System.Data.DataSet

        Try
            dbCommand.Connection = m_dbSelteZo
            dbCommand.CommandText = txtSQL.Text
            dbAdapter.SelectCommand = dbCommand
            dbAdapter.Fill(dsDataset, "dataset")
            dgvRows.DataSource = dsDataset.Tables("dataset")
        Catch ex As System.Data.Common.DbException
            ' A query that the database refuses leaves the window as it was, with the message.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Run")
        Finally
            dbAdapter.Dispose()
            dbCommand.Dispose()
        End Try
    End Sub

    ' SELECT fields FROM table [INNER JOIN joined ON join] [WHERE condition] [ORDER BY order]
    Private Sub ShowSQL()
        Dim sbSQL As New System.Text.StringBuilder

        With sbSQL
            .Append("SELECT ").Append(m_sFields).Append(" FROM ").Append(m_sTable)
            If m_sJoinedTable.Length > 0 Then
                .Append(" INNER JOIN ").Append(m_sJoinedTable).Append(" ON ").Append(m_sJoin)
            End If
            If m_sCondition.Length > 0 Then
                .Append(" WHERE ").Append(m_sCondition)
            End If
            If m_sOrder.Length > 0 Then
                .Append(" ORDER BY ").Append(m_sOrder)
            End If
        End With
        txtSQL.Text = sbSQL.ToString
    End Sub

End Class
