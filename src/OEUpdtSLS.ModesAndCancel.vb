' Drives the sales document screen's modes. RefrForm fills the header either blank or from the
' glmast row for the current voucher. ActiForm and ButtRefr then switch the controls and toolbar
' between browsing and editing, and the button handlers move the form between those modes. AddMode
' and CurRec are the shared state: AddMode 0 (VariantType.Empty) means browsing and 1
' (VariantType.Null) means adding or editing, while CurRec 0 marks a record not yet saved.
' Cancelling a document flags its inventory, ledger and header rows, rebuilds its stock rows and
' drops its ledger link, each step running only if the previous one reported no error.
Imports VB = Microsoft.VisualBasic
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Imports System
Imports System.Data
Imports MySql.Data.MySqlClient
Imports Microsoft.VisualBasic.FileIO


Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the header according to AddMode and CurRec, then always looks up the party name and
    ''' refreshes the grid and totals. When an existing record is being edited (AddMode 1, CurRec
    ''' above 0), the whole header block is skipped, so the values on screen are kept rather than
    ''' reloaded.
    ''' </summary>
    Private Sub RefrForm()
        Dim mRefDS As DataTable

        ' VariantType.Empty is 0 and VariantType.Null is 1, so this holds while browsing, or while
        ' adding a record that has no CurRec yet. Fields are cleared first, so a column that is
        ' null in the load below shows as blank or zero.
        If AddMode = VariantType.Empty Or (AddMode = VariantType.Null And CurRec = VariantType.Empty) Then
            isCancel.Visible = False
            txtMessage.Text = ""
            dcno.Text = ""
            corrcode.Text = ""
            prtyname.Text = ""
            spercode.Text = ""
            sperdesc.Text = ""
            tamount.Text = 0
            tdiscamnt.Text = 0
            nnetamnt.Text = 0
            cartamnt.Text = 0
            remarks.Text = ""
            invdiscp.Text = 0
            invdisca.Text = 0
            sunitcode.Text = 0
            sunitdesc.Text = ""
            sunitprefix.Text = ""
            refno.Text = ""
            tstaxamnt.Text = 0
            shipmethod.Text = ""
            shipterms.Text = ""
            payterms.Text = ""
            deliverydate.Text = ""
            deliveryplace.Text = ""
            ' CurRec 0 or below with AddMode 1 is a fresh record: it gets a placeholder number,
            ' the current date and the sales unit chosen in the combo. With AddMode 0 and no
            ' CurRec, the form just stays blank.
            If CurRec <= 0 Then
                If AddMode = VariantType.Null Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = Format(mCurrDate, sDTDefaultFMT)
                    sunitcode.Text = sunitdesc.SelectedValue
                    ' The prefix comes from the first non-cancelled sales unit row with that code.
                    ' Val turns a blank or non-numeric code into 0.
                    sunitprefix.Text = getitem(dsnCompType, dsnCompStr, "select top 1 isnull(sunitprefix,'') as sunitprefix from glsalesunits where isnull(iscancel,0)<=0 and sunitcode=" & Val(sunitcode.Text) & "")
                End If
            Else
                ' A reload happens only while browsing a positioned record. A blank voucher number
                ' leaves the cleared fields.
                If Len(Trim(vochno.Text)) <> 0 Then
                    ' Quotes are doubled, so a value such as A'B is sent as A''B. The table name
                    ' is built by appending sYearTag to glmast.
                    mQuery = "Select * from glmast" & sYearTag & " where vochtype='" & Replace(vochtype.Text, "'", "''") & _
                            "' and vochno='" & Replace(vochno.Text, "'", "''") & _
                            "' and brancode=" & Val(brancode.Text) & " "
                    mRefDS = getdata(dsnCompType, dsnCompStr, mQuery)
                    If mRefDS.Rows.Count >= 1 Then
                        ' The cancelled banner shows only when iscancel is present and positive.
                        ' ButtRefr reads this visibility to block edit, cancel and printing.
                        If IsDBNull(mRefDS.Rows(0)("isCancel")) Then
                            isCancel.Visible = False
                        Else
                            isCancel.Visible = IIf(Val(mRefDS.Rows(0)("iscancel")) <= 0, False, True)
                        End If

                        ' A null date leaves the picker's previous value in place rather than
                        ' clearing it.
                        If IsDBNull(mRefDS.Rows(0)("vochdate")) Then
                        Else
                            vochdate.Value = Format(mRefDS.Rows(0)("vochdate"), sDTDefaultFMT)
                        End If

                        If IsDBNull(mRefDS.Rows(0)("corrcode")) Then
                            corrcode.Text = ""
                        Else
                            corrcode.Text = mRefDS.Rows(0)("corrcode")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("refno")) Then
                            refno.Text = ""
                        Else
                            refno.Text = mRefDS.Rows(0)("refno")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("remarks")) Then
                            remarks.Text = ""
                        Else
                            remarks.Text = mRefDS.Rows(0)("remarks")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("dcno")) Then
                            dcno.Text = ""
                        Else
                            dcno.Text = mRefDS.Rows(0)("dcno")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("cartamnt")) Then
                            cartamnt.Text = 0
                        Else
                            cartamnt.Text = Val(mRefDS.Rows(0)("cartamnt"))
                        End If
                        ' Null discounts keep the 0 written when the form was cleared.
                        If IsDBNull(mRefDS.Rows(0)("invdisca")) Then
                        Else
                            invdisca.Text = Val(mRefDS.Rows(0)("invdisca"))
                        End If
                        If IsDBNull(mRefDS.Rows(0)("invdiscp")) Then
                        Else
                            invdiscp.Text = Val(mRefDS.Rows(0)("invdiscp"))
                        End If
                        spercode.Text = IIf(IsDBNull(mRefDS.Rows(0)("spercode")), "", mRefDS.Rows(0)("spercode"))
                        sperdesc.Text = IIf(IsDBNull(mRefDS.Rows(0)("sperdesc")), "", mRefDS.Rows(0)("sperdesc"))
                        If IsDBNull(mRefDS.Rows(0)("sunitcode")) Then
                            sunitcode.Text = 0
                        Else
                            sunitcode.Text = mRefDS.Rows(0)("sunitcode")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("sunitprefix")) Then
                            sunitprefix.Text = ""
                        Else
                            sunitprefix.Text = mRefDS.Rows(0)("sunitprefix")
                        End If
                        ' The combo is moved only for a positive code, so a zero unit leaves the
                        ' combo's current selection.
                        If Val(sunitcode.Text) > 0 Then
                            sunitdesc.SelectedValue = Val(sunitcode.Text)
                        End If
                        If IsDBNull(mRefDS.Rows(0)("shipmethod")) Then
                            shipmethod.Text = ""
                        Else
                            shipmethod.Text = mRefDS.Rows(0)("shipmethod")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("shipterms")) Then
                            shipterms.Text = ""
                        Else
                            shipterms.Text = mRefDS.Rows(0)("shipterms")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("payterms")) Then
                            payterms.Text = ""
                        Else
                            payterms.Text = mRefDS.Rows(0)("payterms")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("deliveryplace")) Then
                            deliveryplace.Text = ""
                        Else
                            deliveryplace.Text = mRefDS.Rows(0)("deliveryplace")
                        End If
                        If IsDBNull(mRefDS.Rows(0)("deliverydate")) Then
                            deliverydate.Text = ""
                        Else
                            deliverydate.Text = mRefDS.Rows(0)("deliverydate")
                        End If
                    End If
                End If
            End If
        End If
        ' This runs in every mode, so a typed or loaded corrcode shows its account description. If
        ' no account matches, or its description is null, prtyname keeps its current text, which
        ' is blank after clearing.
        mQuery = "Select * from glaccts" & sYearTag & " where brancode=" & Val(brancode.Text) & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
        mRefDS = getdata(dsnCompType, dsnCompStr, mQuery)
        If mRefDS.Rows.Count >= 1 Then
            If IsDBNull(mRefDS.Rows(0)("acctdesc")) Then
            Else
                prtyname.Text = mRefDS.Rows(0)("acctdesc")
            End If
        End If
        PopDataGridView1()
        RefrTotal()
    End Sub

    ''' <summary>
    ''' Applies the current mode to the controls. With AddMode 1 or more, the header, discounts,
    ''' shipping fields and lines grid become editable and the item entry helpers appear; with
    ''' AddMode 0 they are read-only or hidden. It ends by refreshing the toolbar through ButtRefr
    ''' and, when editing, focusing the date.
    ''' </summary>
    Private Sub ActiForm()
        TabControl1.SelectedTab = TabPage1
        If AddMode >= 1 Then
            vochdate.Enabled = True
        Else
            vochdate.Enabled = False
        End If
        ' The sales unit combo is enabled only for a new record in edit mode. The code and prefix
        ' boxes are read-only in both branches and just follow the combo.
        If AddMode >= 1 And CurRec <= 0 Then
            sunitdesc.Enabled = True
            sunitcode.ReadOnly = True
            sunitprefix.ReadOnly = True
        Else
            sunitdesc.Enabled = False
            sunitcode.ReadOnly = True
            sunitprefix.ReadOnly = True
        End If
        refno.ReadOnly = AddMode < 1
        corrcode.ReadOnly = AddMode < 1
        h_corrcode.Enabled = AddMode >= 1
        sperdesc.Enabled = AddMode >= 1
        itemdesc.Visible = AddMode >= 1
        itemcode.Visible = AddMode >= 1
        GridStock.Visible = AddMode >= 1
        remarks.ReadOnly = AddMode < 1
        txtpkngunit.Visible = AddMode >= 1
        txtpacksize.Visible = AddMode >= 1
        txtwtpunit.Visible = AddMode >= 1
        pkngunit.Visible = AddMode >= 1
        packsize.Visible = AddMode >= 1
        cartamnt.ReadOnly = AddMode < 1
        measunit.Visible = AddMode >= 1
        DataGridView1.ReadOnly = AddMode < 1
        BAdd1.Enabled = AddMode >= 1
        BDel1.Enabled = AddMode >= 1
        invdisca.ReadOnly = AddMode < 1
        invdiscp.ReadOnly = AddMode < 1
        ' Errors in this block are skipped statement by statement, for example when the grid has
        ' no current row. On Error GoTo 0 then restores normal error handling before the remaining
        ' settings.
        On Error Resume Next
        If AddMode >= 1 Then
            ' Seeds the item entry boxes from the selected grid line before ShowStock runs.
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
            Call ShowStock()
        End If
        On Error GoTo 0
        shipmethod.ReadOnly = AddMode < 1
        shipterms.ReadOnly = AddMode < 1
        payterms.ReadOnly = AddMode < 1
        deliverydate.ReadOnly = AddMode < 1
        deliveryplace.ReadOnly = AddMode < 1
        Call ButtRefr()
        ' While browsing, focus is left where it is.
        If AddMode = VariantType.Empty Then
            Exit Sub
        End If
        If vochdate.Enabled = True Then vochdate.Focus()
    End Sub

    ''' <summary>
    ''' Starts with every action off except Exit, then enables actions by mode. While browsing, each
    ''' action also needs its Alow permission, and edit, cancel and print need a saved record
    ''' (CurRec above 0) that is not cancelled. For example, CurRec 5 with the banner visible leaves
    ''' only New, Prev, Next and Exit on. The two cmdStax prints further need prefix OW.
    ''' </summary>
    Private Sub ButtRefr()
        cmdNew.Enabled = False : cmdEdt.Enabled = False : cmdDel.Enabled = False
        cmdSav.Enabled = False : cmdRev.Enabled = False : cmdExt.Enabled = True
        cmdCommOrig.Enabled = False : cmdCommDup.Enabled = False
        cmdStaxOrig.Enabled = False : cmdStaxDup.Enabled = False
        cmdPrev.Enabled = False : cmdNext.Enabled = False
        If AddMode = VariantType.Empty Then
            cmdNew.Enabled = AlowAdd
            cmdEdt.Enabled = AlowEdt And CurRec > 0 And isCancel.Visible = False
            cmdDel.Enabled = AlowDel And CurRec > 0 And isCancel.Visible = False
            cmdCommOrig.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False)
            cmdCommDup.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False)
            cmdStaxOrig.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False And sunitprefix.Text = "OW")
            cmdStaxDup.Enabled = AlowPrnt And (CurRec > 0 And isCancel.Visible = False And sunitprefix.Text = "OW")
            cmdSav.Enabled = False : cmdRev.Enabled = False
            cmdExt.Enabled = True
            cmdPrev.Enabled = True : cmdNext.Enabled = True
        Else
            cmdSav.Enabled = True : cmdRev.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Works only from browsing: it switches to adding (AddMode 1) with CurRec 0 and hands setup to
    ''' InitReco. Clicks in any other mode do nothing.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then
            AddMode = VariantType.Null : CurRec = VariantType.Empty : Call InitReco()
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Keeps CurRec, so the existing record stays the target. AddMode 1 with CurRec above 0 makes
    ''' ActiForm unlock the fields while keeping the sales unit combo locked.
    ''' </summary>
    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then AddMode = VariantType.Null
        Call ActiForm()
    End Sub
    ''' <summary>
    ''' Cancels rather than deletes: the document stays in ictran, gltran and glmast with iscancel
    ''' set to 1. It acts only while browsing, and is refused while misErrors counts an earlier
    ''' failure.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = VariantType.Empty Then
            If misErrors > 0 Then Exit Sub
            If MsgBox("Are You Sure, Cancel this document ?", vbYesNo, "Question") <> MsgBoxResult.Yes Then Exit Sub
            ' The error state is reset before the chain. Each following step runs only while
            ' mErrMessage, the text exec_sql returns, is blank, so the first failure stops the
            ' rest.
            misErrors = VariantType.Empty : mErrMessage = ""
            mQuery = "Update ictran" & sYearTag & " set "
            mQuery = mQuery & "iscancel=1 "
            mQuery = mQuery & "Where vochtype='" & Replace(vochtype.Text, "'", "''") & _
                              "' and vochno='" & Replace(vochno.Text, "'", "''") & _
                              "' and brancode=" & Val(brancode.Text) & " "
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            If (Len(Trim(mErrMessage)) <= 0) Then
                mQuery = "Update gltran" & sYearTag & " set "
                mQuery = mQuery & "iscancel=1 "
                mQuery = mQuery & "Where vochtype='" & Replace(vochtype.Text, "'", "''") & _
                                  "' and vochno='" & Replace(vochno.Text, "'", "''") & _
                                  "' and brancode=" & Val(brancode.Text) & " "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            End If
            If Len(Trim(mErrMessage)) <= 0 Then
                ' The header also records who cancelled it and when, stored as text in yyyy/MM/dd
                ' HH:mm form.
                mQuery = "Update glmast" & sYearTag & " set "
                mQuery = mQuery & "iscancel=1,"
                mQuery = mQuery & "cancuser='" & Replace(sUserId, "'", "''") & "',"
                mQuery = mQuery & "cancdate='" & Format(Now(), "yyyy/MM/dd HH:mm") & "' "
                mQuery = mQuery & "Where vochtype='" & Replace(vochtype.Text, "'", "''") & _
                                  "' and vochno='" & Replace(vochno.Text, "'", "''") & _
                                  "' and brancode=" & Val(brancode.Text) & " "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            End If
            If Len(Trim(mErrMessage)) <= 0 Then
                ' The voucher's stock rows are removed first, so the insert below does not add a
                ' second set.
                mQuery = "delete from icitemstock " & _
                         "Where vochtype='" & Replace(vochtype.Text, "'", "''") & _
                         "' and vochno='" & Replace(vochno.Text, "'", "''") & _
                         "' and brancode=" & Val(brancode.Text) & " "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            End If
            If Len(Trim(mErrMessage)) <= 0 Then
                ' Stock rows are rebuilt from the inventory lines with a signed quantity. For
                ' example, a qty of 5 with a drcrsign of -1 gives a stockqty of -5. The rebuilt
                ' rows carry the lines' iscancel, 1 since the first step.
                mQuery = "insert into icitemstock(brancode,vochtype,vochno,locacode,itemcode,stockqty,iscancel) "
                mQuery = mQuery & "select brancode,vochtype,vochno,locacode,itemcode,qty*drcrsign,iscancel " & _
                         "from ictran" & sYearTag & _
                         " Where vochtype='" & Replace(vochtype.Text, "'", "''") & _
                         "' and vochno='" & Replace(vochno.Text, "'", "''") & _
                         "' and brancode=" & Val(brancode.Text) & " "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
            End If
            ' The ledger link is removed only when the steps above succeeded.
            If Len(Trim(mErrMessage)) <= 0 Then Call ADGLLink.RemoveGLLink(brancode.Text, vochtype.Text, vochno.Text)
            ' A failure bumps misErrors, which blocks later cancel attempts through the check at
            ' the top, and shows the message both on the form and in a box. Steps that succeeded
            ' before the failure are not undone here.
            If Len(Trim(mErrMessage)) > 0 Then
                misErrors = misErrors + 1
                txtMessage.Text = mErrMessage
                MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))

            Else
                ' On success the voucher number is cleared, and the form returns to browsing with
                ' CurRec 0 through InitReco.
                MsgBox("Document Cancelled Seccessfully!")
                vochno.Text = ""
                AddMode = VariantType.Empty : CurRec = VariantType.Empty : Call InitReco()
            End If
        End If
    End Sub
End Class
