''' <summary>
''' The commercial invoice layout: the invoice's rows and its six parameters (title, invoice
''' discount %, invoice discount, cartage, heading, copy marker).
''' </summary>
Public Class OEPrntCOMM_AH
    Inherits CrystalDecisions.CrystalReports.Engine.ReportDocument
End Class
