''' <summary>
''' Builds SQL for general-ledger lookups and runs each query through getdata against the company
''' connection (dsnCompType, dsnCompStr), returning either the raw table or a single value. Voucher
''' numbers are eight characters: a four-character prefix followed by a four-digit running suffix.
''' GLGetNextDocNo and ChckGLVno both work out the next number from the stored maximum. The balance
''' functions sum signed transaction amounts, and GetAcctBal also adds each account's opening
''' amount. The module-level mQuery is shared by GetCtrlAccounts and GetGLBalance, while ChckGLVno
''' uses a local variable of the same name.
''' </summary>
Module GLModule
    Dim mQuery As String
    Dim mstrPass As String
    Dim mvochtype As String
    Dim mvochno As String

    Public Function GLGetNextDocNo(ByVal m_DocType As Object, ByVal m_DocTable As Object, ByVal m_DocPref As Object) As Double
        'Purpose    :   Create Document Prefix
        Dim m_Data As DataTable
        Dim m_SQLQue As String
        Dim m_VochNo As Double = 0.0

        m_SQLQue = "select max(substring(vochno,5,4)) as MaxVochSuff "
        m_SQLQue = m_SQLQue & "from " & m_DocTable & " "
        m_SQLQue = m_SQLQue & "where brancode=" & sBranCode & " and vochtype='" & Replace(m_DocType, "'", "''") & "' "
        m_SQLQue = m_SQLQue & "and left(vochno,4)='" & Replace(m_DocPref, "'", "''") & "' "
        m_Data = getdata(dsnCompType, dsnCompStr, m_SQLQue)
        ' An aggregate with no matching rows still returns one row holding NULL, so the first
        ' document gets 1. A stored maximum suffix of "0042" gives 43.
        If m_Data.Rows.Count >= 1 Then
            If IsDBNull(m_Data.Rows(0).Item("MaxVochSuff")) = True Then
                m_VochNo = 0
            Else
                m_VochNo = Val(m_Data.Rows(0).Item("MaxVochSuff"))
            End If
        Else
            m_VochNo = 0
        End If

        Return m_VochNo + 1
    End Function

    Public Function GetLevels() As DataTable
        ' Returns only control accounts (ctrldetl=1) whose cancel flag is NULL or not positive.
        Return getdata(dsnCompType, dsnCompStr, "select acctcode,acctdesc from glaccts where ctrldetl=1 and (iscancel is null or iscancel<=0) order by acctdesc")
    End Function

    Public Function GetAcctGroup() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select acctgroup from glacctgroup order by acctgroup")
    End Function

    Public Function GetAcctType() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select AcctType from glAcctType order by accttype")
    End Function

    Public Function GetCtrlAccounts(ByVal ctrlcode) As DataTable
        ' A blank or all-space code returns every control account. Otherwise accounts are filtered
        ' on the first two characters of acctcode.
        If Len(Trim(ctrlcode)) <= 0 Then
            mQuery = "select acctdesc,acctcode from glaccts where ctrldetl=1 order by acctdesc"
        Else
            mQuery = "select acctdesc,acctcode from glaccts where ctrldetl=1 and left(acctcode,2)='" & Replace(ctrlcode, "'", "''") & "' order by acctdesc"
        End If
        Return getdata(dsnCompType, dsnCompStr, mQuery)
    End Function

    Public Function GetAcctBal(ByVal m_acctcode As String, ByVal m_date As Date, ByVal m_excldoc As String, ByVal m_projid As Decimal) As Decimal
        'Purpose    :   Get Account Balance
        Dim m_Qry As String = ""
        Dim m_Data As DataTable
        Dim m_AcctCodeDefined As Boolean

        ' The derived table unions opening amounts from glaccts with per-account transaction
        ' totals dated on or before m_date. Debits count as positive and credits as negative, and
        ' the outer sum adds both parts.
        m_Qry = "select sum(dt.closamnt) as closamnt "
        m_Qry = m_Qry & "from ("
        m_Qry = m_Qry & "select a.acctcode,a.acctdesc,a.openamnt as closamnt "
        m_Qry = m_Qry & "from glaccts a "
        m_Qry = m_Qry & "where (a.iscancel is null or a.iscancel<=0) "
        ' When the account code is empty, neither half is filtered, so the result is the combined
        ' balance of all matching accounts.
        m_AcctCodeDefined = Not Len(Trim(m_acctcode)) = 0
        If m_AcctCodeDefined = True Then
            m_Qry = m_Qry & "and a.acctcode='" & Replace(m_acctcode, "'", "''") & "' "
        End If
        m_Qry = m_Qry & "union all "
        m_Qry = m_Qry & "select a.acctcode,b.acctdesc,"
        m_Qry = m_Qry & "sum(a.amount*case a.drcrtype when 'D' then 1 else -1 end) "
        m_Qry = m_Qry & "from gltran a "
        m_Qry = m_Qry & "left join glaccts b on b.acctcode=a.acctcode "
        m_Qry = m_Qry & "left join glmast c on c.vochtype=a.vochtype and c.vochno=a.vochno "
        m_Qry = m_Qry & "where (a.iscancel is null or a.iscancel<=0) "
        m_Qry = m_Qry & "and a.vochdate<='" & Format(m_date, sDtQuery) & "' "
        ' A project id of 0 means all projects. Otherwise transactions with a NULL projcode are
        ' treated as project 0.
        If Not m_projid = 0 Then
            m_Qry = m_Qry & "and isnull(a.projcode,0)=" & m_projid & " "
        End If
        If m_AcctCodeDefined = True Then
            m_Qry = m_Qry & "and a.acctcode='" & Replace(m_acctcode, "'", "''") & "' "
        End If
        ' The same flag is reused for the exclusion list. m_excldoc holds vochtype+vochno keys
        ' separated by ','. For example, JV24010001','JV24010002 becomes not
        ' in('JV24010001','JV24010002'), with quotes doubled inside each key.
        m_AcctCodeDefined = Not Len(Trim(m_excldoc)) = 0
        If m_AcctCodeDefined = True Then
            m_Qry = m_Qry & "and a.vochtype+a.vochno not in('" & Join(Array.ConvertAll(Split(m_excldoc, "','"), Function(s As String) Replace(s, "'", "''")), "','") & "') "
        End If
        m_Qry = m_Qry & "group by a.acctcode,b.acctdesc "
        m_Qry = m_Qry & ") dt "

        m_Data = getdata(dsnCompType, dsnCompStr, m_Qry)

        ' A NULL sum means nothing matched, and 0 is returned.
        If m_Data.Rows.Count <= 0 Then
            'Account Data Not Found
            Return 0.0
        Else
            If IsDBNull(m_Data.Rows(0).Item("closamnt")) = True Then
                Return 0.0
            End If
        End If

        Return Val(m_Data.Rows(0).Item("closamnt"))
    End Function

    Public Function GetGLBalance(ByVal m_glcode) As Double
        Dim mData As DataTable
        Dim mGLBalance As Double = 0.0

        mQuery = "select sum(dt.closamnt) as closamnt "
        mQuery = mQuery & "from ("
        mQuery = mQuery & "select a.acctcode,b.acctdesc,"
        ' This sums the stored drcrsign over all dates and adds no opening amount.
        mQuery = mQuery & "sum(isnull(a.amount,0)*a.drcrsign) as closamnt "
        mQuery = mQuery & "from gltran a "
        mQuery = mQuery & "left join glaccts b on b.acctcode=a.acctcode "
        mQuery = mQuery & "where (a.iscancel is null or a.iscancel<=0) and a.acctcode='" & Replace(m_glcode, "'", "''") & "' "
        mQuery = mQuery & "group by a.acctcode,b.acctdesc "
        mQuery = mQuery & ") dt "
        mData = getdata(dsnCompType, dsnCompStr, mQuery)
        If mData.Rows.Count >= 1 Then
            If IsDBNull(mData.Rows(0).Item("closamnt")) = True Then
            Else
                mGLBalance = Val(mData.Rows(0).Item("closamnt"))
            End If
        End If

        Return mGLBalance
    End Function

    Public Function ChckGLVno(ByVal mvochdate, ByVal mvochtype) As String
        'Purpose    :   Check Max GL Voucher Number
        Dim mData As DataTable
        Dim mQuery As String
        mQuery = "select max(vochno) as MaxVochno "
        mQuery = mQuery & "from glmast "
        mQuery = mQuery & "where vochtype='" & Replace(mvochtype, "'", "''") & "' "
        ' The prefix is the voucher date as yyMM, so 15 March 2024 gives "2403".
        mQuery = mQuery & "and left(vochno,4)='" & Format(mvochdate, "yyMM") & "' "
        mData = getdata(dsnCompType, dsnCompStr, mQuery)
        If mData.Rows.Count >= 1 Then
            If IsDBNull(mData.Rows(0).Item("MaxVochno")) = True Then
                ' The first voucher of a month becomes prefix plus "0001", for example "24030001".
                Return Format(mvochdate, "yyMM") & "0001"
            Else
                ' The whole number is incremented and zero-padded to eight digits, so "24030041"
                ' becomes "24030042".
                Return Format(Val(mData.Rows(0).Item("maxvochno")) + 1, "00000000")
            End If
        Else
            Return "00000000"
        End If
    End Function


End Module
