' The forms share one window thread, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The sample database, made from src/tblSavedSQL.sql and stubs/SelteZo.sql, opened through the
''' program's own connection class (its System.Data.OleDb.OleDbConnection, reached as Object since
''' this project sees System.Data's as well).
''' </summary>
Friend Module SampleDatabase

    Friend ReadOnly Connection As Object = OpenSample()

    Private Function OpenSample() As Object
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".db")
        Dim oConnection As Object

        Using db As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & sFile)
            db.Open()
            Using dbCommand As New Mono.Data.Sqlite.SqliteCommand(IO.File.ReadAllText("tblSavedSQL.sql") & IO.File.ReadAllText("SelteZo.sql"), db)
                dbCommand.ExecuteNonQuery()
            End Using
        End Using
        oConnection = Activator.CreateInstance(GetType(frmMain).Assembly.GetType("System.Data.OleDb.OleDbConnection"), "Data Source=" & sFile)
        oConnection.Open()
        Return oConnection
    End Function

    ''' <summary>The items of a list or combo box, as text.</summary>
    Friend Function ItemsOf(ByVal items As IEnumerable) As String()
        Return items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

End Module
