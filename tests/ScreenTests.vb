Imports CrystalDecisions.CrystalReports.Engine

''' <summary>One test a job of the sales invoice screen, each through Sub Main.</summary>
Public Class ScreenTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so Reset runs before every test: it empties Seen
    ''' and Answers and reloads the fixture. Each test therefore starts from the same rows, whatever
    ''' an earlier test saved, cancelled or renamed.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub OpensTheLinkedInvoiceWithItsLinesAndTotals()
        ' A link document without a prefix is an invoice number, and the screen opens that saved
        ' invoice.
        RunScreen("26120001", Sub(f)
                                  Assert.Equal("26120001", f.vochno.Text)
                                  Assert.Equal(New Date(2026, 12, 1), f.vochdate.Value.Date)
                                  Assert.Equal("C001", f.corrcode.Text)
                                  Assert.Equal("Alpha Traders", f.corrdesc.Text)
                                  Assert.Equal("PO-1", f.refno.Text)
                                  Assert.Equal("COMMERCIAL", f.invctype.Text)
                                  Assert.Equal(2, f.DataGridView1.Rows.Count)
                                  ' Row index 1 is the fixture's IT2 line. It has location 1, the
                                  ' figure 6 taken from the item master, quantity 1, rate 50,
                                  ' amount 50 and net 50.
                                  Assert.Equal("1|IT2|Gadget|6.0000|1.0000|50.0000|50.00", Line(f, 1, 1, 3, 5, 6, 7, 8, 9))
                                  ' Each total comes from the fixture's two lines. Amount is 200 +
                                  ' 50 = 250, discount is 20, tax is 30.6, and net is 210.6 + 50 =
                                  ' 260.6, the same as the invoice's debit in gltran.
                                  Assert.Equal({"250", "20", "30.6", "260.6"}, {f.tamount.Text, f.tdiscamnt.Text, f.tstaxamnt.Text, f.tnetamnt.Text})
                                  Assert.True(f.corrcode.ReadOnly)
                              End Sub)
    End Sub

    <Fact>
    Public Sub StartsAnInvoiceFromASalesOrder()
        ' The "SOR" prefix starts a new unsaved invoice from order 26110005 instead of opening a
        ' saved invoice.
        RunScreen("SOR26110005", Sub(f)
                                     Assert.Equal("**NEW**", f.vochno.Text)
                                     Assert.Equal(Date.Today, f.vochdate.Value.Date)
                                     ' The order's party name, reference, remarks and project are
                                     ' copied as they stand. The project code 2 is shown through
                                     ' glprojects as "Project Two".
                                     Assert.Equal({"26110005", "C001", "Alpha Traders", "Alpha Party", "PO-9", "order nine", "Project Two"},
                                                  {f.sordno.Text, f.corrcode.Text, f.corrdesc.Text, f.prtyname.Text, f.refno.Text, f.remarks.Text, f.projdesc.Text})
                                     ' The line keeps the order's own description "Widget box",
                                     ' not the item master's "Widget", and its location 2. It
                                     ' takes the figure 12 from the item master.
                                     Assert.Equal("2|IT1|Widget box|12.0000|5.0000|500.00", Line(f, 0, 1, 3, 5, 6, 7, 14))
                                     Assert.False(f.corrcode.ReadOnly)
                                     Assert.True(f.cmdSav.Enabled)
                                 End Sub)
    End Sub

    <Fact>
    Public Sub BrowsesFindsAndUndoes()
        ' This one answer goes to the only lookup in this test, the one opened by Find.
        Answers.Enqueue("26120002")
        RunScreen("26120001", Sub(f)
                                  ' Prev on the first invoice and Next on the last one each leave
                                  ' the screen where it is. Seen.Single below shows they raise no
                                  ' dialog.
                                  f.cmdPrev.PerformClick()
                                  Assert.Equal("26120001", f.vochno.Text)
                                  f.cmdNext.PerformClick()
                                  Assert.Equal("26120002", f.vochno.Text)
                                  Assert.Equal("C002", f.corrcode.Text)
                                  f.cmdNext.PerformClick()
                                  Assert.Equal("26120002", f.vochno.Text)
                                  f.cmdPrev.PerformClick()
                                  Assert.Equal("C001", f.corrcode.Text)
                                  f.cmdFind.PerformClick()
                                  Assert.Equal("Help : vochno", Seen.Single())
                                  Assert.Equal("26120002", f.vochno.Text)
                                  ' Revert after Edit reloads the stored remarks and makes the
                                  ' fields read-only again.
                                  f.cmdEdt.PerformClick()
                                  f.remarks.Text = "changed"
                                  f.cmdRev.PerformClick()
                                  Assert.Equal("second", f.remarks.Text)
                                  Assert.True(f.remarks.ReadOnly)
                              End Sub)
        ' An invoice number with no stored row leaves the screen empty, with nothing to edit.
        RunScreen("99999999", Sub(f)
                                  Assert.Equal("", f.corrcode.Text)
                                  Assert.Equal(0, f.DataGridView1.Rows.Count)
                                  Assert.False(f.cmdEdt.Enabled)
                              End Sub)
    End Sub

    <Fact>
    Public Sub NewAndEditFollowTheRightsAndTheCancelledMark()
        ' The second invoice is marked cancelled in the database before the screen loads it.
        Sql("update glmast set iscancel=1 where vochno='26120002'")
        RunScreen("26120001", Sub(f)
                                  ' Edit unlocks the customer, but the invoice type and New stay
                                  ' disabled until Revert.
                                  f.cmdEdt.PerformClick()
                                  Assert.Equal("C001", f.corrcode.Text)
                                  Assert.False(f.corrcode.ReadOnly)
                                  Assert.False(f.invctype.Enabled)
                                  Assert.False(f.cmdNew.Enabled)
                                  f.cmdRev.PerformClick()
                                  ' New clears the header and lines and defaults the type to
                                  ' COMMERCIAL. It enables Add and disables Edit and preview,
                                  ' because no saved invoice is loaded.
                                  f.cmdNew.PerformClick()
                                  Assert.Equal({"**NEW**", "", "", "COMMERCIAL"}, {f.vochno.Text, f.corrcode.Text, f.remarks.Text, f.invctype.Text})
                                  Assert.Equal(0, f.DataGridView1.Rows.Count)
                                  Assert.True(f.invctype.Enabled And f.BAdd.Enabled And Not f.refno.ReadOnly)
                                  Assert.False(f.cmdEdt.Enabled Or f.cmdPrvw1.Enabled)
                                  f.cmdRev.PerformClick()
                                  ' These moves land on the cancelled 26120002. It shows the
                                  ' cancelled mark and disables Edit, Delete and both previews it
                                  ' affects.
                                  f.cmdNext.PerformClick()
                                  f.cmdNext.PerformClick()
                                  Assert.True(f.isCancel.Visible)
                                  Assert.False(f.cmdEdt.Enabled Or f.cmdDel.Enabled Or f.cmdPrvw1.Enabled Or f.PrvwStax.Enabled)
                                  ' sAccess is global, and only screens opened after it is set are
                                  ' checked here. With "0101", a fresh screen enables Edit and the
                                  ' first preview but not New or Delete. Using disposes this
                                  ' second screen before act returns, so RunScreen closes only f.
                                  sAccess = "0101"
                                  Using g As New OEUpdtSLS
                                      g.Show()
                                      Assert.Equal({False, True, False, True}, {g.cmdNew.Enabled, g.cmdEdt.Enabled, g.cmdDel.Enabled, g.cmdPrvw1.Enabled})
                                  End Using
                              End Sub)
    End Sub

    <Fact>
    Public Sub FillsTheCustomerAndItsAdvance()
        ' This answer goes to the customer lookup opened by h_corrcode. The later invalid-code
        ' message finds the queue empty and gets OK.
        Answers.Enqueue("C001")
        RunScreen(Nothing, Sub(f)
                               f.cmdNew.PerformClick()
                               f.corrcode.Text = "C002"
                               ' The code is looked up when the box loses focus, and the lookup
                               ' fills both the customer name and the party name.
                               Raise(f.corrcode, "OnLostFocus", EventArgs.Empty)
                               Assert.Equal({"Beta Stores", "Beta Stores"}, {f.corrdesc.Text, f.prtyname.Text})
                               f.h_corrcode.PerformClick()
                               Raise(f.corrcode, "OnLostFocus", EventArgs.Empty)
                               Assert.Equal({"C001", "Alpha Traders"}, {f.corrcode.Text, f.corrdesc.Text})
                               ' Moving focus away with an unknown code raises the invalid-code
                               ' message. It also clears the name and puts focus back on the
                               ' customer box.
                               f.corrcode.Text = "NONE"
                               f.refno.Focus()
                               Assert.Equal("", f.corrdesc.Text)
                               Assert.Equal({"Help : acctcode", "Invalid Code, Please re-enter correct one!"}, Seen)
                               Assert.True(f.corrcode.Focused)
                           End Sub)
        ' C002: opening -500, this invoice 140.40, a receipt of 1000; the invoice itself is left out.
        RunScreen("26120002", Sub(f)
                                  ' In numbers: opening -500 plus the receipt's -1000 (amount
                                  ' 1000, sign -1) gives -1500, shown as an advance of 1500.
                                  Assert.Equal("1500", f.custadv.Text)
                                  ' Adding this invoice's 140.40 back to -1500 gives -1359.60.
                                  Assert.Equal("-1359.6", f.netbalance.Text)
                              End Sub)
    End Sub

    <Fact>
    Public Sub ComputesTheLinesAndTheirTotals()
        ' The three answers are taken in dialog order. The first location lookup gets Esc, the
        ' second location lookup gets 2, and the item lookup gets IT2.
        Answers.Enqueue("")
        Answers.Enqueue("2")
        Answers.Enqueue("IT2")
        RunScreen(Nothing, Sub(f)
                               f.cmdNew.PerformClick()
                               f.BAdd.PerformClick()
                               f.BAdd.PerformClick()
                               ' Each Add numbers its line in order and starts it at location 1.
                               Assert.Equal("1|1", Line(f, 0, 0, 1))
                               Assert.Equal("2|1", Line(f, 1, 0, 1))
                               ' "?" in the location cell opens the location lookup. Esc here
                               ' keeps location 1, and the next "?" picks 2.
                               TypeCell(f, 0, 1, "?")
                               Assert.Equal("1", Line(f, 0, 1))
                               TypeCell(f, 0, 1, "?")
                               Assert.Equal("2", Line(f, 0, 1))
                               ' Typing an item code fills its description and figure from the
                               ' item master.
                               TypeCell(f, 0, 3, "IT1")
                               Assert.Equal("Widget|12.0000", Line(f, 0, 5, 6))
                               TypeCell(f, 0, 7, "3")
                               TypeCell(f, 0, 8, "411.5")
                               TypeCell(f, 0, 10, "10")
                               TypeCell(f, 0, 12, "17")
                               ' 1234.50 less 123 (10%, in whole units), then 17% tax on 1111.50.
                               Assert.Equal("1234.5|123|188.96|1300.46", Line(f, 0, 9, 11, 13, 14))
                               ' "?" in the item cell opens the item lookup, which returns IT2.
                               TypeCell(f, 1, 3, "?")
                               Assert.Equal({"Help : locacode", "Help : locacode", "Help : itemcode"}, Seen)
                               Assert.Equal("IT2|Gadget|6.0000", Line(f, 1, 3, 5, 6))
                               TypeCell(f, 1, 7, "2")
                               TypeCell(f, 1, 8, "50")
                               ' The second line adds no discount or tax. So amount is 1234.5 +
                               ' 100 = 1334.5, discount and tax stay 123 and 188.96, and net is
                               ' 1300.46 + 100 = 1400.46.
                               Assert.Equal({"1334.5", "123", "188.96", "1400.46"}, {f.tamount.Text, f.tdiscamnt.Text, f.tstaxamnt.Text, f.tnetamnt.Text})
                               ' Delete removes the IT2 line, the one last edited, so the net
                               ' falls back to the first line's 1300.46.
                               f.BDel.PerformClick()
                               Assert.Equal(1, f.DataGridView1.Rows.Count)
                               Assert.Equal("1300.46", f.tnetamnt.Text)
                               ' Location 3 and item IT3 both carry a 1 in the fixture's
                               ' next-to-last column, and both are refused in txtMessage. A valid
                               ' location resets the message to a single space.
                               TypeCell(f, 0, 1, "3")
                               Assert.Equal("Invalid Code, please enter a valid one!", f.txtMessage.Text)
                               TypeCell(f, 0, 1, "2")
                               Assert.Equal(" ", f.txtMessage.Text)
                               TypeCell(f, 0, 3, "IT3")
                               Assert.Equal("Invalid Code, please enter a valid one!", f.txtMessage.Text)
                               ' The refused item also blanks the description to a space and sets
                               ' the figure to 0.
                               Assert.Equal(" |0", Line(f, 0, 5, 6))
                               f.DataGridView1.CurrentCell = f.DataGridView1(7, 0)
                               f.DataGridView1.BeginEdit(True)
                               ' In the quantity cell's editor, a letter and a minus sign are
                               ' swallowed, while a digit and a decimal point pass.
                               For Each key As Char In "a5.-"
                                   Dim press As New KeyPressEventArgs(key)
                                   Raise(f.DataGridView1.EditingControl, "OnKeyPress", press)
                                   Assert.Equal(key = "a"c Or key = "-"c, press.Handled)
                               Next
                               f.DataGridView1.CancelEdit()
                               ' The item code cell applies no such filter, so letters go through.
                               f.DataGridView1.CurrentCell = f.DataGridView1(3, 0)
                               f.DataGridView1.BeginEdit(True)
                               Dim letter As New KeyPressEventArgs("a"c)
                               Raise(f.DataGridView1.EditingControl, "OnKeyPress", letter)
                               Assert.False(letter.Handled)
                               ' Revert on an unsaved new invoice leaves no lines.
                               f.cmdRev.PerformClick()
                               Assert.Equal(0, f.DataGridView1.Rows.Count)
                           End Sub)
    End Sub

    <Fact>
    Public Sub NumbersTheSalesTaxAndSRBInvoices()
        ' Changing the type fills the matching number and clears the other one. Sales tax gets 2,
        ' after the fixture's only sales tax number 1. SRB starts at 1, since the fixture has no
        ' SRB number. COMMERCIAL clears both.
        RunScreen(Nothing, Sub(f)
                               f.cmdNew.PerformClick()
                               f.invctype.Text = "SALESTAX"
                               Assert.Equal({"2", ""}, {f.staxinvno.Text, f.srbinvno.Text})
                               f.invctype.Text = "SRB"
                               Assert.Equal({"", "1"}, {f.staxinvno.Text, f.srbinvno.Text})
                               f.invctype.Text = "COMMERCIAL"
                               Assert.Equal({"", ""}, {f.staxinvno.Text, f.srbinvno.Text})
                           End Sub)
    End Sub

    <Fact>
    Public Sub ListsTheInvoicesAndOpensOne()
        ' This cancelled third invoice is left out of the list at first.
        Sql("insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,invctype,iscancel) values (1,'SLS','26120003','2026-12-03','C001','COMMERCIAL',1)")
        RunScreen("26120001", Sub(f)
                                  ' The lambda reads the grid again on each call. That shows the
                                  ' filters below apply as soon as a box, combo or check box
                                  ' changes, without another FindNow. It skips the new-row
                                  ' placeholder.
                                  Dim listed = Function() f.FindGrid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value) & ":" & Val(r.Cells(7).Value)).ToArray()
                                  f.TabControl1.SelectedTab = f.TabPage2
                                  f.FindNow.PerformClick()
                                  Assert.Equal({"26120001:3", "26120002:3"}, listed())
                                  f.detail_summary.Text = "DETAIL"
                                  Assert.Equal({"26120001:1", "26120001:1", "26120002:2"}, listed())
                                  f.detail_summary.Text = "SUMMARY"
                                  ' The customer name, the customer code and a part of the number
                                  ' each narrow the list to 26120002. Each box is cleared before
                                  ' the next one is tried.
                                  For Each box As TextBox In {f.FindAcct, f.Findacctcode, f.findvochno}
                                      box.Text = If(box Is f.FindAcct, "Beta", If(box Is f.Findacctcode, "C002", "0002"))
                                      Assert.Equal({"26120002:3"}, listed())
                                      box.Text = ""
                                  Next
                                  ' Filtering by item description finds only 26120001, while item
                                  ' code IT2 finds both invoices, since both hold an IT2 line.
                                  f.FindItem.Text = "Widget"
                                  Assert.Equal({"26120001:2"}, listed())
                                  f.FindItem.Text = ""
                                  f.finditemcode.Text = "IT2"
                                  Assert.Equal(2, listed().Length)
                                  f.finditemcode.Text = ""
                                  f.CheckBox2.Checked = True
                                  Assert.Equal({"26120002:3"}, listed())
                                  f.CheckBox1.Checked = True
                                  Assert.Equal(2, listed().Length)
                                  f.FindGrid.Rows(1).Selected = True
                                  ' Double-clicking the selected row loads that invoice and
                                  ' switches back to the entry tab.
                                  Raise(f.FindGrid, "OnDoubleClick", EventArgs.Empty)
                                  Assert.Equal("26120002", f.vochno.Text)
                                  Assert.Same(f.TabPage1, f.TabControl1.SelectedTab)
                              End Sub)
    End Sub

    <Fact>
    Public Sub CancelsAfterYesOnly()
        ' The invoice and the order are linked both ways, so the cancel has an order link to undo.
        Sql("update glmast set sordno='26110005' where vochno='26120001'", "update glmast set sinvno='26120001' where vochtype='SOR'")
        ' The first confirmation gets No and the second gets Yes. The success message then finds
        ' the queue empty and gets OK.
        Answers.Enqueue("No")
        Answers.Enqueue("Yes")
        RunScreen("26120001", Sub(f)
                                  f.cmdDel.PerformClick()
                                  ' After No, nothing is written.
                                  Assert.Equal(0, Rows("select * from glmast where iscancel=1").Rows.Count)
                                  f.cmdDel.PerformClick()
                                  Assert.Equal({"Are You Sure, Cancel this document ?", "Are You Sure, Cancel this document ?", "Document Cancelled Seccessfully!"}, Seen)
                                  ' After a successful cancel, the screen is cleared.
                                  Assert.Equal("", f.vochno.Text)
                              End Sub)
        Dim mast As DataRow = Rows("select * from glmast where vochno='26120001'").Rows(0)
        ' The cancel stamps the master with flag 1, the user and today's date.
        Assert.Equal({1, "TESTER", Date.Today}, {mast("iscancel"), mast("cancuser"), CDate(mast("cancdate")).Date})
        ' Both ictran lines of the invoice and its one gltran line are marked cancelled.
        Assert.Equal("2|1", String.Join("|", From t In {"ictran", "gltran"} Select Rows("select count(*) from " & t & " where iscancel=1 and vochno='26120001' and vochtype='SLS'").Rows(0)(0)))
        ' The order's link back to the invoice is emptied, and the other invoice is left
        ' untouched.
        Assert.Equal("", Rows("select sinvno from glmast where vochtype='SOR'").Rows(0)(0))
        Assert.Equal(DBNull.Value, Rows("select iscancel from glmast where vochno='26120002'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub PreviewsTheFivePrints()
        ' Invoice numbers holding a quote, as 2612'0001 and 2612'0002, print as any other.
        Sql("update glmast set invctype='SRB',srbinvno='7',srbinvnumber=7 where vochno='26120001'",
            "update glmast set vochno=replace(vochno,'26120','2612''0') where vochtype='SLS'", "update ictran set vochno=replace(vochno,'26120','2612''0') where vochtype='SLS'",
            "update gltran set vochno=replace(vochno,'26120','2612''0') where vochtype='SLS'")
        ' The screen opens the sales tax invoice of C002. Its three plain previews, then the sales
        ' tax print, are taken before Prev moves to the SRB invoice.
        RunScreen("2612'0002", Sub(f)
                                  f.cmdPrvw1.PerformClick()
                                  f.cmdPrvw2.PerformClick()
                                  f.cmdPrvw3.PerformClick()
                                  f.PrvwStax.PerformClick()
                                  f.cmdPrev.PerformClick()
                                  f.PrvwSRB.PerformClick()
                                  ' Deleting the loaded invoice's master row makes the last
                                  ' preview show the no-data message and no report.
                                  Sql("delete from glmast where vochno='2612''0001'")
                                  f.cmdPrvw1.PerformClick()
                              End Sub)
        ' Only report sources are kept, in click order. The five reports show that the last click
        ' produced none.
        Dim reports = Seen.OfType(Of ReportClass)().ToArray()
        Assert.Equal({"OEPrntSLSAA", "OEPrntSLSSurv", "OEPrntSLSLH", "OEPrntSTX", "OEPrntSRB"}, reports.Select(Function(r) r.GetType().Name))
        For Each r In reports.Take(3)
            ' The three plain prints share the same parameters. The third value matches the 1500
            ' advance of C002.
            Assert.Equal({"Test Company", "1", "1500"}, r.ParameterValues.Values.Select(Function(v) CStr(v)))
            Assert.Equal("2612'0002|Gadget|Beta Stores", String.Join("|", From c In {"vochno", "itemdesc", "PrtyName"} Select DirectCast(r.DataSource, DataTable).Rows(0)(c)))
        Next
        Assert.Equal({"Test Company", "Sales Tax Invoice"}, reports(3).ParameterValues.Values)
        Assert.Equal("1", DirectCast(reports(3).DataSource, DataTable).Rows(0)("staxinvno"))
        ' The SRB print reads its number 7 from the same staxinvno column that the sales tax print
        ' uses for its number 1.
        Assert.Equal("7", DirectCast(reports(4).DataSource, DataTable).Rows(0)("staxinvno"))
        Assert.Equal("Data not exist for selected criteria", Seen.Last())
    End Sub

    <Fact>
    Public Sub CloseEndsTheScreen()
        ' The form is kept outside act so that it can be checked after RunScreen has returned.
        Dim screen As OEUpdtSLS = Nothing
        RunScreen(Nothing, Sub(f)
                               screen = f
                               ' Exit closes the screen itself. RunScreen then skips its own
                               ' Close, because the form is already disposed.
                               f.cmdExt.PerformClick()
                           End Sub)
        Assert.True(screen.IsDisposed)
    End Sub

    <Fact>
    Public Sub SavesANewInvoiceThenTheEditedOne()
        ' This OK answers the save message.
        Answers.Enqueue("OK")
        RunScreen("SOR26110005", Sub(f)
                                     f.vochdate.Value = New Date(2026, 12, 20)
                                     f.BAdd.PerformClick()
                                     TypeCell(f, 1, 3, "IT2")
                                     TypeCell(f, 1, 8, "50")
                                     ' The quantity is left in an open editor and not committed.
                                     ' The save still takes 2, so the net is 500 + 2 × 50 = 600.
                                     f.DataGridView1.CurrentCell = f.DataGridView1(7, 1)
                                     f.DataGridView1.BeginEdit(True)
                                     f.DataGridView1.EditingControl.Text = "2"
                                     f.cmdSav.PerformClick()
                                     Assert.Equal("Document Saved Successfully!", Seen.Single())
                                     ' The new invoice takes the next number after the fixture's
                                     ' 26120002.
                                     Assert.Equal("26120003", f.vochno.Text)
                                     Assert.Equal({"Alpha Party", "Project Two", "600", "0"}, {f.prtyname.Text, f.projdesc.Text, f.tnetamnt.Text, f.custadv.Text})
                                     ' The added line keeps location 1 from Add, and its IT2
                                     ' description and quantity are saved as entered.
                                     Assert.Equal("1|IT2|Gadget|2.0000", Line(f, 1, 1, 3, 5, 7))
                                     ' After the save, the screen shows a saved invoice: Edit is
                                     ' on and the customer is locked.
                                     Assert.True(f.cmdEdt.Enabled And f.corrcode.ReadOnly)
                                     Dim mast As DataRow = Rows("select * from glmast where vochno='26120003'").Rows(0)
                                     Assert.Equal("2026-12-20|C001|PO-9|order nine|26110005|COMMERCIAL|2", String.Join("|", Format(mast("vochdate"), "yyyy-MM-dd"), mast("corrcode"), mast("refno"), mast("remarks"), mast("sordno"), mast("invctype"), mast("projcode")))
                                     ' Saving an invoice made from an order writes the new number
                                     ' back onto the order.
                                     Assert.Equal("26120003", Rows("select sinvno from glmast where vochtype='SOR'").Rows(0)(0))
                                     ' The ledger gets one debit of the net 600 with sign 1,
                                     ' carrying the order's project 2.
                                     Assert.Equal("D|1|600.00|2", String.Join("|", Rows("select drcrtype,drcrsign,amount,projcode from gltran where vochno='26120003'").Rows(0).ItemArray))

                                     ' Edit, delete the order's Widget line, then save again. This
                                     ' rewrites the same invoice.
                                     f.cmdEdt.PerformClick()
                                     f.DataGridView1.CurrentCell = f.DataGridView1(3, 0)
                                     f.BDel.PerformClick()
                                     Answers.Enqueue("OK")
                                     f.cmdSav.PerformClick()
                                     Assert.Equal("26120003", f.vochno.Text)
                              End Sub)
        ' Only the Gadget line is left. It is renumbered 1 and has a net of 2 × 50 = 100.
        Assert.Equal("1|IT2|Gadget|2.0000|100.00", String.Join("|", Rows("select tranno,itemcode,remarks,qty,netamnt from ictran where vochno='26120003'").Rows.Cast(Of DataRow)().Select(Function(r) String.Join("|", r.ItemArray))))
        Assert.Equal("100.00", String.Join("|", Rows("select amount from gltran where vochno='26120003'").Rows.Cast(Of DataRow)().Select(Function(r) r(0))))
        ' The edited save rewrote 26120003 and made no further invoice number.
        Assert.Equal(1, Rows("select * from glmast where vochtype='SLS' and vochno like '2612000_' and vochno>'26120002'").Rows.Count)
    End Sub

    <Fact>
    Public Sub RefusesABlankCustomerAndStaysOnAFailedSave()
        ' One OK goes to the blank-customer message and the other goes to the failure message.
        Answers.Enqueue("OK")
        Answers.Enqueue("OK")
        RunScreen(Nothing, Sub(f)
                               f.cmdNew.PerformClick()
                               f.cmdSav.PerformClick()
                               Assert.Equal("Invalid Customer Id, please enter a valid one!", Seen.Single())
                               f.corrcode.Text = "C001"
                               ' Renaming gltran makes the save's ledger write fail. Finally
                               ' restores the table even if the click throws, so Reset and later
                               ' tests find it again.
                               Sql("rename table gltran to gltran_off")
                               Try
                                   f.cmdSav.PerformClick()
                               Finally
                                   Sql("rename table gltran_off to gltran")
                               End Try
                               Assert.StartsWith("Saving Failed ......", CStr(Seen.Last()))
                               ' A failed save leaves the screen editable with Save still enabled.
                               Assert.True(f.cmdSav.Enabled And Not f.corrcode.ReadOnly)
                           End Sub)
    End Sub

    <Fact>
    Public Sub F2AndTheButtonOpenTheLookupOfACodeCell()
        ' In order, the item lookup gets IT2, the first location lookup gets Esc, and the second
        ' location lookup gets 2.
        Answers.Enqueue("IT2")
        Answers.Enqueue("")
        Answers.Enqueue("2")
        RunScreen(Nothing, Sub(f)
                               f.cmdNew.PerformClick()
                               f.BAdd.PerformClick()
                               f.DataGridView1.CurrentCell = f.DataGridView1(3, 0)
                               ' F2 on the item code cell opens its lookup, and the pick fills the
                               ' description and figure too.
                               Raise(f.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.F2))
                               Assert.Equal("IT2|Gadget|6.0000", Line(f, 0, 3, 5, 6))
                               f.DataGridView1.CurrentCell = f.DataGridView1(1, 0)
                               Raise(f.DataGridView1, "OnKeyDown", New KeyEventArgs(Keys.F2))
                               Assert.Equal("1", Line(f, 0, 1))
                               ' A click on column 2 opens the location lookup, just as F2 on the
                               ' location cell does.
                               Raise(f.DataGridView1, "OnCellContentClick", New DataGridViewCellEventArgs(2, 0))
                               Assert.Equal("2", Line(f, 0, 1))
                               Assert.Equal({"Help : itemcode", "Help : locacode", "Help : locacode"}, Seen)
                           End Sub)
    End Sub
End Class
