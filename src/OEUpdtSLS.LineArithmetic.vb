' Handles edits in the line-item grid of the OEUpdtSLS form and keeps each row's figures
' consistent. Editing the item code looks the item up in the icitems table for the current year
' tag and fills its description, pack data and tax rate into both the row and the form's text
' boxes. It then picks a rate from the icitemrate price table, or falls back to the item's sale
' price. Editing a quantity, rate, discount or tax cell re-runs the chain qty → amount → discamnt
' → staxamnt → netamnt from the edited point onward. After each edit that is accepted, and after a
' row is deleted, RefrTotal is called so the form totals match the grid.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System.Windows.Forms.DataGridViewColumn
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Security.AccessControl

Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when a grid cell leaves edit mode and branches on the edited column's name. Each branch
    ''' only rewrites cells of CurrentRow. Every branch except a rejected negative rate ends with
    ''' RefrTotal, so derived cells are recalculated before the totals are refreshed.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim mBatchrate As String
        Dim dt, dt2 As DataTable
        Dim mSrate As Double
        ' Nothing is recalculated unless the form is in add/edit mode (AddMode >= 1) and the grid
        ' is editable with at least one row, so cells edited outside that state keep whatever was
        ' typed.
        If AddMode >= 1 Then
            If Not DataGridView1.ReadOnly And DataGridView1.RowCount > 0 Then
                txtMessage.Text = " "
                With DataGridView1
                    ' Column names are compared upper-cased (UCase here, ToUpper below), so the
                    ' match ignores the case of the designer column names.
                    If UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "ITEMCODE" Then
                        ' Typing "?" opens the HelpShow picker, and its return value replaces the
                        ' cell before the lookup, so the query below sees the chosen code.
                        If DataGridView1.CurrentRow.Cells("itemcode").Value = "?" Then
                            DataGridView1.CurrentRow.Cells("itemcode").Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                        End If
                        mQuery = "Select a.* "
                        mQuery = mQuery & "from icitems" & sYearTag & " a "
                        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) "
                        mQuery = mQuery & "and (a.inactive is null or a.inactive<=0) "
                        ' The code goes through Val, so non-numeric text becomes 0 and is looked
                        ' up as item 0. Cancelled and inactive items (flag > 0) are excluded and
                        ' count as not found.
                        mQuery = mQuery & "and a.itemcode=" & Val(DataGridView1.CurrentRow.Cells("itemcode").Value()) & " "
                        dt = getdata(dsnCompType, dsnCompStr, mQuery)
                        txtMessage.Text = " "
                        If dt.Rows.Count <= 0 Then
                            ' A blank code that is not found is accepted without a message. Only
                            ' non-blank unknown codes are flagged, and the cell is left selected
                            ' for correction.
                            If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                DataGridView1.CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            If IsDBNull(dt.Rows(0)("itemcode")) Then
                                ' On the grid's last row the message is suppressed, even though
                                ' this branch is otherwise the same as the not-found case above.
                                If Len(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value)) > 0 And e.RowIndex <> DataGridView1.Rows.Count - 1 Then
                                    txtMessage.Text = "Invalid Code, please enter a valid one!"
                                    DataGridView1.CurrentCell.Selected = True
                                    Beep()
                                End If
                            Else
                                ' Each master field is copied only when it is non-null. A null
                                ' field leaves the row's existing cell value, and the matching
                                ' text box, unchanged.
                                If IsDBNull(dt.Rows(0)("itemdesc")) Then
                                Else
                                    itemdesc.Text = Trim(dt.Rows(0)("itemdesc"))
                                    DataGridView1.CurrentRow.Cells("itemdesc").Value = Trim(dt.Rows(0)("itemdesc"))
                                End If
                                If IsDBNull(dt.Rows(0)("packsize")) Then
                                Else
                                    packsize.Text = Val(dt.Rows(0)("packsize"))
                                    DataGridView1.CurrentRow.Cells("packsize").Value = Val(dt.Rows(0)("packsize"))
                                End If
                                If IsDBNull(dt.Rows(0)("pkngunit")) Then
                                Else
                                    pkngunit.Text = Trim(dt.Rows(0)("pkngunit"))
                                    DataGridView1.CurrentRow.Cells("pkngunit").Value = Trim(dt.Rows(0)("pkngunit"))
                                End If
                                If IsDBNull(dt.Rows(0)("measunit")) Then
                                Else
                                    measunit.Text = Trim(dt.Rows(0)("measunit"))
                                    DataGridView1.CurrentRow.Cells("measunit").Value = Trim(dt.Rows(0)("measunit"))
                                End If
                                If IsDBNull(dt.Rows(0)("staxpct")) Then
                                Else
                                    DataGridView1.CurrentRow.Cells("staxpct").Value = Val(dt.Rows(0)("staxpct"))
                                End If
                                mBatchrate = ""
                                ' mSrate starts at 0 and holds the item's saleprice when that is
                                ' present. The rate cell takes the price-master batch rate
                                ' (mBatchrate) when there is one, else this value.
                                mSrate = 0
                                If IsDBNull(dt.Rows(0)("saleprice")) Then
                                Else
                                    mSrate = Val(dt.Rows(0)("saleprice"))
                                End If
                                '-----------------------------------------------
                                mQuery = "select * from icitemrate a "
                                ' Looks up the price-master rows for this item in the price
                                ' category of the account in corrcode. The subquery maps a null
                                ' category to 0. Only rows effective on or before the voucher date
                                ' are kept.
                                mQuery = mQuery & "where a.itemcode='" & Replace(Trim(DataGridView1.CurrentRow.Cells("itemcode").Value), "'", "''") & "' "
                                mQuery = mQuery & "and a.pcatecode in(select top 1 isnull(x.pcatecode,0) as pcatecode from glaccts" & sYearTag & " x "
                                mQuery = mQuery & "where x.acctcode='" & Replace(Trim(corrcode.Text), "'", "''") & "') "
                                mQuery = mQuery & "and a.effedate<='" & Format(vochdate.Value, sDtQuery) & "' "
                                ' Because the rows are sorted by batchrate descending, the row
                                ' used below is the highest effective batch rate, not the most
                                ' recently effective one.
                                mQuery = mQuery & "order by a.batchrate desc "
                                dt2 = getdata(dsnCompType, dsnCompStr, mQuery)

                                If dt2.Rows.Count < 1 Then
                                Else
                                    If IsDBNull(dt.Rows(0)("saleprice")) Then
                                    Else
                                        mSrate = Val(dt.Rows(0)("saleprice"))
                                    End If
                                    If IsDBNull(dt2.Rows(0)("batchrate")) Then
                                    Else
                                        mBatchrate = Val(dt2.Rows(0)("batchrate"))
                                    End If
                                End If
                                ' Total units are computed as cartons times pack size plus loose
                                ' pieces. For example, qtyc=2, packsize=12 and qtyp=3 give qty=27.
                                DataGridView1.CurrentRow.Cells("qty").Value = Val(DataGridView1.CurrentRow.Cells("qtyc").Value) * Val(DataGridView1.CurrentRow.Cells("packsize").Value) + Val(DataGridView1.CurrentRow.Cells("qtyp").Value)
                                DataGridView1.CurrentRow.Cells("rate").Value = If(mBatchrate = "", mSrate, Val(mBatchrate))
                                ' The amount is kept to 2 decimals, while the discount and tax are
                                ' rounded to whole units by Math.Round's default to-even rule.
                                ' Example: qty 27 at rate 10.5 gives amount 283.5. A 5% discount
                                ' is 14.175, which rounds to 14. Tax at 17% on 269.5 is 45.815,
                                ' which rounds to 46. Net is 283.5 − 14 + 46 = 315.5.
                                DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                                DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                                DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                                DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                            End If
                        End If
                        ' Refreshes the form's item code and description boxes from the row,
                        ' showing 0 and blank for null cells. This happens even when the lookup
                        ' failed, and ShowStock is called only after these boxes are set.
                        If AddMode >= 1 Then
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
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "QTYC" Then
                        ' A carton-count edit recomputes the same chain as an item-code change,
                        ' but it keeps the rate already in the row instead of looking up a price.
                        DataGridView1.CurrentRow.Cells("qty").Value = Val(DataGridView1.CurrentRow.Cells("qtyc").Value) * Val(DataGridView1.CurrentRow.Cells("packsize").Value) + Val(DataGridView1.CurrentRow.Cells("qtyp").Value)
                        DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                        DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                    ElseIf UCase(DataGridView1.Columns(.CurrentCell.ColumnIndex).Name) = "QTYP" Then
                        ' A loose-piece edit uses the identical formula as cartons, since qty
                        ' depends on both qtyc and qtyp.
                        DataGridView1.CurrentRow.Cells("qty").Value = Val(DataGridView1.CurrentRow.Cells("qtyc").Value) * Val(DataGridView1.CurrentRow.Cells("packsize").Value) + Val(DataGridView1.CurrentRow.Cells("qtyp").Value)
                        DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                        DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "RATE" Then
                        ' A negative rate is left in the cell but flagged. Exit Sub also skips the
                        ' recalculation and RefrTotal, so the row and the totals keep their
                        ' previous derived values.
                        If Val(DataGridView1.CurrentRow.Cells("rate").Value) < 0 Then
                            txtMessage.Text = "Negative Rate is not allowed!"
                            DataGridView1.CurrentCell.Selected = True
                            Beep()
                            Exit Sub
                        Else
                            ' A rate change starts the chain at amount, and qty is taken from the
                            ' cell as it stands without being recomputed.
                            DataGridView1.CurrentRow.Cells("amount").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("qty").Value) * Val(DataGridView1.CurrentRow.Cells("rate").Value), 2)
                            DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                            DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                            DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                        End If
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "AMOUNT" Then
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "DISCPCT" Then
                        ' A changed discount percent recomputes the discount from the current
                        ' amount, then the tax on the discounted base, then the net.
                        DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "DISCAMNT" Then
                        ' Whatever the user types in discamnt is immediately replaced by amount ×
                        ' discpct, so the discount can only be changed through discpct.
                        DataGridView1.CurrentRow.Cells("discamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells("discpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "STAXPCT" Then
                        ' A tax-rate change leaves the amount and the discount as they are, and
                        ' recomputes only the tax and the net.
                        DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "STAXAMNT" Then
                        ' As with discamnt, a typed tax amount is overwritten by the value derived
                        ' from staxpct on the discounted amount.
                        DataGridView1.CurrentRow.Cells("staxamnt").Value = Math.Round((Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells("staxpct").Value), 100), 0)
                        DataGridView1.CurrentRow.Cells("netamnt").Value = Math.Round(Val(DataGridView1.CurrentRow.Cells("amount").Value) - Val(DataGridView1.CurrentRow.Cells("discamnt").Value) + Val(DataGridView1.CurrentRow.Cells("staxamnt").Value), 2)
                    ElseIf DataGridView1.Columns(.CurrentCell.ColumnIndex).Name.ToUpper() = "NETAMNT" Then
                    End If
                End With
                ' Totals are refreshed after every branch that does not exit early. This includes
                ' edits to amount and netamnt, which change no other cell.
                RefrTotal()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removing a row changes the totals but no other row's cells, so only RefrTotal is needed.
    ''' </summary>
    Private Sub DataGridView1_UserDeletedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        RefrTotal()
    End Sub


End Class
