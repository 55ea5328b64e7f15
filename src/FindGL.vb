' Searches voucher lines for the voucher type and branch shown on the form, narrowed by optional
' account, voucher, reference and remarks text, and lists them in a read-only grid. Find_Now
' builds the SQL text, runs it through getdata and binds the result. It runs on load, on the Find
' button and, while AutoRefresh is checked, on every edit of a filter box. Double-clicking a row
' writes the voucher type and number into shared variables and closes the form, which is how the
' caller learns the choice.
Imports System.Windows.Forms
Public Class FindGL
    Dim mFindQuery As String
    Dim dtFindHelpData As DataTable

    ''' <summary>
    ''' Row cap taken from stopfindnumbers when the form is created; blank means no cap.
    ''' </summary>
    Dim mTopFindNumbers As String = stopfindnumbers
    ''' <summary>
    ''' Stays 0 until the first capped search has run, then 1 for the rest of this window's life.
    ''' </summary>
    Dim mTopFindSw As Integer = 0

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter acts like Tab only when the focused control's type name is exactly TextBox,
        ' ComboBox or DateTimePicker; a derived control with another type name gets default Enter
        ' handling.
        Dim keyCode As Keys = msg.WParam.ToInt32()
        Select Case keyCode
            Case Keys.Enter
                'Move to the next control
                Select Case Me.ActiveControl.GetType.Name.Trim.ToUpper()
                    Case "TextBox".ToUpper()
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "ComboBox".ToUpper()
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case "DateTimePicker".ToUpper()
                        System.Windows.Forms.SendKeys.Send("{tab}")
                        Return True
                    Case Else
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select

            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub FindGL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The initial AutoRefresh state comes from sFindAutoRefr, so a search can run before the
        ' user types anything.
        AutoRefresh.Checked = sFindAutoRefr
        If (AutoRefresh.Checked = True) Then
            Find_Now()
        End If

    End Sub

    Private Sub FindGL_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Puts the cursor back to the default when the window is destroyed.
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Find_Now()

        Dim mdatefrom As Date
        '--- set heading properties
        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Drawing.Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        '--- some table/grid properties
        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = False
        End With

        mFindQuery = "select a.vochno as VoucherNo,a.vochdate as VochDate,"
        mFindQuery = mFindQuery & "b.tranno,b.acctcode,c.acctdesc,b.refno,b.refdate,b.remarks,"
        ' Splits the signed amount into two columns: a line with drcrtype 'D' and amount 50 shows
        ' Debit 50, Credit 0; any other type, including null, puts the amount under Credit.
        mFindQuery = mFindQuery & "case b.drcrtype when 'D' then b.amount else 0 end as Debit,"
        mFindQuery = mFindQuery & "case b.drcrtype when 'D' then 0 else b.amount  end as Credit "
        ' sYearTag is appended to each table name, so the same query reads whichever table set
        ' that suffix selects.
        mFindQuery = mFindQuery + "from glmast" & sYearTag & " a "
        mFindQuery = mFindQuery + "left join gltran" & sYearTag & " b on b.vochtype=a.vochtype and b.vochno=a.vochno and b.brancode=a.brancode "
        mFindQuery = mFindQuery + "left join glaccts" & sYearTag & " c on c.acctcode=b.acctcode and c.brancode=a.brancode "
        ' Single quotes in the type are doubled to keep the literal intact; Val turns non-numeric
        ' branch text into 0.
        mFindQuery = mFindQuery + "where a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' and a.brancode=" & Val(brancode.Text) & " "


        ' For user types other than "A" and "S" with a nonzero day limit, only vouchers dated on
        ' or after today minus that many days are returned, e.g. a limit of 30 keeps the last 30
        ' days.
        If (sUserType <> "A" And sUserType <> "S") Then
            If (sReportLimitDays <> 0) Then
                mdatefrom = Now()
                mdatefrom = mdatefrom.AddDays(-sReportLimitDays)
                ' The date is compared as yyyymmdd text (style 112), so sdtqueryiso must format
                ' dates in that same eight-digit form for the comparison to order correctly.
                mFindQuery = mFindQuery + "and convert(varchar(8),a.vochdate,112)>='" + Format(mdatefrom, sdtqueryiso) + "' "
            End If
        End If

        ' Each filter is a substring match and is skipped when its box is blank; because it tests
        ' a joined column, vouchers with no matching line or account drop out once a filter
        ' applies.
        If (Len(Trim(Me.FindAcct.Text)) > 0) Then
            mFindQuery = mFindQuery + "and c.acctdesc like '%" + Replace(Trim(FindAcct.Text), "'", "''") + "%' "
        End If

        If (Len(Trim(Me.findvoch.Text)) > 0) Then
            mFindQuery = mFindQuery + "and a.vochno like '%" + Replace(Trim(findvoch.Text), "'", "''") + "%' "
        End If

        If (Len(Trim(Me.findrefno.Text)) > 0) Then
            mFindQuery = mFindQuery + "and b.refno like '%" + Replace(Trim(findrefno.Text), "'", "''") + "%' "
        End If
        If (Len(Trim(Me.findremarks.Text)) > 0) Then
            mFindQuery = mFindQuery + "and b.remarks like '%" + Replace(Trim(findremarks.Text), "'", "''") + "%' "
        End If


        mFindQuery = mFindQuery + "order by a.vochno,b.tranno "

        ' Removes a top prefix built from the same value, so the capping step below starts from a
        ' plain select.
        If (Len(Trim(mTopFindNumbers)) > 0) Then
            mFindQuery = Trim(Replace(mFindQuery, "select top " + mTopFindNumbers, "select "))
        End If

        ' Only the first search in this window is limited to the top rows, when a number is set;
        ' later searches return every match. The replacement consumes the space after "select", so
        ' the value must carry its own separator: "100 " gives "select top 100 a.vochno".
        If mTopFindSw <= 0 And Len(Trim(mTopFindNumbers)) > 0 Then
            mTopFindSw = 1
            mFindQuery = Trim(Replace(mFindQuery, "select ", "select top " + mTopFindNumbers) + " ")
        End If

        ' The new table replaces the previous one and the grid binds its default view.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)

        FindGrid.DataSource = dtFindHelpData.DefaultView

    End Sub

    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click

        Find_Now()

    End Sub

    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick

        ' A negative row index means the header was clicked; the form still closes but leaves the
        ' shared selection variables untouched.
        If FindGrid.Rows.Count > 0 AndAlso e.RowIndex >= 0 Then
            With FindGrid
                sFindVochType = vochtype.Text
                sFindVochNo = .Rows(e.RowIndex).Cells("VoucherNo").Value
                sHelpSele = True
                sHelpText = sFindVochNo
            End With

        End If
        Me.Close()

    End Sub

    Private Sub FindGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindGrid.DoubleClick

        ' Accepts a selected row only when it is not the grid's last row.
        If FindGrid.SelectedRows.Count > 0 AndAlso FindGrid.SelectedRows(0).Index <> FindGrid.Rows.Count - 1 Then
            With FindGrid
                sFindVochType = vochtype.Text
                sFindVochNo = .SelectedRows(0).Cells("VoucherNo").Value
                sHelpSele = True
                sHelpText = sFindVochNo
            End With
        End If
        Me.Close()

    End Sub

    Private Sub FindAcct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        ' With AutoRefresh checked, each keystroke reruns the whole query.
        If (AutoRefresh.Checked = True) Then
            Find_Now()
        End If

    End Sub

    Private Sub findvoch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findvoch.TextChanged
        If (AutoRefresh.Checked = True) Then
            Find_Now()
        End If

    End Sub

    Private Sub findrefno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findrefno.TextChanged
        If (AutoRefresh.Checked = True) Then
            Find_Now()
        End If

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub findremarks_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findremarks.TextChanged
        If (AutoRefresh.Checked = True) Then
            Find_Now()
        End If

    End Sub

    Private Sub FindGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
End Class
