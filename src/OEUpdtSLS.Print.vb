Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one print query for the current branch, voucher type and voucher number, and opens
    ''' the matching report in a modal preview. Cases 1 to 3 share the first query and differ only
    ''' in the report class. Cases 4 and 5 rebuild the query with the party's tax numbers and their
    ''' own invoice-number column. They then pass a fixed title in place of the advance parameters.
    ''' </summary>
    Private Sub RefrPrnt(ByVal destout As Integer)
        TabControl1.SelectedTab = TabPage1
        Me.Cursor = Cursors.AppStarting
        Dim dtStat As DataTable
        Dim frmPrvw As ShowCrystal
        ' Company details are inlined as literal columns, so every row carries the same header
        ' values for the report to print once.
        Dim mPrepStmt As String = "select '" & sCompName & "' as distname,"
        Dim objRpt As Object
        mPrepStmt = mPrepStmt & "'" & sCompaddr & "' as distaddr,'" & sComptelno & "' as disttel,"
        mPrepStmt = mPrepStmt & "'' as url,'" & sCompemailid & "' as emailid,"
        mPrepStmt = mPrepStmt & "'" & sCompgstno & "' as sregno,'" & sCompntnno & "' as ntnno,"
        mPrepStmt = mPrepStmt & "a.vochtype,a.vochno,a.vochdate,a.refno,a.refdate,"
        mPrepStmt = mPrepStmt & "a.prtyname as PrtyName,"
        mPrepStmt = mPrepStmt & "c.address as PrtyAddr,c.telno as PrtyTel,c.strno as PrtyGST,"
        mPrepStmt = mPrepStmt & "a.corrcode as PrtyCode,c.acctdesc as PrtyDesc,"
        mPrepStmt = mPrepStmt & "a.footer1,a.footer2,a.footer3,a.footer4,a.footer5,a.cartamnt,"
        mPrepStmt = mPrepStmt & "b.tranno,b.locacode,b.itemcode,b.remarks as itemdesc"

        mPrepStmt = mPrepStmt & ",d.packsize,d.pkngunit,"
        mPrepStmt = mPrepStmt & "b.qty,b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt,"
        mPrepStmt = mPrepStmt & "a.cartcode as spercode,e.acctdesc as spername,isnull(a.cartamnt,0) as cartamnt "
        ' Every join is a left join, so each ictran line gives one row. A voucher with no lines
        ' still gives one row whose b columns are null.
        mPrepStmt = mPrepStmt & "from ((((glmast a "
        mPrepStmt = mPrepStmt & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
        mPrepStmt = mPrepStmt & "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
        mPrepStmt = mPrepStmt & "left join icitems d on d.itemcode=b.itemcode) "
        mPrepStmt = mPrepStmt & "left join glaccts e on e.brancode=a.brancode and e.acctcode=a.cartcode) "
        ' isnull maps a missing line's null iscancel to 0, so the header-only row from a voucher
        ' without lines passes this filter.
        mPrepStmt = mPrepStmt & "where isnull(a.iscancel,0)<=0 and isnull(b.iscancel,0)<=0 "
        mPrepStmt = mPrepStmt & "and a.brancode=@p0 and a.vochtype=@p1 "
        mPrepStmt = mPrepStmt & "and a.vochno=@p2 "
        ' The three @p values are passed to getdata in order, and the WHERE clause refers to them
        ' by position.
        dtStat = getdata(dsnCompType, dsnCompStr, mPrepStmt, sBranCode, vochtype.Text, vochno.Text)
        ' This check runs for every destout, so cases 4 and 5 also stop here when the voucher has
        ' no rows, before their own query is built.
        If dtStat.Rows.Count <= 0 Then
            Me.Cursor = Cursors.Default
            MsgBox("Data not exist for selected criteria")
            Exit Sub
        Else
            Me.Cursor = Cursors.Default
        End If
        ' Cases 1 to 3 differ only in the report class; the data table and the three parameters
        ' are the same for each.
        If destout = 1 Or destout = 2 Or destout = 3 Then
            If destout = 1 Then
                objRpt = New OEPrntSLSAA
            Else
                If destout = 2 Then
                    objRpt = New OEPrntSLSSurv
                Else
                    objRpt = New OEPrntSLSLH
                End If
            End If
            ' The report reads its fields by column name, so the aliases in the query above must
            ' match the names the report expects.
            objRpt.SetDataSource(dtStat)
            objRpt.SetParameterValue(0, sCompName)
            ' The flag is passed as 1 or 0 rather than a Boolean, taken from the checkbox at print
            ' time.
            objRpt.SetParameterValue(1, IIf(ShowAdvance.Checked, 1, 0))
            '*****For Customer Advance Reporting
            objRpt.SetParameterValue(2, Math.Abs(Val(custadv.Text)))
        ElseIf destout = 5 Then
            ' This case also selects distsrbno, the party's NTN and SRB numbers, and the item
            ' description from icitems rather than the line remarks.
            mPrepStmt = "select '" & sCompName & "' as distname,"
            mPrepStmt = mPrepStmt & "'" & sCompaddr & "' as distaddr,'" & sCompSRBNo & "' as distsrbno,"
            mPrepStmt = mPrepStmt & "'" & sComptelno & "' as disttel,"
            mPrepStmt = mPrepStmt & "'' as url,'" & sCompemailid & "' as emailid,"
            mPrepStmt = mPrepStmt & "'" & sCompgstno & "' as sregno,'" & sCompntnno & "' as ntnno,"
            ' srbinvno is aliased to staxinvno, so this report can read the invoice number under
            ' the same column name that case 4 uses.
            mPrepStmt = mPrepStmt & "a.vochtype,a.srbinvno as staxinvno,a.vochno,a.vochdate,a.refno,a.refdate,"
            mPrepStmt = mPrepStmt & "c.acctdesc as PrtyName,"
            mPrepStmt = mPrepStmt & "c.address as PrtyAddr,c.telno as PrtyTel,c.strno as PrtyGST,c.ntnno as PrtyNtnno,"
            mPrepStmt = mPrepStmt & "c.srbno as PrtySRBNo,"
            mPrepStmt = mPrepStmt & "a.corrcode as PrtyCode,"
            mPrepStmt = mPrepStmt & "a.footer1,a.footer2,a.footer3,a.footer4,a.footer5,"
            mPrepStmt = mPrepStmt & "b.tranno,b.locacode,b.itemcode,d.itemdesc,d.packsize,d.pkngunit,"
            mPrepStmt = mPrepStmt & "b.qty,b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt,"
            mPrepStmt = mPrepStmt & "a.cartcode,e.acctdesc as cartdesc,isnull(a.cartamnt,0) as cartamnt "
            mPrepStmt = mPrepStmt & "from ((((glmast a "
            mPrepStmt = mPrepStmt & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
            mPrepStmt = mPrepStmt & "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
            mPrepStmt = mPrepStmt & "left join icitems d on d.itemcode=b.itemcode) "
            mPrepStmt = mPrepStmt & "left join glaccts e on e.brancode=a.brancode and e.acctcode=a.cartcode) "
            mPrepStmt = mPrepStmt & "where isnull(a.iscancel,0)<=0 and isnull(b.iscancel,0)<=0 "
            mPrepStmt = mPrepStmt & "and a.brancode=@p0 and a.vochtype=@p1 "
            mPrepStmt = mPrepStmt & "and a.vochno=@p2 "
            dtStat = getdata(dsnCompType, dsnCompStr, mPrepStmt, sBranCode, vochtype.Text, vochno.Text)
            If dtStat.Rows.Count <= 0 Then
                Me.Cursor = Cursors.Default
                MsgBox("Data not exist for selected criteria")
                Exit Sub
            Else
                Me.Cursor = Cursors.Default
            End If
            ' This case and case 4 pass the same two parameters, company name and a fixed title,
            ' and no advance values.
            objRpt = New OEPrntSRB
            objRpt.SetDataSource(dtStat)
            objRpt.SetParameterValue(0, sCompName)
            objRpt.SetParameterValue(1, "Sales Tax Invoice")
            Me.Cursor = Cursors.Default
        ElseIf destout = 4 Then
            ' This query matches case 5's except that it selects the real staxinvno column and not
            ' srbinvno under that alias.
            mPrepStmt = "select '" & sCompName & "' as distname,"
            mPrepStmt = mPrepStmt & "'" & sCompaddr & "' as distaddr,'" & sCompSRBNo & "' as distsrbno,"
            mPrepStmt = mPrepStmt & "'" & sComptelno & "' as disttel,"
            mPrepStmt = mPrepStmt & "'' as url,'" & sCompemailid & "' as emailid,"
            mPrepStmt = mPrepStmt & "'" & sCompgstno & "' as sregno,'" & sCompntnno & "' as ntnno,"
            mPrepStmt = mPrepStmt & "a.vochtype,a.staxinvno,a.vochno,a.vochdate,a.refno,a.refdate,"
            mPrepStmt = mPrepStmt & "c.acctdesc as PrtyName,"
            mPrepStmt = mPrepStmt & "c.address as PrtyAddr,c.telno as PrtyTel,c.strno as PrtyGST,c.ntnno as PrtyNtnno,"
            mPrepStmt = mPrepStmt & "c.srbno as PrtySRBNo,"
            mPrepStmt = mPrepStmt & "a.corrcode as PrtyCode,"
            mPrepStmt = mPrepStmt & "a.footer1,a.footer2,a.footer3,a.footer4,a.footer5,"
            mPrepStmt = mPrepStmt & "b.tranno,b.locacode,b.itemcode,d.itemdesc,d.packsize,d.pkngunit,"
            mPrepStmt = mPrepStmt & "b.qty,b.rate,b.amount,b.discpct,b.discamnt,b.staxpct,b.staxamnt,b.netamnt,"
            mPrepStmt = mPrepStmt & "a.cartcode,e.acctdesc as cartdesc,isnull(a.cartamnt,0) as cartamnt "
            mPrepStmt = mPrepStmt & "from ((((glmast a "
            mPrepStmt = mPrepStmt & "left join ictran b on b.brancode=a.brancode and b.vochtype=a.vochtype and b.vochno=a.vochno) "
            mPrepStmt = mPrepStmt & "left join glaccts c on c.brancode=a.brancode and c.acctcode=a.corrcode) "
            mPrepStmt = mPrepStmt & "left join icitems d on d.itemcode=b.itemcode) "
            mPrepStmt = mPrepStmt & "left join glaccts e on e.brancode=a.brancode and e.acctcode=a.cartcode) "
            mPrepStmt = mPrepStmt & "where isnull(a.iscancel,0)<=0 and isnull(b.iscancel,0)<=0 "
            mPrepStmt = mPrepStmt & "and a.brancode=@p0 and a.vochtype=@p1 "
            mPrepStmt = mPrepStmt & "and a.vochno=@p2 "
            dtStat = getdata(dsnCompType, dsnCompStr, mPrepStmt, sBranCode, vochtype.Text, vochno.Text)
            If dtStat.Rows.Count <= 0 Then
                Me.Cursor = Cursors.Default
                MsgBox("Data not exist for selected criteria")
                Exit Sub
            Else
                Me.Cursor = Cursors.Default
            End If
            objRpt = New OEPrntSTX
            objRpt.SetDataSource(dtStat)
            objRpt.SetParameterValue(0, sCompName)
            objRpt.SetParameterValue(1, "Sales Tax Invoice")
        End If
        ' The cursor is reset again because each branch above can reach this point from a
        ' different path.
        Me.Cursor = Cursors.Default
        ' ShowDialog blocks until the preview closes, so no further print request is handled while
        ' the preview is open.
        frmPrvw = New ShowCrystal
        With frmPrvw
            .CrystalReportViewer1.ReportSource = objRpt
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Each preview button only picks a destout code; all query and report selection happens in
    ''' RefrPrnt.
    ''' </summary>
    Private Sub cmdPrvw2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw2.Click
        RefrPrnt(2)
    End Sub

    Private Sub cmdPrvw1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw1.Click
        RefrPrnt(1)
    End Sub
    Private Sub cmdPrvw3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrvw3.Click
        RefrPrnt(3)
    End Sub
    Private Sub corrcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles corrcode.TextChanged

    End Sub
    Private Sub ShowAdvance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAdvance.CheckedChanged

    End Sub
    Private Sub custadv_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles custadv.TextChanged

    End Sub
    Private Sub netbalance_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles netbalance.TextChanged

    End Sub
    Private Sub FindGrid_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FindGrid.CellContentClick

    End Sub
    ''' <summary>
    ''' The sales-tax and SRB buttons map to codes 4 and 5, the two branches that build their own
    ''' queries.
    ''' </summary>
    Private Sub PrvwStax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrvwStax.Click
        RefrPrnt(4)
    End Sub
    Private Sub PrvwSRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrvwSRB.Click
        RefrPrnt(5)
    End Sub
    Private Sub invctype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles invctype.SelectedIndexChanged
    End Sub
    ' Mono raises no TextChanged when a drop-down list's selection changes, so both events are joined.
    Private Sub invctype_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles invctype.TextChanged, invctype.SelectedIndexChanged
        ' Invoice numbers are assigned only when AddMode is past VariantType.Empty; otherwise a
        ' change of invoice type leaves both number boxes untouched.
        If AddMode >= VariantType.Null Then
            ' A number is drawn only while the box holds no positive value. Because this handler
            ' runs for two events per change, the second run finds the number already set and does
            ' not query again.
            If invctype.Text = "SALESTAX" And Val(staxinvno.Text) <= 0 Then
                Dim tmaxi As Double = 0
                Dim dtInvoiceNo As DataTable
                ' The next number is the highest staxinvnumber among uncancelled vouchers of this
                ' branch and type that have a staxinvno. A NULL number counts as 0.
                mQuery = "select max(isnull(staxinvnumber,0)) as maxinvno "
                mQuery += "from glmast "
                mQuery += "where (iscancel is null or iscancel<=0) and  brancode=@p0 and vochtype=@p1 and staxinvno is not null "
                dtInvoiceNo = getdata(dsnCompType, dsnCompStr, mQuery, sBranCode, vochtype.Text)
                ' No row or a NULL maximum both leave tmaxi at 0, so the first invoice of a type
                ' becomes 1.
                If dtInvoiceNo.Rows.Count >= 1 Then
                    If (IsDBNull(dtInvoiceNo.Rows(0).Item("maxinvno"))) Then
                        tmaxi = 0
                    Else
                        tmaxi = Val(dtInvoiceNo.Rows(0).Item("maxinvno"))
                    End If
                Else
                    tmaxi = 0
                End If
                ' Str gives a leading space for a positive number, which Trim removes. For
                ' example, a maximum of 41 gives "42". Clearing srbinvno keeps only one of the two
                ' invoice numbers filled.
                staxinvno.Text = Trim(Str(tmaxi + 1))
                srbinvno.Text = ""
            End If
            ' Switching from SALESTAX to SRB works because srbinvno was cleared above, so Val
            ' gives 0 and a new SRB number is drawn while staxinvno is cleared.
            If invctype.Text = "SRB" And Val(srbinvno.Text) <= 0 Then
                Dim tmaxi As Double = 0
                Dim dtInvoiceNo As DataTable
                mQuery = "select max(isnull(srbinvnumber,0)) as maxinvno "
                mQuery += "from glmast "
                mQuery += "where (iscancel is null or iscancel<=0) and brancode=@p0 and vochtype=@p1 and srbinvno is not null "
                dtInvoiceNo = getdata(dsnCompType, dsnCompStr, mQuery, sBranCode, vochtype.Text)
                If dtInvoiceNo.Rows.Count >= 1 Then
                    If (IsDBNull(dtInvoiceNo.Rows(0).Item("maxinvno"))) Then
                        tmaxi = 0
                    Else
                        tmaxi = Val(dtInvoiceNo.Rows(0).Item("maxinvno"))
                    End If
                Else
                    tmaxi = 0
                End If
                srbinvno.Text = Trim(Str(tmaxi + 1))
                staxinvno.Text = ""
            End If
            ' Any type other than these two clears both numbers, so a voucher switched to a plain
            ' type keeps no invoice number.
            If invctype.Text = "SALESTAX" Or invctype.Text = "SRB" Then
            Else
                srbinvno.Text = ""
                staxinvno.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each filter checkbox reruns Find_Now as soon as it changes, with no separate search button
    ''' step.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Find_Now()
    End Sub
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Find_Now()
    End Sub
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Find_Now()
    End Sub
    ' Mono raises no TextChanged when a drop-down list's selection changes, so both events are joined.
    Private Sub detail_summary_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles detail_summary.TextChanged, detail_summary.SelectedIndexChanged
        ' Switching between detail and summary reruns the search at once, so the find grid
        ' reflects the chosen view.
        Find_Now()
    End Sub
End Class
