' Validates the party account code typed on the sales invoice form, and previews the current
' voucher as a Crystal report. Four buttons call RefrPrnt with a code from 1 to 4: codes 1 and 2
' give the commercial sales invoice layout and codes 3 and 4 the sales tax invoice layout. The odd
' code of each pair prints ORIGINAL and the even one DUPLICATE. RefrPrnt runs one joined query
' over the year-tagged tables, binds the rows and the form's discount and carriage values to the
' report, and shows it in a ShowReport window.
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        ' The lookup runs only while AddMode is 1 or more, so leaving the field in other modes
        ' does nothing.
        If AddMode >= 1 Then
            prtyname.Text = ""
            ' The trimmed length is used as a Boolean, so a blank code skips validation and leaves
            ' the party name cleared.
            If Len(Trim(corrcode.Text)) Then
                Dim dt As DataTable
                ' Apostrophes are doubled so that codes containing them still match. sYearTag
                ' selects the accounts table for the working year.
                mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
                dt = getdata(dsnCompType, dsnCompStr, mQuery)
                If dt.Rows.Count >= 1 Then
                    ' A null description leaves the name blank but still accepts the code.
                    If IsDBNull(dt.Rows(0).Item("acctdesc")) = True Then Exit Sub
                    prtyname.Text = dt.Rows(0).Item("acctdesc")
                Else
                    MsgBox("Invalid Code, Please re-enter correct one!")
                    ' Focus goes back to the code box so that the user must correct an unknown
                    ' code before moving on.
                    corrcode.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub cmdStaxDup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStaxDup.Click
        RefrPrnt(4)
    End Sub

    Private Sub cmdStaxOrig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStaxOrig.Click
        '''''Preview Crystal Report
        RefrPrnt(3)
    End Sub
    Private Sub RefrPrnt(ByVal destout As Integer)
        TabControl1.SelectedTab = TabPage1
        Me.Cursor = Cursors.AppStarting
        Dim RptTable As DataTable
        Dim ReportViewer As ShowReport
        Dim mtitle As String
        ' This local query string hides the mQuery that corrcode_LostFocus assigns, so building
        ' the report query leaves that one untouched.
        Dim mQuery As String
        Dim objRpt As Object

        ' The company letterhead values become literal columns, so every returned row carries them
        ' for the report header.
        mQuery = "select '" & Replace(scompnameprint, "'", "''") & "' as distname,"
        mQuery = mQuery & "'" & Replace(sCompaddr, "'", "''") & "' as distaddr,'" & Replace(sComptelno, "'", "''") & "' as disttel,"
        mQuery = mQuery & "'" & Replace(sCompUrl, "'", "''") & "' as url,'" & Replace(sCompemailid, "'", "''") & "' as emailid,"
        mQuery = mQuery & "'" & Replace(sCompgstno, "'", "''") & "' as sregno,'" & Replace(sCompntnno, "'", "''") & "' as ntnno,"
        mQuery = mQuery & "a.vochtype,a.vochno,a.vochdate,a.refno,a.refdate,a.remarks,a.remarksheading,"
        mQuery = mQuery & "a.corrcode as PrtyCode,c.acctdesc as PrtyName,"
        mQuery = mQuery & "c.address as prtyaddr,c.telno as PrtyTel,c.strno as PrtyGST,"
        mQuery = mQuery & "c.ntnno as prtyntnno,c.srbno as prtysrbno,c.cnicno as prtycnicno,"
        mQuery = mQuery & "c.townname as prtytownname,"
        mQuery = mQuery & "b.tranno,b.locacode,b.itemcode,d.itemdesc,d.packsize,d.pkngunit,d.measunit,"
        ' Quantities default to 0 when they are null, for example for a voucher header that has no
        ' item lines.
        mQuery = mQuery & "isnull(b.qty,0) as qty,isnull(b.qtyc,0) as qtyc,isnull(b.qtyp,0) as qtyp,"
        mQuery = mQuery & "b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt,b.itemremarks,"
        mQuery = mQuery & "b.invdiscp,b.invdisca,a.cartamnt,"
        mQuery = mQuery & "a.shipterms,a.shipmethod,a.payterms,a.deliverydate,a.deliveryplace,"
        mQuery = mQuery & "a.sunitcode,e.sunitdesc,e.sunitbrief,e.address as sunitaddress,e.ntnno as sunitntnno,e.gstno as sunitgstno,"
        mQuery = mQuery & "e.srbno as sunitsrbno,e.telno as sunittelno,e.emailid as sunitemailid,e.mobileno as sunitmobileno,"
        mQuery = mQuery & "e.city as sunitcity,e.country as sunitcountry "

        ' Left joins keep the voucher header even when it has no lines, no matching account, no
        ' matching item or no sales unit; the missing columns come back null.
        mQuery = mQuery & "from ((((glmast" & sYearTag & " a "
        mQuery = mQuery & "left join ictran" & sYearTag & " b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mQuery = mQuery & "left join glaccts" & sYearTag & " c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
        mQuery = mQuery & "left join icitems" & sYearTag & " d on d.itemcode=b.itemcode) "
        mQuery = mQuery & "left join glsalesunits e on e.sunitcode=a.sunitcode) "

        mQuery = mQuery & "where a.brancode=" & Val(brancode.Text) & " "
        mQuery = mQuery & "and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
        mQuery = mQuery & "and a.vochno='" & Replace(vochno.Text, "'", "''") & "' "
        ' Ordering by tranno prints the lines in their entry order.
        mQuery = mQuery & "order by b.tranno"

        RptTable = getdata(dsnCompType, dsnCompStr, mQuery)
        ' The cursor is restored before the message so that it does not stay busy on an empty
        ' result.
        If RptTable.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        End If
        mtitle = Trim(scompnameprint)
        ' For example, destout 2 picks OEPrntCOMM_AH, titled Sales Invoice, and because 2 is
        ' greater than 1 it is labelled DUPLICATE.
        If destout = 1 Or destout = 2 Then
            objRpt = New OEPrntCOMM_AH
            objRpt.SetDataSource(RptTable)
            objRpt.SetParameterValue(0, mtitle)
            ' Val turns non-numeric text in these boxes into 0.
            objRpt.SetParameterValue(1, Val(invdiscp.Text))
            objRpt.SetParameterValue(2, Val(invdisca.Text))
            objRpt.SetParameterValue(3, Val(cartamnt.Text))

            objRpt.SetParameterValue(4, "Sales Invoice")
            If destout <= 1 Then
                objRpt.SetParameterValue(5, "ORIGINAL")
            Else
                objRpt.SetParameterValue(5, "DUPLICATE")
            End If
            'End of formulae for passing parameter values
        Else
            ' Every code other than 1 and 2 falls here. Code 3 prints ORIGINAL and code 4 prints
            ' DUPLICATE.
            objRpt = New OEPrntSTX_OW
            objRpt.SetDataSource(RptTable)
            objRpt.SetParameterValue(0, mtitle)
            objRpt.SetParameterValue(1, Val(invdiscp.Text))
            objRpt.SetParameterValue(2, Val(invdisca.Text))
            objRpt.SetParameterValue(3, Val(cartamnt.Text))

            objRpt.SetParameterValue(4, "Sales Tax Invoice")
            If destout <= 3 Then
                objRpt.SetParameterValue(5, "ORIGINAL")
            Else
                objRpt.SetParameterValue(5, "DUPLICATE")
            End If
            'End of formulae for passing parameter values
        End If

        Me.Cursor = Cursors.Default
        ReportViewer = New ShowReport
        With ReportViewer
            ' objRpt is typed as Object, so the SetDataSource and SetParameterValue calls above
            ' are resolved late, at run time.
            .CrystalReportViewer1.ReportSource = objRpt
            .Show()
        End With
    End Sub
    Private Sub cmdCommOrig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommOrig.Click
        RefrPrnt(1)
    End Sub

    Private Sub cmdCommDup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCommDup.Click
        RefrPrnt(2)
    End Sub
End Class
