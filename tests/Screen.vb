Imports System.Configuration
Imports System.Runtime.ExceptionServices
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the screen as Sub Main starts it, against the test database, and answers its dialogs.
''' </summary>
Public Module Screen
    ''' <summary>What the dialogs showed, in order: a message's text, a lookup's title, a preview's report.</summary>
    Public Seen As New List(Of Object)
    ''' <summary>How the next dialogs are answered: a message box's button, a lookup's code ("" is Esc).</summary>
    Public Answers As New Queue(Of String)

    Public Sub Sql(ByVal ParamArray statements() As String)
        Using con As New MySqlConnection(ConfigurationManager.AppSettings("dsnCompStr"))
            con.Open()
            For Each s As String In statements
                Using cmd As New MySqlCommand(s, con)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Function Rows(ByVal query As String) As DataTable
        Rows = New DataTable
        Using da As New MySqlDataAdapter(query, ConfigurationManager.AppSettings("dsnCompStr"))
            da.Fill(Rows)
        End Using
    End Function

    ''' <summary>
    ''' Two customers (C002 with 1500 of advance), items, material centres, projects, the
    ''' commercial invoice 26120001 (two lines), the sales tax invoice 26120002 and the order
    ''' SOR 26110005.
    ''' </summary>
    Public Sub Reset()
        Seen.Clear()
        Answers.Clear()
        Sql("delete from glmast", "delete from ictran", "delete from gltran", "delete from glaccts", "delete from icitems", "delete from icloca", "delete from glprojects",
            "insert into glaccts (brancode,acctcode,acctdesc,ctrldetl,openamnt) values (1,'C001','Alpha Traders',1,0),(1,'C002','Beta Stores',1,-500),(2,'C003','Other Branch',1,0)",
            "insert into icitems values ('IT1','Widget',12,'BOX',null,null),('IT2','Gadget',6,'CTN',null,null),('IT3','Old',1,'PC',1,null)",
            "insert into icloca values (1,1,'Main Store',null,null),(1,2,'Shop',null,null),(1,3,'Closed',null,1)",
            "insert into glprojects values (1,'Project One'),(2,'Project Two')",
            "insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,prtyname,refno,remarks,invctype,staxinvno,staxinvnumber) values " &
            "(1,'SLS','26120001','2026-12-01','C001','Alpha Traders','PO-1','first','COMMERCIAL',null,null)," &
            "(1,'SLS','26120002','2026-12-02','C002','Beta Stores','PO-2','second','SALESTAX','1',1)",
            "insert into glmast (brancode,vochtype,vochno,vochdate,corrcode,prtyname,refno,remarks,projcode) values (1,'SOR','26110005','2026-11-20','C001','Alpha Party','PO-9','order nine',2)",
            "insert into ictran values (1,'SLS','26120001',1,1,'IT1','Widget',2,100,200,10,20,17,30.6,210.6,null)," &
            "(1,'SLS','26120001',2,1,'IT2','Gadget',1,50,50,0,0,0,0,50,null),(1,'SLS','26120002',1,2,'IT2','Gadget',3,40,120,0,0,17,20.4,140.4,null)," &
            "(1,'SOR','26110005',1,2,'IT1','Widget box',5,100,500,0,0,0,0,500,null)",
            "insert into gltran values (1,'SLS','26120001','2026-12-01','C001','D',1,260.6,null,null),(1,'SLS','26120002','2026-12-02','C002','D',1,140.4,null,null)," &
            "(1,'RCT','26120001','2026-12-01','C002','C',-1,1000,null,null)")
    End Sub

    ''' <summary>
    ''' Starts the program through Sub Main with the link document, runs act on its screen and then
    ''' closes the screen; an assertion that failed in act is thrown here.
    ''' </summary>
    Public Sub RunScreen(ByVal linkDoc As String, ByVal act As Action(Of OEUpdtSLS))
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim start As New Timer With {.Interval = 50}
        Dim answer As New Timer With {.Interval = 50}
        AddHandler start.Tick, Sub()
                                   start.Stop()
                                   Dim f As OEUpdtSLS = Application.OpenForms.OfType(Of OEUpdtSLS)().First()
                                   Try
                                       act(f)
                                   Catch ex As Exception
                                       failure = ExceptionDispatchInfo.Capture(ex)
                                   End Try
                                   If Not f.IsDisposed Then f.Close()
                               End Sub
        AddHandler answer.Tick, AddressOf AnswerDialogs
        start.Start()
        answer.Start()
        MODGLBals.Main(If(linkDoc Is Nothing, New String() {}, New String() {linkDoc}))
        start.Dispose()
        answer.Dispose()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf frm Is HelpForm Then
                Dim h As HelpForm = frm
                Dim code As String = If(Answers.Count > 0, Answers.Dequeue(), "")
                Seen.Add(h.Text)
                h.DialogResult = DialogResult.Cancel
                For Each r As DataGridViewRow In h.Grid.Rows
                    If CStr(r.Cells(0).Value) = code Then
                        h.Grid.CurrentCell = r.Cells(0)
                        h.DialogResult = DialogResult.OK
                    End If
                Next
            ElseIf TypeOf frm Is ShowCrystal Then
                Seen.Add(DirectCast(frm, ShowCrystal).CrystalReportViewer1.ReportSource)
                frm.Close()
            ElseIf frm.GetType().Name = "MessageBoxForm" Then
                Dim button As String = If(Answers.Count > 0, Answers.Dequeue(), "OK")
                Seen.Add(frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
                For Each c As Control In frm.Controls
                    If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = button Then DirectCast(c, Button).PerformClick()
                Next
            End If
        Next
    End Sub

    ''' <summary>Raises a control's own event handler, as a key or a change of focus would.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal args As EventArgs)
        ctl.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, New Object() {args})
    End Sub
End Module
