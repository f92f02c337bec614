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

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(DataGridViewNumericTextBoxEditingControl)
        End Get
    End Property
End Class

Public Class DataGridViewNumericTextBoxEditingControl
    Inherits DataGridViewTextBoxEditingControl

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        Dim mColumn As DataGridViewNumericTextBoxColumn = EditingControlDataGridView.CurrentCell.OwningColumn
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) Or (e.KeyChar = "."c And mColumn.AllowDecimal)) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub
End Class
