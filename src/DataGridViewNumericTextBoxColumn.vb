''' <summary>
''' A text box column for numbers: while a cell is edited it takes digits, editing keys and, where
''' AllowDecimal is True, a decimal point.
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

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        ' The grid shares one editing text box among its text columns, so the key check is joined
        ' to it once and looks at the column being edited.
        RemoveHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
        AddHandler DataGridView.EditingControl.KeyPress, AddressOf EditingControl_KeyPress
    End Sub

    Private Shared Sub EditingControl_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Dim mColumn As DataGridViewNumericTextBoxColumn = TryCast(DirectCast(sender, IDataGridViewEditingControl).EditingControlDataGridView.CurrentCell.OwningColumn, DataGridViewNumericTextBoxColumn)
        If mColumn Is Nothing Then Exit Sub
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = "."c And mColumn.AllowDecimal)) Then e.Handled = True
    End Sub
End Class
