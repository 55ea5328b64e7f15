Imports CrystalDecisions.CrystalReports.Engine

Public Class PrintTests
    ''' <summary>
    ''' The click opens a ShowReport window; the newest one holds the report, so the report is taken
    ''' from it before the window is closed.
    ''' </summary>
    Private Shared Function Print(ByVal f As OEUpdtSLS, ByVal button As ToolStripButton) As ReportDocument
        button.PerformClick()
        Dim v As ShowReport = Application.OpenForms.OfType(Of ShowReport).Last()
        Dim doc As ReportDocument = CType(v.CrystalReportViewer1.ReportSource, ReportDocument)
        v.Close()
        Return doc
    End Function

    Private Shared Function Parameters(ByVal doc As ReportDocument) As String
        ' Joins the first six parameter values with | so that one string compares them all; the
        ' last two are the title and the ORIGINAL or DUPLICATE mark.
        Return String.Join("|", Enumerable.Range(0, 6).Select(Function(i) CStr(doc.ParameterValues(i))))
    End Function

    <Fact>
    Public Sub CommercialInvoicePrintsOriginalAndDuplicate()
        Using f As OEUpdtSLS = OpenScreen("AH26-00001")
            ' Or joins the two, so either sales tax button being on for this AH invoice fails the
            ' check.
            Assert.False(f.cmdStaxOrig.Enabled Or f.cmdStaxDup.Enabled)
            Dim doc As ReportDocument = Print(f, f.cmdCommOrig)
            Assert.IsType(Of OEPrntCOMM_AH)(doc)
            Assert.Equal("BELVEREL TRADING CO.|0|0|100|Sales Invoice|ORIGINAL", Parameters(doc))
            Dim r As DataRow = doc.Data.Rows(0)
            ' netamnt goes through Val, so the number is compared as plain digits whatever type
            ' the column stores.
            Assert.Equal({"BELVEREL TRADING CO.", "Noor Stores", "9 Tariq Road", "102", "Green Tea 100g", "1516", "Agency House"}, {r("distname"), r("PrtyName"), r("prtyaddr"), CStr(r("itemcode")), r("itemdesc"), CStr(Val(r("netamnt"))), r("sunitdesc")})
            Assert.Equal("BELVEREL TRADING CO.|0|0|100|Sales Invoice|DUPLICATE", Parameters(Print(f, f.cmdCommDup)))
        End Using
    End Sub

    <Fact>
    Public Sub SalesTaxInvoicePrintsForUnitOW()
        Using f As OEUpdtSLS = OpenScreen("OW26-00001")
            Dim doc As ReportDocument = Print(f, f.cmdStaxOrig)
            Assert.IsType(Of OEPrntSTX_OW)(doc)
            Assert.Equal("BELVEREL TRADING CO.|0|0|0|Sales Tax Invoice|ORIGINAL", Parameters(doc))
            Assert.Equal({"Ali Traders", "STR-1001", "510", "GST-OW-1"}, {doc.Data.Rows(0)("PrtyName"), doc.Data.Rows(0)("PrtyGST"), CStr(Val(doc.Data.Rows(0)("staxamnt"))), doc.Data.Rows(0)("sunitgstno")})
            ' Skip(4) drops the first four parameters, so only the title and the copy mark are
            ' compared.
            Assert.Equal("Sales Tax Invoice|DUPLICATE", Parameters(Print(f, f.cmdStaxDup)).Split("|"c).Skip(4).Aggregate(Function(a, b) a & "|" & b))
        End Using
    End Sub
End Class
