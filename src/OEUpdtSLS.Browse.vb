' Drives the browsing side of a voucher form: it moves between vouchers, runs a filtered voucher
' list, and builds and fills the line-item grid. Every way of reaching another voucher does the
' same thing. The first-tab buttons, the list double-click and the help lookup all put a number in
' vochno (or reset CurRec), set AddMode to 0 and call InitReco to load that voucher. AddMode of 1
' or more (VariantType.Null or above) is the gate for editing-side work such as account help, the
' invalid-code prompt and RefrTotal. SetupGridView fixes the column order that
' PopulateDataGridView and BAdd write into by index. The shared mQuery field is overwritten by
' each lookup before it is sent to getdata.
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
        ' Sets both CurRec and AddMode to 0 (VariantType.Empty), so InitReco reloads the form with
        ' no record selected and not in add mode.
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        Call InitReco()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        TabControl1.SelectedTab = TabPage1
        Dim S As String = ""
        ' HelpShow returns the chosen voucher number, or blank when nothing is picked; a blank
        ' result leaves the current voucher and mode untouched.
        S = HelpShow("vochno", Me.Name, vochtype.Text, "vochno", "")
        ' Len used as a condition is True for any non-zero length, so "  " trims to 0 and is
        ' skipped, while "A12" (3) proceeds.
        If Len(Trim(S)) Then
            Me.vochno.Text = S
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        TabControl1.SelectedTab = TabPage1
        Dim dtab As DataTable, S As String = ""
        ' Finds the nearest lower voucher number of the same branch and type. The comparison is on
        ' text, so "0099" comes before "0100" only because both are the same width.
        mQuery = "select max(vochno) as vochno From glmast Where brancode=" & sBranCode & " and vochtype='" & Replace(Me.vochtype.Text, "'", "''") & "' and vochno<'" & Replace(Me.vochno.Text, "'", "''") & "' "
        dtab = getdata(dsnCompType, dsnCompStr, mQuery)
        ' An aggregate with no matching rows still returns one row holding NULL, so the first
        ' voucher normally reaches the DBNull branch below. S becomes "" there and nothing
        ' changes.
        If dtab.Rows.Count <= 0 Then Exit Sub
        S = IIf(IsDBNull(dtab.Rows(0).Item("vochno")) = True, "", dtab.Rows(0).Item("vochno"))
        If Len(Trim(S)) Then
            vochno.Text = S
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        TabControl1.SelectedTab = TabPage1
        Dim dtab As DataTable, S As String = ""
        ' Mirror of cmdPrev: min(vochno) above the current number gives the next voucher. At the
        ' last voucher the NULL result leaves the form where it is.
        mQuery = "select min(vochno) as vochno From glmast Where brancode=" & sBranCode & " and vochtype='" & Replace(Me.vochtype.Text, "'", "''") & "' and vochno>'" & Replace(Me.vochno.Text, "'", "''") & "' "
        dtab = getdata(dsnCompType, dsnCompStr, mQuery)
        If dtab.Rows.Count <= 0 Then Exit Sub
        S = IIf(IsDBNull(dtab.Rows(0).Item("vochno")) = True, "", dtab.Rows(0).Item("vochno"))
        If Len(Trim(S)) Then
            vochno.Text = S
            AddMode = VariantType.Empty
            Call InitReco()
        End If
    End Sub

    Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Recalculates totals only when AddMode is 1 or more. While browsing (AddMode 0), text changes
    ''' made by loading a record do not trigger RefrTotal.
    ''' </summary>
    Private Sub cartamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AddMode >= VariantType.Null Then
            RefrTotal()
        End If
    End Sub

    Private Sub adjamnt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AddMode >= VariantType.Null Then
            RefrTotal()
        End If
    End Sub

    ''' <summary>
    ''' Account help is offered only in add or edit mode, so a browsed voucher's account cannot be
    ''' swapped through the button or F2.
    ''' </summary>
    Private Sub h_corrcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles h_corrcode.Click
        If AddMode >= VariantType.Null Then
            corrcode.Text = HelpShow("acctcode", Me.Name, corrcode.Text, "acctcode", "")
            corrcode.Focus()
        End If
    End Sub

    Private Sub corrcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles corrcode.KeyDown
        If AddMode >= VariantType.Null Then
            If e.KeyCode = Keys.F2 Then
                corrcode.Text = HelpShow("acctcode", Me.Name, corrcode.Text, "acctcode", "")
                corrcode.Focus()
            End If
        End If
    End Sub

    Private Sub corrcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles corrcode.LostFocus
        Dim dtable As DataTable
        ' The description is cleared first, so a blank or unknown code never keeps the previous
        ' account's name.
        corrdesc.Text = ""
        If Len(Trim(corrcode.Text)) Then
            mQuery = "Select * from glaccts where brancode=" & sBranCode & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
            dtable = getdata(dsnCompType, dsnCompStr, mQuery)
            ' A match fills corrdesc and copies the trimmed name into prtyname, replacing whatever
            ' party name was there.
            If dtable.Rows.Count >= 1 Then
                corrdesc.Text = IIf(IsDBNull(dtable.Rows(0).Item("acctdesc")) = True, "", dtable.Rows(0).Item("acctdesc"))
                prtyname.Text = Trim(corrdesc.Text)
            ElseIf Len(Trim(corrcode.Text)) <> 0 And AddMode >= VariantType.Null Then
                MsgBox("Invalid Code, Please re-enter correct one!")
                corrcode.Focus()
            End If
            ' Totals are refreshed after any non-blank code, whether it matched or not, but never
            ' when the field is left empty.
            If AddMode >= VariantType.Null Then
                RefrTotal()
            End If
        End If
    End Sub

    Private Sub cmdList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Switching to the list tab fires TabPage2_Enter, which runs Find_Now.
        TabControl1.SelectedTab = TabPage2
    End Sub

    Private Sub Find_Now()
        ' Clearing the rows of a grid that already has a DataSource raises an error. Errors are
        ' ignored here so that a second run can rebind cleanly.
        On Error Resume Next
        FindGrid.Rows.Clear()
        FindGrid.Columns.Clear()
        On Error GoTo 0
        With FindGrid.ColumnHeadersDefaultCellStyle
            .BackColor = Color.Navy
            .ForeColor = Color.White
            .Font = New Font(FindGrid.Font, FontStyle.Bold)
            .Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With FindGrid
            .ReadOnly = True
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
            .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
            .CellBorderStyle = DataGridViewCellBorderStyle.Single
            .GridColor = Color.Black
            .RowHeadersVisible = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
        End With
        ' DETAIL gives one row per voucher line. Any other value gives one row per voucher with
        ' its line amounts summed.
        If detail_summary.Text = "DETAIL" Then
            mFindQuery = "select a.vochdate as Date,a.vochno as VoucherNo,a.InvcType,a.StaxInvNo,a.SRBInvNo,a.corrcode as Id,c.acctdesc as Description,"
            mFindQuery = mFindQuery & "b.locacode,b.itemcode as ItemId,d.itemdesc as Item_Description,"
            mFindQuery = mFindQuery & "b.qty as Quantity,b.rate as Rate,b.amount as Amount,"
            mFindQuery = mFindQuery & "b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt "
            mFindQuery = mFindQuery & "from glmast a "
            mFindQuery = mFindQuery & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno "
            mFindQuery = mFindQuery & "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode "
            mFindQuery = mFindQuery & "left join icitems d on d.itemcode=b.itemcode "
            ' Cancelled vouchers are left out; a NULL or zero-or-less iscancel counts as live.
            mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
            mFindQuery = mFindQuery & "and a.brancode=" & sBranCode & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
            ' With no invoice-type box ticked, no type filter is added and every type is listed.
            If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False Then
                'do nothing
            Else
                ' Each ticked box adds an "or" term, and the trailing "or" is closed by the
                ' null-or-blank test. With boxes 1 and 3 ticked this gives "and
                ' (a.invctype='COMMERCIAL' or a.invctype='SRB' or a.invctype is null or
                ' a.invctype='')", so untyped vouchers always show.
                mFindQuery = mFindQuery & "and ("
                If CheckBox1.Checked = True Then
                    mFindQuery = mFindQuery & "a.invctype='COMMERCIAL' or "
                End If
                If CheckBox2.Checked = True Then
                    mFindQuery = mFindQuery & "a.invctype='SALESTAX' or "
                End If
                If CheckBox3.Checked = True Then
                    mFindQuery = mFindQuery & "a.invctype='SRB' or "
                End If
                mFindQuery = mFindQuery & "a.invctype is null or a.invctype='') "
            End If
            ' Each non-blank search box adds one more AND term matching the trimmed text anywhere
            ' in its field, so filters narrow together.
            If Len(Trim(FindAcct.Text)) > 0 Then
                mFindQuery = mFindQuery & "and c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' "
            End If
            ' Item filters test the joined line and item rows, so in DETAIL mode only matching
            ' lines of a voucher appear.
            If Len(Trim(FindItem.Text)) > 0 Then
                mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
            End If
            If Len(Trim(finditemcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and b.itemcode like '%" & Replace(Trim(finditemcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(Findacctcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.corrcode like '%" & Replace(Trim(Findacctcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(findvochno.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvochno.Text), "'", "''") & "%' "
            End If
            mFindQuery = mFindQuery & "order by a.vochdate,a.vochno "
        Else
            mFindQuery = "select a.vochdate as Date,a.vochno as VoucherNo,a.InvcType,a.StaxInvNo,a.SRBInvNo,a.corrcode as Id,c.acctdesc as Description,"
            ' isnull turns missing line values into 0, so a voucher with no ictran lines still
            ' appears with zero totals.
            mFindQuery = mFindQuery & "sum(isnull(b.qty,0)) as Quantity,sum(isnull(b.amount,0)) as Amount,"
            mFindQuery = mFindQuery & "sum(isnull(b.discamnt,0)) as Discount,sum(isnull(b.staxamnt,0)) as SalesTax,sum(isnull(b.netamnt,0)) as NetAmount "
            mFindQuery = mFindQuery & "from glmast a "
            mFindQuery = mFindQuery & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno "
            mFindQuery = mFindQuery & "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode "
            mFindQuery = mFindQuery & "left join icitems d on d.itemcode=b.itemcode "
            mFindQuery = mFindQuery & "where (a.iscancel is null or a.iscancel<=0) "
            mFindQuery = mFindQuery & "and a.brancode=" & sBranCode & " and a.vochtype='" & Replace(vochtype.Text, "'", "''") & "' "
            If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False Then
                'do nothing
            Else
                mFindQuery = mFindQuery & "and ("
                If CheckBox1.Checked = True Then
                    mFindQuery = mFindQuery & "a.invctype='COMMERCIAL' or "
                End If
                If CheckBox2.Checked = True Then
                    mFindQuery = mFindQuery & "a.invctype='SALESTAX' or "
                End If
                If CheckBox3.Checked = True Then
                    mFindQuery = mFindQuery & "a.invctype='SRB' or "
                End If
                mFindQuery = mFindQuery & "a.invctype is null or a.invctype='') "
            End If
            If Len(Trim(FindAcct.Text)) > 0 Then
                mFindQuery = mFindQuery & "and c.acctdesc like '%" & Replace(Trim(FindAcct.Text), "'", "''") & "%' "
            End If
            ' In this summary mode the item filters limit which lines are summed, so the totals
            ' then cover only matching lines, not the whole voucher.
            If Len(Trim(FindItem.Text)) > 0 Then
                mFindQuery = mFindQuery & "and d.itemdesc like '%" & Replace(Trim(FindItem.Text), "'", "''") & "%' "
            End If
            If Len(Trim(finditemcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and b.itemcode like '%" & Replace(Trim(finditemcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(Findacctcode.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.corrcode like '%" & Replace(Trim(Findacctcode.Text), "'", "''") & "%' "
            End If
            If Len(Trim(findvochno.Text)) > 0 Then
                mFindQuery = mFindQuery & "and a.vochno like '%" & Replace(Trim(findvochno.Text), "'", "''") & "%' "
            End If
            ' The grouping lists every non-summed column in the select, giving one row per voucher
            ' and account.
            mFindQuery = mFindQuery & "group by a.vochdate,a.vochno,a.InvcType,a.StaxInvNo,a.SRBInvNo,a.corrcode,c.acctdesc "
            mFindQuery = mFindQuery & "order by a.vochdate,a.vochno "
        End If

        ' The result is kept in dtFindHelpData, and the grid shows its DefaultView.
        dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)

        FindGrid.DataSource = dtFindHelpData.DefaultView
    End Sub

    Private Sub TabPage2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage2.Enter
        ' Entering the list tab always re-queries, so the list reflects saves made on the first
        ' tab.
        Find_Now()
    End Sub

    Private Sub FindNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindNow.Click
        Find_Now()
    End Sub

    Private Sub FindGrid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FindGrid.DoubleClick
        ' The grid's last row is excluded from selection. Cells(1) is VoucherNo, the second column
        ' in both query shapes.
        If FindGrid.SelectedRows.Count > 0 AndAlso FindGrid.SelectedRows(0).Index <> FindGrid.Rows.Count - 1 Then
            Dim Tmp As String = ""
            With FindGrid
                Tmp = .SelectedRows(0).Cells(1).Value
            End With
            If Len(Trim(Tmp)) Then
                ' Loads the picked voucher the same way the navigation buttons do, after switching
                ' back to the first tab.
                vochno.Text = Tmp
                AddMode = VariantType.Empty
                TabControl1.SelectedTab = TabPage1
                Call InitReco()
            End If
        End If
    End Sub

    Private Sub FindAcct_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindAcct.TextChanged
        ' The list is re-queried on every keystroke in any search box, so each character typed
        ' runs a full database query.
        Find_Now()
    End Sub

    Private Sub FindItem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FindItem.TextChanged
        Find_Now()
    End Sub

    Private Sub FindAcctcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Findacctcode.TextChanged
        Find_Now()
    End Sub

    Private Sub Finditemcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles finditemcode.TextChanged
        Find_Now()
    End Sub

    Private Sub Findvochno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findvochno.TextChanged
        Find_Now()
    End Sub

    Private Sub OEUpdtSLS_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        On Error GoTo 0
    End Sub

    Private Sub BAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BAdd.Click
        On Error Resume Next
        With DataGridView1
            ' The serial number is one more than the current row count, so with 3 rows the new row
            ' gets 4. Errors while adding are ignored.
            .Rows.Add(New Object() {DataGridView1.Rows.Count + 1})
            ' Column 1 is Material Center; new rows start with 1 there, as text, since Mono parses
            ' what is typed into a cell as the type of the value it holds.
            .Rows(.Rows.Count - 1).Cells(1).Value = "1"
        End With
        On Error GoTo 0
        DataGridView1.Focus()
    End Sub

    Private Sub BDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BDel.Click
        On Error Resume Next
        ' CurrentRow is Nothing when the grid is empty, and On Error Resume Next lets that pass.
        ' RefrTotal still runs, so totals follow any removal.
        If DataGridView1.CurrentRow.IsNewRow = False Then
            DataGridView1.Rows.Remove(DataGridView1.CurrentRow)
        End If
        On Error GoTo 0
        RefrTotal()
    End Sub

    Private Sub SetupGridView()
        Dim ColSlNo As New DataGridViewTextBoxColumn
        Dim ColLocaCode As New DataGridViewTextBoxColumn
        ' The # column is read-only; its values come only from BAdd and PopulateDataGridView.
        With ColSlNo
            .HeaderText = "#."
            .Width = 35
            ' Double holds the serial number that BAdd and PopulateDataGridView put in this column.
            .ValueType = GetType(Double)
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
        With ColLocaCode
            .HeaderText = "Material Center"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        ' Columns 2 and 4 are read-only buttons with ">" as their caption, so they take clicks
        ' rather than typed values.
        Dim ColLocaFind As New DataGridViewButtonColumn
        With ColLocaFind
            .HeaderText = ">"
            .Text = ">"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim ColItemCode As New DataGridViewTextBoxColumn
        With ColItemCode
            .HeaderText = "ItemCode"
            .ValueType = GetType(String)
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        Dim ColItemFind As New DataGridViewButtonColumn
        With ColItemFind
            .HeaderText = ">"
            .Text = ">"
            .Width = 20
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(String)
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        Dim ColDescription As New DataGridViewTextBoxColumn
        With ColDescription
            .HeaderText = "Description"
            .ValueType = GetType(String)
            .Width = 125
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .SortMode = DataGridViewColumnSortMode.NotSortable
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        ' Pack Size is read-only and is filled from the item master when the lines are loaded.
        Dim ColPackSize As New DataGridViewNumericTextBoxColumn
        With ColPackSize
            .HeaderText = "Pack Size"
            .AllowDecimal = True
            .Width = 50
            .ReadOnly = True
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' "#,##0" shows whole numbers with thousands separators, so 1200 shows as 1,200.
            .DefaultCellStyle.Format = "#,##0"
        End With
        Dim ColQty As New DataGridViewNumericTextBoxColumn
        With ColQty
            .HeaderText = "Quantity"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            ' Quantity, Rate, Disc% and Stax% show four decimals and amounts show two. For
            ' example, 1234.5 shows as 1,234.5000 here and as 1,234.50 in Amount.
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        Dim ColRate As New DataGridViewNumericTextBoxColumn
        With ColRate
            .HeaderText = "@Rate"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        Dim ColAmount As New DataGridViewNumericTextBoxColumn
        With ColAmount
            .HeaderText = "Amount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        Dim ColDiscPct As New DataGridViewNumericTextBoxColumn
        With ColDiscPct
            .HeaderText = "Disc%"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        Dim ColDiscAmnt As New DataGridViewNumericTextBoxColumn
        With ColDiscAmnt
            .HeaderText = "Discount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        Dim ColStaxPct As New DataGridViewNumericTextBoxColumn
        With ColStaxPct
            .HeaderText = "Stax%"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.0000"
        End With
        Dim ColStaxAmnt As New DataGridViewNumericTextBoxColumn
        With ColStaxAmnt
            .HeaderText = "SalesTax"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With

        Dim ColNetAmnt As New DataGridViewNumericTextBoxColumn
        With ColNetAmnt
            .HeaderText = "NetAmount"
            .AllowDecimal = True
            .Width = 75
            .ReadOnly = False
            .Frozen = False
            .Resizable = DataGridViewTriState.True
            .ValueType = GetType(Decimal)
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .MaxInputLength = 15
            .DefaultCellStyle.Format = "#,##0.00"
        End With
        With DataGridView1
            ' Rows can be added only through BAdd and removed only through BDel, since users
            ' cannot add or delete rows in the grid itself.
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeColumns = True
            ' Clearing first lets this run again without duplicating columns. The add order fixes
            ' the cell indexes used elsewhere: 0 #, 1 Material Center, 2 button, 3 ItemCode, 4
            ' button, 5 Description, 6 Pack Size, 7 Quantity, 8 Rate, 9 Amount, 10 Disc%, 11
            ' Discount, 12 Stax%, 13 SalesTax, 14 NetAmount.
            .Columns.Clear()
            .Columns.Add(ColSlNo)
            .Columns.Add(ColLocaCode)
            .Columns.Add(ColLocaFind)
            .Columns.Add(ColItemCode)
            .Columns.Add(ColItemFind)
            .Columns.Add(ColDescription)
            .Columns.Add(ColPackSize)
            .Columns.Add(ColQty)
            .Columns.Add(ColRate)
            .Columns.Add(ColAmount)
            .Columns.Add(ColDiscPct)
            .Columns.Add(ColDiscAmnt)
            .Columns.Add(ColStaxPct)
            .Columns.Add(ColStaxAmnt)
            .Columns.Add(ColNetAmnt)
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Sets the grid up and fills it with the lines of the invoice on screen or, for a new invoice
    ''' started from a sales order, with that order's lines.
    ''' </summary>
    Private Sub PopulateDataGridView()
        ' Defaults to the lines of the voucher on screen; the block below may switch the source.
        Dim mType As String = vochtype.Text
        Dim mNo As String = vochno.Text
        ' A cell left in edit mode (a toolbar click does not end it) makes Columns.Clear throw
        ' under Mono; its edit is dropped, since the lines are read again.
        DataGridView1.CancelEdit()
        SetupGridView()
        ' When no record is loaded (CurRec 0 or less), AddMode is exactly 1 and a sales order
        ' number is entered, the lines are read from that order under type "SOR" instead.
        If CurRec <= vbEmpty And AddMode = vbNull And Len(Trim(sordno.Text)) > 0 Then
            mType = "SOR"
            mNo = sordno.Text
        End If
        ' The selected columns line up with grid columns 1 and 3 to 14. remarks fills Description,
        ' and packsize comes from the item master through the left join.
        mQuery = "select a.locacode,a.itemcode,a.remarks,b.packsize,a.qty,a.rate,a.amount,a.discpct,a.discamnt,a.staxpct,a.staxamnt,a.netamnt "
        mQuery &= "from ictran a left join icitems b on b.itemcode=a.itemcode "
        ' The @p0, @p1 and @p2 placeholders match the three values passed after the query, in that
        ' order. Ordering by tranno keeps the stored line order.
        mQuery &= "where a.brancode=@p0 and a.vochtype=@p1 and a.vochno=@p2 order by a.tranno"
        For Each r As DataRow In getdata(dsnCompType, dsnCompStr, mQuery, sBranCode, mType, mNo).Rows
            ' Rows are numbered from 1 as they are added. Appending "" makes Material Center a
            ' string, matching BAdd's text "1", and the two button cells get no value.
            DataGridView1.Rows.Add(New Object() {DataGridView1.Rows.Count + 1, r("locacode") & "", Nothing, r("itemcode"), Nothing, r("remarks"), r("packsize"), r("qty"), r("rate"), r("amount"), r("discpct"), r("discamnt"), r("staxpct"), r("staxamnt"), r("netamnt")})
        Next
    End Sub
End Class
