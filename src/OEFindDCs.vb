''' <summary>
''' A lookup form that lists active vouchers of type 'DC' for the selected unit, one grid row per
''' item line, and collects the voucher numbers the user ticks into a comma-separated text box.
''' Find_Now builds the SQL from the three filter boxes, fetches it through getdata and rebuilds the
''' grid's columns. It runs on load and again on every keystroke in a filter box.
''' FindGrid_CellValueChanged keeps SelectedDCs in step with the check boxes. The button copies that
''' list into the shared sDCNumbers and closes the form, which is where a caller picks up the
''' choice.
''' </summary>
Public Class OEFindDCs
    ''' <summary>
    ''' Rebuilt from scratch on every Find_Now call, so no filter from an earlier search carries
    ''' over.
    ''' </summary>
    Private mFindQuery As String
    ''' <summary>
    ''' Replaced on each search; the grid binds to its DefaultView rather than to the table itself.
    ''' </summary>
    Dim dtFindHelpData As DataTable
    ''' <summary>
    ''' Enter in a TextBox, ComboBox or DateTimePicker is turned into Tab so focus moves to the next
    ''' control, while other controls and keys keep the default handling. The key is read from
    ''' WParam, which carries the virtual-key code without modifiers, so Shift+Enter is treated the
    ''' same as Enter.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim KeyPressed As Keys = CType(msg.WParam.ToInt32(), Keys)
        Select Case KeyPressed
            Case Keys.Enter
                ' Compares the exact runtime class name in upper case, so a derived control such
                ' as a MaskedTextBox ("MASKEDTEXTBOX") does not match and falls to the base
                ' handling.
                Dim sTypeName = Me.ActiveControl.GetType().Name.Trim.ToUpper
                If sTypeName = "TextBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf sTypeName = "ComboBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf sTypeName = "DateTimePicker".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function
    ''' <summary>
    ''' The first search runs with the filter boxes as the designer leaves them.
    ''' </summary>
    Private Sub OEFindDCs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Find_Now()
    End Sub
    Private Sub OEFindDCs_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Restyles the grid, runs the query and rebuilds all columns each time, so it is safe to call
    ''' repeatedly from the TextChanged handlers.
    ''' </summary>
    Private Sub Find_Now()
        ''FIND GRID DISPLAY
        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With
        ''THEN FILL THE FIND GRID
        mFindQuery = "select 0 as Selected,a.vochno as DCNumber,a.vochdate as DCDate,"
        mFindQuery = mFindQuery & "a.corrcode as CustomerId,c.acctdesc as CustomerName,"
        mFindQuery = mFindQuery & "b.itemcode,d.itemdesc,b.qty as DCQty "
        mFindQuery = mFindQuery & "from (((glmast" & sYearTag & " a "
        mFindQuery = mFindQuery & "left join ictran" & sYearTag & " b on b.vochtype=a.vochtype and b.vochno=a.vochno and b.brancode=a.brancode) "
        mFindQuery = mFindQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode) "
        mFindQuery = mFindQuery & "left join icitems" & sYearTag & " d on d.itemcode=b.itemcode) "
        ' A voucher counts as active when iscancel is null, zero or negative.
        mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
        ' Val turns a non-numeric unit into 0, and the number is placed in the SQL unquoted.
        mFindQuery = mFindQuery & "and a.vochtype='DC' and a.sunitcode=" & (Val(sSelectedSUnit)) & " "
        ' Each non-blank filter adds one LIKE condition with single quotes doubled, and blank
        ' boxes add nothing. The account filter matches either the account description or the
        ' party name, so typing "ram" finds both.
        If Len(Trim(FindAcct.Text)) > 0 Then
            mFindQuery = mFindQuery & "and ( c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' or a.PrtyName like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' ) "
        End If
        If Len(Trim(findvoch.Text)) > 0 Then
            mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvoch.Text), "'", "''") & "%' "
        End If
        ' Because itemdesc comes from a left join, vouchers with no item lines drop out as soon as
        ' an item filter is typed.
        If Len(Trim(FindItem.Text)) > 0 Then
            mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
        End If
        mFindQuery = mFindQuery & "order by a.vochno,b.tranno "
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)
        '
        Dim selected As New DataGridViewCheckBoxColumn
        With selected
            .HeaderText = "Selected"
            .Name = "Selected"
            .DataPropertyName = "Selected"
            .Width = 80
            .ReadOnly = False
            .ValueType = GetType(Double)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .DefaultCellStyle.BackColor = Color.White
        End With
        Dim DCnumber As New DataGridViewTextBoxColumn
        With DCnumber
            .HeaderText = "DC#"
            .ValueType = GetType(String)
            .Name = "DCNumber"
            .DataPropertyName = "DCNumber"
            .Width = 80
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        ''
        Dim DCDate As New DataGridViewTextBoxColumn
        With DCDate
            .HeaderText = "Date"
            .ValueType = GetType(String)
            .Name = "DCDate"
            .DataPropertyName = "DCDate"
            .Width = 80
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        ' Shown as Vendor but bound to the CustomerId and CustomerName columns of the query.
        Dim VendorId As New DataGridViewTextBoxColumn
        With VendorId
            .HeaderText = "VendorId"
            .ValueType = GetType(String)
            .Name = "VendorId"
            .DataPropertyName = "CustomerId"
            .Width = 80
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        Dim VendorName As New DataGridViewTextBoxColumn
        With VendorName
            .HeaderText = "VendorName"
            .ValueType = GetType(String)
            .Name = "VendorName"
            .DataPropertyName = "CustomerName"
            .Width = 200
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        Dim ItemCode As New DataGridViewTextBoxColumn
        With ItemCode
            .HeaderText = "Item"
            .Name = "itemcode"
            .DataPropertyName = "itemcode"
            .ValueType = GetType(String)
            .Width = 65
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        Dim ItemDesc As New DataGridViewTextBoxColumn
        With ItemDesc
            .HeaderText = "Description"
            .ValueType = GetType(String)
            .Name = "itemdesc"
            .DataPropertyName = "itemdesc"
            .Width = 300
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        ' The "#,##0" format shows no decimals, so a quantity of 1234.6 displays as 1,235 even
        ' though decimals are allowed.
        Dim DCQty As New DataGridViewNumericTextBoxColumn
        With DCQty
            .HeaderText = "DC Qty"
            .Name = "DCqty"
            .DataPropertyName = "DCqty"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With
        ' Errors while rebuilding and binding are ignored until On Error GoTo 0, so if a step
        ' fails the grid can be left with columns but no data.
        On Error Resume Next
        With FindGrid
            ' The grid must be editable so the check box column can be ticked; every other column
            ' stays read-only on its own.
            .ReadOnly = False
            ' Clearing first stops columns from piling up on repeated searches. The rebuilt check
            ' boxes all start at 0, but SelectedDCs keeps earlier choices, so the selection list
            ' survives a new search even though no box shows ticked.
            .Columns.Clear()
            .Columns.Add(selected)
            .Columns.Add(DCnumber)
            .Columns.Add(DCDate)
            .Columns.Add(VendorId)
            .Columns.Add(VendorName)
            .Columns.Add(ItemCode)
            .Columns.Add(ItemDesc)
            .Columns.Add(DCQty)
        End With
        FindGrid.DataSource = dtFindHelpData.DefaultView
        On Error GoTo 0

    End Sub
    ''' <summary>
    ''' Only the text of SelectedDCs is handed back, trimmed; an empty list gives an empty
    ''' sDCNumbers.
    ''' </summary>
    Private Sub FindNow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindNow.Click
        sDCNumbers = Trim(SelectedDCs.Text)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Every keystroke re-runs the full query and grid rebuild.
    ''' </summary>
    Private Sub FindAcct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        Find_Now()
    End Sub
    Private Sub findvoch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles findvoch.TextChanged
        Find_Now()
    End Sub
    Private Sub findrefno_TextChanged(sender As Object, e As EventArgs)
        Find_Now()
    End Sub
    Private Sub FindItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        Find_Now()
    End Sub
    Private Sub branddesc_TextChanged(sender As Object, e As EventArgs)
        Find_Now()
    End Sub
    Private Sub FindGrid_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellClick

    End Sub
    Private Sub FindGrid_CellContentClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellContentClick
    End Sub
    Private Sub FindGrid_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellEndEdit
    End Sub
    ''' <summary>
    ''' Keeps SelectedDCs as a comma list without duplicates. For example, starting from "D1,D2",
    ''' ticking D3 gives "D1,D2,D3", ticking another line of D2 leaves it unchanged, and unticking
    ''' D1 gives "D2,D3". Unticking any one line of a voucher removes it, even if another line of
    ''' the same voucher is still ticked.
    ''' </summary>
    Private Sub FindGrid_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellValueChanged
        Dim view As DataGridView = CType(sender, DataGridView)
        ' RowIndex 0 or above skips the header cell; only the check box column is acted on.
        If view.Columns(e.ColumnIndex).GetType() Is GetType(DataGridViewCheckBoxColumn) And e.RowIndex >= 0 Then
            Dim sDCNumSelected As String = Trim(view.CurrentRow.Cells("DCNumber").Value)
            ' A null value counts as unticked. Entries are compared exactly and untrimmed, so "
            ' D2" would not match "D2".
            If (IsDBNull(view.CurrentRow.Cells("Selected").Value)) Then
                ' Removes the entry that is this number, leaving the others as they are.
                SelectedDCs.Text = Join(Split(Trim(SelectedDCs.Text), ",").Where(Function(x) x <> sDCNumSelected).ToArray(), ",")
            Else
                ' Any value below 1 falls to the removal branch. When the list is empty, Split
                ' yields one empty entry that the filter leaves, so the list stays "".
                If Val(view.CurrentRow.Cells("Selected").Value) >= 1 Then
                    If Split(Trim(SelectedDCs.Text), ",").Contains(sDCNumSelected) Then
                        ' Do nothing
                    Else
                        If Len(Trim(SelectedDCs.Text)) > 0 Then
                            SelectedDCs.Text = Trim(SelectedDCs.Text) & "," & sDCNumSelected
                        Else
                            SelectedDCs.Text = sDCNumSelected
                        End If
                    End If
                Else
                    SelectedDCs.Text = Join(Split(Trim(SelectedDCs.Text), ",").Where(Function(x) x <> sDCNumSelected).ToArray(), ",")
                End If
            End If
        End If
    End Sub
End Class
