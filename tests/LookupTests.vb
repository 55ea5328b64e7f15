''' <summary>
''' Drives the lookup windows that the sales invoice screen opens, and checks what they list and
''' what a pick writes back to the screen. Each test queues an answer with Answer before the action
''' that opens a modal window. The Screen module's timer then hands the open window to that answer,
''' which reads the grid and picks a row through DoubleClickRow. RowOf, Column, Pick and Raise are
''' shared helpers: they find a row by cell text, read a column's distinct values, queue a pick, and
''' call a protected handler by reflection. Tests that change settings such as stopfindnumbers call
''' LoadSettings afterwards to reload them.
''' </summary>
Public Class LookupTests
    Private Shared Function RowOf(ByVal grid As DataGridView, ByVal sColumn As String, ByVal sValue As String) As Integer
        ' First throws when no row holds sValue, so a missing value fails the test at this point
        ' instead of picking some other row.
        Return grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(sColumn).Value) = sValue).Index
    End Function

    Private Shared Function Column(ByVal grid As DataGridView, ByVal nColumn As Integer) As String()
        ' The new-row placeholder is skipped, and Distinct lists a voucher that spans several grid
        ' rows only once.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(nColumn).Value)).Distinct().ToArray()
    End Function

    ''' <summary>
    ''' Only queues the pick; the caller must then do whatever opens the modal window, and the pick
    ''' uses the first DataGridView found in that window.
    ''' </summary>
    Private Shared Sub Pick(ByVal sColumn As String, ByVal sValue As String)
        Answer(Sub(d)
                   Dim grid As DataGridView = AllControls(d).OfType(Of DataGridView).First()
                   DoubleClickRow(grid, RowOf(grid, sColumn, sValue))
               End Sub)
    End Sub

    Private Shared Sub Raise(ByVal c As Control, ByVal sMethod As String, ByVal e As EventArgs)
        ' The method is found by name and by the exact runtime type of e, so the control runs its
        ' handler as if it had raised the event itself; if no such method exists, GetMethod gives
        ' Nothing and the Invoke call throws.
        c.GetType().GetMethod(sMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    <Fact>
    Public Sub FindLoadsThePickedInvoice()
        Using f As OEUpdtSLS = OpenScreen()
            Dim sType As String = ""
            ' This must be queued before cmdFind is clicked, because the click opens FindIC
            ' modally and does not return until the answer has picked a row.
            Answer(Sub(d)
                       ' vochtype is read while the window is still open, to check which voucher
                       ' type the screen passed to the lookup.
                       sType = CType(d, FindIC).vochtype.Text
                       DoubleClickRow(CType(d, FindIC).FindGrid, RowOf(CType(d, FindIC).FindGrid, "VoucherNo", "OW26-00001"))
                   End Sub)
            f.cmdFind.PerformClick()
            Assert.Equal({"SLS", "OW26-00001", "Ali Traders"}, {sType, f.vochno.Text, f.prtyname.Text})
        End Using
    End Sub

    ' What FindIC lists for SLS, after a change to the settings and to its filter boxes.
    Private Shared Function FindICRows(ByVal aFilter As Action(Of FindIC)) As String()
        ' Starts empty, so if the window never opens the result has no rows and the assertion
        ' fails instead of throwing.
        Dim aRows() As String = {}
        Answer(Sub(d)
                   Dim fi As FindIC = CType(d, FindIC)
                   aFilter(fi)
                   aRows = Column(fi.FindGrid, 0)
                   ' Closing without a pick leaves the screen alone; only the listed rows matter
                   ' here.
                   fi.Close()
               End Sub)
        ' HelpShow blocks until the queued answer has closed FindIC, so aRows is filled before it
        ' is returned.
        HelpShow("vochno", "OEUpdtSLS", "SLS", "vochno", "")
        Return aRows
    End Function

    <Fact>
    Public Sub FindICFiltersAndLimits()
        ' Opening and disposing the screen resets the sample database and settings, which leaves
        ' just the lookup under test.
        OpenScreen().Dispose()
        Assert.Equal({"AH26-00001", "OW26-00001"}, FindICRows(Sub(fi)
                                                             End Sub))
        ' Each filter box narrows the two SLS invoices to a single one.
        Assert.Equal({"AH26-00001"}, FindICRows(Sub(fi) fi.FindAcct.Text = "Noor"))
        Assert.Equal({"OW26-00001"}, FindICRows(Sub(fi) fi.FindItem.Text = "Olive"))
        Assert.Equal({"AH26-00001"}, FindICRows(Sub(fi) fi.branddesc.Text = "Verdant"))
        ' The first search is cut to the top stopfindnumbers rows; Find Now then finds all. An
        ' empty number cuts nothing.
        stopfindnumbers = ""
        Assert.Equal({"AH26-00001", "OW26-00001"}, FindICRows(Sub(fi)
                                                             End Sub))
        stopfindnumbers = "1 "
        ' With a limit of one, the first search keeps only the voucher that is listed first.
        Assert.Equal({"AH26-00001"}, FindICRows(Sub(fi)
                                                End Sub))
        ' Clicking FindNow inside the answer searches again without the limit, so both vouchers
        ' come back.
        Assert.Equal({"AH26-00001", "OW26-00001"}, FindICRows(Sub(fi) fi.FindNow.PerformClick()))
        ' Reloading the settings puts stopfindnumbers back, so the limit does not carry into the
        ' next case.
        LoadSettings()
        ' A user of another type than A and S sees the last sReportLimitDays days only.
        sUserType = "U"
        ' Counts the days up to a fixed day and adds 1 so that this day itself is inside the
        ' window; by the assertion, only OW26-00001 falls inside it.
        sReportLimitDays = (Date.Today - New Date(2026, 11, 20)).Days + 1
        Assert.Equal({"OW26-00001"}, FindICRows(Sub(fi)
                                                End Sub))
        LoadSettings()
        ' A sales person sees the invoices that carry his code.
        exec_sql(dsnCompType, dsnCompStr, "update glmast set spercode='S02' where vochno='AH26-00001'")
        sSalesPers = 1 : sSperCode = "S02"
        Assert.Equal({"AH26-00001"}, FindICRows(Sub(fi)
                                                End Sub))
        LoadSettings()
    End Sub

    <Fact>
    Public Sub ItemLookupByButtonCellF2AndQuestionMarkFillsTheLine()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            EntryTests.TypeCustomer(f, "C001")
            f.BAdd1.PerformClick()
            ' This rate row for item 102 is what makes the filled rate come out as 115 in the
            ' check below.
            exec_sql(dsnCompType, dsnCompStr, "insert into icitemrate values(102,1,'2026-01-01',115)")
            Dim aLists() As Integer = {}
            Answer(Sub(d)
                       Dim fi As FindItems = CType(d, FindItems)
                       ' The brand and category lists are counted while FindItems is open, before
                       ' the brand filter is set.
                       aLists = {fi.findbrand.Items.Count, fi.findcategory.Items.Count}
                       fi.findbrand.Text = "Verdant"
                       DoubleClickRow(fi.FindGrid, RowOf(fi.FindGrid, "itemcode", "102"))
                   End Sub)
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells("h_itemcode")
            ' The h_itemcode cell is made current first, as a user's click would make it, and the
            ' click on it then opens FindItems.
            Raise(f.DataGridView1, "OnCellClick", New DataGridViewCellEventArgs(f.DataGridView1.Columns("h_itemcode").Index, 0))
            Assert.Equal({2, 2}, aLists)
            Assert.Equal({"102", "Green Tea 100g", "115"}, {CStr(f.DataGridView1.Rows(0).Cells("itemcode").Value), CStr(f.DataGridView1.Rows(0).Cells("itemdesc").Value), CStr(f.DataGridView1.Rows(0).Cells("rate").Value)})
            f.BAdd1.PerformClick()
            ' The pick is queued first, and F2 on the second line's itemcode cell then opens the
            ' item lookup.
            Pick("itemcode", "101")
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells("itemcode")
            Raise(f.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.F2))
            Assert.Equal("101", CStr(f.DataGridView1.Rows(1).Cells("itemcode").Value))
            f.BAdd1.PerformClick()
            Pick("itemcode", "101")
            ' Typing ? into the cell also opens the lookup, and the pick replaces the ? with the
            ' item's code and description.
            EntryTests.TypeCell(f, 2, "itemcode", "?")
            Assert.Equal({"101", "Olive Oil 1L"}, {CStr(f.DataGridView1.Rows(2).Cells("itemcode").Value), CStr(f.DataGridView1.Rows(2).Cells("itemdesc").Value)})
        End Using
    End Sub

    <Fact>
    Public Sub CustomerListByButtonAndF2ReturnsTheCode()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            Dim aCodes() As String = {}
            Answer(Sub(d)
                       aCodes = Column(CType(d, FindCodes).FindGrid, 0)
                       ' Row index 1 is the second entry, C002, given the list order that is
                       ' asserted below.
                       DoubleClickRow(CType(d, FindCodes).FindGrid, 1)
                   End Sub)
            f.h_corrcode.PerformClick()
            Assert.Equal({"C001", "C002"}, aCodes)
            Assert.Equal("C002", f.corrcode.Text)
            Pick("acctcode", "C001")
            ' F2 in corrcode opens the same customer list; this time the pick is found by its
            ' acctcode cell.
            Raise(f.corrcode, "OnKeyDown", New KeyEventArgs(Keys.F2))
            Assert.Equal("C001", f.corrcode.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchBranchReloadsOnThePickedBranch()
        Using f As OEUpdtSLS = OpenScreen("OW26-00001")
            Assert.True(f.cmdSwBranch.Visible)
            Pick("brancode", "2")
            f.cmdSwBranch.PerformClick()
            ' On branch 2 the screen comes back with no customer and no lines; switching back to
            ' branch 1 brings the customer C001 back.
            Assert.Equal({"2", "", "0"}, {f.brancode.Text, f.corrcode.Text, CStr(f.DataGridView1.Rows.Count)})
            Pick("brancode", "1")
            f.cmdSwBranch.PerformClick()
            Assert.Equal({"1", "C001"}, {f.brancode.Text, f.corrcode.Text})
        End Using
    End Sub

    <Fact>
    Public Sub LedgerFindListsTheDebitAndCreditLines()
        OpenScreen().Dispose()
        ' A limit of one keeps the first search short, and the findvoch text narrows it further to
        ' OW vouchers.
        stopfindnumbers = "1 "
        Dim aLines() As String = {}
        Answer(Sub(d)
                   Dim fg As FindGL = CType(d, FindGL)
                   fg.findvoch.Text = "OW26"
                   ' Each line is read as account, debit and credit, and the debit 3510 equals the
                   ' two credits, 3000 + 510.
                   aLines = fg.FindGrid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("acctcode").Value & " " & Val(r.Cells("Debit").Value) & " " & Val(r.Cells("Credit").Value))).ToArray()
                   DoubleClickRow(fg.FindGrid, 0)
               End Sub)
        ' HelpShow returns the number of the voucher picked in the answer, here the one in the
        ' first row.
        Assert.Equal("OW26-00001", HelpShow("vochno", "GLUpdtJV", "SLS", "vochno", ""))
        Assert.Equal({"C001 3510 0", "4001 0 3000", "2201 0 510"}, aLines)
        LoadSettings()
    End Sub

    <Fact>
    Public Sub UnInvoicedListsQuotationsAndOrdersThatNoStockedDocumentNames()
        ' With year tag 26, the sample data sits in the tagged tables during this test.
        OpenScreen("", "26").Dispose()
        Pick("VoucherNo", "SQT26-00002")
        Assert.Equal("SQT26-00002", HelpShow("squoteno", "OEUpdtSLS", "", "squoteno", ""))
        Dim aRows() As String = {}
        Answer(Sub(d)
                   aRows = Column(CType(d, FindUnInvoiced).FindGrid, 0)
                   ' Closing without a pick makes the HelpShow below return an empty string, while
                   ' the rows are still recorded.
                   d.Close()
               End Sub)
        Assert.Equal("", HelpShow("squoteno", "OEUpdtSLS", "", "squoteno", ""))
        Assert.Equal({"SQT26-00002"}, aRows)
        Pick("VoucherNo", "POR26-00001")
        Assert.Equal("POR26-00001", HelpShow("porno", "OEUpdtSLS", "", "porno", ""))
        ' A stocked GRN that names POR26-00001 as its order takes that order off the uninvoiced
        ' list, which is why the list read afterwards is empty.
        exec_sql(dsnCompType, dsnCompStr, "insert into glmast26(brancode,vochtype,vochno,porno,stcktran) values(1,'GRN','GRN26-00002','POR26-00001',1)")
        Answer(Sub(d)
                   aRows = Column(CType(d, FindUnInvoiced).FindGrid, 0)
                   d.Close()
               End Sub)
        HelpShow("porno", "OEUpdtSLS", "", "porno", "")
        Assert.Empty(aRows)
    End Sub
End Class
