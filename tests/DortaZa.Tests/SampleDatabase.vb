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

    ''' <summary>Marks the named items of a list box, as a user's clicks do.</summary>
    Friend Sub MarkAll(ByVal lb As ListBox, ByVal ParamArray sItems() As String)
        For Each sItem As String In sItems
            lb.SetSelected(lb.Items.IndexOf(sItem), True)
        Next
    End Sub

    ''' <summary>
    ''' Answers the next T that opens (with the caption sText, where given), from inside its
    ''' ShowDialog or MsgBox.
    ''' </summary>
    Friend Sub WhenShown(Of T As Form)(ByVal answer As Action(Of T), Optional ByVal sText As String = Nothing)
        Dim tmrWait As New Timer With {.Interval = 20}

        AddHandler tmrWait.Tick,
            Sub()
                For Each frm As Form In Application.OpenForms
                    If TypeOf frm Is T AndAlso frm.Visible AndAlso (sText Is Nothing OrElse frm.Text = sText) Then
                        tmrWait.Stop()
                        answer(DirectCast(frm, T))
                        Exit For
                    End If
                Next
            End Sub
        tmrWait.Start()
    End Sub

End Module
