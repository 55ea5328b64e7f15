' Loads the line items of one voucher into DataGridView1 and keeps the grid and the form's item
' fields in step while the form is in add mode. PopDataGridView1 reads ictran left-joined to
' icitems for the branch, voucher type and number on the form, and adds one grid row per
' transaction. Clicking a row copies its item code and description into the form fields and calls
' ShowStock. Clicking the H_ITEMCODE column or pressing F2 in the ITEMCODE column opens HelpShow
' to pick an item. Only the cell-click path then fills units, tax and rate and recomputes the
' row's amounts. The handlers act only when AddMode is 1 or more, and all share the mQuery field
' and the sYearTag table suffix.
Imports System.IO.FileStream
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MySql.Data.MySqlClient

Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    Private Sub PopDataGridView1()
        Dim sgDataTable As DataTable
        Dim iRow As Integer
        Dim iRocnt As Integer
        Dim dgRowValue As String()

        ' Rows are cleared and SetupGridView1 is called before querying, so reloading a voucher
        ' replaces the grid contents instead of appending to them.
        DataGridView1.Rows.Clear()
        SetupGridView1()
        mQuery = "Select b.tranno,b.itemcode,c.itemdesc,c.packsize,c.pkngunit,c.measunit,"
        mQuery = mQuery & "b.dcqty,b.qty,b.qtyc,b.qtyp,b.rate,b.amount,b.discpct,b.discamnt,"
        mQuery = mQuery & "b.staxpct,b.staxamnt,b.netamnt,b.dcno,b.itemremarks "
        ' The table names get sYearTag appended, so the same query reads whichever year's tables
        ' the tag selects. The left join keeps transactions whose item code has no icitems match;
        ' their description and unit columns come back null.
        mQuery = mQuery & "From (ictran" & sYearTag & " b "
        mQuery = mQuery & "left join icitems" & sYearTag & " c on c.itemcode=b.itemcode) "
        ' brancode goes through Val, so non-numeric text filters on 0. In vochtype and vochno each
        ' single quote is doubled, so an apostrophe stays inside the SQL literal.
        mQuery = mQuery & "where b.brancode=" & Val(brancode.Text) & " "
        mQuery = mQuery & "and b.vochtype='" & Replace(vochtype.Text, "'", "''") & "' " & "and b.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        mQuery = mQuery & "order by b.tranno "
        sgDataTable = getdata(dsnCompType, dsnCompStr, mQuery)
        With sgDataTable
            iRocnt = .Rows.Count - 1
            For iRow = 0 To iRocnt
                ' Transactions with a null itemcode are skipped and never reach the grid.
                If Not IsDBNull(sgDataTable.Rows(iRow)("itemcode")) Then
                    ' Values are positional, so this order must line up with the grid's columns.
                    ' The order differs from the SELECT list, and the third cell is always an
                    ' empty string. Null numeric fields become 0 and null text fields a single
                    ' space.
                    dgRowValue = New String() {IIf(IsDBNull(sgDataTable.Rows(iRow)("tranno")), 0, sgDataTable.Rows(iRow)("tranno")), IIf(IsDBNull(sgDataTable.Rows(iRow)("itemcode")), " ", sgDataTable.Rows(iRow)("itemcode")), "", IIf(IsDBNull(sgDataTable.Rows(iRow)("itemdesc")), " ", sgDataTable.Rows(iRow)("itemdesc")), IIf(IsDBNull(sgDataTable.Rows(iRow)("packsize")), 0, sgDataTable.Rows(iRow)("packsize")), IIf(IsDBNull(sgDataTable.Rows(iRow)("dcqty")), 0, sgDataTable.Rows(iRow)("dcqty")), IIf(IsDBNull(sgDataTable.Rows(iRow)("pkngunit")), " ", sgDataTable.Rows(iRow)("pkngunit")), IIf(IsDBNull(sgDataTable.Rows(iRow)("qtyc")), 0, sgDataTable.Rows(iRow)("qtyc")), IIf(IsDBNull(sgDataTable.Rows(iRow)("measunit")), " ", sgDataTable.Rows(iRow)("measunit")), IIf(IsDBNull(sgDataTable.Rows(iRow)("qtyp")), 0, sgDataTable.Rows(iRow)("qtyp")), IIf(IsDBNull(sgDataTable.Rows(iRow)("qty")), 0, sgDataTable.Rows(iRow)("qty")), IIf(IsDBNull(sgDataTable.Rows(iRow)("rate")), 0, sgDataTable.Rows(iRow)("rate")), IIf(IsDBNull(sgDataTable.Rows(iRow)("amount")), 0, sgDataTable.Rows(iRow)("amount")), IIf(IsDBNull(sgDataTable.Rows(iRow)("discpct")), 0, sgDataTable.Rows(iRow)("discpct")), IIf(IsDBNull(sgDataTable.Rows(iRow)("discamnt")), 0, sgDataTable.Rows(iRow)("discamnt")), IIf(IsDBNull(sgDataTable.Rows(iRow)("staxpct")), 0, sgDataTable.Rows(iRow)("staxpct")), IIf(IsDBNull(sgDataTable.Rows(iRow)("staxamnt")), 0, sgDataTable.Rows(iRow)("staxamnt")), IIf(IsDBNull(sgDataTable.Rows(iRow)("netamnt")), 0, sgDataTable.Rows(iRow)("netamnt")), IIf(IsDBNull(sgDataTable.Rows(iRow)("dcno")), " ", sgDataTable.Rows(iRow)("dcno")), IIf(IsDBNull(sgDataTable.Rows(iRow)("itemremarks")), " ", sgDataTable.Rows(iRow)("itemremarks"))}
                    DataGridView1.Rows.Add(dgRowValue)
                End If
            Next iRow
        End With
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        ' Any runtime error in this handler is skipped, for example when no row is current.
        ' Execution continues with the next statement until On Error GoTo 0 restores normal
        ' handling.
        On Error Resume Next
        If (AddMode >= 1) Then
            If IsDBNull(DataGridView1.CurrentRow.Cells("itemcode").Value) Then
                itemcode.Text = 0
            Else
                ' Val keeps only the leading number, so a code such as "12A" shows as 12 and blank
                ' text as 0.
                itemcode.Text = Val(DataGridView1.CurrentRow.Cells("itemcode").Value)
            End If
            If IsDBNull(DataGridView1.CurrentRow.Cells("itemdesc").Value) Then
                itemdesc.Text = ""
            Else
                itemdesc.Text = Trim(DataGridView1.CurrentRow.Cells("itemdesc").Value)
            End If
            ShowStock()
        End If
        On Error GoTo 0
    End Sub

    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Handling this event stops the grid's default error dialog. Setting Cancel abandons the
        ' operation that failed.
        e.Cancel = True
    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        Dim dt As DataTable
        Dim dt2 As DataTable
        Dim mBatchrate As String

        If (AddMode >= 1) Then
            With DataGridView1
                If (.Rows.Count >= 1) Then
                    ' The name is upper-cased, so the match ignores case. Only the help column
                    ' starts the lookup.
                    If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "H_ITEMCODE" Then
                        ' HelpShow's result goes straight into the itemcode cell, before the item
                        ' is checked below.
                        DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Name, "", "itemcode", "")
                        mQuery = "Select * from icitems" & sYearTag & " "
                        ' Items with iscancel above 0 are excluded. Null or 0 counts as active.
                        mQuery = mQuery & "where (iscancel is null or iscancel<=0) "
                        mQuery = mQuery & "and itemcode=" & Val(DataGridView1.CurrentRow.Cells("itemcode").Value) & " "
                        dt = getdata(dsnCompType, dsnCompStr, mQuery)
                        mErrMessage = " "
                        ' mErrMessage was just reset to a space, so an earlier message does not
                        ' carry over. An unmatched code raises the message and beep only when the
                        ' cell is non-blank, so an empty pick passes silently.
                        If dt.Rows.Count <= 0 Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                                mErrMessage = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            If IsDBNull(dt.Rows(0).Item("itemcode")) Then
                                ' Here the error is also suppressed on the grid's last row.
                                If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 And e.RowIndex <> .Rows.Count - 1 Then
                                    mErrMessage = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            Else
                                ' Each attribute is copied only when non-null. A null leaves both
                                ' the form field and the cell holding their earlier values.
                                If IsDBNull(dt.Rows(0).Item("itemdesc")) Then
                                Else
                                    itemdesc.Text = Trim(dt.Rows(0).Item("itemdesc"))
                                    DataGridView1.CurrentRow.Cells("itemdesc").Value = Trim(dt.Rows(0).Item("itemdesc"))
                                End If
                                If IsDBNull(dt.Rows(0).Item("packsize")) Then
                                Else
                                    packsize.Text = Val(dt.Rows(0).Item("packsize"))
                                    DataGridView1.CurrentRow.Cells("packsize").Value = Val(dt.Rows(0).Item("packsize"))
                                End If
                                If IsDBNull(dt.Rows(0).Item("pkngunit")) Then
                                Else
                                    pkngunit.Text = Trim(dt.Rows(0).Item("pkngunit"))
                                    DataGridView1.CurrentRow.Cells("pkngunit").Value = Trim(dt.Rows(0).Item("pkngunit"))
                                End If
                                If IsDBNull(dt.Rows(0).Item("measunit")) Then
                                Else
                                    measunit.Text = Trim(dt.Rows(0).Item("measunit"))
                                    DataGridView1.CurrentRow.Cells("measunit").Value = Trim(dt.Rows(0).Item("measunit"))
                                End If
                                If IsDBNull(dt.Rows(0).Item("staxpct")) Then
                                Else
                                    ' staxpct is written only to the grid, where the tax
                                    ' calculation below reads it back.
                                    DataGridView1.CurrentRow.Cells("staxpct").Value = Val(dt.Rows(0).Item("staxpct"))
                                End If
                                'Added this code for price master
                                mBatchrate = ""
                                ' The rate is the price-master batch rate, else the item's saleprice,
                                ' else 0.
                                Dim saleprice = 0.0
                                If IsDBNull(dt.Rows(0).Item("saleprice")) Then
                                Else
                                    saleprice = Val(dt.Rows(0).Item("saleprice"))
                                End If
                                mQuery = "select * from icitemrate a "
                                ' Rates are filtered to this item and to the price category of the
                                ' account in corrcode. Only rates effective on or before the
                                ' voucher date count. Sorting by batchrate descending makes
                                ' dt2.Rows(0) the highest such rate.
                                mQuery = mQuery & "where a.itemcode='" & Replace(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value), "'", "''") & "' "
                                mQuery = mQuery & "and a.pcatecode in(select top 1 isnull(x.pcatecode,0) as pcatecode from glaccts" & sYearTag & " x "
                                mQuery = mQuery & "where x.acctcode='" & Replace(Trim(corrcode.Text), "'", "''") & "') "
                                mQuery = mQuery & "and a.effedate<='" & Format(vochdate.Value, sDtQuery) & "' "
                                mQuery = mQuery & "order by a.batchrate desc "
                                dt2 = getdata(dsnCompType, dsnCompStr, mQuery)
                                If dt2.Rows.Count <= 0 Then
                                Else
                                    If IsDBNull(dt.Rows(0).Item("saleprice")) Then
                                    Else
                                        saleprice = Val(dt.Rows(0).Item("saleprice"))
                                    End If
                                    If IsDBNull(dt2.Rows(0).Item("batchrate")) Then
                                    Else
                                        mBatchrate = Val(dt2.Rows(0).Item("batchrate"))
                                    End If
                                End If
                                'END
                                DataGridView1.CurrentRow.Cells("qty").Value = Val(DataGridView1.CurrentRow.Cells("qtyc").Value) * Val(DataGridView1.CurrentRow.Cells("packsize").Value) + Val(DataGridView1.CurrentRow.Cells("qtyp").Value)
                                ' qty was just recomputed as qtyc × packsize + qtyp, for example 3
                                ' × 12 + 5 = 41. The rate falls back to saleprice only when
                                ' mBatchrate is still empty.
                                DataGridView1.CurrentRow.Cells("rate").Value = If(mBatchrate = "", saleprice, Val(mBatchrate))
                                ' The amount keeps 2 decimals: 41 × 2.75 = 112.75.
                                DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                                ' The discount is rounded to whole units, so a raw 11.275 is
                                ' stored as 11.
                                DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                                ' Tax is charged on the amount after discount, so the discount
                                ' lowers the taxable base. The result is rounded to whole units
                                ' like the discount.
                                DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                                ' Net = amount − discount + tax, rounded to 2 decimals: 112.75 −
                                ' 11 + 10 = 111.75.
                                DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                            End If
                        End If
                        ' Whether or not the code was valid, the form fields are refreshed from
                        ' the row's cells, as in the Click handler, and ShowStock is called again.
                        If (AddMode >= 1) Then
                            If IsDBNull(DataGridView1.CurrentRow.Cells("itemcode").Value) Then
                                itemcode.Text = 0
                            Else
                                itemcode.Text = Val(DataGridView1.CurrentRow.Cells("itemcode").Value)
                            End If
                            If IsDBNull(DataGridView1.CurrentRow.Cells("itemdesc").Value) Then
                                itemdesc.Text = ""
                            Else
                                itemdesc.Text = Trim(DataGridView1.CurrentRow.Cells("itemdesc").Value)
                            End If
                            ShowStock()
                        End If
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If (AddMode >= 1) Then
            With DataGridView1
                Select Case e.KeyCode
                    Case Keys.F2
                        ' This guard returns before CurrentCell is read on a grid with no rows.
                        If (.Rows.Count < 1) Then Exit Sub
                        ' F2 reacts in the ITEMCODE column itself, not H_ITEMCODE. It only fills
                        ' the code, with none of the description, rate or amount updates that
                        ' CellClick performs.
                        If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                            DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Name, "", "itemcode", "")
                        End If
                        ' Focus is put back on the grid after the help lookup.
                        .Focus()
                End Select
            End With
        End If
    End Sub
End Class
