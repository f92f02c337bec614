Imports System.Configuration
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

''' <summary>
''' The globals that the screens share, the data layer, the lookup list and the program's start.
''' </summary>
Module MODGLBals
    Public dsnCompType, dsnCompStr As String
    Public sBranCode, sUserId, sAccess, sMenudesc, sLinkDoc, sVochType, sVochDesc As String
    Public sCompName, sCompaddr, sComptelno, sCompemailid, sCompgstno, sCompntnno, sCompSRBNo As String
    Public sDtFormatMMM As String = "dd/MMM/yyyy"
    Public sDtQuery As String = "yyyy-MM-dd"
    Public sDtFmtSaveTm As String = "yyyy-MM-dd HH:mm:ss"

    ''' <summary>
    ''' Sets the globals from the program's settings and runs the sales invoice screen. The first
    ''' argument, when there is one, is the link document: an invoice number, or "SOR" and an order
    ''' number to start an invoice from that order.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        Dim mSet As Specialized.NameValueCollection = ConfigurationManager.AppSettings
        dsnCompType = mSet("dsnCompType")
        dsnCompStr = mSet("dsnCompStr")
        sBranCode = mSet("sBranCode")
        sUserId = mSet("sUserId")
        sAccess = mSet("sAccess")
        sMenudesc = mSet("sMenudesc")
        sCompName = mSet("sCompName")
        sCompaddr = mSet("sCompaddr")
        sComptelno = mSet("sComptelno")
        sCompemailid = mSet("sCompemailid")
        sCompgstno = mSet("sCompgstno")
        sCompntnno = mSet("sCompntnno")
        sCompSRBNo = mSet("sCompSRBNo")
        sLinkDoc = If(args.Length > 0, args(0), "")
        Application.EnableVisualStyles()
        Application.Run(New OEUpdtSLS)
    End Sub

    ''' <summary>
    ''' Runs a query and returns its rows. Values for @p0, @p1 … follow the SQL in that order.
    ''' </summary>
    Public Function getdata(ByVal mType As String, ByVal mConnStr As String, ByVal mSQL As String, ByVal ParamArray mValues() As Object) As DataTable
        Dim dt As New DataTable
        Using con As New MySqlConnection(mConnStr), da As New MySqlDataAdapter(NewCommand(mType, con, mSQL, mValues))
            da.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' The first column of the first row, or "" when there is none.
    ''' </summary>
    Public Function getitem(ByVal mType As String, ByVal mConnStr As String, ByVal mSQL As String) As String
        Dim dt As DataTable = getdata(mType, mConnStr, mSQL)
        If dt.Rows.Count <= 0 OrElse IsDBNull(dt.Rows(0)(0)) Then Return ""
        Return CStr(dt.Rows(0)(0))
    End Function

    ''' <summary>
    ''' Runs a statement; returns "" on success and the error's text on failure.
    ''' </summary>
    Public Function exec_sql(ByVal mType As String, ByVal mConnStr As String, ByVal mSQL As String, ByVal ParamArray mValues() As Object) As String
        Try
            Using con As New MySqlConnection(mConnStr), cmd As MySqlCommand = NewCommand(mType, con, mSQL, mValues)
                con.Open()
                cmd.ExecuteNonQuery()
            End Using
            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    Private Function NewCommand(ByVal mType As String, ByVal con As MySqlConnection, ByVal mSQL As String, ByVal mValues() As Object) As MySqlCommand
        ' The screens' SQL is written for SQL Server: for a MySQL server, isnull(a,b) becomes
        ' ifnull(a,b) and a + between two column names becomes concat(); string literals stay.
        If UCase(mType) = "MYSQL" Then
            mSQL = Regex.Replace(mSQL, "('(?:[^'\\]|''|\\.)*')|\bisnull\(|\b([a-z_][\w.]*)\s*\+\s*([a-z_][\w.]*)", AddressOf ToMySql, RegexOptions.IgnoreCase)
        End If
        Dim cmd As New MySqlCommand(mSQL, con)
        For i As Integer = 0 To mValues.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, mValues(i))
        Next
        Return cmd
    End Function

    Private Function ToMySql(ByVal m As Match) As String
        If m.Groups(1).Success Then Return m.Value
        If m.Groups(2).Success Then Return "concat(" & m.Groups(2).Value & "," & m.Groups(3).Value & ")"
        Return "ifnull("
    End Function

    Public Function calcDiv(ByVal a As Double, ByVal b As Double) As Double
        If b = 0 Then Return 0
        Return a / b
    End Function

    ''' <summary>
    ''' A modal lookup list of codes and their descriptions for the field: this branch's vouchers of
    ''' type mValue, accounts or material centres, or the items. Enter or a double-click returns
    ''' the chosen row's mRetField, Esc returns "". The callers' form name and condition are taken
    ''' as they hand them; these lists need neither.
    ''' </summary>
    Public Function HelpShow(ByVal mField As String, ByVal mFormName As String, ByVal mValue As String, ByVal mRetField As String, ByVal mCond As String) As String
        Dim dt As DataTable
        Select Case mField
            Case "vochno"
                dt = getdata(dsnCompType, dsnCompStr, "select vochno,prtyname from glmast where brancode=@p0 and vochtype=@p1 order by vochno", sBranCode, mValue)
            Case "acctcode"
                dt = getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts where brancode=@p0 order by acctcode", sBranCode)
            Case "locacode"
                dt = getdata(dsnCompType, dsnCompStr, "select locacode,locadesc from icloca where brancode=@p0 and (iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) order by locacode", sBranCode)
            Case "itemcode"
                dt = getdata(dsnCompType, dsnCompStr, "select itemcode,itemdesc from icitems where (iscancel is null or iscancel<=0) and (inactive is null or inactive<=0) order by itemcode")
            Case Else
                Return ""
        End Select
        Using frm As New HelpForm
            frm.Text = "Help : " & mField
            frm.Grid.DataSource = dt
            If frm.ShowDialog() <> DialogResult.OK OrElse frm.Grid.CurrentRow Is Nothing Then Return ""
            Return CStr(frm.Grid.CurrentRow.Cells(mRetField).Value)
        End Using
    End Function
End Module

''' <summary>
''' HelpShow's list: Enter or a double-click takes the current row, Esc closes it with none.
''' </summary>
Friend Class HelpForm
    Inherits Form

    Friend ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        Size = New Size(500, 400)
        Controls.Add(Grid)
        AddHandler Grid.DoubleClick, Sub() DialogResult = DialogResult.OK
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Return
                DialogResult = DialogResult.OK
            Case Keys.Escape
                DialogResult = DialogResult.Cancel
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function
End Class
