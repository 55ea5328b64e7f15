' Shows a search dialog that lists items not marked cancelled, with their brand and category
' descriptions, in a grid. The list is filtered by partial matches on code, description, brand and
' category. On load it fills the brand and category combo boxes and, if auto-refresh starts
' checked, runs the search at once. With auto-refresh on, the text and selection handlers rerun
' the search on each filter change. Find_Now rebuilds the whole query each time and rebinds the
' grid, and double-clicking a data row hands its item code back through sHelpSele and sHelpText
' before closing.
Imports System.Data.SqlClient
Public Class FindItems
    ''' <summary>
    ''' Rebuilt from scratch on every Find_Now call, so it always holds the query behind the current
    ''' grid contents.
    ''' </summary>
    Dim mFindQuery As String
    Dim dtFindHelpData As DataTable
    Dim sFindItemCode As String = ""

    'Tab out
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Check if return key was pressed
        Select Case msg.WParam.ToInt32()
            ' WParam carries the key code. For text boxes, combo boxes and date pickers, Enter is
            ' swapped for a Tab keystroke and reported as handled, so focus moves on instead of
            ' the control getting Enter.
            Case Is = Keys.Enter
                ' Get the current control
                Dim sTypeName As String = Me.ActiveControl.GetType().Name.Trim().ToUpper()
                If sTypeName = "TextBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf sTypeName = "ComboBox".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                ElseIf sTypeName = "DateTimePicker".ToUpper Then
                    SendKeys.Send("{tab}")
                    Return True
                Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub FindItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        BindfindBrands()
        BindfindCategories()
        ' Set only after both lists are bound, so a search started here runs with brand and
        ' category text already cleared.
        Me.AutoRefresh.Checked = sFindAutoRefr
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If

    End Sub
    Private Sub BindfindBrands()
        Dim dt As DataTable = GetBrands()
        Me.findbrand.DisplayMember = "branddesc"
        Me.findbrand.ValueMember = "brandcode"
        Me.findbrand.DataSource = dt.DefaultView
        ' Find_Now filters on the combo text, not the selected value, so clearing the text means
        ' no brand filter at start.
        Me.findbrand.Text = ""
    End Sub
    Private Sub BindfindCategories()
        Dim dt As DataTable = GetCategories()
        Me.findcategory.DisplayMember = "catedesc"
        Me.findcategory.ValueMember = "catecode"
        Me.findcategory.DataSource = dt.DefaultView
        Me.findcategory.Text = ""
    End Sub

    Private Sub FindItems_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Doubles every single quote, e.g. O'Neil becomes O''Neil, so the text stays inside the quoted
    ''' LIKE pattern it is placed in.
    ''' </summary>
    Private Function SqlText(ByVal sValue As String) As String
        Return Replace(sValue, "'", "''")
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
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
            .CellBorderStyle = DataGridViewCellBorderStyle.[Single]
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .MultiSelect = True
        End With

        mFindQuery = "select a.itemcode,a.itemdesc,b.branddesc,c.catedesc,a.pkngunit,a.purcprice as CostRate,a.saleprice as SalesRate "
        ' sYearTag is appended directly to the table name, so the item table read depends on its
        ' value.
        mFindQuery = mFindQuery & "from icitems" & sYearTag & " a "
        ' Left joins keep items with no matching brand or category; their descriptions come back
        ' null.
        mFindQuery = mFindQuery & "left join ICItemBrands b on b.brandcode=a.brandcode "
        mFindQuery = mFindQuery & "left join ICItemCate c on c.catecode=a.catecode "

        ' A null or non-positive iscancel counts as not cancelled.
        mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
        ' Each non-blank filter adds an AND clause matching its trimmed text anywhere in the
        ' column, e.g. "ab" gives like '%ab%'. Blank filters add nothing.
        If Len(Trim(finditemcode.Text)) > 0 Then
            mFindQuery = mFindQuery & "and a.itemcode like '%" & SqlText(Trim(finditemcode.Text)) & "%' "
        End If
        If Len(Trim(FindItem.Text)) > 0 Then
            mFindQuery = mFindQuery & "and a.itemdesc like '%" & SqlText(Trim(FindItem.Text)) & "%' "
        End If
        ' Brand and category match on description, not code. A null description fails LIKE, so
        ' once a brand is typed, items without a brand drop out.
        If Len(Trim(findbrand.Text)) <> 0 Then
            mFindQuery = mFindQuery & "and b.branddesc like '%" & SqlText(Trim(findbrand.Text)) & "%' "
        End If
        If Len(Trim(findcategory.Text)) <> 0 Then
            mFindQuery = mFindQuery & "and c.catedesc like '%" & SqlText(Trim(findcategory.Text)) & "%' "
        End If
        mFindQuery = mFindQuery & "order by a.itemcode "
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)
        ' The new result replaces the grid source outright; the previous table is no longer shown.
        FindGrid.DataSource = dtFindHelpData.DefaultView
    End Sub
    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub

    Private Sub FindGrid_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellDoubleClick
        ' e.RowIndex is -1 for the header row, so a header double-click picks nothing.
        If FindGrid.Rows.Count > 0 AndAlso e.RowIndex >= 0 Then
            With FindGrid
                sFindItemCode = .Rows(e.RowIndex).Cells("itemcode").Value
                sHelpSele = True
                sHelpText = sFindItemCode
            End With
        End If
        ' Closes even when nothing was picked, leaving sHelpSele and sHelpText as they were.
        Me.Close()
    End Sub

    ''' <summary>
    ''' With auto-refresh on, every keystroke reruns the full query.
    ''' </summary>
    Private Sub finditemcode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles finditemcode.TextChanged
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If

    End Sub

    Private Sub FindItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If

    End Sub

    Private Sub findbrand_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles findbrand.TextChanged
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If
    End Sub

    ''' <summary>
    ''' Picking from the list can raise both this event and TextChanged, so one selection may run
    ''' the search twice.
    ''' </summary>
    Private Sub findbrand_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findbrand.SelectedIndexChanged
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If
    End Sub

    Private Sub findcategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findcategory.SelectedIndexChanged
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If
    End Sub

    Private Sub findcategory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findcategory.TextChanged
        If Me.AutoRefresh.Checked = True Then
            Find_Now()
        End If
    End Sub

    Private Sub FindGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
End Class
