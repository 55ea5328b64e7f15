''' <summary>
''' Drives the sales invoice screen as a user would, then checks the sums it shows and the rows a
''' save writes. TypeCell and TypeCustomer move focus and pump messages so the screen's own edit and
''' leave handling runs. EnterInvoice builds a two-line invoice, which the Fact checks per line, in
''' totals, and in glmast, ictran and gltran.
''' </summary>
Public Class EntryTests
    Public Shared Sub TypeCell(ByVal f As OEUpdtSLS, ByVal nRow As Integer, ByVal sColumn As String, ByVal sValue As String)
        f.DataGridView1.CurrentCell = f.DataGridView1.Rows(nRow).Cells(sColumn)
        f.DataGridView1.BeginEdit(True)
        f.DataGridView1.EditingControl.Text = sValue
        f.DataGridView1.EndEdit()
        ' DoEvents lets messages posted by the commit run before the next step.
        Application.DoEvents()
    End Sub

    Public Shared Sub TypeCustomer(ByVal f As OEUpdtSLS, ByVal sCode As String)
        f.corrcode.Focus()
        f.corrcode.Text = sCode
        ' Moving focus on lets the screen act on the code as it would when a user leaves the box.
        f.refno.Focus()
        Application.DoEvents()
    End Sub

    Private Shared Function Cell(ByVal f As OEUpdtSLS, ByVal nRow As Integer, ByVal sColumn As String) As Double
        Return Val(f.DataGridView1.Rows(nRow).Cells(sColumn).Value)
    End Function

    ' New, one line by typed code with packs and a discount, one with packs and loose units,
    ' invoice discount % and cartage, then Save.
    Public Shared Function EnterInvoice(Optional ByVal sTag As String = "") As OEUpdtSLS
        Dim f As OEUpdtSLS = OpenScreen("", sTag)
        f.cmdNew.PerformClick()
        TypeCustomer(f, "C001")
        f.BAdd1.PerformClick()
        TypeCell(f, 0, "itemcode", "101")
        TypeCell(f, 0, "qtyc", "2")
        TypeCell(f, 0, "discpct", "10")
        f.BAdd1.PerformClick()
        TypeCell(f, 1, "itemcode", "102")
        TypeCell(f, 1, "qtyc", "1")
        ' One pack plus 6 loose units of a 24-unit pack makes 24 + 6 = 30, the quantity checked
        ' below.
        TypeCell(f, 1, "qtyp", "6")
        f.invdiscp.Text = "5"
        f.cartamnt.Text = "150"
        Return f
    End Function

    <Fact>
    Public Sub NewInvoiceWithTwoLinesIsSavedAndPosted()
        Using f As OEUpdtSLS = EnterInvoice()
            ' Line 1: 2 packs of 12 at the customer's price-master rate 240 = 5760, 10% = 576,
            ' tax 17% of 5184 = 881.
            Assert.Equal({24, 240, 5760, 576, 17, 881, 6065}, {"qty", "rate", "amount", "discamnt", "staxpct", "staxamnt", "netamnt"}.Select(Function(c) Cell(f, 0, c)).ToArray())
            Assert.Equal("Green Tea 100g", f.DataGridView1.Rows(1).Cells("itemdesc").Value)
            Assert.Equal(30, Cell(f, 1, "qty"))
            Assert.Equal({"CTN", "24", "PCS"}, {f.pkngunit.Text, f.packsize.Text, f.measunit.Text})
            ' The stock grid shows the item's stock per store.
            Assert.Equal({"Main Store", "432"}, {CStr(f.GridStock.Rows(0).Cells("StoreName").Value), CStr(Val(f.GridStock.Rows(0).Cells("Stock").Value))})
            ' Totals are 5760 + 3600 = 9360, tax 881 + 612 = 1493 and net 6065 + 4212 = 10277.
            ' Five percent of that is 513.85, shown as 514, which leaves 9763; cartage of 150
            ' makes 9913.
            Assert.Equal({"54", "9360", "576", "1493", "10277", "514", "9763", "9913"}, {f.tqty.Text, f.tamount.Text, f.tdiscamnt.Text, f.tstaxamnt.Text, f.gnetamnt.Text, f.invdisca.Text, f.tnetamnt.Text, f.nnetamnt.Text})
            Dim dSaved As Date = Now
            f.cmdSav.PerformClick()
            ' The number is the one after the highest OW26 voucher already stored.
            Assert.Equal("OW26-00002", f.vochno.Text)
            Assert.False(f.cmdSav.Enabled)
            Dim m As DataRow = Rows("select * from glmast where vochtype='SLS' and vochno='OW26-00002'").Rows(0)
            Assert.Equal({"C001", "Ali Traders", "OW", "150", "514", "9913"}, {m("corrcode"), m("prtyname"), m("sunitprefix"), Val(m("cartamnt")).ToString(), Val(m("invdisca")).ToString(), Val(m("salesamnt")).ToString()})
            ' Entry and update times are on the 24-hour clock.
            Assert.Contains(Left(m("entrdate"), 11), {Format(dSaved, "yyyyMMdd HH"), Format(Now, "yyyyMMdd HH")})
            Assert.Contains(Left(m("updtdate"), 13), {Format(dSaved, "yyyy/MM/dd HH"), Format(Now, "yyyy/MM/dd HH")})
            Dim t As DataTable = Rows("select tranno,itemcode,qty,netamnt,costqty,costrate,costamnt from ictran where vochtype='SLS' and vochno='OW26-00002' order by tranno")
            ' A sale takes stock out, so cost quantities are negative: 24 × 200 = 4800 and 30 × 90
            ' = 2700.
            Assert.Equal({"1,101,24,6065,-24,200,4800", "2,102,30,4212,-30,90,2700"}, t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) Val(v).ToString()))).ToArray())
            Dim g As DataTable = Rows("select acctcode,drcrtype,amount from gltran where vochtype='SLS' and vochno='OW26-00002' order by tranno")
            ' The posting balances: 8270 sales (9360 less 576 and 514), plus 1493 tax and 150
            ' cartage, equals the 9913 debited to the customer.
            Assert.Equal({"C001 D 9913", "4001 C 8270", "2201 C 1493", "4101 C 150"}, g.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & Val(r(2))).ToArray())
        End Using
    End Sub
End Class
