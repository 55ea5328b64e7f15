' Stand-in for Crystal Reports' ReportDocument (no registry serves Crystal Reports, a renderer).
' It keeps what the program hands a report: its data rows and its parameter values by index.
Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Public ReadOnly Property Data As DataTable
        Public ReadOnly Property ParameterValues As New Dictionary(Of Integer, Object)

        Public Sub SetDataSource(ByVal dataSet As DataTable)
            _Data = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal index As Integer, ByVal value As Object)
            ParameterValues(index) = value
        End Sub
    End Class
End Namespace
