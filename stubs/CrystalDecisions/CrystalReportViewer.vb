' Stand-in for Crystal Reports' CrystalReportViewer (no registry serves Crystal Reports, a
' renderer). Setting ReportSource shows the report plainly: its parameter values, one a line in
' index order, above its data rows.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly mParameters As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top, .Height = 110}
        Private ReadOnly mRows As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Private mReport As ReportDocument

        Public Sub New()
            Controls.Add(mRows)
            Controls.Add(mParameters)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mReport
            End Get
            Set(ByVal value As Object)
                mReport = value
                mParameters.Lines = mReport.ParameterValues.OrderBy(Function(p) p.Key).Select(Function(p) CStr(p.Value)).ToArray()
                mRows.DataSource = mReport.Data
            End Set
        End Property
    End Class
End Namespace
