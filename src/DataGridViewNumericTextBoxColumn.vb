''' <summary>
''' A text box column whose cells take only digits, and one decimal point where AllowDecimal is
''' set.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean

    Public Sub New()
        CellTemplate = New DataGridViewNumericTextBoxCell
    End Sub
End Class

Public Class DataGridViewNumericTextBoxCell
    Inherits DataGridViewTextBoxCell

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(NumericTextBoxEditingControl)
        End Get
    End Property
End Class

Public Class NumericTextBoxEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim col As DataGridViewNumericTextBoxColumn = TryCast(EditingControlDataGridView.Columns(EditingControlDataGridView.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        Dim bDecimal As Boolean = col IsNot Nothing AndAlso col.AllowDecimal AndAlso e.KeyChar = "."c AndAlso Not Text.Contains(".")
        If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse bDecimal) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub
End Class
