' Partial form class that browses vouchers and sets up the item grid used to enter them. The Find,
' Previous and Next buttons each choose a voucher number, write it into vochno, set AddMode to
' Empty (numeric 0) and call InitReco; Revert clears CurRec as well. AddMode is shared state: the
' cartamnt handler recalculates through RefrTotal only when AddMode is 1 or more. The grid's rows
' can only be added or removed through BAdd1 and BDel1, because SetupGridView1 turns off the
' user's own add and delete. SetupGridView1 rebuilds the columns, so their indexes follow the
' order of its Columns.Add calls.
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        ' VariantType.Empty is 0 when assigned to these variables, so AddMode drops below the
        ' threshold that cartamnt_TextChanged tests before InitReco runs.
        CurRec = VariantType.Empty : AddMode = VariantType.Empty
        Call InitReco()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        TabControl1.SelectedTab = TabPage1
        ' HelpShow is keyed on the field name, this form's name and the current voucher type. A
        ' blank or all-space result means nothing was picked, and the current record is left as it
        ' is.
        Dim mFind As String = HelpShow("vochno", Me.Name, vochtype.Text, "vochno", "")
        If Len(Trim(mFind)) <> 0 Then
            vochno.Text = mFind
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        TabControl1.SelectedTab = TabPage1
        Dim dtVoch As DataTable
        Dim mfetch As String = ""
        ' Finds the nearest voucher number below the current one for the same type and branch. The
        ' table name is built by appending sYearTag to glmast. Single quotes are doubled so a
        ' quote typed in the box stays inside the SQL string literal.
        mQuery = "select max(vochno) as vochno From glmast" & sYearTag & " Where vochtype='" & vochtype.Text.Replace("'", "''") & "' and "
        ' vochno is compared as quoted text, so ordering follows the database's string collation.
        ' For example, "10" sorts before "9" unless the numbers are padded. Val turns a
        ' non-numeric branch code into 0.
        mQuery = mQuery & "vochno<'" & vochno.Text.Replace("'", "''") & "' and brancode=" & Val(brancode.Text) & " "
        dtVoch = getdata(dsnCompType, dsnCompStr, mQuery)
        ' MAX over no matching rows still returns one row holding NULL, so the usual "no earlier
        ' voucher" case is handled by the blank check below rather than by this row count.
        If dtVoch.Rows.Count <= 0 Then Exit Sub
        ' A NULL result becomes an empty string. At the first voucher, the text box and the loaded
        ' record therefore stay unchanged.
        mfetch = IIf(IsDBNull(dtVoch.Rows(0)("vochno")), "", dtVoch.Rows(0)("vochno"))
        If Len(Trim(mfetch)) <> 0 Then
            vochno.Text = mfetch
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectedTab = TabPage1
        Dim dtVoch As DataTable
        Dim mfetch As String = ""
        ' Mirror of cmdPrev_Click: MIN of the voucher numbers greater than the current one gives
        ' the next voucher for the same type and branch, with the same quote doubling and text
        ' ordering.
        mQuery = "select min(vochno) as vochno From glmast" & sYearTag & " Where vochtype='" & vochtype.Text.Replace("'", "''") & "' and "
        mQuery = mQuery & "vochno>'" & vochno.Text.Replace("'", "''") & "' and brancode=" & Val(brancode.Text) & " "
        dtVoch = getdata(dsnCompType, dsnCompStr, mQuery)
        If dtVoch.Rows.Count <= 0 Then Exit Sub
        ' MIN over no rows yields NULL. At the last voucher this becomes an empty string and the
        ' record stays put.
        mfetch = IIf(IsDBNull(dtVoch.Rows(0)("vochno")), "", dtVoch.Rows(0)("vochno"))
        If Len(Trim(mfetch)) <> 0 Then
            vochno.Text = mfetch
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cartamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cartamnt.TextChanged
        ' Totals are recomputed only while AddMode is 1 or more. The browse and revert handlers
        ' set it to 0 before InitReco, so recalculation is skipped while they run.
        If Not AddMode >= 1 Then Exit Sub
        Call RefrTotal()
    End Sub

    Private Sub OEUpdtSLS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any error from resizing is skipped so that the rest of the layout lines still run, for
        ' example while the panels are very small.
        On Error Resume Next
        ' The tab control fills Panel2 with a 5-pixel margin, and the grid fills Panel4 with a
        ' 10-pixel margin. Both are pinned to their container's top-left corner.
        TabControl1.Width = Panel2.Width - 5
        TabControl1.Height = Panel2.Height - 5
        TabControl1.Left = 0
        TabControl1.Top = 0
        DataGridView1.Width = Panel4.Width - 10
        DataGridView1.Height = Panel4.Height - 10
        DataGridView1.Top = 0
        DataGridView1.Left = 0
        On Error GoTo 0
    End Sub

    Private Sub BAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd1.Click
        On Error Resume Next
        ' The new row gets only its first cell, tranno, set to the current row count plus one.
        ' Because AllowUserToAddRows is off there is no placeholder row, so 3 existing rows give a
        ' new tranno of 4. The other cells start empty.
        DataGridView1.Rows.Add(New Object() {Val(DataGridView1.Rows.Count.ToString) + 1})
        On Error GoTo 0
        DataGridView1.Focus()
    End Sub

    Private Sub BDel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel1.Click
        On Error Resume Next
        ' If no row is current, CurrentRow is Nothing and the resulting error is skipped, so the
        ' click only refreshes the totals. The IsNewRow test keeps the grid's placeholder row from
        ' being removed.
        If DataGridView1.CurrentRow.IsNewRow <> True Then
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If
        On Error GoTo 0
        ' Runs after error handling is reset, so totals are recomputed even when nothing was
        ' deleted.
        Call RefrTotal()
    End Sub

    ''' <summary>
    ''' Builds every grid column in code. Name and DataPropertyName match, so a bound table with the
    ''' same column names fills them, and code can address cells by these names.
    ''' </summary>
    Private Sub SetupGridView1()
        Dim TrannoCol As DataGridViewTextBoxColumn
        Dim DcNoCol As DataGridViewTextBoxColumn
        Dim MeasUnitCol As DataGridViewTextBoxColumn
        Dim DcQtyCol As DataGridViewNumericTextBoxColumn
        Dim DiscPctCol As DataGridViewNumericTextBoxColumn
        Dim DiscAmntCol As DataGridViewNumericTextBoxColumn
        Dim StaxAmntCol As DataGridViewNumericTextBoxColumn
        Dim NetAmntCol As DataGridViewNumericTextBoxColumn
        Dim StaxPctCol As DataGridViewNumericTextBoxColumn
        Dim ItemCodeCol As DataGridViewTextBoxColumn
        Dim ItemHelpCol As DataGridViewButtonColumn
        Dim ItemDescCol As DataGridViewTextBoxColumn
        Dim PackSizeCol As DataGridViewTextBoxColumn
        Dim PkngUnitCol As DataGridViewTextBoxColumn
        Dim QtycCol As DataGridViewNumericTextBoxColumn
        Dim QtypCol As DataGridViewNumericTextBoxColumn
        Dim AmountCol As DataGridViewNumericTextBoxColumn
        Dim QtyCol As DataGridViewNumericTextBoxColumn
        Dim RateCol As DataGridViewNumericTextBoxColumn
        Dim ItemRemarksCol As DataGridViewTextBoxColumn


        TrannoCol = New DataGridViewTextBoxColumn
        With TrannoCol
            ' Line number column. It is read-only because BAdd1_Click fills it, and it is typed
            ' Double to match the Val result stored there.
            .HeaderText = "#."
            .Name = "tranno"
            .DataPropertyName = "tranno"
            .Width = 35
            .ValueType = GetType(Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        ItemCodeCol = New DataGridViewTextBoxColumn
        With ItemCodeCol
            .HeaderText = "Item"
            .Name = "itemcode"
            .DataPropertyName = "itemcode"
            .ValueType = GetType(String)
            .Width = 65
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ' Lookup button beside the item code. UseColumnTextForButtonValue shows ">" in every row
        ' whatever value the cell holds.
        ItemHelpCol = New DataGridViewButtonColumn
        With ItemHelpCol
            .HeaderText = ">"
            .Text = ">"
            .UseColumnTextForButtonValue = True
            .Name = "h_itemcode"
            .DataPropertyName = "h_itemcode"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        ItemDescCol = New DataGridViewTextBoxColumn
        With ItemDescCol
            .HeaderText = "Description"
            .ValueType = GetType(String)
            .Name = "itemdesc"
            .DataPropertyName = "itemdesc"
            ' Read-only columns that show data are shaded WhiteSmoke so they stand apart from the
            ' editable white ones.
            .Width = 250
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

        PackSizeCol = New DataGridViewTextBoxColumn
        With PackSizeCol
            .HeaderText = "Pack Size"
            .ValueType = GetType(String)
            .Name = "packsize"
            .DataPropertyName = "packsize"
            .Width = 35
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
            ' Pack size is kept in the grid for binding and code access but is not shown.
            .Visible = False
        End With

        DcQtyCol = New DataGridViewNumericTextBoxColumn
        With DcQtyCol
            .HeaderText = "D-C Qty"
            .Name = "dcqty"
            .DataPropertyName = "dcqty"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            ' DataGridViewNumericTextBoxColumn is configured through AllowDecimal, ValueType and
            ' MaxInputLength. Its "#,##0" format only affects display, so a stored 1234.6 shows as
            ' "1,235" while keeping its decimals.
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

        PkngUnitCol = New DataGridViewTextBoxColumn
        With PkngUnitCol
            .HeaderText = "Packing Unit"
            .ValueType = GetType(String)
            .Name = "pkngunit"
            .DataPropertyName = "pkngunit"
            .Width = 50
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

        ' Packing Qty and # of Units are editable, while the Total Units column after them is
        ' read-only, so its value comes from code rather than typing.
        QtycCol = New DataGridViewNumericTextBoxColumn
        With QtycCol
            .HeaderText = "Packing Qty"
            .Name = "qtyc"
            .DataPropertyName = "qtyc"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
        End With


        MeasUnitCol = New DataGridViewTextBoxColumn
        With MeasUnitCol
            .HeaderText = "Meas-Unit"
            .ValueType = GetType(String)
            .Name = "measunit"
            .DataPropertyName = "measunit"
            .Width = 50
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

        QtypCol = New DataGridViewNumericTextBoxColumn
        With QtypCol
            .HeaderText = "# of Units"
            .Name = "qtyp"
            .DataPropertyName = "qtyp"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0"
        End With

        QtyCol = New DataGridViewNumericTextBoxColumn
        With QtyCol
            .HeaderText = "Total Units"
            .Name = "qty"
            .DataPropertyName = "qty"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = True
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Total Units shows four decimals, so 12.5 displays as "12.5000", unlike the
            ' whole-number packing quantities.
            .DefaultCellStyle.Format = "#,##0.0000"
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With



        ' Price and the percentage columns use four decimals, while money columns (amount,
        ' discount, sales tax, net) use two. For example, a rate of 3.14159 shows as "3.1416" and
        ' an amount of 1000.456 as "1,000.46".
        RateCol = New DataGridViewNumericTextBoxColumn
        With RateCol
            .HeaderText = "Price"
            .Name = "rate"
            .DataPropertyName = "rate"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        AmountCol = New DataGridViewNumericTextBoxColumn
        With AmountCol
            .HeaderText = "Amount"
            .Name = "amount"
            .DataPropertyName = "amount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With


        DiscPctCol = New DataGridViewNumericTextBoxColumn
        With DiscPctCol
            .HeaderText = "Disc%"
            .Name = "discpct"
            .DataPropertyName = "discpct"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        DiscAmntCol = New DataGridViewNumericTextBoxColumn
        With DiscAmntCol
            .HeaderText = "Discount"
            .Name = "discamnt"
            .DataPropertyName = "discamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        StaxPctCol = New DataGridViewNumericTextBoxColumn
        With StaxPctCol
            .HeaderText = "Stax%"
            .Name = "staxpct"
            .DataPropertyName = "staxpct"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With

        StaxAmntCol = New DataGridViewNumericTextBoxColumn
        With StaxAmntCol
            .HeaderText = "SalesTax"
            .Name = "staxamnt"
            .DataPropertyName = "staxamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        NetAmntCol = New DataGridViewNumericTextBoxColumn
        With NetAmntCol
            .HeaderText = "NetAmount"
            .Name = "netamnt"
            .DataPropertyName = "netamnt"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With


        ' Delivery challan number is read-only, so it is filled only by code.
        DcNoCol = New DataGridViewTextBoxColumn
        With DcNoCol
            .HeaderText = "DC#"
            .ValueType = GetType(String)
            .Name = "dcno"
            .DataPropertyName = "dcno"
            .Width = 80
            .Frozen = False
            .Resizable = True
            .ReadOnly = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.WhiteSmoke
        End With

        ' Remarks does not set ReadOnly, so it stays editable and keeps a white background.
        ItemRemarksCol = New DataGridViewTextBoxColumn
        With ItemRemarksCol
            .HeaderText = "Remarks"
            .ValueType = GetType(String)
            .Name = "itemremarks"
            .DataPropertyName = "itemremarks"
            .Width = 250
            .Frozen = False
            .Resizable = True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.BackColor = Color.White
        End With


        With DataGridView1
            ' With both options off, rows change only through BAdd1_Click and BDel1_Click, and
            ' there is no blank new-row line at the bottom.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing first lets this routine be called again without duplicating columns. The
            ' Add order below fixes each column's index, from tranno at 0 through itemremarks at
            ' 19.
            .Columns.Clear()
            .Columns.Add(TrannoCol)
            .Columns.Add(ItemCodeCol)
            .Columns.Add(ItemHelpCol)
            .Columns.Add(ItemDescCol)
            .Columns.Add(PackSizeCol)
            .Columns.Add(DcQtyCol)
            .Columns.Add(PkngUnitCol)
            .Columns.Add(QtycCol)
            .Columns.Add(MeasUnitCol)
            .Columns.Add(QtypCol)
            .Columns.Add(QtyCol)
            .Columns.Add(RateCol)
            .Columns.Add(AmountCol)
            .Columns.Add(DiscPctCol)
            .Columns.Add(DiscAmntCol)
            .Columns.Add(StaxPctCol)
            .Columns.Add(StaxAmntCol)
            .Columns.Add(NetAmntCol)
            .Columns.Add(DcNoCol)
            .Columns.Add(ItemRemarksCol)
            .Refresh()
        End With
    End Sub

End Class
