' Shows, edits, saves and cancels one sales invoice held in glmast, with its item lines in ictran
' and its ledger line in gltran. RefrForm fills the fields, either from the saved document or from
' a linked sales order, then looks up the customer's name and advance balance. ActiForm and
' ButtRefr set which fields and toolbar buttons are usable from AddMode and CurRec. The New, Edit,
' Cancel and Save handlers change those two values and then call InitReco or ActiForm. The
' database writes share mQuery and mErrMessage, and each write runs only while mErrMessage is
' still empty.
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form's fields from the database for the current mode, and then always refreshes
    ''' the customer name, the advance, the grid and the totals.
    ''' </summary>
    Private Sub RefrForm()
        Dim dtTemp As DataTable
        Dim dtTemp1 As DataTable

        ' The fields are cleared while browsing (AddMode 0) or while adding a new document
        ' (AddMode 1 with CurRec 0). When an existing document is being edited, nothing is
        ' reloaded, so the values already typed stay.
        If AddMode = vbEmpty Or (AddMode = vbNull And CurRec = vbEmpty) Then
            isCancel.Visible = False
            txtMessage.Text = ""
            corrcode.Text = ""
            corrdesc.Text = ""
            prtyname.Text = ""
            tamount.Text = 0
            tdiscamnt.Text = 0
            tstaxamnt.Text = 0
            remarks.Text = ""
            refno.Text = ""
            projdesc.Text = ""
            sordno.Text = ""
            invctype.Text = "COMMERCIAL"
            srbinvno.Text = ""
            staxinvno.Text = ""

            ' A CurRec of vbEmpty means no saved record is shown. Fields are filled only in
            ' add mode, from a linked sales order if there is one.
            If CurRec <= vbEmpty Then
                If AddMode = vbNull Then
                    vochno.Text = "**NEW**"
                    vochdate.Value = mCurrDate
                    invctype.Text = "COMMERCIAL"
                    ' A link value such as "SOR26120005" gives the sales order "26120005", taken
                    ' from up to 10 characters after the prefix. The customer, party, reference,
                    ' remarks and project are then copied from that order.
                    If Microsoft.VisualBasic.Left(linkvochno.Text, 3) = "SOR" Then
                        sordno.Text = Mid(linkvochno.Text, 4, 10)
                        mQuery = "Select * from glmast where brancode=" & sBranCode & " and vochtype='SOR' and vochno='" & Replace(sordno.Text, "'", "''") & "' "
                        dtTemp = getdata(dsnCompType, dsnCompStr, mQuery)
                        If dtTemp.Rows.Count >= 1 Then
                            ' A null or zero iscancel hides the cancelled marker, and any value
                            ' above zero shows it.
                            isCancel.Visible = If(IsDBNull(dtTemp.Rows(0)("iscancel")), False, IIf(dtTemp.Rows(0)("iscancel") <= 0, False, True))
                            vochno.Text = "**NEW**"
                            vochdate.Value = Format(Now, sDtFormatMMM)
                            corrcode.Text = IIf(IsDBNull(dtTemp.Rows(0)("corrcode")), "", dtTemp.Rows(0)("corrcode"))
                            prtyname.Text = IIf(IsDBNull(dtTemp.Rows(0)("prtyname")), "", dtTemp.Rows(0)("prtyname"))
                            refno.Text = IIf(IsDBNull(dtTemp.Rows(0)("refno")), "", dtTemp.Rows(0)("refno"))
                            remarks.Text = IIf(IsDBNull(dtTemp.Rows(0)("remarks")), "", dtTemp.Rows(0)("remarks"))
                            invctype.Text = "COMMERCIAL"
                            staxinvno.Text = ""
                            srbinvno.Text = ""

                            ' A null or zero project code leaves the project text empty, so no
                            ' lookup is made.
                            Dim mProjCode As Double = 0
                            If IsDBNull(dtTemp.Rows(0)("projcode")) Then
                            Else
                                If Val(dtTemp.Rows(0)("projcode")) <> 0 Then mProjCode = Val(dtTemp.Rows(0)("projcode"))
                            End If
                            If mProjCode = 0 Then
                            Else
                                projdesc.Text = getitem(dsnCompType, dsnCompStr, "select projdesc from glprojects where projcode=" & mProjCode & "")
                            End If
                        End If
                    End If
                End If
            Else
                ' The saved document is found by branch, type and number, so vochno.Text must
                ' already hold the document's number when this runs.
                mQuery = "Select * from glmast where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                dtTemp1 = getdata(dsnCompType, dsnCompStr, mQuery)
                If dtTemp1.Rows.Count >= 1 Then
                    isCancel.Visible = If(IsDBNull(dtTemp1.Rows(0)("iscancel")), False, IIf(dtTemp1.Rows(0)("iscancel") <= 0, False, True))
                    vochno.Text = IIf(IsDBNull(dtTemp1.Rows(0)("vochno")), "", dtTemp1.Rows(0)("vochno"))
                    vochdate.Value = Format(dtTemp1.Rows(0)("vochdate"), sDtFormatMMM)
                    corrcode.Text = IIf(IsDBNull(dtTemp1.Rows(0)("corrcode")), "", dtTemp1.Rows(0)("corrcode"))
                    prtyname.Text = IIf(IsDBNull(dtTemp1.Rows(0)("prtyname")), "", dtTemp1.Rows(0)("prtyname"))
                    refno.Text = IIf(IsDBNull(dtTemp1.Rows(0)("refno")), "", dtTemp1.Rows(0)("refno"))
                    remarks.Text = IIf(IsDBNull(dtTemp1.Rows(0)("remarks")), "", dtTemp1.Rows(0)("remarks"))
                    ' A null sales order or invoice type keeps the cleared defaults of "" and
                    ' "COMMERCIAL".
                    If IsDBNull(dtTemp1.Rows(0)("sordno")) Then
                    Else
                        sordno.Text = dtTemp1.Rows(0)("sordno")
                    End If

                    If IsDBNull(dtTemp1.Rows(0)("invctype")) Then
                    Else
                        invctype.Text = dtTemp1.Rows(0)("invctype")
                    End If

                    Dim mProjCode As Double = 0
                    If IsDBNull(dtTemp1.Rows(0)("projcode")) Then
                    Else
                        If Val(dtTemp1.Rows(0)("projcode")) <> 0 Then mProjCode = Val(dtTemp1.Rows(0)("projcode"))
                    End If
                    If mProjCode = 0 Then
                    Else
                        projdesc.Text = getitem(dsnCompType, dsnCompStr, "select projdesc from glprojects where projcode=" & mProjCode & "")
                    End If

                    If IsDBNull(dtTemp1.Rows(0)("staxinvno")) Then
                        staxinvno.Text = ""
                    Else
                        staxinvno.Text = Trim(dtTemp1.Rows(0)("staxinvno"))
                    End If

                    If IsDBNull(dtTemp1.Rows(0)("srbinvno")) Then
                        srbinvno.Text = ""
                    Else
                        srbinvno.Text = Trim(dtTemp1.Rows(0)("srbinvno"))
                    End If

                End If
            End If
        End If
        Dim dtTemp2 As DataTable
        ' This runs in every mode, so the customer description always follows whatever is in
        ' corrcode.Text at this point.
        corrdesc.Text = ""
        mQuery = "Select acctdesc from glaccts where brancode=" & sBranCode & " and acctcode='" & Replace(corrcode.Text, "'", "''") & "' "
        dtTemp2 = getdata(dsnCompType, dsnCompStr, mQuery)
        If dtTemp2.Rows.Count >= 1 Then
            corrdesc.Text = IIf(IsDBNull(dtTemp2.Rows(0)("acctdesc")), "", dtTemp2.Rows(0)("acctdesc"))
        End If
        Dim curbal As Double
        ' A negative balance is shown as the customer's advance: for example, -1500 shows as 1500.
        ' A zero or positive balance shows as 0. The current document's type and number are passed
        ' together, such as vochtype.Text & vochno.Text.
        curbal = GetAcctBal(corrcode.Text, vochdate.Value, vochtype.Text & vochno.Text, Val(projdesc.SelectedValue))

        If curbal < 0 Then
            custadv.Text = Math.Abs(curbal)
        Else
            custadv.Text = 0
        End If

        ' A blank party name takes the account description.
        If Len(Trim(prtyname.Text)) <= 0 Then prtyname.Text = Trim(corrdesc.Text)

        ' The grid is filled before RefrTotal runs.
        PopulateDataGridView()
        RefrTotal()
    End Sub
    ''' <summary>
    ''' Sets the field states for the mode. Browsing (AddMode below 1) makes the fields read-only.
    ''' Adding or editing (AddMode 1 or more) makes them editable.
    ''' </summary>
    Private Sub ActiForm()
        TabControl1.SelectedTab = TabPage1
        vochdate.Enabled = True
        corrcode.ReadOnly = AddMode < vbNull
        h_corrcode.Enabled = AddMode >= vbNull
        prtyname.ReadOnly = AddMode < vbNull
        DataGridView1.ReadOnly = AddMode < vbNull

        BAdd.Enabled = AddMode >= vbNull
        BDel.Enabled = AddMode >= vbNull
        remarks.ReadOnly = AddMode < vbNull
        refno.ReadOnly = AddMode < vbNull
        projdesc.Enabled = AddMode >= vbNull
        invctype.Enabled = AddMode >= vbNull
        ' The sales-tax and SRB invoice numbers are never typed here.
        srbinvno.ReadOnly = True
        staxinvno.ReadOnly = True
        ' This overrides the line above: the invoice type can change only while adding a new
        ' document (CurRec 0), not while editing a saved one.
        invctype.Enabled = AddMode >= vbNull And CurRec <= vbEmpty

        ButtRefr()
        ' Panel1 stays enabled in both modes; only its colour marks browsing.
        If AddMode = vbEmpty Then
            Panel1.Enabled = True
            Panel1.BackColor = Drawing.Color.LightGray
        Else
            Panel1.Enabled = True
            Panel1.BackColor = Drawing.Color.Transparent
            If vochdate.Enabled Then vochdate.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Disables every button except Exit, then enables the ones the mode allows. While adding or
    ''' editing, only Save, cmdRev and Exit stay enabled.
    ''' </summary>
    Private Sub ButtRefr()
        cmdNew.Enabled = False
        cmdEdt.Enabled = False
        cmdDel.Enabled = False
        cmdSav.Enabled = False
        cmdRev.Enabled = False
        cmdExt.Enabled = True
        cmdFind.Enabled = False
        cmdPrev.Enabled = False
        cmdNext.Enabled = False
        cmdPrvw1.Enabled = False
        cmdPrvw2.Enabled = False
        cmdPrvw3.Enabled = False
        PrvwSRB.Enabled = False
        PrvwStax.Enabled = False

        If AddMode = vbEmpty Then
            cmdNew.Enabled = AlowAdd
            ' Edit, Cancel and the three previews need a saved document (CurRec above 0) that is
            ' not cancelled, along with the matching permission flag.
            cmdEdt.Enabled = AlowEdt And CurRec > vbEmpty And isCancel.Visible = False
            cmdDel.Enabled = AlowDel And CurRec > vbEmpty And isCancel.Visible = False
            cmdFind.Enabled = True

            cmdPrvw1.Enabled = AlowPrnt And CurRec > vbEmpty And isCancel.Visible = False
            cmdPrvw2.Enabled = cmdPrvw1.Enabled
            cmdPrvw3.Enabled = cmdPrvw1.Enabled
            ' The SRB and sales-tax previews are offered only when the invoice type is "SRB" or
            ' "SALESTAX".
            PrvwSRB.Enabled = AlowPrnt And CurRec >= vbEmpty And isCancel.Visible = False And invctype.Text = "SRB"
            PrvwStax.Enabled = AlowPrnt And CurRec >= vbEmpty And isCancel.Visible = False And invctype.Text = "SALESTAX"


            cmdSav.Enabled = False
            cmdRev.Enabled = False

            cmdExt.Enabled = True
            cmdPrev.Enabled = True
            cmdNext.Enabled = True
        Else
            cmdSav.Enabled = True
            cmdRev.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Works only from browse mode. CurRec 0 marks the document as new, so Save will insert it and
    ''' give it a new number.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        TabControl1.SelectedTab = TabPage1
        If AddMode = vbEmpty Then
            AddMode = vbNull
            CurRec = vbEmpty
            InitReco()
        End If
    End Sub
    Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
        TabControl1.SelectedTab = TabPage1
        ' AddMode becomes 1 while CurRec keeps its value, so RefrForm keeps what is shown and Save
        ' updates the document instead of inserting one.
        If AddMode = vbEmpty Then AddMode = vbNull
        ActiForm()
    End Sub
    ''' <summary>
    ''' Cancels the document rather than deleting it. The item lines, the ledger line and the header
    ''' are flagged with iscancel=1, and the header also records the user and the time. The linked
    ''' sales order's sinvno is then cleared.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        TabControl1.SelectedTab = TabPage1
        Dim Yesno

        If AddMode = vbEmpty Then
            Yesno = MsgBox("Are You Sure, Cancel this document ?", MsgBoxStyle.YesNo, "Question")
            If Yesno = vbYes Then
                misErrors = vbEmpty
                mErrMessage = ""

                ' The updates run in order, and each one runs only if the one before it returned
                ' no error text. After a failure, the later updates are skipped.
                mQuery = "Update ictran set "
                mQuery = mQuery & "iscancel=1 "
                mQuery = mQuery & "Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)

                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update gltran set "
                    mQuery = mQuery & "iscancel=1 "
                    mQuery = mQuery & "Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If

                If Len(Trim(mErrMessage)) <= 0 Then
                    mQuery = "Update glmast set "
                    mQuery = mQuery & "iscancel=1,"
                    mQuery = mQuery & "cancuser='" & Replace(sUserId, "'", "''") & "',"
                    mQuery = mQuery & "cancdate='" & Format(Now, sDtFmtSaveTm) & "' "
                    mQuery = mQuery & "Where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If

                If Len(Trim(mErrMessage)) <= 0 Then
                    ' This clears the invoice number that Save wrote onto the sales order.
                    mQuery = "Update glmast set sinvno='' where brancode=" & sBranCode & " and vochtype='SOR' and vochno='" & Replace(sordno.Text, "'", "''") & "' "
                    mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
                End If

                If Len(Trim(mErrMessage)) > 0 Then
                    misErrors = misErrors + 1
                    txtMessage.Text = mErrMessage
                    MsgBox("Cancellation Failed ...... " & Trim(mErrMessage))
                    Exit Sub
                End If
                MsgBox("Document Cancelled Seccessfully!")
                vochno.Text = ""
                ' After a successful cancellation, the form returns to browsing with no record
                ' shown.
                AddMode = vbEmpty
                CurRec = vbEmpty
                InitReco()
            End If
        End If
    End Sub

    Private Sub cmdSav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSav.Click
        TabControl1.SelectedTab = TabPage1
        ' This is an Object so that it can hold DBNull.Value when no project is picked.
        Dim mProjCode As Object
        ' A toolbar click does not end the grid's edit; the cell being edited is taken first.
        DataGridView1.EndEdit()

        ' Only a new or edited document is saved, and only with a customer.
        If AddMode < vbNull Then Exit Sub
        If Len(Trim(corrcode.Text)) <= 0 Then
            MsgBox("Invalid Customer Id, please enter a valid one!")
            corrcode.Focus()
            Exit Sub
        End If
        misErrors = vbEmpty
        mErrMessage = ""
        ' A new document takes the next number of its month, e.g. 26120001 then 26120002. An
        ' edited one keeps its number; its header is updated and its lines and ledger line are
        ' written again. Both statements take the same values in the same order.
        If CurRec <= vbEmpty Then
            vochno.Text = Format(vochdate.Value, "yyMM") & Format(GLGetNextDocNo(vochtype.Text, "glmast", Format(vochdate.Value, "yyMM")), "0000")
            mQuery = "Insert into glmast (invctype,staxinvno,staxinvnumber,srbinvno,srbinvnumber,vochdate,corrcode,prtyname,refno,remarks,sordno,projcode,brancode,vochtype,vochno) "
            mQuery = mQuery & "values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14)"
        Else
            mQuery = "Update glmast set invctype=@p0,staxinvno=@p1,staxinvnumber=@p2,srbinvno=@p3,srbinvnumber=@p4,vochdate=@p5,"
            mQuery = mQuery & "corrcode=@p6,prtyname=@p7,refno=@p8,remarks=@p9,sordno=@p10,projcode=@p11 "
            mQuery = mQuery & "where brancode=@p12 and vochtype=@p13 and vochno=@p14"
        End If
        ' A project is saved only if one is selected in the list; otherwise the column gets
        ' DBNull.
        mProjCode = IIf(projdesc.SelectedIndex >= 0, projdesc.SelectedValue, DBNull.Value)
        ' The values fill @p0 to @p14 in order. The invoice-number texts are also stored as
        ' numbers: for example, Val(" 123") gives 123, and text with no digits gives 0.
        mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, invctype.Text, staxinvno.Text, Val(staxinvno.Text), srbinvno.Text, Val(srbinvno.Text), Format(vochdate.Value, sDtQuery),
                               corrcode.Text, prtyname.Text, refno.Text, remarks.Text, sordno.Text, mProjCode, sBranCode, vochtype.Text, vochno.Text)

        If Len(Trim(mErrMessage)) <= 0 Then
            ' The document's existing lines and its ledger line are removed so that they can be
            ' written again from the grid. For a new number, there is nothing to remove.
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, "Delete from ictran where brancode=@p0 and vochtype=@p1 and vochno=@p2", sBranCode, vochtype.Text, vochno.Text)
        End If
        If Len(Trim(mErrMessage)) <= 0 Then
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, "Delete from gltran where brancode=@p0 and vochtype=@p1 and vochno=@p2", sBranCode, vochtype.Text, vochno.Text)
        End If
        ' One line a grid row, numbered from 1, from the cells in SetupGridView's order.
        For i = 0 To DataGridView1.Rows.Count - 1
            If Len(Trim(mErrMessage)) > 0 Then Exit For
            With DataGridView1.Rows(i)
                mQuery = "Insert into ictran (brancode,vochtype,vochno,tranno,locacode,itemcode,remarks,qty,rate,amount,discpct,discamnt,staxpct,staxamnt,netamnt) "
                mQuery = mQuery & "values (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14)"
                ' Location is saved as Val of cell 1; item code and remarks come from cells 3 and
                ' 5. CStr(...) & "" turns an empty cell into "". Qty, rate, amount, discount, tax
                ' and net come from cells 7 to 14 through Val.
                mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, sBranCode, vochtype.Text, vochno.Text, i + 1, Val(.Cells(1).Value), CStr(.Cells(3).Value) & "", CStr(.Cells(5).Value) & "",
                                       Val(.Cells(7).Value), Val(.Cells(8).Value), Val(.Cells(9).Value), Val(.Cells(10).Value), Val(.Cells(11).Value), Val(.Cells(12).Value), Val(.Cells(13).Value), Val(.Cells(14).Value))
            End With
        Next
        ' The customer is debited with the net amount.
        If Len(Trim(mErrMessage)) <= 0 Then
            ' Only the debit line is written here, with drcrsign 1 and the amount from the net
            ' total box.
            mQuery = "Insert into gltran (brancode,vochtype,vochno,vochdate,acctcode,drcrtype,drcrsign,amount,projcode) values (@p0,@p1,@p2,@p3,@p4,'D',1,@p5,@p6)"
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery, sBranCode, vochtype.Text, vochno.Text, Format(vochdate.Value, sDtQuery), corrcode.Text, Val(tnetamnt.Text), mProjCode)
        End If
        ' The sales order is marked with the invoice's number; Cancel clears it.
        If Len(Trim(mErrMessage)) <= 0 And Len(Trim(sordno.Text)) > 0 Then
            mErrMessage = exec_sql(dsnCompType, dsnCompStr, "Update glmast set sinvno=@p0 where brancode=@p1 and vochtype='SOR' and vochno=@p2", vochno.Text, sBranCode, sordno.Text)
        End If

        ' On failure the form stays in its mode, with what was typed.
        If Len(Trim(mErrMessage)) > 0 Then
            misErrors = misErrors + 1
            txtMessage.Text = mErrMessage
            MsgBox("Saving Failed ...... " & Trim(mErrMessage))
            Exit Sub
        End If
        MsgBox("Document Saved Successfully!")
        ' After a successful save, the form returns to browsing. CurRec is not changed here.
        AddMode = vbEmpty
        InitReco()
    End Sub

End Class
