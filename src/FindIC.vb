''' <summary>
''' A search window for vouchers: it builds a SQL query over voucher headers, their item lines,
''' accounts, items and brands, filtered by the text boxes, and shows one row per item line in
''' FindGrid. Find_Now runs on load and on each filter edit when AutoRefresh is ticked, or when
''' FindNow is clicked. Double-clicking a row hands the voucher type and number back through the
''' shared variables sFindVochType, sFindVochNo, sHelpSele and sHelpText, then closes the form.
''' Enter moves focus to the next field instead of submitting.
''' </summary>
Public Class FindIC
    Dim mFindQuery As String
    Dim dtFindHelpData As DataTable
    ''' <summary>
    ''' A blank or whitespace value means no row cap is ever added.
    ''' </summary>
    Dim mTopFindNumbers As String = stopfindnumbers
    ''' <summary>
    ''' Stays 0 until the first capped search, then 1 for the rest of the form's life.
    ''' </summary>
    Dim mTopFindSw As Integer = 0
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' The key comes from WParam rather than keyData, so modifier bits are absent and
        ' Shift+Enter is also caught here.
        Dim KeyPressed As Keys = CType(msg.WParam.ToInt32(), Keys)

        Select Case KeyPressed

            Case Keys.Return
                '(Key)	=	Enter
                '(KeyCode)	=	13
                '(Shift)	=	0

                Dim xname As String = ActiveControl.GetType().Name.Trim().ToUpper()
                ' Matching is by exact type name, so controls of derived types such as
                ' MaskedTextBox fall through to the base handling.
                If xname = "TextBox".ToUpper() Then
                    ' Returning True stops Enter from reaching any default button after focus is
                    ' sent to the next control in tab order.
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf xname = "ComboBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf xname = "DateTimePicker".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
        End Select

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub FindIC_Load(sender As Object, e As EventArgs) Handles Me.Load
        AutoRefresh.Checked = sFindAutoRefr
        If AutoRefresh.Checked = True Then
            Call Find_Now()
        End If
    End Sub
    Private Sub FindIC_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        Me.Cursor = Cursors.Default
    End Sub
    Private Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so the value stays inside its SQL literal, e.g. O'Neil becomes
        ' O''Neil.
        Return Replace(value, "'", "''")
    End Function
    Private Sub Find_Now()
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
        ' The VoucherNo alias is the column name read back on double-click.
        mFindQuery = "select a.vochno as VoucherNo,a.vochdate as VochDate,"
        mFindQuery += "a.corrcode as PrtyCd,a.PrtyName,c.acctdesc as PartyName,"
        mFindQuery += "a.SperCode,f.acctdesc as SalesPerson,"
        mFindQuery += "b.itemcode,d.itemdesc,e.branddesc,"
        mFindQuery += "b.qty,b.rate,b.amount,b.discamnt,b.staxamnt,b.netamnt "
        ' Left joins keep vouchers that have no item lines; their item columns come back null.
        ' Table names carry the year suffix, except icitembrands.
        mFindQuery += "from (((((glmast" + sYearTag + " a "
        mFindQuery += "left join ictran" + sYearTag + " b on b.vochtype=a.vochtype and b.vochno=a.vochno and b.brancode=a.brancode) "
        mFindQuery += "left join glaccts" + sYearTag + " c on c.acctcode=a.corrcode and c.brancode=a.brancode) "
        mFindQuery += "left join icitems" + sYearTag + " d on d.itemcode=b.itemcode) "
        mFindQuery += "left join icitembrands e on e.brandcode=d.brandcode) "
        mFindQuery += "left join glaccts" + sYearTag + " f on f.acctcode=a.SperCode and f.brancode=a.brancode) "
        ' A null or non-positive iscancel counts as not cancelled.
        mFindQuery += "where (a.iscancel is null or a.iscancel<=0) "
        mFindQuery += "and a.vochtype='" + SqlText(vochtype.Text) + "' "
        ' For INT vouchers the branch filter is left out, so all branches are listed. Otherwise
        ' Val turns the branch text into a number: "12abc" gives 12, non-numeric text gives 0.
        If vochtype.Text = "INT" Then
        Else
            mFindQuery += "and a.brancode=" & Val(brancode.Text) & " "
        End If
        ' Users whose type is neither A nor S only see recent vouchers; a limit of 0 lifts this.
        ' With a limit of 30, the cutoff is today minus 30 days.
        If sUserType <> "A" And sUserType <> "S" Then
            If sReportLimitDays <> 0 Then
                Dim d2 As DateTime = Now
                Dim dl As DateTime = d2.AddDays(-sReportLimitDays)
                ' Style 112 renders the voucher date as yyyymmdd text, and the cutoff is compared
                ' as text.
                mFindQuery += "and convert(varchar(8),a.vochdate,112)>='" + Format(dl, sdtqueryiso) + "' "
            End If
        End If
        If Len(Trim(FindAcct.Text)) > 0 Then
            ' The account filter matches either the ledger description or the party name stored on
            ' the voucher.
            mFindQuery += "and ( c.acctdesc like '%" + SqlText(Trim(FindAcct.Text)) + "%' or a.PrtyName like '%" + SqlText(Trim(FindAcct.Text)) + "%' ) "
        End If
        If Len(Trim(findvoch.Text)) > 0 Then
            mFindQuery += "and a.vochno like '%" + SqlText(Trim(findvoch.Text)) + "%' "
        End If
        If Len(Trim(findrefno.Text)) > 0 Then
            mFindQuery += "and a.refno like '%" + SqlText(Trim(findrefno.Text)) + "%' "
        End If
        If Len(Trim(FindItem.Text)) > 0 Then
            ' A filled item filter drops vouchers with no item lines, since their null itemdesc
            ' never matches LIKE.
            mFindQuery += "and d.itemdesc like '%" + SqlText(Trim(FindItem.Text)) + "%' "
        End If
        If Len(Trim(branddesc.Text)) > 0 Then
            mFindQuery += "and e.branddesc like '%" + SqlText(Trim(branddesc.Text)) + "%' "
        End If
        ' A set salesperson code restricts results to that salesperson's vouchers.
        If sSalesPers >= 1 Then
            If Len(Trim(sSperCode)) > 0 Then
                mFindQuery += "and a.spercode='" + SqlText(sSperCode) + "' "
            End If
        End If
        ' Sorting by voucher then line number keeps each voucher's lines together.
        mFindQuery += "order by a.vochno,b.tranno "
        ' A "top" cap is taken off the built query before the cap is applied.
        If Len(Trim(mTopFindNumbers)) > 0 Then
            mFindQuery = Trim(Replace(mFindQuery, "select top " + mTopFindNumbers, "select "))
        End If
        ' Only the first search after the form opens is capped with "top", when a number is set;
        ' mTopFindSw then stays 1, so later searches return every match.
        If mTopFindSw <= 0 And Len(Trim(mTopFindNumbers)) > 0 Then
            mTopFindSw = 1
            mFindQuery = Trim(Replace(mFindQuery, "select ", "select top " + mTopFindNumbers) + " ")
        End If
        ' The grid is rebound to a fresh table on every search.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)
        FindGrid.DataSource = dtFindHelpData.DefaultView
    End Sub
    Private Sub FindNow_Click(sender As System.Object, e As System.EventArgs) Handles FindNow.Click
        Call Find_Now()
    End Sub

    ''' <summary>
    ''' A header double-click has row -1 and closes the form without setting sHelpSele.
    ''' </summary>
    Private Sub FindGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        If FindGrid.Rows.Count > 0 Then
            If Not e.RowIndex < 0 Then
                With FindGrid
                    sFindVochType = vochtype.Text
                    ' sFindVochType is taken from the current vochtype box, not from the row.
                    sFindVochNo = .Rows(e.RowIndex).Cells("VoucherNo").Value
                    sHelpSele = True
                    sHelpText = sFindVochNo
                End With
            End If
        End If
        ' Runs in every case, so a double-click on an empty grid also closes the form.
        Me.Close()
    End Sub
    ''' <summary>
    ''' With AutoRefresh on, each keystroke in any filter box triggers a full requery.
    ''' </summary>
    Private Sub FindAcct_TextChanged(sender As Object, e As EventArgs) Handles FindAcct.TextChanged
        If AutoRefresh.Checked = True Then
            Call Find_Now()
        End If
    End Sub
    Private Sub findvoch_TextChanged(sender As Object, e As EventArgs) Handles findvoch.TextChanged
        If AutoRefresh.Checked = True Then
            Call Find_Now()
        End If
    End Sub
    Private Sub findrefno_TextChanged(sender As Object, e As EventArgs) Handles findrefno.TextChanged
        If AutoRefresh.Checked = True Then
            Call Find_Now()
        End If
    End Sub
    Private Sub FindItem_TextChanged(sender As Object, e As EventArgs) Handles FindItem.TextChanged
        If AutoRefresh.Checked = True Then
            Call Find_Now()
        End If
    End Sub
    Private Sub branddesc_TextChanged(sender As Object, e As EventArgs) Handles branddesc.TextChanged
        If AutoRefresh.Checked = True Then
            Call Find_Now()
        End If
    End Sub

    Private Sub FindGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
End Class
