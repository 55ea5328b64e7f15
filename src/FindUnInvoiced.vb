''' <summary>
''' Lists POR vouchers, or SQT vouchers for any other type, that no non-cancelled voucher with
''' stcktran of at least 1 refers back to, with one grid row per item line. The chosen voucher is
''' handed back through shared variables. Find_Now rebuilds the SQL text in mFindQuery from the
''' filter boxes and module-level settings, runs it through getdata, and binds the result's default
''' view to FindGrid. It runs on load and on every filter edit while AutoRefresh is checked, and
''' also on the FindNow button. Double-clicking a data row records the voucher before the form
''' closes, and pressing Enter in text boxes, combo boxes or date pickers acts as Tab.
''' </summary>
Public Class FindUnInvoiced
    ''' <summary>
    ''' Rebuilt from the start on every Find_Now call, so it only ever holds the most recent search
    ''' text.
    ''' </summary>
    Dim mFindQuery As String
    ''' <summary>
    ''' Replaced by each search; the grid shows this table's DefaultView, so a new table means a
    ''' fresh binding.
    ''' </summary>
    Dim dtFindHelpData As DataTable
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' The uppercased runtime type name must match exactly, so a derived control such as a
    ''' MaskedTextBox keeps the normal Enter behaviour; returning True swallows the Enter after
    ''' queuing a Tab.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim keyPressed As Keys = CType(msg.WParam.ToInt32(), Keys)
        Select Case keyPressed
            Case Keys.Enter
                Select Case Me.ActiveControl.GetType.Name.Trim.ToUpper
                    Case "TextBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper
                        SendKeys.Send("{tab}")
                        Return True
                End Select
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub FindUnInvoiced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Seeds the checkbox from sFindAutoRefr and, when it is on, fills the grid before the user
        ' types anything.
        AutoRefresh.Checked = sFindAutoRefr
        If AutoRefresh.Checked = True Then Call Find_Now()
    End Sub
    Private Sub FindUnInvoiced_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Find_Now()
        ' Header and grid styling are reapplied on every search, before the new data is bound.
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
            .RowHeadersVisible = False ' set it to false if not needed
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With

        ' Both branches are identical apart from the voucher type literal and the column the NOT
        ' EXISTS check matches (porno here, squoteno below), so any column or filter change must
        ' be made in both.
        If vochtype.Text = "POR" Then
            mFindQuery = "select a.vochno as VoucherNo,a.vochdate as VochDate,"
            mFindQuery = mFindQuery & "a.corrcode as PrtyCd,a.PrtyName,c.acctdesc as PartyName,"
            mFindQuery = mFindQuery & "a.SperCode,f.acctdesc as SalesPerson,"
            mFindQuery = mFindQuery & "b.itemcode,d.itemdesc,e.branddesc,"
            mFindQuery = mFindQuery & "b.qty,b.rate,b.amount,b.discamnt,b.staxamnt,b.netamnt "
            ' sYearTag is appended to every table name except icitembrands; the left joins keep a
            ' voucher that has no item lines, with its item columns null.
            mFindQuery = mFindQuery & "from (((((glmast" & sYearTag & " a "
            mFindQuery = mFindQuery & "left join ictran" & sYearTag & " b on b.vochtype=a.vochtype and b.vochno=a.vochno and b.brancode=a.brancode) "
            mFindQuery = mFindQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode) "
            mFindQuery = mFindQuery & "left join icitems" & sYearTag & " d on d.itemcode=b.itemcode) "
            mFindQuery = mFindQuery & "left join icitembrands e on e.brandcode=d.brandcode) "
            mFindQuery = mFindQuery & "left join glaccts" & sYearTag & " f on f.acctcode=a.SperCode and f.brancode=a.brancode) "
            ' A null or non-positive iscancel counts as not cancelled; the subquery below uses the
            ' same rule.
            mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
            mFindQuery = mFindQuery & "and a.vochtype='POR' "
            If vochtype.Text = "INT" Then
            Else
                ' Val reads the leading number of the branch text, so "12A" gives 12 and an empty
                ' box gives 0.
                mFindQuery = mFindQuery & "and a.brancode=" & Val(brancode.Text) & " "
            End If
            ' restricted by record limit
            If (sUserType <> "A") And (sUserType <> "S") Then
                ' Only users whose type is neither A nor S are limited, and a limit of 0 means
                ' none. The comparison is textual on yyyymmdd (style 112), so it holds only if
                ' sdtqueryiso formats the date the same way.
                If sReportLimitDays <> 0 Then
                    Dim dtmFromLimitDate As Date = Now.AddDays(-sReportLimitDays)
                    mFindQuery = mFindQuery & "and convert(varchar(8),a.vochdate,112)>='" & Format(dtmFromLimitDate, sdtqueryiso) & "' "
                End If
            End If
            ' cheking OtherInfo for Account Name, Name or Id
            If Len(Trim(FindAcct.Text)) > 0 Then
                ' The trimmed text has single quotes doubled ("Men's" becomes "Men''s") and is
                ' wrapped in % for a contains match against either the account description or the
                ' typed party name.
                mFindQuery = mFindQuery & "and ( c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' or a.PrtyName like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' ) "
            End If
            ' cheking Other Info Voucher No.
            If Len(Trim(findvoch.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvoch.Text), "'", "''") & "%' "
            End If
            ' cheking Other Info Ref No.
            If Len(Trim(findrefno.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.refno like '%" & Replace(Trim(findrefno.Text), "'", "''") & "%' "
            End If
            ' cheking Other Info Item Description
            If Len(Trim(FindItem.Text)) > 0 Then
                ' Item and brand filters test joined line columns, so a voucher shows only its
                ' matching lines, and a voucher without lines drops out because a null never
                ' matches LIKE.
                mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
            End If
            ' cheking Other Info Brand Description
            If Len(Trim(branddesc.Text)) > 0 Then
                mFindQuery = mFindQuery & "and e.branddesc like '%" & Replace(Trim(branddesc.Text), "'", "''") & "%' "
            End If
            ' When sSalesPers is at least 1 and sSperCode is not blank, only that salesperson's
            ' vouchers are listed.
            If sSalesPers >= 1 Then
                If Len(Trim(sSperCode)) > 0 Then
                    mFindQuery = mFindQuery & "and a.spercode='" & sSperCode & "' "
                End If
            End If
            ' A voucher is dropped once any non-cancelled voucher with stcktran of at least 1
            ' (null counts as 0) carries its number in porno.
            mFindQuery = mFindQuery & "and not exists(select top 1 x.vochno from glmast" & sYearTag & " x where (x.iscancel is null or x.iscancel<=0) "
            mFindQuery = mFindQuery & "and isnull(x.stcktran,0)>=1 and x.porno=a.vochno "
            mFindQuery = mFindQuery & ") "
            ' Ordering by voucher then tranno keeps each voucher's lines together in line order.
            mFindQuery = mFindQuery & "order by a.vochno,b.tranno "
        Else
            ' Every vochtype other than POR, INT included, searches SQT vouchers.
            mFindQuery = "select a.vochno as VoucherNo,a.vochdate as VochDate,"
            mFindQuery = mFindQuery & "a.corrcode as PrtyCd,a.PrtyName,c.acctdesc as PartyName,"
            mFindQuery = mFindQuery & "a.SperCode,f.acctdesc as SalesPerson,"
            mFindQuery = mFindQuery & "b.itemcode,d.itemdesc,e.branddesc,"
            mFindQuery = mFindQuery & "b.qty,b.rate,b.amount,b.discamnt,b.staxamnt,b.netamnt "
            mFindQuery = mFindQuery & "from (((((glmast" & sYearTag & " a "
            mFindQuery = mFindQuery & "left join ictran" & sYearTag & " b on b.vochtype=a.vochtype and b.vochno=a.vochno and b.brancode=a.brancode) "
            mFindQuery = mFindQuery & "left join glaccts" & sYearTag & " c on c.acctcode=a.corrcode and c.brancode=a.brancode) "
            mFindQuery = mFindQuery & "left join icitems" & sYearTag & " d on d.itemcode=b.itemcode) "
            mFindQuery = mFindQuery & "left join icitembrands e on e.brandcode=d.brandcode) "
            mFindQuery = mFindQuery & "left join glaccts" & sYearTag & " f on f.acctcode=a.SperCode and f.brancode=a.brancode) "
            mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
            mFindQuery = mFindQuery & "and a.vochtype='SQT' "
            ' INT skips the branch filter, so vouchers from every branch are listed.
            If vochtype.Text = "INT" Then
            Else
                mFindQuery = mFindQuery & "and a.brancode=" & Val(brancode.Text) & " "
            End If
            ' restricted by record limit
            If (sUserType <> "A") And (sUserType <> "S") Then
                If sReportLimitDays <> 0 Then
                    Dim dtmFromLimitDate As Date = Now.AddDays(-sReportLimitDays)
                    mFindQuery = mFindQuery & "and convert(varchar(8),a.vochdate,112)>='" & Format(dtmFromLimitDate, sdtqueryiso) & "' "
                End If
            End If
            ' cheking OtherInfo for Account Name, Name or Id
            If Len(Trim(FindAcct.Text)) > 0 Then
                mFindQuery = mFindQuery & "and ( c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' or a.PrtyName like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' ) "
            End If
            ' cheking Other Info Voucher No.
            If Len(Trim(findvoch.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvoch.Text), "'", "''") & "%' "
            End If
            ' cheking Other Info Ref No.
            If Len(Trim(findrefno.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.refno like '%" & Replace(Trim(findrefno.Text), "'", "''") & "%' "
            End If
            ' cheking Other Info Item Description
            If Len(Trim(FindItem.Text)) > 0 Then
                mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
            End If
            ' cheking Other Info Brand Description
            If Len(Trim(branddesc.Text)) > 0 Then
                mFindQuery = mFindQuery & "and e.branddesc like '%" & Replace(Trim(branddesc.Text), "'", "''") & "%' "
            End If
            If sSalesPers >= 1 Then
                If Len(Trim(sSperCode)) > 0 Then
                    mFindQuery = mFindQuery & "and a.spercode='" & sSperCode & "' "
                End If
            End If
            ' Same exclusion as the POR branch, but matched through squoteno.
            mFindQuery = mFindQuery & "and not exists(select top 1 x.vochno from glmast" & sYearTag & " x where (x.iscancel is null or x.iscancel<=0) "
            mFindQuery = mFindQuery & "and isnull(x.stcktran,0)>=1 and x.squoteno=a.vochno "
            mFindQuery = mFindQuery & ") "
            mFindQuery = mFindQuery & "order by a.vochno,b.tranno "
        End If

        ' Reads the table on the connection named by dsnCompType and dsnCompStr, then binds its
        ' DefaultView, which replaces whatever the grid showed before.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)
        FindGrid.DataSource = dtFindHelpData.DefaultView
    End Sub

    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Call Find_Now()
    End Sub

    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        ' A header double-click gives RowIndex -1 and records nothing, yet the form still closes
        ' below, so the caller sees no new selection.
        If FindGrid.Rows.Count > 0 Then
            If Not e.RowIndex < 0 Then
                With FindGrid
                    sFindVochType = vochtype.Text
                    ' Relies on the VoucherNo alias set in the query; renaming that alias breaks
                    ' this lookup.
                    sFindVochNo = .Rows(e.RowIndex).Cells("VoucherNo").Value
                    ' sHelpSele flags that a pick was made, and sHelpText carries the same voucher
                    ' number as sFindVochNo.
                    sHelpSele = True
                    sHelpText = sFindVochNo
                End With
            End If
        End If
        Me.Close()
    End Sub

    Private Sub FindAcct_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        ' With auto-refresh on, each keystroke here reruns the whole query; the four handlers
        ' below follow the same rule.
        If AutoRefresh.Checked = True Then Call Find_Now()
    End Sub

    Private Sub findvoch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findvoch.TextChanged
        If AutoRefresh.Checked = True Then Call Find_Now()
    End Sub

    Private Sub findrefno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findrefno.TextChanged
        If AutoRefresh.Checked = True Then Call Find_Now()
    End Sub

    Private Sub FindItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        If AutoRefresh.Checked = True Then Call Find_Now()
    End Sub

    Private Sub branddesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles branddesc.TextChanged
        If AutoRefresh.Checked = True Then Call Find_Now()
    End Sub

    ''' <summary>
    ''' Single clicks do nothing; a voucher is picked only by double-clicking.
    ''' </summary>
    Private Sub FindGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
End Class
