''' <summary>
''' The sales tax invoice layout of sales unit OW, with the same rows and parameters as the
''' commercial invoice.
''' </summary>
Public Class OEPrntSTX_OW
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument
End Class
