''' <summary>What a user does in the invoice lines.</summary>
Public Module Grid
    ''' <summary>Types text into a cell of the lines and leaves it.</summary>
    Public Sub TypeCell(ByVal f As OEUpdtSLS, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        f.DataGridView1.CurrentCell = f.DataGridView1(col, row)
        f.DataGridView1.BeginEdit(True)
        f.DataGridView1.EditingControl.Text = text
        f.DataGridView1.EndEdit()
    End Sub

    ''' <summary>The lines' cells, a row as one text: "IT1|Widget|3|100|300".</summary>
    Public Function Line(ByVal f As OEUpdtSLS, ByVal row As Integer, ByVal ParamArray cols() As Integer) As String
        Return String.Join("|", cols.Select(Function(c) Convert.ToString(f.DataGridView1(c, row).Value, Globalization.CultureInfo.InvariantCulture)))
    End Function
End Module
