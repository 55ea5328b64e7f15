''' <summary>
''' Checks how a new invoice is filled from delivery challans through the OEFindDCs window that
''' pickDC opens. Tick queues an answer that marks the Selected cell of each named challan and
''' clicks FindNow. Each test then queues a Yes for the next window and clicks pickDC. The open
''' lines of the ticked challans land in DataGridView1, and item entry stays locked until a pick
''' with nothing ticked.
''' </summary>
Public Class PickDCTests
    ''' <summary>
    ''' aSeen, when given, looks at the window before anything is ticked, for example to read the
    ''' listed rows.
    ''' </summary>
    Private Shared Sub Tick(ByVal aDCs() As String, Optional ByVal aSeen As Action(Of OEFindDCs) = Nothing)
        Answer(Sub(d)
                   Dim fd As OEFindDCs = CType(d, OEFindDCs)
                   If aSeen IsNot Nothing Then aSeen(fd)
                   For Each r As DataGridViewRow In fd.FindGrid.Rows
                       If aDCs.Contains(CStr(r.Cells("DCNumber").Value)) Then
                           ' The cell is made current before its value is set, as a user's click
                           ' would make it.
                           fd.FindGrid.CurrentCell = r.Cells("Selected")
                           r.Cells("Selected").Value = 1
                       End If
                   Next
                   fd.FindNow.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub TwoTickedChallansFillTheInvoiceWithTheirOpenLines()
        Using f As OEUpdtSLS = OpenScreen()
            f.cmdNew.PerformClick()
            Dim aCustomers() As String = {}
            Tick({"DC26-00001", "DC26-00002"}, Sub(fd) aCustomers = fd.FindGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("VendorId").Value & " " & r.Cells("VendorName").Value)).ToArray())
            AnswerButton("Yes")
            f.pickDC.PerformClick()
            ' There is one entry for each listed challan line: three rows in all, each for the
            ' same customer.
            Assert.Equal({"C001 Ali Traders", "C001 Ali Traders", "C001 Ali Traders"}, aCustomers)
            Assert.Equal({"C001", "Ali Traders", "PO-778"}, {f.corrcode.Text, f.prtyname.Text, f.refno.Text})
            ' DC26-00001 sent 24, of which OW26-00001 invoiced 12; DC26-00002 sent 12.
            Assert.Equal({"DC26-00001 101 12 245 5 17", "DC26-00001 102 48 118 0 17", "DC26-00002 101 12 245 5 17"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("dcno").Value & " " & r.Cells("itemcode").Value & " " & Val(r.Cells("dcqty").Value) & " " & Val(r.Cells("rate").Value) & " " & Val(r.Cells("discpct").Value) & " " & Val(r.Cells("staxpct").Value))).OrderBy(Function(x) x).ToArray())
            ' Or joins the three checks, so any one that is still on makes the assertion fail.
            Assert.False(f.BAdd1.Enabled Or f.BDel1.Enabled Or f.DataGridView1.Columns("h_itemcode").Visible)
            Assert.True(f.DataGridView1.Columns("itemcode").ReadOnly)
            ' Picking with nothing ticked gives item entry back.
            Tick({})
            f.pickDC.PerformClick()
            Assert.True(f.BAdd1.Enabled And f.DataGridView1.Columns("h_itemcode").Visible)
            Assert.False(f.DataGridView1.Columns("itemcode").ReadOnly)
        End Using
    End Sub

    <Fact>
    Public Sub AChallanInvoicedInFullIsNotOfferedAgain()
        Using f As OEUpdtSLS = OpenScreen("", "26")
            ' Setting OW26-00001's quantity to 24 invoices all 24 units sent on DC26-00001 for
            ' item 101, so that line drops out while its item 102 line and DC26-00002 remain.
            exec_sql(dsnCompType, dsnCompStr, "update ictran26 set qty=24 where vochno='OW26-00001'")
            f.cmdNew.PerformClick()
            Tick({"DC26-00001", "DC26-00002"})
            AnswerButton("Yes")
            f.pickDC.PerformClick()
            Assert.Equal({"DC26-00001 102", "DC26-00002 101"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("dcno").Value & " " & r.Cells("itemcode").Value)).OrderBy(Function(x) x).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ChallanNumbersThatContainOneAnotherAreTickedAndUntickedApart()
        Using f As OEUpdtSLS = OpenScreen()
            ' DC26-000010 begins with DC26-00001, so matching by prefix or substring would tie the
            ' two numbers together.
            exec_sql(dsnCompType, dsnCompStr, "insert into glmast(brancode,vochtype,vochno,vochdate,corrcode,sunitcode,stcktran,iscancel) values(1,'DC','DC26-000010','2026-11-20','C001',1,1,0);" &
                     "insert into ictran(brancode,vochtype,vochno,tranno,itemcode,itemdesc,qty,stcktran,iscancel) values(1,'DC','DC26-000010',1,102,'Green Tea 100g',6,1,0)")
            f.cmdNew.PerformClick()
            Dim aLists As New List(Of String)
            Answer(Sub(d)
                       Dim fd As OEFindDCs = CType(d, OEFindDCs)
                       ' Ticks the long number, ticks the short one, then unticks the short one,
                       ' and records the SelectedDCs text after each step.
                       For Each sMark As String In {"DC26-000010 1", "DC26-00001 1", "DC26-00001 0"}
                           Dim r As DataGridViewRow = fd.FindGrid.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells("DCNumber").Value) = sMark.Split(" "c)(0))
                           fd.FindGrid.CurrentCell = r.Cells("Selected")
                           r.Cells("Selected").Value = Val(sMark.Split(" "c)(1))
                           aLists.Add(fd.SelectedDCs.Text)
                       Next
                       fd.FindNow.PerformClick()
                   End Sub)
            AnswerButton("Yes")
            f.pickDC.PerformClick()
            ' Unticking DC26-00001 must remove only that entry and leave DC26-000010 whole.
            Assert.Equal({"DC26-000010", "DC26-000010,DC26-00001", "DC26-000010"}, aLists)
            ' Only the six units of item 102 from the inserted challan are filled in.
            Assert.Equal({"DC26-000010 102 6"}, f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("dcno").Value & " " & r.Cells("itemcode").Value & " " & Val(r.Cells("dcqty").Value))).ToArray())
        End Using
    End Sub
End Class
