''' <summary>
''' A text box column whose cells take only digits, and one decimal point where AllowDecimal is
''' set. The grid shares one editing control between its columns, so the key filter sits on that
''' control and asks which column is being edited.
''' </summary>
Public Class DataGridViewNumericTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property AllowDecimal As Boolean
    Private mGrid As DataGridView

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        If mGrid IsNot Nothing Then RemoveHandler mGrid.EditingControlShowing, AddressOf Grid_EditingControlShowing
        mGrid = DataGridView
        If mGrid IsNot Nothing Then AddHandler mGrid.EditingControlShowing, AddressOf Grid_EditingControlShowing
    End Sub

    Private Shared Sub Grid_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        RemoveHandler e.Control.KeyPress, AddressOf EditingControl_KeyPress
        AddHandler e.Control.KeyPress, AddressOf EditingControl_KeyPress
    End Sub

    Private Shared Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim grid As DataGridView = CType(sender, IDataGridViewEditingControl).EditingControlDataGridView
        Dim col As DataGridViewNumericTextBoxColumn = TryCast(grid.Columns(grid.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        If col Is Nothing Then Exit Sub
        Dim bDecimal As Boolean = col.AllowDecimal AndAlso e.KeyChar = "."c AndAlso Not CType(sender, Control).Text.Contains(".")
        If Not (Char.IsControl(e.KeyChar) OrElse Char.IsDigit(e.KeyChar) OrElse bDecimal) Then e.Handled = True
    End Sub
End Class
