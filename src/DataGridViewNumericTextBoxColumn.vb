''' <summary>
''' A text box column whose cells, while being edited, accept only digits, and one decimal point
''' when AllowDecimal is True. Control keys such as Backspace still work.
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

    ' The grid hands the same text box to every text cell it edits, so the filter is attached to
    ' it here, once, and lets keys pass for cells of other columns.
    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
        AddHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
    End Sub

    Private Shared Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim box = DirectCast(sender, TextBox)
        Dim grid = DirectCast(sender, IDataGridViewEditingControl).EditingControlDataGridView
        Dim column = TryCast(grid.Columns(grid.CurrentCell.ColumnIndex), DataGridViewNumericTextBoxColumn)
        If column Is Nothing Then Exit Sub
        Dim isDecimal = (e.KeyChar = "."c AndAlso column.AllowDecimal AndAlso Not box.Text.Remove(box.SelectionStart, box.SelectionLength).Contains("."))
        If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse isDecimal) Then e.Handled = True
    End Sub
End Class
