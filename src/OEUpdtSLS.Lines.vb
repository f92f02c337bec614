' Edits in the lines grid are checked and priced here, and each handled edit ends with the form
' totals summed again. A code in column 1 is looked up in icloca for the current branch, and one
' in column 3 in icitems, whose description and packsize fill columns 5 and 6. Typing "?",
' pressing F2 or clicking the > button opens a HelpShow lookup, and GridHelp passes a picked code
' back through CellEndEdit so it is checked like a typed one. Editing column 7, 8, 10 or 12
' recomputes the line's amounts, and RefrTotal sums the grid into the total boxes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MySql.Data.MySqlClient
Imports System.Math
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and writes through CurrentRow rather than e.RowIndex, so any caller must make the
    ''' edited cell current first. Only columns 1, 3, 7, 8, 10 and 12 do work; the other columns go
    ''' straight on to the totals.
    ''' </summary>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Dim tbl As DataTable
        ' VariantType.Null has the value 1, so edits are handled only while AddMode is 1 or more;
        ' F2 and the > button use the same test.
        If AddMode >= VariantType.Null Then
            If DataGridView1.ReadOnly = False And DataGridView1.RowCount > 0 Then
                txtMessage.Text = " "
                With DataGridView1
                    If e.ColumnIndex = 1 Then
                        ' A "?" is replaced by the lookup's pick before the code is checked below.
                        If DataGridView1.CurrentRow.Cells(1).Value = "?" Then
                            DataGridView1(1, .CurrentCell.RowIndex).Value = HelpShow("locacode", Me.Name, "", "locacode", "")
                            ' Esc in the lookup puts back what the cell held before the "?".
                            If DataGridView1(1, .CurrentCell.RowIndex).Value = "" Then DataGridView1(1, .CurrentCell.RowIndex).Value = mCellWas
                        End If
                        mQuery = "Select * from icloca "
                        mQuery += "where (iscancel is null or iscancel<=0) "
                        mQuery += "and (inactive is null or inactive<=0) "
                        ' The code goes through Val, so text that is not a number is looked up as
                        ' 0; brancode and locacode are compared as numbers.
                        mQuery &= "and brancode=" & sBranCode & " and locacode=" & Val(DataGridView1.CurrentRow.Cells(1).Value) & " "
                        tbl = getdata(dsnCompType, dsnCompStr, mQuery)
                        txtMessage.Text = " "
                        ' A blank or zero code with no match raises no message, so a line may
                        ' leave this cell empty; a wrong code is only flagged and stays in the
                        ' cell.
                        If tbl.Rows.Count <= 0 Then
                            If Val(DataGridView1.CurrentRow.Cells(1).Value) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            ' A matched row whose locacode is null is flagged too, except on the
                            ' grid's last row.
                            If IsDBNull(tbl.Rows(0).Item("locacode")) Then
                                If Val(DataGridView1.CurrentRow.Cells(1).Value) > 0 And e.RowIndex <> .Rows.Count - 1 Then
                                    txtMessage.Text = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            End If
                        End If
                    ElseIf e.ColumnIndex = 3 Then
                        ' Unlike column 1, an empty pick here is not replaced by mCellWas, and the
                        ' empty code then clears the description without a message.
                        If DataGridView1.CurrentRow.Cells(3).Value = "?" Then
                            DataGridView1(3, .CurrentCell.RowIndex).Value = HelpShow("itemcode", Me.Name, "", "itemcode", "")
                        End If
                        mQuery = "Select a.* "
                        mQuery &= "from icitems a "
                        mQuery &= "where (a.iscancel is null or a.iscancel<=0) "
                        mQuery &= "and (a.inactive is null or a.inactive<=0) "
                        ' The item code is a string, escaped with MySqlHelper and quoted;
                        ' appending "" turns a Nothing cell into an empty string.
                        mQuery &= "and a.itemcode='" & MySqlHelper.EscapeString(CStr(DataGridView1.CurrentRow.Cells(3).Value) & "") & "' "
                        tbl = getdata(dsnCompType, dsnCompStr, mQuery)
                        txtMessage.Text = " "
                        ' Description and packsize are cleared before the result is read, so a
                        ' failed or blank code never keeps the previous item's values.
                        DataGridView1.CurrentRow.Cells(5).Value = " "
                        DataGridView1.CurrentRow.Cells(6).Value = 0
                        If tbl.Rows.Count <= 0 Then
                            If Len(Trim(DataGridView1.CurrentRow.Cells(3).Value)) > 0 Then
                                txtMessage.Text = "Invalid Code, please enter a valid one!"
                                .CurrentCell.Selected = True
                                Beep()
                            End If
                        Else
                            If IsDBNull(tbl.Rows(0).Item("itemcode")) Then
                                If Len(Trim(DataGridView1.CurrentRow.Cells(3).Value)) > 0 And e.RowIndex <> .Rows.Count - 1 Then
                                    txtMessage.Text = "Invalid Code, please enter a valid one!"
                                    .CurrentCell.Selected = True
                                    Beep()
                                End If
                            Else
                                ' DBNull fields become "" and 0, so these cells never hold DBNull.
                                DataGridView1.CurrentRow.Cells(5).Value = IIf(IsDBNull(tbl.Rows(0).Item("ItemDesc")), "", tbl.Rows(0).Item("ItemDesc"))
                                DataGridView1.CurrentRow.Cells(6).Value = IIf(IsDBNull(tbl.Rows(0).Item("packsize")), 0, tbl.Rows(0).Item("packsize"))
                            End If
                        End If
                    ElseIf e.ColumnIndex = 7 Then
                        ' Columns 7 and 8 feed the same chain, so both branches match: column 9 is
                        ' their product to 2 places, column 11 comes from column 9 and the rate in
                        ' column 10, column 13 from the amount after discount and the rate in
                        ' column 12, and column 14 is amount less discount plus tax.
                        DataGridView1.CurrentRow.Cells(9).Value = Round(Val(DataGridView1.CurrentRow.Cells(7).Value) * Val(DataGridView1.CurrentRow.Cells(8).Value), 2)
                        ' Rounding to 0 digits uses Math.Round, which sends exact halves to the
                        ' even number: 2.5 becomes 2, 3.5 becomes 4, and 3.75 becomes 4.
                        DataGridView1.CurrentRow.Cells(11).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells(10).Value), 100), 0)
                        DataGridView1.CurrentRow.Cells(13).Value = Round((Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells(12).Value), 100), 2)
                        ' Each step reads the cell written by the step before, so the order must
                        ' stay. With column 9 at 37.50, column 11 at 4 and column 13 at 5.36,
                        ' column 14 is 37.50 - 4 + 5.36 = 38.86.
                        DataGridView1.CurrentRow.Cells(14).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value) + Val(DataGridView1.CurrentRow.Cells(13).Value), 2)
                    ElseIf e.ColumnIndex = 8 Then
                        DataGridView1.CurrentRow.Cells(9).Value = Round(Val(DataGridView1.CurrentRow.Cells(7).Value) * Val(DataGridView1.CurrentRow.Cells(8).Value), 2)
                        DataGridView1.CurrentRow.Cells(11).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells(10).Value), 100), 0)
                        DataGridView1.CurrentRow.Cells(13).Value = Round((Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells(12).Value), 100), 2)
                        DataGridView1.CurrentRow.Cells(14).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value) + Val(DataGridView1.CurrentRow.Cells(13).Value), 2)
                    ElseIf e.ColumnIndex = 9 Then

                    ElseIf e.ColumnIndex = 10 Then
                        ' A new discount rate leaves column 9 alone and reruns the rest of the
                        ' chain.
                        DataGridView1.CurrentRow.Cells(11).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) * calcDiv(Val(DataGridView1.CurrentRow.Cells(10).Value), 100), 0)
                        DataGridView1.CurrentRow.Cells(13).Value = Round((Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells(12).Value), 100), 2)
                        DataGridView1.CurrentRow.Cells(14).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value) + Val(DataGridView1.CurrentRow.Cells(13).Value), 2)
                    ElseIf e.ColumnIndex = 11 Then

                    ElseIf e.ColumnIndex = 12 Then
                        ' A new tax rate changes only the tax and the line net.
                        DataGridView1.CurrentRow.Cells(13).Value = Round((Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value)) * calcDiv(Val(DataGridView1.CurrentRow.Cells(12).Value), 100), 2)
                        DataGridView1.CurrentRow.Cells(14).Value = Round(Val(DataGridView1.CurrentRow.Cells(9).Value) - Val(DataGridView1.CurrentRow.Cells(11).Value) + Val(DataGridView1.CurrentRow.Cells(13).Value), 2)
                    ElseIf e.ColumnIndex = 13 Then

                    ElseIf e.ColumnIndex = 14 Then

                    End If
                End With
            End If
            ' Runs after every edit that passes the AddMode test, even when the grid is read-only
            ' or empty.
            RefrTotal()
        End If
    End Sub

    ''' <summary>
    ''' Keeps what a cell holds before it is edited, for an Esc in the lookup that "?" opens.
    ''' </summary>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        mCellWas = DataGridView1(e.ColumnIndex, e.RowIndex).Value
    End Sub

    ''' <summary>
    ''' A deleted line must drop out of the totals, so they are summed again.
    ''' </summary>
    Private Sub DataGridView1_UserDeletedRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridView1.UserDeletedRow
        RefrTotal()

    End Sub

    ''' <summary>
    ''' Rebuilds the total boxes from the grid: tamount, tdiscamnt and tstaxamnt add up columns 9,
    ''' 11 and 13 of each row, tnetamnt is amount minus discount plus tax, and netbalance subtracts
    ''' custadv from that. Column 14 is not read, so the net comes from the column sums rather than
    ''' the line nets, and mtranno ends equal to Rows.Count.
    ''' </summary>
    Private Sub RefrTotal()
        ' An error in any step is skipped and the loop goes on; On Error GoTo 0 at the end turns
        ' this off again.
        On Error Resume Next
        tamount.Text = 0
        tdiscamnt.Text = 0
        tstaxamnt.Text = 0
        tnetamnt.Text = 0
        mtranno = 0
        ' Each box holds its running total as text and is read back with Val on every pass, so a
        ' blank cell adds 0.
        For i = 0 To DataGridView1.Rows.Count - 1
            mtranno += 1
            tamount.Text = Val(tamount.Text) + Val(DataGridView1.Rows(i).Cells(9).Value)
            tdiscamnt.Text = Val(tdiscamnt.Text) + Val(DataGridView1.Rows(i).Cells(11).Value)
            tstaxamnt.Text = Val(tstaxamnt.Text) + Val(DataGridView1.Rows(i).Cells(13).Value)
        Next i
        tnetamnt.Text = Val(tamount.Text) - Val(tdiscamnt.Text)
        tnetamnt.Text = Val(tnetamnt.Text) + Val(tstaxamnt.Text)
        ' For example, amount 100, discount 10 and tax 9 give a net of 99, and a custadv of 20
        ' leaves a netbalance of 79.
        netbalance.Text = Val(tnetamnt.Text) - Val(custadv.Text)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' F2 on a Material Center or ItemCode cell opens its lookup, as corrcode_KeyDown does for
    ''' the customer; other keys keep the grid's own handling.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        If AddMode >= VariantType.Null And e.KeyCode = Keys.F2 And Not DataGridView1.CurrentCell Is Nothing Then
            If DataGridView1.CurrentCell.ColumnIndex = 1 Or DataGridView1.CurrentCell.ColumnIndex = 3 Then
                ' Marking the key handled keeps the grid from also starting an edit on F2.
                e.Handled = True
                GridHelp(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The > button beside a code cell opens the same lookup as F2 on that cell.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If AddMode >= VariantType.Null And (e.ColumnIndex = 2 Or e.ColumnIndex = 4) And e.RowIndex >= 0 Then
            ' Each button column sits one to the right of its code column. Making the code cell
            ' current is needed because CellEndEdit works on CurrentRow.
            DataGridView1.CurrentCell = DataGridView1(e.ColumnIndex - 1, e.RowIndex)
            GridHelp(e.ColumnIndex - 1, e.RowIndex)
        End If
    End Sub

    ''' <summary>
    ''' A code picked in the lookup goes into the cell and is checked and filled as a typed one
    ''' is; Esc leaves the cell as it was.
    ''' </summary>
    Private Sub GridHelp(ByVal mCol As Integer, ByVal mRow As Integer)
        ' Column 1 maps to locacode and any other column to itemcode; callers pass only 1 or 3.
        Dim mField As String = IIf(mCol = 1, "locacode", "itemcode")
        Dim S As String = HelpShow(mField, Me.Name, "", mField, "")
        ' The length of the trimmed pick serves as the test: an empty pick gives zero, which is
        ' False, and leaves the cell untouched.
        If Len(Trim(S)) Then
            DataGridView1(mCol, mRow).Value = S
            ' CellEndEdit is called directly with new event arguments, so the picked code gets the
            ' same check and fill-in as a typed one, and the totals are refreshed.
            DataGridView1_CellEndEdit(DataGridView1, New DataGridViewCellEventArgs(mCol, mRow))
        End If
    End Sub

End Class
