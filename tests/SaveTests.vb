''' <summary>
''' Exercises saving, editing, undoing and cancelling invoices on OEUpdtSLS, then checks the rows
''' left in glmast, ictran, gltran and icitemstock through Rows and Count. Message boxes are
''' answered by AnswerButton, queued before the click that shows them, and Seen records their texts
''' in the order they appeared. The last two tests check document numbering by prefix, year and
''' branch through ChckOEVno, and the cost rate through GetCostRate.
''' </summary>
Public Class SaveTests
    ''' <summary>
    ''' Takes any select and returns how many rows it gives.
    ''' </summary>
    Private Shared Function Count(ByVal sQuery As String) As Integer
        Return Rows(sQuery).Rows.Count
    End Function

    <Fact>
    Public Sub EditingASavedInvoiceReplacesItsLinesAndLedgerRows()
        Using f As OEUpdtSLS = OpenScreen("OW26-00001")
            f.cmdEdt.PerformClick()
            Assert.True(f.cmdSav.Enabled)
            ' A new line whose remark is too long for the database is refused, and the saved
            ' line stays as it was.
            f.BAdd1.PerformClick()
            EntryTests.TypeCell(f, 1, "itemcode", "102")
            EntryTests.TypeCell(f, 1, "itemremarks", New String("x"c, 300))
            AnswerButton("OK")
            f.cmdSav.PerformClick()
            ' Single requires exactly one message, and that message must name the itemremarks
            ' field.
            Assert.Contains("itemremarks", Seen.Single())
            ' The stored line still has quantity 12 and is not cancelled, so the failed save
            ' changed nothing.
            Assert.Equal({"12 0"}, Rows("select qty,iscancel from ictran where vochno='OW26-00001'").Rows.Cast(Of DataRow).Select(Function(r) Val(r(0)) & " " & r(1)).ToArray())
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells("itemcode")
            ' The refused second line is deleted before the first line's qtyc is changed, so the
            ' next save writes one line.
            f.BDel1.PerformClick()
            EntryTests.TypeCell(f, 0, "qtyc", "2")
            f.cmdSav.PerformClick()
            Dim t As DataTable = Rows("select qty,netamnt from ictran where vochtype='SLS' and vochno='OW26-00001'")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal({24.0, 7020.0}, {Val(t.Rows(0)(0)), Val(t.Rows(0)(1))})
            Assert.Equal("7020", f.nnetamnt.Text)
            ' The ledger rows are rewritten to match: the debit 7020 equals the credits 6000 +
            ' 1020.
            Assert.Equal({"D 7020", "C 6000", "C 1020"}, Rows("select drcrtype,amount from gltran where vochno='OW26-00001' order by tranno").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & Val(r(1))).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub UndoDropsAnUnsavedChange()
        Using f As OEUpdtSLS = OpenScreen("OW26-00001")
            f.cmdEdt.PerformClick()
            EntryTests.TypeCell(f, 0, "qtyc", "5")
            f.remarks.Text = "changed"
            ' cmdRev drops the edit, so the quantity, remark and total return to their saved
            ' values and Save is off again.
            f.cmdRev.PerformClick()
            Assert.Equal({"12", "Olive oil order", "3510"}, {CStr(Val(f.DataGridView1.Rows(0).Cells("qty").Value)), f.remarks.Text, f.nnetamnt.Text})
            Assert.False(f.cmdSav.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub CancelFlagsTheInvoiceRemovesItsLedgerRowsAndClearsTheScreen()
        Using f As OEUpdtSLS = OpenScreen("OW26-00001")
            AnswerButton("Yes")
            AnswerButton("OK")
            f.cmdDel.PerformClick()
            ' The first queued answer goes to the confirm box and the second closes the result
            ' box, in that order.
            Assert.Equal({"Are You Sure, Cancel this document ?", "Document Cancelled Seccessfully!"}, Seen)
            Assert.Equal("1", Rows("select iscancel from glmast where vochno='OW26-00001'").Rows(0)(0).ToString())
            Assert.Equal(0, Count("select * from ictran where vochno='OW26-00001' and iscancel=0"))
            Assert.Equal(0, Count("select * from gltran where vochno='OW26-00001'"))
            ' The stock row of -12 stays in place but is flagged as cancelled.
            Assert.Equal(1, Count("select * from icitemstock where vochno='OW26-00001' and stockqty=-12 and iscancel=1"))
            Assert.Equal({"", "", "0"}, {f.vochno.Text, f.corrcode.Text, CStr(f.DataGridView1.Rows.Count)})
        End Using
    End Sub

    <Fact>
    Public Sub SaveRefusesNoLinesNoCustomerAndAPostedPeriod()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            AnswerButton("OK")
            f.cmdSav.PerformClick()
            ' An empty customer code lets the second save get past the line check and reach the
            ' party check.
            EntryTests.TypeCustomer(f, "")
            f.BAdd1.PerformClick()
            EntryTests.TypeCell(f, 0, "itemcode", "101")
            AnswerButton("OK")
            f.cmdSav.PerformClick()
            EntryTests.TypeCustomer(f, "C001")
            f.vochdate.Value = New Date(2026, 6, 30)
            AnswerButton("OK")
            f.cmdSav.PerformClick()
            ' Each save is refused by the next check in turn, and none of them adds to the two SLS
            ' headers already there.
            Assert.Equal({"No Child Transactions exist, save will not process further", "Invalid Party Code, Document cannot be Saved!", "Cannot enter transactions in Posted Period"}, Seen)
            Assert.Equal(2, Count("select * from glmast where vochtype='SLS'"))
        End Using
    End Sub

    <Fact>
    Public Sub AnUnknownCustomerCodeAndANegativeRateAreRefused()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            AnswerButton("OK")
            EntryTests.TypeCustomer(f, "X999")
            Assert.Equal({"Invalid Code, Please re-enter correct one!"}, Seen)
            Assert.Equal("", f.prtyname.Text)
            EntryTests.TypeCustomer(f, "C001")
            f.BAdd1.PerformClick()
            EntryTests.TypeCell(f, 0, "itemcode", "101")
            EntryTests.TypeCell(f, 0, "qtyp", "2")
            EntryTests.TypeCell(f, 0, "rate", "-5")
            Assert.Equal("Negative Rate is not allowed!", f.txtMessage.Text)
            ' 480 is 2 × 240, so the negative rate was not used for the amount.
            Assert.Equal(480.0, Val(f.DataGridView1.Rows(0).Cells("amount").Value))
        End Using
    End Sub
    <Fact>
    Public Sub WithAYearTagSaveAndCancelKeepToThatYearsTables()
        Using f As OEUpdtSLS = EntryTests.EnterInvoice("26")
            Assert.Equal(240.0, Val(f.DataGridView1.Rows(0).Cells("rate").Value))
            f.cmdSav.PerformClick()
            Assert.Equal({"OW26-00002", "C001", "9913"}, {f.vochno.Text, f.corrcode.Text, f.nnetamnt.Text})
            Assert.Equal(1, Count("select * from glmast26 where vochno='OW26-00002' and corrcode='C001'"))
            AnswerButton("Yes")
            AnswerButton("OK")
            f.cmdDel.PerformClick()
            ' Both stock rows for the new invoice are flagged as cancelled in place.
            Assert.Equal(2, Count("select * from icitemstock where vochno='OW26-00002' and iscancel=1"))
            ' The untagged glmast stays empty, so nothing was written outside the year tables.
            Assert.Equal(0, Count("select * from glmast"))
        End Using
    End Sub

    <Fact>
    Public Sub InvoicesAreNumberedByPrefixAndYear()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            ' Index 1 picks the AH unit, so the new number follows AH26-00001.
            f.sunitdesc.SelectedIndex = 1
            EntryTests.TypeCustomer(f, "C002")
            f.BAdd1.PerformClick()
            EntryTests.TypeCell(f, 0, "itemcode", "102")
            f.cmdSav.PerformClick()
            Assert.Equal("AH26-00002", f.vochno.Text)
            ' A new year starts again at 00001, and branch 2 counts apart from branch 1's
            ' OW26-00001.
            Assert.Equal("OW27-00001", ChckOEVno(1, "SLS", "27", "OW"))
            Assert.Equal("OW26-00001", ChckOEVno(2, "SLS", "26", "OW"))
        End Using
    End Sub

    <Fact>
    Public Sub CostIsTheAverageOfTheBranchReceiptsElseThePurchasePrice()
        OpenScreen().Dispose()
        Assert.Equal(200.0, GetCostRate(1, 101, "SLS", "OW26-00009"))
        ' Adds a receipt of 120 units for 27600, which is 230 each and lifts the average from 200
        ' to 210, and a second row flagged iscancel=1.
        exec_sql(dsnCompType, dsnCompStr, "insert into ictran(brancode,vochtype,vochno,tranno,itemcode,qty,amount,stcktran,drcrsign,iscancel) values(1,'GRN','GRN26-00002',1,101,120,27600,1,1,0),(1,'GRN','GRN26-00003',1,101,500,1,1,1,1)")
        Assert.Equal(210.0, GetCostRate(1, 101, "SLS", "OW26-00009"))
        ' Costing GRN26-00002 itself still gives 200, so that receipt's own row does not count
        ' toward its own cost.
        Assert.Equal(200.0, GetCostRate(1, 101, "GRN", "GRN26-00002"))
        Assert.Equal(90.0, GetCostRate(2, 102, "SLS", "OW26-00009"))
    End Sub
End Class
