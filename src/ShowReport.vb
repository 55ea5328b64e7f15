''' <summary>
''' The report viewer window: RefrPrnt hands it a report through CrystalReportViewer1.ReportSource.
''' </summary>
Public Class ShowReport
End Class
