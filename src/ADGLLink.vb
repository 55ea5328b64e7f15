''' <summary>
''' The ledger link of an order-entry voucher: its rows in gltran.
''' </summary>
Public Module ADGLLink
    ''' <summary>
    ''' Posts a saved voucher to gltran, in place of its old rows: the customer is debited with
    ''' the invoice net; sales are credited with the goods less the line and invoice discounts,
    ''' sales tax with the lines' tax and cartage with the cartage. The accounts come from adgllink.
    ''' </summary>
    Public Sub GenrGLLink(ByVal sBranCode As String, ByVal sVochType As String, ByVal sVochNo As String)
        RemoveGLLink(sBranCode, sVochType, sVochNo)
        Dim dt As DataTable = getdata(dsnCompType, dsnCompStr, "select a.vochdate,a.corrcode,a.salesamnt,a.invdisca,a.cartamnt,l.salesacct,l.staxacct,l.cartacct," &
            "(select sum(b.amount-coalesce(b.discamnt,0)) from ictran" & sYearTag & " b where b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno and coalesce(b.iscancel,0)<=0) as goods," &
            "(select sum(b.staxamnt) from ictran" & sYearTag & " b where b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno and coalesce(b.iscancel,0)<=0) as stax " &
            "from glmast" & sYearTag & " a left join adgllink l on l.vochtype=a.vochtype " &
            "where a.brancode=@p0 and a.vochtype=@p1 and a.vochno=@p2", Val(sBranCode), sVochType, sVochNo)
        If dt.Rows.Count <= 0 Then Exit Sub
        Dim r As DataRow = dt.Rows(0)
        Dim aRows(,) As Object = {{r("corrcode"), "D", Val(r("salesamnt").ToString())},
                                 {r("salesacct"), "C", Val(r("goods").ToString()) - Val(r("invdisca").ToString())},
                                 {r("staxacct"), "C", Val(r("stax").ToString())},
                                 {r("cartacct"), "C", Val(r("cartamnt").ToString())}}
        Dim nTranNo As Integer = 0
        For i As Integer = 0 To 3
            If i = 3 And aRows(i, 2) = 0 Then Continue For
            nTranNo += 1
            exec_sql(dsnCompType, dsnCompStr, "insert into gltran" & sYearTag & "(brancode,vochtype,vochno,tranno,vochdate,acctcode,drcrtype,amount,iscancel) " &
                "values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,0)", Val(sBranCode), sVochType, sVochNo, nTranNo, r("vochdate"), aRows(i, 0), aRows(i, 1), aRows(i, 2))
        Next
    End Sub

    Public Sub RemoveGLLink(ByVal sBranCode As String, ByVal sVochType As String, ByVal sVochNo As String)
        exec_sql(dsnCompType, dsnCompStr, "delete from gltran" & sYearTag & " where brancode=@p0 and vochtype=@p1 and vochno=@p2", Val(sBranCode), sVochType, sVochNo)
    End Sub
End Module
