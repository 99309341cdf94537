''' <summary>
''' Starts the program: the login, the choice of site, that site's database, then the main window.
''' </summary>
Module modMain

    Public Sub Main()
        Dim frmLogin As LoginForm1
        Dim dlgChoice As dlgSite
        Dim frmQuery As frmMain
        Dim nSite As Integer
        Dim dbSelteZo As System.Data.OleDb.OleDbConnection

        Application.EnableVisualStyles()

        ' ShowDialog returns only after a good login; Cancel ends the program inside LoginForm1.
        frmLogin = New LoginForm1
        frmLogin.ShowDialog()

        dlgChoice = New dlgSite
        dlgChoice.ShowDialog()
        nSite = Array.IndexOf(New Boolean() {dlgChoice.rbSite1.Checked, dlgChoice.rbSite2.Checked, _
                                             dlgChoice.rbSite3.Checked, dlgChoice.rbsite4.Checked}, True) + 1

        ' Each site's database is named by its connection string, Site1 to Site4, in App.config.
        dbSelteZo = New System.Data.OleDb.OleDbConnection(System.Configuration.ConfigurationManager.ConnectionStrings("Site" & nSite.ToString).ConnectionString)
        dbSelteZo.Open()
        Try
            frmQuery = New frmMain
            frmQuery.DataConnect = dbSelteZo
            frmQuery.Database = nSite
            Application.Run(frmQuery)
        Finally
            dbSelteZo.Close()
        End Try
    End Sub

End Module
