''' <summary>
''' Lets the user build one SQL comparison of the form field, operator, constant over the columns of
''' one table and, optionally, a joined table. The caller assigns TableName, JoinedTable, Database
''' and CurrentCondition before showing the form. On load, the columns are read from the
''' connection's schema into cboFields, and their OLE DB types are kept at matching indexes in
''' m_nDataTypes. A non-empty CurrentCondition is split back into the three controls by
''' DecodeCondition. OK reassembles the text, quoting string constants and wrapping date constants
''' in #, stores it in m_sCondition and closes with DialogResult.OK, so the caller can read it back
''' through CurrentCondition.
''' </summary>
Public Class dlgCondition
    Inherits selteZoClasses.selteZoLook.gMForm
    Private m_sTable As String
    Private m_sJoinedTable As String
    Private m_dbSelteZo As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Condition text. While the form loads, DecodeCondition trims it down to the constant part
    ''' only, and OK replaces it with the rebuilt full condition.
    ''' </summary>
    Private m_sCondition As String
    ''' <summary>
    ''' One OleDbType code per entry in cboFields at the same index, so the selected field's type
    ''' decides how OK quotes the constant.
    ''' </summary>
    Private m_nDataTypes() As Integer

    ''' <summary>
    ''' Macro for click event for OK button
    ''' </summary>
    ''' <param name="sender">Object recieving click event</param>
    ''' <param name="e">Window event arguments</param>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim sSQLCondition As New System.Text.StringBuilder

        ' With no field picked there is no condition to build, so the dialog stays open.
        If cboFields.SelectedIndex < 0 Then Exit Sub
        Try
            With sSQLCondition
                .Append(cboFields.Text)
                .Append(" ")
                .Append(cboOperators.Text)
                .Append(" ")

                ' For text (WChar) fields the constant is wrapped in single quotes, each side
                ' added only if missing, so Smith and 'Smith' both give Orders.Name = 'Smith' and
                ' a constant left quoted by DecodeCondition is not quoted twice.
                If m_nDataTypes(cboFields.SelectedIndex) = OleDb.OleDbType.WChar AndAlso _
                   txtConstant.Text.Length > 0 AndAlso _
                   Not txtConstant.Text.Substring(0, 1) = "'" Then
                    .Append("'")
                End If

                ' Date constants are parsed by CDate and rewritten as yyyy-MM-dd in both the text
                ' box and the condition, then fenced with #. Text CDate cannot parse throws here,
                ' before m_sCondition is set or the form closes.
                If m_nDataTypes(cboFields.SelectedIndex) = OleDb.OleDbType.Date AndAlso txtConstant.Text.Length > 0 Then
                    txtConstant.Text = CDate(txtConstant.Text).ToString("yyyy-MM-dd")
                    If Not txtConstant.Text.Substring(0, 1) = "#" Then
                        .Append("#")
                    End If
                End If

                ' An empty constant becomes 0, and none of the quote or # checks fire for it, so
                ' even a text or date field gets a bare 0.
                If txtConstant.Text.Length > 0 Then
                    .Append(txtConstant.Text)
                Else
                    .Append("0")
                End If

                If m_nDataTypes(cboFields.SelectedIndex) = OleDb.OleDbType.Date AndAlso txtConstant.Text.Length > 0 AndAlso _
                Not txtConstant.Text.Substring(txtConstant.Text.Length - 1, 1) = "#" Then
                    .Append("#")
                End If

                If m_nDataTypes(cboFields.SelectedIndex) = OleDb.OleDbType.WChar AndAlso _
                   txtConstant.Text.Length > 0 AndAlso _
                   Not txtConstant.Text.Substring(txtConstant.Text.Length - 1, 1) = "'" Then
                    .Append("'")
                End If

                m_sCondition = .ToString
            End With
            ' Setting DialogResult lets a caller using ShowDialog tell OK from Cancel.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Finally
            sSQLCondition.Length = 0
            sSQLCondition.Capacity = 0
            sSQLCondition = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Macro for click event for Cancel button
    ''' </summary>
    ''' <param name="sender">Object recieving click event</param>
    ''' <param name="e">Window event arguments</param>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' m_sCondition is left unchanged, so CurrentCondition is only meaningful after an OK
        ' result.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets table name for Condition
    ''' </summary>
    ''' <value>String</value>
    ''' <remarks>None</remarks>
    Public WriteOnly Property TableName() As String
        Set(ByVal sTable As String)
            ' Read at load both as the schema table restriction and as the prefix of each
            ' main-table field name.
            m_sTable = String.Intern(sTable)
        End Set
    End Property

    ''' <summary>
    ''' Sets name of joined table for Condition
    ''' </summary>
    ''' <value>String</value>
    ''' <remarks>None</remarks>
    Public WriteOnly Property JoinedTable() As String
        Set(ByVal sTable As String)
            m_sJoinedTable = String.Intern(sTable)
        End Set
    End Property

    ''' <summary>
    ''' Sets open database connection
    ''' </summary>
    ''' <value>OleDbConnection</value>
    ''' <remarks>None</remarks>
    Public WriteOnly Property Database() As OleDb.OleDbConnection
        Set(ByVal dbSelteZo As OleDb.OleDbConnection)
            m_dbSelteZo = dbSelteZo
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets value for current condition
    ''' </summary>
    ''' <value>String</value>
    ''' <remarks>Setting allowed to reload condition from another source</remarks>
    Public Property CurrentCondition() As String
        Get
            Return m_sCondition
        End Get
        Set(ByVal sCondition As String)
            ' Text set here is parsed back into the controls on load, so it should follow the
            ' Table.Field operator constant layout that OK produces, with spaces between the three
            ' parts.
            m_sCondition = String.Intern(sCondition)
        End Set
    End Property

    ''' <summary>
    ''' Macro for load event
    ''' </summary>
    ''' <param name="sender">Object invoking load event</param>
    ''' <param name="e">Form event arguments</param>
    Private Sub dlgCondition_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim sbField As New System.Text.StringBuilder
        Dim lNumFields As Integer
        ' OleDb column-schema restrictions run catalog, schema, table, column; only the table slot
        ' is filled, and it is reused for the joined table.
        Dim oRestrictions() As String = {Nothing, Nothing, m_sTable, Nothing}

        Try
            cboFields.Items.Clear()
            dt = m_dbSelteZo.GetSchema(OleDb.OleDbMetaDataCollectionNames.Columns, oRestrictions)
            lNumFields = 0
            ' An upper bound of Count yields Count+1 slots, one more than the columns read.
            ReDim m_nDataTypes(dt.Rows.Count)
            For Each dr In dt.Rows
                sbField.Length = 0
                sbField.Append(m_sTable)
                sbField.Append(".")
                ' Names with a space after their first character are bracketed, so Ship Date
                ' becomes Orders.[Ship Date], the form DecodeCondition looks for.
                If dr("COLUMN_NAME").ToString.IndexOf(" ") > 0 Then
                    sbField.Append("[")
                End If
                sbField.Append(dr("COLUMN_NAME").ToString)
                If dr("COLUMN_NAME").ToString.IndexOf(" ") > 0 Then
                    sbField.Append("]")
                End If
                cboFields.Items.Add(sbField.ToString)
                m_nDataTypes(lNumFields) = CInt(dr("DATA_TYPE"))
                lNumFields += 1
            Next

            ' Joined-table columns are appended after the main table's, and lNumFields keeps
            ' counting so type indexes stay aligned with cboFields. JoinedTable must be set, to an
            ' empty string for no join, because its Length is read here.
            If m_sJoinedTable.Length > 0 Then
                oRestrictions(2) = m_sJoinedTable
                dt = m_dbSelteZo.GetSchema(OleDb.OleDbMetaDataCollectionNames.Columns, oRestrictions)
                ' Preserve keeps the main table's types while the upper bound grows by the joined
                ' table's row count.
                ReDim Preserve m_nDataTypes(UBound(m_nDataTypes) + dt.Rows.Count)

                For Each dr In dt.Rows
                    sbField.Length = 0
                    sbField.Append(m_sJoinedTable)
                    sbField.Append(".")
                    If dr("COLUMN_NAME").ToString.IndexOf(" ") > 0 Then
                        sbField.Append("[")
                    End If
                    sbField.Append(dr("COLUMN_NAME").ToString)
                    If dr("COLUMN_NAME").ToString.IndexOf(" ") > 0 Then
                        sbField.Append("]")
                    End If
                    cboFields.Items.Add(sbField.ToString)
                    m_nDataTypes(lNumFields) = CInt(dr("DATA_TYPE"))
                    lNumFields += 1
                Next
            End If

            ' CurrentCondition must have been set, to an empty string for a new condition, because
            ' its Length is read here.
            If m_sCondition.Length > 0 Then
                Call DecodeCondition()
            Else
                cboOperators.SelectedIndex = 0
            End If
        Finally
            sbField.Length = 0
            sbField.Capacity = 0
            sbField = Nothing
            oRestrictions = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Uses condition to set dialog box selection
    ''' </summary>
    ''' <remarks>Called when condition has been loaded from source other than dialog box</remarks>
    Private Sub DecodeCondition()
        Dim lIndex As Integer
        Dim sField As String
        Dim lNumFields As Integer
        Dim lEnd As Integer

        lNumFields = cboFields.Items.Count - 1
        ' A bracketed name such as Orders.[Ship Date] holds a space, so it ends after its "]".
        lEnd = m_sCondition.IndexOf(" ")
        ' For Orders.[Ship Date] = x the first space is at 12, .[ at 6 and ] at 17, so lEnd
        ' becomes 18 and sField is Orders.[Ship Date]. For Orders.Qty > 5 the cut is at the space
        ' at 10.
        If m_sCondition.IndexOf(".[") >= 0 AndAlso m_sCondition.IndexOf(".[") < lEnd Then lEnd = m_sCondition.IndexOf("]") + 1
        sField = m_sCondition.Substring(0, lEnd).Trim
        Try
            m_sCondition = m_sCondition.Substring(lEnd + 1).Trim
            For lIndex = 0 To lNumFields
                ' Field matching ignores case; if nothing matches, cboFields keeps its current
                ' selection.
                If String.CompareOrdinal(sField.ToLower, cboFields.Items(lIndex).ToString.ToLower) = 0 Then
                    cboFields.SelectedIndex = lIndex
                    Exit For
                End If
            Next

            ' The operator runs up to the next space and is matched case-sensitively, so it must
            ' equal a cboOperators item exactly.
            sField = m_sCondition.Substring(0, m_sCondition.IndexOf(" ")).Trim
            m_sCondition = m_sCondition.Substring(m_sCondition.IndexOf(" ") + 1).Trim
            lNumFields = cboOperators.Items.Count - 1
            For lIndex = 0 To lNumFields
                If String.CompareOrdinal(sField, cboOperators.Items(lIndex).ToString) = 0 Then
                    cboOperators.SelectedIndex = lIndex
                    Exit For
                End If
            Next

            ' The remainder, quotes or # included, becomes the constant, and OK's checks avoid
            ' adding them a second time.
            txtConstant.Text = m_sCondition
        Finally
            sField = Nothing
        End Try
    End Sub

End Class
