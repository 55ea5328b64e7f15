Option Strict Off
Option Explicit On
Imports MySql.Data.MySqlClient
Imports CrystalDecisions.Shared
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form
    Private Sub cmdsav_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSav.Click
        Dim SQL As String
        Dim mRowCnt As Integer
        Dim arsRs As DataTable

        ' The code fields are re-synced from the combo selections before anything is saved. The
        ' sales unit prefix is then looked up for that unit. An empty prefix, from an unknown or
        ' cancelled unit, stops the save at the prefix check below.
        spercode.Text = CStr(sperdesc.SelectedValue)
        sunitcode.Text = CStr(sunitdesc.SelectedValue)
        sunitprefix.Text = getitem(dsnCompType, dsnCompStr, "select top 1 isnull(sunitprefix,'') as sunitprefix from glsalesunits where isnull(iscancel,0)<=0 and sunitcode=" & Val(sunitcode.Text) & "")
        ' The party name is refreshed from the account of this branch. If there is no matching
        ' account, or its description is null, prtyname keeps whatever text it already had.
        mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & SqlQuote(corrcode.Text) & "' "
        arsRs = getdata(dsnCompType, dsnCompStr, mQuery)
        If arsRs.Rows.Count >= 1 Then
            If IsDBNull(arsRs.Rows.Item(0)("acctdesc")) Then
            Else
                prtyname.Text = CStr(arsRs.Rows.Item(0)("acctdesc"))
            End If
        End If
        ' Totals are recomputed before validation so that nnetamnt, which is written to salesamnt
        ' in the header update, matches the grid as it is now.
        RefrTotal()
        ' The error counter is reset to 0. Each check below runs only while it is still 0, so at
        ' most one warning is shown per attempt.
        MisErrors = vbEmpty
        'Check if From Date is properly entered
        If MisErrors <= 0 And IsDBNull((vochdate.Value)) Then
            MsgBox("Date not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
            MisErrors = MisErrors + 1
        End If

        If MisErrors <= 0 And Me.DataGridView1.Rows.Count <= 0 Then
            MsgBox("No Child Transactions exist, save will not process further", MsgBoxStyle.OkOnly, "WARNING")
            MisErrors = MisErrors + 1
        End If
        'Checking For Party Code
        If MisErrors <= 0 And Len(Trim(corrcode.Text)) <= 0 Then
            MsgBox("Invalid Party Code, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            MisErrors = MisErrors + 1
        End If
        'checking for voucher prefix
        If MisErrors <= 0 And Len(Trim(sunitprefix.Text)) <= 0 Then
            MsgBox("Invalid Sales Unit Prefix, Document cannot be Saved!", MsgBoxStyle.OkOnly, "WARNING")
            MisErrors = MisErrors + 1
        End If
        ' Any failure in this first group of checks returns focus to the date and saves nothing.
        If MisErrors > 0 Then
            vochdate.Focus()
            Exit Sub
        End If
        '-------------Check For Posting Date---------------
        Dim mPostCheckDate, mCheckPostDate As String
        txtMessage.Text = ""
        MisErrors = vbEmpty
        mErrMessage = ""
        spercode.Text = CStr(sperdesc.SelectedValue)
        ' Both sides are compared as text. With the yyyyMMdd layout, text order matches date
        ' order, so a voucher dated on or before the latest posting date is refused.
        mPostCheckDate = Format(vochdate.Value, "yyyyMMdd")
        'Cheking for Posting Date
        mCheckPostDate = getitem(dsnCompType, dsnCompStr, "select max(postdate) as postdate from adposting ")
        If IsDBNull(mCheckPostDate) Then
        Else
            If Len(Trim(mCheckPostDate)) <= 0 Then
            Else
                If mPostCheckDate <= Trim(mCheckPostDate) Then
                    MsgBox("Cannot enter transactions in Posted Period", MsgBoxStyle.OkOnly, "WARNING")
                    MisErrors = MisErrors + 1
                End If
            End If

        End If

        If MisErrors > 0 Then
            Exit Sub
        End If
        ' This reset matters for the jump to InsertUpdt. When the header already exists, the
        ' insert is skipped, and the update block depends on mErrMessage being empty from here.
        txtMessage.Text = ""
        MisErrors = vbEmpty
        mErrMessage = ""
        ' A blank number, or the "**NEW**" placeholder, gets a fresh number built from branch,
        ' voucher type, two-digit year and sales unit prefix. Later steps key every row on this
        ' number.
        If Len(Trim(vochno.Text)) <= 0 Or vochno.Text = "**NEW**" Then vochno.Text = ChckOEVno(Val(brancode.Text), vochtype.Text, Format(vochdate.Value, "yy"), Trim(sunitprefix.Text))
        mQuery = "brancode=" & Val(brancode.Text) & " and  vochtype='" & SqlQuote(Trim(vochtype.Text)) & "' "
        mQuery = mQuery & "and vochno='" & SqlQuote(Trim(vochno.Text)) & "' "
        ' The header key is branch, type and number. An existing header skips the insert and is
        ' only updated, so saving an edited voucher reuses its row.
        If check_tranexist(dsnCompType, dsnCompStr, "glmast" & sYearTag, mQuery) = True Then GoTo InsertUpdt

        ' Only the key and audit columns are inserted here. Every other header field is filled by
        ' the update that follows, so new and existing vouchers share one update path.
        mQuery = "Insert Into glmast" & sYearTag & "(brancode,vochtype,vochno,"
        mQuery = mQuery & "iscancel,cancuser,cancdate,entruser,entrdate) "
        mQuery = mQuery & "Values(" & Val(brancode.Text) & ",'" & SqlQuote(vochtype.Text) & "',"
        mQuery = mQuery & "'" & SqlQuote(Trim(vochno.Text)) & "',"
        mQuery = mQuery & "0,'','','" & sUserId & "','" & Format(Now, "yyyyMMdd HH:mm") & "'"
        mQuery = mQuery & ")"
        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
        If Len(Trim(mErrMessage)) <= 0 Then
            CurRec = vbNull
        Else
            ' The failed statement is shown with the error, and the save stops before any lines
            ' are touched.
            MsgBox(mQuery & " - " & mErrMessage)
            Exit Sub
        End If
InsertUpdt:
        'Updation Portion
        If Len(Trim(mErrMessage)) <= 0 Then
            ' The update also clears iscancel, cancuser and cancdate, so saving a cancelled
            ' voucher makes it live again.
            mQuery = "Update glmast" & sYearTag & " Set "
            mQuery = mQuery & "vochdate='" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
            mQuery = mQuery & "sunitcode=" & Val(sunitcode.Text) & ","
            mQuery = mQuery & "sunitdesc='" & SqlQuote(Trim(sunitdesc.Text)) & "',"
            mQuery = mQuery & "sunitprefix='" & SqlQuote(sunitprefix.Text) & "',"
            ' For these free-text fields, single quotes are removed rather than doubled, so they
            ' are stored without quotes.
            mQuery = mQuery & "dcno='" & Trim(Replace(dcno.Text, "'", "")) & "',"
            mQuery = mQuery & "refno='" & Trim(Replace(refno.Text, "'", "")) & "',"
            mQuery = mQuery & "corrcode='" & SqlQuote(corrcode.Text) & "',"
            ' The same party name is written to both corrdesc and prtyname.
            mQuery = mQuery & "corrdesc='" & Trim(Replace(prtyname.Text, "'", "")) & "',"
            mQuery = mQuery & "prtyname='" & Trim(Replace(prtyname.Text, "'", "")) & "',"
            mQuery = mQuery & "spercode='" & SqlQuote(spercode.Text) & "',"
            mQuery = mQuery & "sperdesc='" & SqlQuote(sperdesc.Text) & "',"
            mQuery = mQuery & "cartamnt=" & Val(cartamnt.Text) & ","
            mQuery = mQuery & "invdisca=" & Val(invdisca.Text) & ","
            mQuery = mQuery & "invdiscp=" & Val(invdiscp.Text) & ","
            mQuery = mQuery & "remarks='" & Trim(Replace(remarks.Text, "'", "")) & "',"
            mQuery = mQuery & "shipterms='" & Trim(Replace(shipterms.Text, "'", "")) & "',"
            mQuery = mQuery & "shipmethod='" & Trim(Replace(shipmethod.Text, "'", "")) & "',"
            mQuery = mQuery & "payterms='" & Trim(Replace(payterms.Text, "'", "")) & "',"
            mQuery = mQuery & "deliveryplace='" & Trim(Replace(deliveryplace.Text, "'", "")) & "',"
            mQuery = mQuery & "deliverydate='" & Trim(Replace(deliverydate.Text, "'", "")) & "',"
            ' salesamnt takes the final net from RefrTotal: amount less line discount plus tax,
            ' less invoice discount, plus cartage.
            mQuery = mQuery & "salesamnt=" & Val(nnetamnt.Text) & ","
            mQuery = mQuery & "iscancel=0,cancuser='',cancdate=null,"
            mQuery = mQuery & "updtuser='" & sUserId & "',"
            mQuery = mQuery & "updtdate='" & Format(Now, "yyyy/MM/dd HH:mm") & "' "
            mQuery = mQuery & "where vochtype='" & SqlQuote(vochtype.Text) & "' and vochno='" & SqlQuote(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If
        'Cancel Portion Details
        If Len(Trim(mErrMessage)) <= 0 Then
            ' Existing lines are only flagged as cancelled, not deleted. If the new inserts fail,
            ' the recovery statement below can bring them back. They are deleted only after the
            ' new lines are in.
            mQuery = "update ictran" & sYearTag & " set iscancel=1 "
            mQuery = mQuery & "Where vochtype='" & SqlQuote(vochtype.Text) & "' and vochno='" & SqlQuote(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        SQL = ""

        'Saving Child Inventory Details
        If Len(Trim(mErrMessage)) <= 0 Then
            ' Line numbers restart at 1 on every save. Rows skipped for a null item code take no
            ' number, so tranno stays gapless.
            mtranno = 0
            For mRowCnt = 0 To DataGridView1.Rows.Count - 1
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("itemcode").Value) Then Continue For
                Dim mItemCode As Double = Val(DataGridView1.Rows.Item(mRowCnt).Cells("itemcode").Value)
                ' The cost rate is fetched per row with the voucher's own key. It feeds the cost
                ' and credit columns below.
                Dim mdCostRate As Double = GetCostRate(Val(brancode.Text), mItemCode, vochtype.Text, vochno.Text)
                mtranno = mtranno + 1
                ' Every row's insert is appended to one semicolon-separated batch. The whole batch
                ' runs in a single exec_sql call after the loop.
                SQL = SQL & "Insert Into ictran" & sYearTag & "(brancode,vochtype,vochno,tranno,"
                SQL = SQL & "vochdate,itemcode,itemdesc,"
                SQL = SQL & "dcqty,qty,qtyc,qtyp,rate,amount,"
                SQL = SQL & "discpct,discamnt,staxpct,staxamnt,netamnt,"
                SQL = SQL & "calccost,costqty,costrate,costamnt,"
                SQL = SQL & "stcktran,drcrtype,drcrsign,"
                SQL = SQL & "drqty,dramount,crqty,cramount,"
                SQL = SQL & "dcno,itemremarks,iscancel) "
                SQL = SQL & "Values(" & Val(brancode.Text) & ",'" & SqlQuote(vochtype.Text) & "','" & SqlQuote(vochno.Text) & "',"

                SQL = SQL & mtranno & ","

                SQL = SQL & "'" & Format(vochdate.Value, "yyyy/MM/dd") & "',"
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("itemcode").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("itemcode").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("itemdesc").Value) Then
                    SQL = SQL & "'',"
                Else
                    SQL = SQL & "'" & Replace(Trim(DataGridView1.Rows.Item(mRowCnt).Cells("itemdesc").Value), "'", "''") & "',"
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("dcqty").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("dcqty").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("qty").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("qty").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("qtyc").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("qtyc").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("qtyp").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("qtyp").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("rate").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("rate").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("amount").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("amount").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("discpct").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("discpct").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("discamnt").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("discamnt").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("staxpct").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("staxpct").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("staxamnt").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("staxamnt").Value) & ","
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("netamnt").Value) Then
                    SQL = SQL & "0,"
                Else
                    SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("netamnt").Value) & ","
                End If

                ' The fixed values are: calccost 1, costqty as negative qty, the cost rate, and
                ' costamnt as qty times rate rounded to 2 places. Then stcktran 0, drcrtype 'C'
                ' and drcrsign -1, with no debit side and credit qty and amount equal to qty and
                ' cost amount. For example, qty 10 at rate 12.34 gives costqty -10, costamnt 123.4
                ' and cramount 123.4.
                SQL = SQL & "1,"
                SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("qty").Value) * -1 & ","
                SQL = SQL & mdCostRate & ","
                SQL = SQL & Math.Round(Val(DataGridView1.Rows.Item(mRowCnt).Cells("qty").Value) * mdCostRate, 2) & ","
                ' GetStock and ShowStock sum only rows with stcktran=1, so lines saved here are
                ' not counted by them.
                SQL = SQL & "0,"
                SQL = SQL & "'C',-1,"
                SQL = SQL & "0,"
                SQL = SQL & "0,"
                SQL = SQL & "" & Val(DataGridView1.Rows.Item(mRowCnt).Cells("qty").Value) & ","
                SQL = SQL & Math.Round(Val(DataGridView1.Rows.Item(mRowCnt).Cells("qty").Value) * mdCostRate, 2) & ","

                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("dcno").Value) Then
                    SQL = SQL & "'',"
                Else
                    SQL = SQL & "'" & Replace(Trim(DataGridView1.Rows.Item(mRowCnt).Cells("dcno").Value), "'", "''") & "',"
                End If
                If IsDBNull(DataGridView1.Rows.Item(mRowCnt).Cells("itemremarks").Value) Then
                    SQL = SQL & "'',"
                Else
                    SQL = SQL & "'" & Replace(Trim(DataGridView1.Rows.Item(mRowCnt).Cells("itemremarks").Value), "'", "''") & "',"
                End If
                SQL = SQL & "0);"
            Next
        End If
        ' If every grid row was skipped, the batch is empty and nothing is inserted. The delete
        ' below still removes the old lines, leaving the voucher with no lines.
        If Len(Trim(mErrMessage)) <= 0 And Len(Trim(SQL)) > 0 Then
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, SQL)
            If Len(Trim(mErrMessage)) > 0 Then
                ' The lines cancelled above come back, and the new lines that went in are taken out.
                exec_sql(dsnCompType, dsnCompStr, "delete from ictran" & sYearTag & " where iscancel=0 and vochtype=@p0 and vochno=@p1 and brancode=@p2; update ictran" & sYearTag & " set iscancel=0 where iscancel=1 and vochtype=@p0 and vochno=@p1 and brancode=@p2", vochtype.Text, vochno.Text, Val(brancode.Text))
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If
        'Delete Records whoes cancel option is on
        If Len(Trim(mErrMessage)) <= 0 Then
            ' This runs only after the new batch succeeded. It removes the previous lines flagged
            ' at the cancel step, so only the freshly inserted set remains.
            mQuery = "Delete From ictran" & sYearTag
            mQuery = mQuery & " Where iscancel=1 and vochtype='" & SqlQuote(vochtype.Text) & "' and vochno='" & SqlQuote(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If
        'changes for net ammount
        If Len(Trim(mErrMessage)) <= 0 Then
            ' The database recomputes net per line, replacing the netamnt taken from the grid. A
            ' null discount or tax counts as 0. For example, amount 500 with no discount and tax
            ' 40 gives 540.
            mQuery = "update ictran" & sYearTag
            mQuery = mQuery & " set netamnt=(amount-isnull(discamnt,0))+isnull(staxamnt,0) "
            mQuery = mQuery & "Where vochtype='" & SqlQuote(vochtype.Text) & "' and vochno='" & SqlQuote(vochno.Text) & "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If Len(Trim(mErrMessage)) > 0 Then
                MsgBox(mErrMessage)
                Exit Sub
            End If
        End If

        'GEN GL LINK
        Call GenrGLLink(brancode.Text, vochtype.Text, vochno.Text)
        If Len(Trim(mErrMessage)) > 0 Then
            MisErrors = MisErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
        Else
            ' On success, the voucher date is kept and add mode is left before the form is
            ' refreshed.
            mCurrDate = (vochdate.Value)
            AddMode = vbEmpty
            CurRec = vbNull
            RefrForm()
            ActiForm()
        End If

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal. For example, 5'
    ''' pipe becomes 5'' pipe.
    ''' </summary>
    Private Function SqlQuote(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
