Public Class ScreenTests
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub OpensTheLinkedInvoiceWithItsLinesAndTotals()
        RunScreen("26120001", Sub(f)
                                  Assert.Equal("26120001", f.vochno.Text)
                                  Assert.Equal(New Date(2026, 12, 1), f.vochdate.Value.Date)
                                  Assert.Equal("C001", f.corrcode.Text)
                                  Assert.Equal("Alpha Traders", f.corrdesc.Text)
                                  Assert.Equal("PO-1", f.refno.Text)
                                  Assert.Equal(2, f.DataGridView1.Rows.Count)
                                  Assert.Equal("IT2", f.DataGridView1(3, 1).Value)
                                  Assert.Equal("Gadget", f.DataGridView1(5, 1).Value)
                                  Assert.Equal("250", f.tamount.Text)
                                  Assert.Equal("20", f.tdiscamnt.Text)
                                  Assert.Equal("30.6", f.tstaxamnt.Text)
                                  Assert.Equal("260.6", f.tnetamnt.Text)
                              End Sub)
    End Sub
End Class
