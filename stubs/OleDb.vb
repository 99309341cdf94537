' Stand-in for the Jet OLE DB provider and the SelteZo database it serves, which can't be had
' here: under mono, System.Data.OleDb throws "OleDb is not implemented". Compiled into DortaZa
' where OLE DB is not to be had, these classes take the place of System.Data's and hand the work
' on to a SQLite file (Mono.Data.Sqlite) named by the connection string ("Data Source=...").
' They answer as Jet's provider does where the dialogs depend on it, and hold only the members
' that the program calls.
Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits System.ComponentModel.Component

        Friend ReadOnly m_dbSqlite As Mono.Data.Sqlite.SqliteConnection

        Public Sub New(ByVal sConnection As String)
            m_dbSqlite = New Mono.Data.Sqlite.SqliteConnection(sConnection)
        End Sub

        Public Sub Open()
            m_dbSqlite.Open()
        End Sub

        Public Sub Close()
            m_dbSqlite.Close()
        End Sub

        ''' <summary>
        ''' The Columns collection carries DATA_TYPE as OLE DB type codes, as Jet's does, in place
        ''' of SQLite's type names; the column name stays at index 3.
        ''' </summary>
        Public Function GetSchema(ByVal sCollection As String, ByVal sRestrictions() As String) As DataTable
            Dim dt As DataTable = m_dbSqlite.GetSchema(sCollection, sRestrictions)
            Dim nOrdinal As Integer

            If String.Compare(sCollection, OleDbMetaDataCollectionNames.Columns, True) = 0 Then
                nOrdinal = dt.Columns("DATA_TYPE").Ordinal
                dt.Columns("DATA_TYPE").ColumnName = "TYPE_NAME"
                dt.Columns.Add("DATA_TYPE", GetType(Integer)).SetOrdinal(nOrdinal)
                For Each dr As DataRow In dt.Rows
                    dr("DATA_TYPE") = OleDbTypeCode(dr("TYPE_NAME").ToString.ToLower)
                Next
            End If
            Return dt
        End Function

        Private Shared Function OleDbTypeCode(ByVal sTypeName As String) As Integer
            If sTypeName.Contains("char") OrElse sTypeName.Contains("text") OrElse sTypeName.Contains("clob") Then
                Return OleDbType.WChar
            ElseIf sTypeName.Contains("date") OrElse sTypeName.Contains("time") Then
                Return OleDbType.Date
            ElseIf sTypeName.Contains("int") Then
                Return OleDbType.Integer
            End If
            Return OleDbType.Double
        End Function

        ''' <summary>
        ''' Foreign_Keys rows as OLE DB gives them, all of them: the one caller sets no restriction.
        ''' </summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            Dim dtKeys As New DataTable("Foreign_Keys")

            For Each sName As String In {"PK_TABLE_NAME", "PK_COLUMN_NAME", "FK_TABLE_NAME", "FK_COLUMN_NAME"}
                dtKeys.Columns.Add(sName, GetType(String))
            Next
            For Each dr As DataRow In m_dbSqlite.GetSchema("ForeignKeys").Rows
                dtKeys.Rows.Add(dr("FKEY_TO_TABLE"), dr("FKEY_TO_COLUMN"), dr("TABLE_NAME"), dr("FKEY_FROM_COLUMN"))
            Next
            Return dtKeys
        End Function
    End Class

    Public NotInheritable Class OleDbCommand
        Inherits System.ComponentModel.Component

        Public Property Connection As OleDbConnection
        Public Property CommandText As String
    End Class

    Public NotInheritable Class OleDbDataAdapter
        Inherits System.ComponentModel.Component

        Public Property SelectCommand As OleDbCommand

        ''' <summary>Jet's #date# literals reach SQLite as string literals.</summary>
        Public Function Fill(ByVal dsDataset As DataSet, ByVal sTable As String) As Integer
            Dim sSQL As String = Text.RegularExpressions.Regex.Replace(SelectCommand.CommandText, "#([^#']+)#", "'$1'")

            Using dbCommand As New Mono.Data.Sqlite.SqliteCommand(sSQL, SelectCommand.Connection.m_dbSqlite)
                Using dbAdapter As New Mono.Data.Sqlite.SqliteDataAdapter(dbCommand)
                    Return dbAdapter.Fill(dsDataset, sTable)
                End Using
            End Using
        End Function
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Foreign_Keys As New Guid("c8b522c4-5cf3-11ce-ade5-00aa0044773d")
    End Class

    Public NotInheritable Class OleDbMetaDataCollectionNames
        Public Const Columns As String = "Columns"
    End Class

End Namespace
