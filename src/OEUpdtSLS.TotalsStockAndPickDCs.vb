' Keeps an order-entry form's totals in step with its line grid, looks up item stock and units,
' and fills the grid from delivery documents the user picks. RefrTotal adds up the grid columns
' and derives the net figures. The discount text handlers call it while AddMode is 1 or more, and
' pickDC_Click calls it after loading lines. pickDC_Click clears the shared sDCNumbers, opens
' OEFindDCs modally, then reads back a comma-separated list of document numbers. For those numbers
' it loads header fields and adds one grid row per item line that still has quantity left after
' sales and returns. Every query is a concatenated string over tables suffixed with sYearTag, run
' through getdata.
Imports MySql.Data.MySqlClient
Partial Public Class OEUpdtSLS
    Inherits Form

    ''' <summary>
    ''' Rebuilds every total from the grid, then derives the net figures. Example: amount 1000,
    ''' discount 100 and tax 50 give gnetamnt 950. With invdisca 48 that gives tnetamnt 902, and
    ''' cartamnt 20 then gives nnetamnt 922.
    ''' </summary>
    Private Sub RefrTotal()
        ' Errors are skipped so that a bad cell or control does not stop the pass; blank or
        ' non-numeric cells go through Val and count as 0.
        On Error Resume Next
        tqty.Text = 0
        tamount.Text = 0
        tdiscamnt.Text = 0
        tstaxamnt.Text = 0
        gnetamnt.Text = 0
        ' After the loop, mtranno equals the number of grid rows.
        mtranno = 0
        Dim n As Integer
        For n = 0 To DataGridView1.Rows.Count - 1
            mtranno += 1
            tqty.Text = Val(tqty.Text) + Val(DataGridView1.Rows(n).Cells("qty").Value)
            tamount.Text = Val(tamount.Text) + Val(DataGridView1.Rows(n).Cells("amount").Value)
            tdiscamnt.Text = Val(tdiscamnt.Text) + Val(DataGridView1.Rows(n).Cells("discamnt").Value)
            tstaxamnt.Text = Val(tstaxamnt.Text) + Val(DataGridView1.Rows(n).Cells("staxamnt").Value)
        Next
        gnetamnt.Text = Val(tamount.Text) - Val(tdiscamnt.Text) + Val(tstaxamnt.Text)
        ' A non-zero percentage overrides invdisca. At zero, whatever amount was typed or loaded
        ' into invdisca stays and is subtracted below.
        If Val(invdiscp.Text) <> 0 Then
            Dim mBaseAmount, nAmount As Double
            mBaseAmount = Val(gnetamnt.Text) : nAmount = 0
            ' Rounds to whole units with halves going away from zero, so 47.5 becomes 48 and -47.5
            ' becomes -48.
            nAmount = Math.Round(mBaseAmount * calcDiv(CDbl(invdiscp.Text), 100), 0, MidpointRounding.AwayFromZero)
            ' Assigning here raises invdisca_TextChanged, which runs RefrTotal again in add mode.
            ' That nested pass computes the same figure, so the chain stops once the text no
            ' longer changes.
            invdisca.Text = nAmount
        End If
        ' A blank invdisca counts as 0 through Val.
        tnetamnt.Text = Val(gnetamnt.Text) - Val(invdisca.Text)
        nnetamnt.Text = Val(tnetamnt.Text) + Val(cartamnt.Text)
        On Error GoTo 0
    End Sub

    Private Sub sperdesc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sperdesc.SelectedIndexChanged
        ' The code box follows the chosen description only while adding or editing, so combo
        ' changes during browsing leave the record's code alone.
        If AddMode >= 1 Then
            spercode.Text = sperdesc.SelectedValue
        End If
    End Sub

    Private Sub ExitToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns the net stock of one item at one location up to the voucher date: qty times drcrsign
    ''' summed over uncancelled stock transactions. Lines of the document on screen (same branch,
    ''' type and number) are left out, so an edited document does not count against itself. For
    ''' example, 10 received with sign 1 and 4 issued with sign -1 give 6.
    ''' </summary>
    Private Function GetStock(ByVal mitemcode As Decimal, ByVal mlocacode As Decimal) As Double
        GetStock = 0
        mQuery = "select sum(isnull(a.qty,0)*isnull(a.drcrsign,0)) as costqty "
        mQuery += "from ictran" & sYearTag & " a "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 and a.itemcode=" & mitemcode & " "
        mQuery += "and a.locacode=" & mlocacode & " "
        mQuery += "and a.vochdate<='" & Format(vochdate.Value, sDtQuery) & "' "
        mQuery += "and not(a.brancode=" & Val(brancode.Text) & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and a.vochno='" & Replace(vochno.Text, "'", "''") & "') "
        Dim mtable As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
        Dim n As Integer
        ' The aggregate has no grouping and so yields a single row. When no transactions match,
        ' its sum is NULL and the function returns 0.
        For n = 0 To mtable.Rows.Count - 1
            If IsDBNull(mtable.Rows(n).Item("costqty")) Then
            Else
                GetStock = Val(mtable.Rows(n).Item("costqty"))
            End If
        Next
    End Function

    ''' <summary>
    ''' Binds per-branch, per-location balances of the item in itemcode to GridStock up to the
    ''' voucher date, then copies pack size and units from the item master. Unlike GetStock, this
    ''' query includes the current document's own lines.
    ''' </summary>
    Private Sub ShowStock()
        Dim n As Integer
        mQuery = "select a.brancode,a.locacode,b.LocaDesc as StoreName,sum(isnull(a.qty,0)*isnull(a.drcrsign,0)) as Stock "
        mQuery += "from (ictran" & sYearTag & " a left join icloca b on b.locacode=a.locacode) "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) and a.stcktran=1 and a.itemcode=" & Val(itemcode.Text) & " "
        mQuery += "and a.vochdate<='" & Format(vochdate.Value, sDtQuery) & "' "
        mQuery += "group by a.brancode,a.locacode,b.locadesc order by a.brancode,a.locacode "
        Dim mtable As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
        GridStock.DataSource = mtable
        GridStock.Refresh()
        With GridStock
            ' The codes stay in the data source but are hidden, so only the store name and stock
            ' show.
            .Columns("brancode").Visible = False
            .Columns("locacode").Visible = False
            .Columns("StoreName").Width = 150 : .Columns("Stock").Width = 100
        End With
        mQuery = "Select a.* "
        mQuery += "from icitems" & sYearTag & " a "
        mQuery += "where (a.iscancel is null or a.iscancel<=0) "
        mQuery += "and (a.inactive is null or a.inactive<=0) "
        mQuery += "and a.itemcode=" & Val(itemcode.Text) & " "
        Dim sTable As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
        ' If the item is missing, cancelled or inactive, the method exits and the previous
        ' packsize and unit values stay on screen.
        If sTable.Rows.Count <= 0 Then Exit Sub
        If IsDBNull(sTable.Rows(0)("itemcode")) Then Exit Sub
        If IsDBNull(sTable.Rows(0)("packsize")) Then
        Else
            packsize.Text = Val(sTable.Rows(0)("packsize"))
        End If
        If IsDBNull(sTable.Rows(0)("measunit")) Then
        Else
            measunit.Text = Trim(sTable.Rows(0)("measunit"))
        End If
        ' The packing unit is read with errors suppressed, so a failure here does not raise.
        On Error Resume Next
        If IsDBNull(sTable.Rows(0)("pkngunit")) Then
        Else
            pkngunit.Text = Trim(sTable.Rows(0)("pkngunit"))
        End If
        On Error GoTo 0
    End Sub

    Private Sub cmdSwBranch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSwBranch.Click
        ' The branch can be switched only outside add mode. A blank lookup result leaves the
        ' branch as it was; a non-blank one reloads through InitReco.
        If AddMode <= 0 Then
            Dim xstring As String = HelpShow("brancode", Me.Name, brancode.Text, "brancode", "")
            If Len(Trim(xstring)) > 0 Then brancode.Text = xstring : InitReco()
        End If
    End Sub

    Private Sub cmdext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    Private Sub invdiscp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles invdiscp.TextChanged
        ' Changing either invoice-discount field recomputes totals only while adding or editing.
        If AddMode >= 1 Then RefrTotal()
    End Sub

    Private Sub invdisca_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles invdisca.TextChanged
        If AddMode >= 1 Then RefrTotal()
    End Sub

    Private Sub pickDC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pickDC.Click
        If AddMode >= 1 Then
            Dim mstring As String
            Dim dsTable As DataTable
            Dim nDiag As Object

            Dim xitemcode As Double
            Dim xdcno As String
            Dim xqty As Double


            ' The sales unit code and prefix are refreshed before the dialog opens. sDCNumbers is
            ' cleared so it holds only what the dialog leaves there, and the chosen unit is
            ' published in sSelectedSUnit.
            sunitcode.Text = sunitdesc.SelectedValue
            sunitprefix.Text = getitem(dsnCompType, dsnCompStr, "select top 1 isnull(sunitprefix,'') as sunitprefix from glsalesunits where isnull(iscancel,0)<=0 and sunitcode=" & Val(sunitcode.Text) & "")
            sDCNumbers = ""
            sSelectedSUnit = Trim(sunitcode.Text)
            Dim EditForm As OEFindDCs = New OEFindDCs
            ' The dialog is modal, so execution resumes here only after it closes.
            EditForm.ShowDialog() : EditForm.Dispose()

            Dim sDCType As String = "DC"
            mstring = sDCNumbers
            If Len(Trim(mstring)) > 0 Then
                dcno.Text = Trim(mstring)
                ' Stores the list with each comma turned into quote-comma-quote, so "D1,D2" is
                ' kept as D1','D2.
                dcno.Text = Replace(dcno.Text, ",", "','")
                ' Quotes are doubled first, then the commas are split. Wrapped in in('...'),
                ' "D1,D2" becomes in('D1','D2').
                Dim sDCList As String = Trim(Replace(Replace(Trim(mstring), "'", "''"), ",", "','"))
                mQuery = "Select * from glmast" & sYearTag & " where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " "
                mQuery += "and vochtype='" & sDCType & "' and vochno in('" & sDCList & "') "
                dsTable = getdata(dsnCompType, dsnCompStr, mQuery)
                ' When no uncancelled DC header matches, the pick is dropped and the customer
                ' field is made editable again.
                If dsTable.Rows.Count <= 0 Then
                    MsgBox("Invalid Quote/Estimate #, Please re-selected correct one!")
                    dcno.Text = "" : corrcode.ReadOnly = False : h_corrcode.Enabled = True
                    Exit Sub
                Else
                    nDiag = MsgBox("Pick Document ?", vbYesNo, "Question")
                    If nDiag <> vbYes Then
                        dcno.Text = "" : corrcode.ReadOnly = False : h_corrcode.Enabled = True
                        Exit Sub
                    End If
                End If
                ' The customer is locked to the picked documents, so a different account cannot be
                ' chosen for their lines.
                corrcode.ReadOnly = True
                h_corrcode.Enabled = False
                mQuery = "Select * from glmast" & sYearTag & " where (iscancel is null or iscancel<=0) and brancode=" & Val(brancode.Text) & " "
                mQuery += "and vochtype='" & sDCType & "' and vochno in('" & sDCList & "') "
                ' When several DCs are picked, the header fields below come from the first
                ' returned row only.
                dsTable = getdata(dsnCompType, dsnCompStr, mQuery)
                If dsTable.Rows.Count >= 1 Then
                    If IsDBNull(dsTable.Rows(0)("isCancel")) = True Then
                        isCancel.Visible = False
                    Else
                        ' The query has already filtered out cancelled headers, so this always
                        ' leaves isCancel hidden.
                        isCancel.Visible = IIf(Val(dsTable.Rows(0)("iscancel")) <= 0, False, True)
                    End If
                    If IsDBNull(dsTable.Rows(0)("vochdate")) = True Then
                    Else
                        vochdate.Value = CDate(Format(dsTable.Rows(0)("vochdate"), sDTDefaultFMT))
                    End If
                    If IsDBNull(dsTable.Rows(0)("corrcode")) = True Then
                        corrcode.Text = ""
                    Else
                        corrcode.Text = dsTable.Rows(0)("corrcode")
                    End If
                    If IsDBNull(dsTable.Rows(0)("refno")) = True Then
                        refno.Text = ""
                    Else
                        refno.Text = dsTable.Rows(0)("refno")
                    End If
                    If IsDBNull(dsTable.Rows(0)("remarks")) = True Then
                        remarks.Text = ""
                    Else
                        remarks.Text = dsTable.Rows(0)("remarks")
                    End If
                    If IsDBNull(dsTable.Rows(0)("cartamnt")) = True Then
                        cartamnt.Text = 0
                    Else
                        cartamnt.Text = Val(dsTable.Rows(0)("cartamnt"))
                    End If
                    ' Null discounts leave the current values. Assigning them raises the
                    ' TextChanged handlers, which recompute totals in add mode.
                    If IsDBNull(dsTable.Rows(0)("invdisca")) = True Then
                    Else
                        invdisca.Text = Val(dsTable.Rows(0)("invdisca"))
                    End If
                    If IsDBNull(dsTable.Rows(0)("invdiscp")) = True Then
                    Else
                        invdiscp.Text = Val(dsTable.Rows(0)("invdiscp"))
                    End If
                End If
                ' Fills the party name from the account matching the loaded customer code; with no
                ' match, the old name stays.
                mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
                dsTable = getdata(dsnCompType, dsnCompStr, mQuery)
                If dsTable.Rows.Count >= 1 Then
                    prtyname.Text = IIf(IsDBNull(dsTable.Rows(0)("acctdesc")) = True, "", dsTable.Rows(0)("acctdesc"))
                End If
                ' Any lines already entered are discarded and the grid is rebuilt from the picked
                ' documents.
                DataGridView1.Rows.Clear() : SetupGridView1()

                mQuery = "Select distinct b.vochtype,b.vochno,b.vochdate,b.tranno,b.itemcode,c.itemdesc,c.packsize,c.pkngunit,c.measunit,"
                mQuery += "b.qty,b.qtyc,b.qtyp,b.itemremarks,isnull(x.rate,0) as rate,isnull(x.discpct,0) as discpct,isnull(x.staxpct,0) as staxpct "
                mQuery += "From ((ictran" & sYearTag & " b "
                mQuery += "left join icitems" & sYearTag & " c on c.itemcode=b.itemcode) "
                ' Rate, discount and tax percentages come from the line of the same item in the
                ' quotation named by sqtno. If there is no quotation line, they default to 0.
                mQuery += "left join ictran" & sYearTag & " x on x.vochtype='SQT' and x.vochno=b.sqtno and x.itemcode=b.itemcode)"
                mQuery += "where b.brancode=" & Val(brancode.Text) & " "
                mQuery += "and b.vochtype='" & sDCType & "' and b.vochno in('" & sDCList & "') "
                mQuery += "order by b.tranno "
                dsTable = getdata(dsnCompType, dsnCompStr, mQuery)
                Dim sTable2 As DataTable
                Dim n As Integer
                Dim sQuery As String
                ' Each DC item line is offered only for the quantity not yet covered by sales or
                ' returns quoting that DC.
                For n = 0 To dsTable.Rows.Count - 1
                    If IsDBNull(dsTable.Rows(n).Item("itemcode")) = False Then
                        xdcno = Trim(dsTable.Rows(n).Item("vochno"))
                        xitemcode = Val(dsTable.Rows(n).Item("itemcode"))
                        xqty = IIf(IsDBNull(dsTable.Rows(n).Item("qty")) = True, 0, dsTable.Rows(n).Item("qty"))

                        ' Sums signed quantities of uncancelled SLS and SRT lines for this DC and
                        ' item in the branch.
                        sQuery = "select sum(isnull(b.qty,0)*isnull(b.drcrsign,0)) as qty from ictran" & sYearTag & " b "
                        sQuery += "where (b.iscancel is null or b.iscancel<=0) and b.brancode=" & Val(brancode.Text) & " "
                        sQuery += "and b.vochtype in('SLS','SRT') and b.dcno='" & Replace(xdcno, "'", "''") & "' "
                        sQuery += "and b.itemcode=" & xitemcode & " "
                        sTable2 = getdata(dsnCompType, dsnCompStr, sQuery)
                        If sTable2.Rows.Count > 0 Then
                            If IsDBNull(sTable2.Rows(0)("qty")) = True Then
                            Else
                                ' Subtracting the negated sum is the same as adding it. If sales
                                ' carry sign -1 and returns +1, then DC qty 10, sold 6 and
                                ' returned 2 gives 10 + (-6 + 2) = 6.
                                xqty = xqty - (Val(sTable2.Rows(0)("qty")) * -1)
                            End If
                        End If
                        ' Lines that are fully invoiced, or that came out negative, are not added.
                        If xqty > 0 Then
                            ' Values fill the grid columns in order, so each position must follow
                            ' the column order. Quantity is the sixth value and the DC number the
                            ' last; rate and percentages come from the quotation line, and the
                            ' remaining amount fields start at 0.
                            Dim data() As String = {IIf(IsDBNull(dsTable.Rows(n).Item("tranno")) = True, 0, dsTable.Rows(n).Item("tranno")), IIf(IsDBNull(dsTable.Rows(n).Item("itemcode")) = True, " ", dsTable.Rows(n).Item("itemcode")), "", IIf(IsDBNull(dsTable.Rows(n).Item("itemdesc")) = True, " ", dsTable.Rows(n).Item("itemdesc")), IIf(IsDBNull(dsTable.Rows(n).Item("packsize")) = True, 0, dsTable.Rows(n).Item("packsize")), xqty, IIf(IsDBNull(dsTable.Rows(n).Item("pkngunit")) = True, " ", dsTable.Rows(n).Item("pkngunit")), 0, IIf(IsDBNull(dsTable.Rows(n).Item("measunit")) = True, " ", dsTable.Rows(n).Item("measunit")), 0, 0, IIf(IsDBNull(dsTable.Rows(n).Item("rate")) = True, 0, dsTable.Rows(n).Item("rate")), 0, IIf(IsDBNull(dsTable.Rows(n).Item("discpct")) = True, 0, dsTable.Rows(n).Item("discpct")), 0, IIf(IsDBNull(dsTable.Rows(n).Item("staxpct")) = True, 0, dsTable.Rows(n).Item("staxpct")), 0, 0, xdcno}
                            DataGridView1.Rows.Add(data)
                        End If
                    End If
                Next
                ' Picked lines are locked: rows cannot be added or deleted, and item codes cannot
                ' be edited or looked up.
                BAdd1.Enabled = False : BDel1.Enabled = False
                DataGridView1.Columns("itemcode").ReadOnly = True
                DataGridView1.Columns("itemcode").DefaultCellStyle.BackColor = Color.WhiteSmoke
                DataGridView1.Columns("h_itemcode").Visible = False
                RefrTotal()
            Else
                ' When the dialog returns no numbers, normal line entry is restored.
                BAdd1.Enabled = True : BDel1.Enabled = True
                DataGridView1.Columns("itemcode").ReadOnly = False
                DataGridView1.Columns("itemcode").DefaultCellStyle.BackColor = Color.White
                DataGridView1.Columns("h_itemcode").Visible = True
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub sunitdesc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sunitdesc.SelectedIndexChanged
        ' Changing the sales unit in add mode refreshes its code and prefix, just as pickDC_Click
        ' does before opening the dialog.
        If AddMode >= 1 Then
            sunitcode.Text = sunitdesc.SelectedValue
            sunitprefix.Text = getitem(dsnCompType, dsnCompStr, "select top 1 isnull(sunitprefix,'') as sunitprefix from glsalesunits where isnull(iscancel,0)<=0 and sunitcode=" & Val(sunitcode.Text) & "")
        End If
    End Sub

    Private Sub h_corrcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        ' Both the button and F2 open the customer lookup and write its result into corrcode, but
        ' only while adding or editing.
        If AddMode >= 1 Then
            corrcode.Text = HelpShow("custcode", Me.Name, corrcode.Text, "acctcode", "")
            corrcode.Focus()
        End If
    End Sub

    Private Sub corrcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode >= 1 Then
            If e.KeyCode = Keys.F2 Then
                corrcode.Text = HelpShow("custcode", Me.Name, corrcode.Text, "acctcode", "")
                corrcode.Focus()
            End If
        End If
    End Sub

End Class
