Imports System.Text
Imports System.Data.OleDb

Public Class dlgChooseField
   Private m_sTable As String
   Private m_dbSelteZo As OleDbConnection
   Private m_sSelection As String
   Private m_sJoinedTable As String

   Public WriteOnly Property JoinedTable() As String
      Set(ByVal value As String)
         ' String.Intern throws on Nothing, so callers pass an empty string rather than Nothing.
         m_sJoinedTable = String.Intern(value)
      End Set
   End Property

   Public WriteOnly Property TableName() As String
      Set(ByVal value As String)
         m_sTable = String.Intern(value)
      End Set
   End Property

   Public WriteOnly Property Database() As OleDbConnection
      Set(ByVal value As OleDbConnection)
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


   ' On click of OK - exit cleanly, ensure all required values are set
   ' Rebuild the select fields string
   '
   Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      Dim hold As StringBuilder
      Dim i As Integer

      hold = New StringBuilder

      Try
         ' Joining with ", " gives "T.a, T.b", the form DecodeSelection splits back apart.
         For i = 0 To lbSelected.Items.Count - 1
            If i > 0 Then
               hold.Append(", ")
            End If
            hold.Append(lbSelected.Items.Item(i).ToString)
         Next

         m_sSelection = hold.ToString

         hold.Length = 0

         Me.DialogResult = System.Windows.Forms.DialogResult.OK
         Me.Close()

      Finally
         hold.Length = 0
         hold.Capacity = 0

         hold = Nothing
      End Try
   End Sub


   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub


   ' Get a list of the fields available in the nominated table
   ' Set the fields available for selection into the listbox
   ' if there is a current selection - display it as selected pre-move by
   ' calling DecodeSelection
   '
   Private Sub dlgChooseField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Dim dbSchema As New DataTable
      Dim row As DataRow
      Dim restrict(3) As String
      Dim line As StringBuilder


      line = New StringBuilder()

      lbUnselected.Items.Clear()

      ' Restrictions for the OleDb "Columns" schema are catalog, schema, table and column; only
      ' the table name is filtered here.
      restrict(0) = Nothing : restrict(1) = Nothing : restrict(2) = m_sTable : restrict(3) = Nothing

      Try
         dbSchema = m_dbSelteZo.GetSchema("Columns", restrict)

         For Each row In dbSchema.Rows
            line.Length = 0
            line.Append(m_sTable)
            line.Append(".")
            ' Column 3 of the "Columns" schema rows holds the column name. A name with a space
            ' after its first character is bracketed, e.g. Orders.[Ship Date], and the entry must
            ' match the selection string character for character.
            If row.Item(3).ToString.IndexOf(" ") > 0 Then
               line.Append("[")
            End If
            line.Append(row.Item(3).ToString)
            If row.Item(3).ToString.IndexOf(" ") > 0 Then
               line.Append("]")
            End If

            lbUnselected.Items.Add(line.ToString)
         Next row

         ' JoinedTable must have been set before Load; an empty string means no join.
         If m_sJoinedTable.Length > 0 Then
            restrict(2) = m_sJoinedTable
            dbSchema = m_dbSelteZo.GetSchema("Columns", restrict)

            For Each row In dbSchema.Rows
               line.Length = 0
               line.Append(m_sJoinedTable)
               line.Append(".")
               If row.Item(3).ToString.IndexOf(" ") > 0 Then
                  line.Append("[")
               End If
               line.Append(row.Item(3).ToString)
               If row.Item(3).ToString.IndexOf(" ") > 0 Then
                  line.Append("]")
               End If

               lbUnselected.Items.Add(line.ToString)
            Next row
         End If

         ' A selection of exactly "*" is shown as a single item rather than decoded.
         If String.CompareOrdinal(m_sSelection, "*") = 0 Then
            lbSelected.Items.Add(m_sSelection)
         Else
            DecodeSelection()
         End If

      Finally
         Erase restrict
      End Try
   End Sub


   ' Set the listbox items to match the current selection
   '
   Private Sub DecodeSelection()
      Dim sTest As String
      Dim iCount As Integer

      Try
         ' Each comma-separated entry is trimmed and matched ordinally, so case must agree;
         ' entries with no matching list item are silently dropped. m_sSelection is consumed as it
         ' is parsed.
         While m_sSelection.IndexOf(",") >= 0
            sTest = m_sSelection.Substring(0, m_sSelection.IndexOf(",")).Trim

            For iCount = 0 To lbUnselected.Items.Count - 1
               If String.CompareOrdinal(sTest, lbUnselected.Items.Item(iCount).ToString) = 0 Then
                  lbUnselected.SetSelected(iCount, True)
                  MoveList(lbUnselected, lbSelected)
                  Exit For
               End If
            Next iCount

            m_sSelection = m_sSelection.Substring(m_sSelection.IndexOf(",") + 1).Trim
         End While

         For iCount = 0 To lbUnselected.Items.Count - 1
            ' After the loop m_sSelection holds the text after the last comma, or the whole string
            ' when there was no comma.
            If String.CompareOrdinal(m_sSelection, lbUnselected.Items.Item(iCount).ToString) = 0 Then
               lbUnselected.SetSelected(iCount, True)
               Exit For
            End If
         Next iCount

         MoveList(lbUnselected, lbSelected)

      Finally
         sTest = Nothing
      End Try
   End Sub


   ' Actions to move the items from one listbox to another
   ' The decision of which box re which one moves to is controlled
   ' by the button onclick code
   '
   Private Sub MoveList(ByVal vlbSender As ListBox, ByVal vlbReceiver As ListBox)
      ' The selected items are taken before any is removed, since not every ListBox shifts the
      ' remaining selection on RemoveAt (mono's does not); items arrive in list order.
      Dim oItems(vlbSender.SelectedItems.Count - 1) As Object

      vlbSender.SelectedItems.CopyTo(oItems, 0)
      vlbSender.ClearSelected()
      For Each oItem As Object In oItems
         vlbReceiver.Items.Add(oItem)
         vlbSender.Items.Remove(oItem)
      Next
   End Sub

   ' All available fields will be used.
   ' ensure the asterisk is removed from the selected items
   ' Insure that all items within the available list are selected
   '
   Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
      Dim iCount As Integer

      ' The add buttons drop "*" before adding named fields, so "*" is never mixed with them.
      If lbSelected.Items.Count > 0 AndAlso String.CompareOrdinal(lbSelected.Items.Item(0).ToString, "*") = 0 Then
         lbSelected.Items.RemoveAt(0)
      End If

      For iCount = 0 To lbUnselected.Items.Count - 1
         lbUnselected.SetSelected(iCount, True)
      Next iCount

      MoveList(lbUnselected, lbSelected)
   End Sub


   ' At least one item needs to be added
   ' Make sure whatever is selected will be highlighted
   ' Ensure the asterisk is removed from the selected items
   '
   Private Sub cmdAddOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddOne.Click
      If lbSelected.Items.Count > 0 AndAlso String.CompareOrdinal(lbSelected.Items.Item(0).ToString, "*") = 0 Then
         lbSelected.Items.RemoveAt(0)
      End If

      MoveList(lbUnselected, lbSelected)
   End Sub


   ' Remove all items from the selection list. 
   ' SetSelected for all items within the selected list to ensure the move works
   '
   Private Sub cmdDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelAll.Click
      Dim iCount As Integer

      For iCount = 0 To lbSelected.Items.Count - 1
         lbSelected.SetSelected(iCount, True)
      Next iCount

      MoveList(lbSelected, lbUnselected)
   End Sub


   ' Remove the currently selected item
   '
   Private Sub cmdDelOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelOne.Click
      MoveList(lbSelected, lbUnselected)
   End Sub

End Class
