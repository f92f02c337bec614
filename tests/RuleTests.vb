''' <summary>The rules under the jobs: the ledger helpers and the data layer's SQL.</summary>
Public Class RuleTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so Reset runs before every test and no test sees
    ''' rows added by another.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    <Fact>
    Public Sub LedgerHelpersReadBalancesNumbersAndAccounts()
        Sql("insert into gltran values (1,'JV','26120009','2026-12-01','C002','C',-1,300,1,null),(1,'JV','26120010','2026-12-01','C002','D',1,50,1,1)",
            "insert into glaccts (brancode,acctcode,acctdesc,ctrldetl,iscancel) values (1,'D001','Gone',1,1),(1,'X001','Detail',2,null)",
            "insert into glAcctType values ('ASSET')", "insert into glacctgroup values ('SALES')")
        RunScreen(Nothing, Sub(f)
                               ' Opening -500 and project 1's credit of 300; the cancelled debit is left out.
                               Assert.Equal(-800D, GetAcctBal("C002", New Date(2026, 12, 31), "", 1))
                               Assert.Equal(-1659.6D, GetAcctBal("C002", New Date(2026, 12, 31), "", 0))
                               ' The third argument lists voucher keys as type and number joined,
                               ' in the form RefrForm passes, with "','" between keys so both are
                               ' left out; this raises the balance from -1659.6 to -1500.
                               Assert.Equal(-1500D, GetAcctBal("C002", New Date(2026, 12, 31), "SLS26120002','JV26120009", 0))
                               Assert.Equal(-1159.6, GetGLBalance("C002"), 4)
                               ' December 2026 already holds two SLS numbers, so the next is 3,
                               ' while a month with none starts at 1.
                               Assert.Equal(3.0, GLGetNextDocNo("SLS", "glmast", "2612"))
                               Assert.Equal(1.0, GLGetNextDocNo("SLS", "glmast", "2701"))
                               ' The number is yyMM followed by the next number padded to four
                               ' digits, "2612" and "0003", the same format cmdSav_Click builds.
                               Assert.Equal("26120003", ChckGLVno(New Date(2026, 12, 5), "SLS"))
                               Assert.Equal("27010001", ChckGLVno(New Date(2027, 1, 5), "SLS"))
                               Assert.Equal({"Alpha Traders", "Beta Stores", "Other Branch"}, GetLevels().Rows.Cast(Of DataRow)().Select(Function(r) r("acctdesc")))
                               Assert.Equal(4, GetCtrlAccounts("").Rows.Count)
                               ' The cancelled account is still returned when its code matches the
                               ' prefix.
                               Assert.Equal("Gone", GetCtrlAccounts("D0").Rows.Cast(Of DataRow)().Single()("acctdesc"))
                               Assert.Equal("ASSET|SALES", GetAcctType().Rows(0)(0) & "|" & GetAcctGroup().Rows(0)(0))
                           End Sub)
    End Sub

    <Fact>
    Public Sub TheSqlServerSpellingsBecomeMySqlOnesOutsideStringLiterals()
        ' The plus sign and isnull( sit inside a quoted literal, so the data layer must leave them
        ' as typed.
        Sql("update glaccts set acctdesc='A+B isnull(x,y)' where acctcode='C002'")
        RunScreen("26120002", Sub(f)
                                  Assert.Equal("A+B isnull(x,y)", f.corrdesc.Text)
                                  f.FindAcct.Text = "A+B isnull("
                                  Assert.Equal("26120002", f.FindGrid.Rows(0).Cells(1).Value)
                                  Assert.Equal("", getitem(dsnCompType, dsnCompStr, "select acctdesc from glaccts where acctcode='NONE'"))
                                  ' exec_sql returns the database's error text and does not throw.
                                  Assert.Contains("doesn't exist", exec_sql(dsnCompType, dsnCompStr, "update nosuchtable set a=1"))
                              End Sub)
    End Sub
End Class
