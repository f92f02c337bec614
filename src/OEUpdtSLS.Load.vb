' Sets up the sales voucher form on load and drives its keyboard navigation. The load handler
' reads the user's access flags, fixes the voucher type to SLS and fills the project list. When a
' linked document number is present, it loads that document through InitReco. InitReco and
' RefrRows query glmast filtered by branch and voucher type, doubling single quotes in text
' values. AddMode and CurRec act as two-state flags holding VariantType.Empty or VariantType.Null,
' and InitReco sets them before RefrForm and ActiForm run.
Imports System.Data.Odbc
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports MODGLBals
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Enter into Tab for the listed control types, so Enter moves focus to the next field.
    ''' The key is read from msg.WParam, so modifier keys are not considered. A SplitContainer falls
    ''' through with the function's default False, and other controls or keys go to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim keyPressed As Keys = CType(msg.WParam.ToInt32(), Keys)
        Select Case keyPressed
            Case Keys.Return
                Select Case Me.ActiveControl.GetType().Name.ToUpper()
                    Case "NumericUpDown".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "TextBox".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "RadioButton".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "DateTimePicker".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "ComboBox".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "Checkbox".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "TabControl".ToUpper()
                        SendKeys.Send("{tab}")
                        ProcessCmdKey = True
                    Case "Splitcontainer".ToUpper()
                    Case Else
                        ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Case Else
                ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    Private Sub OEUpdtSLS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = sMenudesc + " @ " + sCompName + " (" + sUserId + ") "
        ' The first four characters of sAccess grant add, edit, delete and print in that order
        ' when the character is 1; for example, 1101 allows everything except delete.
        AlowAdd = (Mid(sAccess, 1, 1) = "1")
        AlowEdt = (Mid(sAccess, 2, 1) = "1")
        AlowDel = (Mid(sAccess, 3, 1) = "1")
        AlowPrnt = (Mid(sAccess, 4, 1) = "1")
        ActiInit = VariantType.Empty
        CurRec = VariantType.Empty
        AddMode = VariantType.Empty
        sVochType = "SLS"
        sVochDesc = sMenudesc
        vochtype.Text = sVochType
        mCurrDate = CDate(Format(Date.Now, sDtFormatMMM))
        Me.KeyPreview = True
        detail_summary.Text = "SUMMARY"
        vochdate.Format = DateTimePickerFormat.Custom
        vochdate.CustomFormat = sDtFormatMMM
        ShowAdvance.Checked = True
        bindprojects()
        TabControl1.SelectedTab = TabPage1
        linkvochno.Text = sLinkDoc
        If Len(Trim(linkvochno.Text)) <> 0 Then
            ' A linked number starting with SOR sets AddMode to Null, so InitReco skips the
            ' lookup; any other link becomes the voucher number and is looked up.
            If Strings.Left(linkvochno.Text, 3) = "SOR" Then
                AddMode = VariantType.Null
                CurRec = VariantType.Empty
                InitReco()
            Else
                vochno.Text = linkvochno.Text
                AddMode = VariantType.Empty
                InitReco()
            End If
        End If
    End Sub
    Private Sub bindprojects()
        Dim dt As DataTable
        dt = ICModule.GetProjects()
        projdesc.DisplayMember = "projdesc"
        projdesc.ValueMember = "projcode"
        projdesc.DataSource = dt.DefaultView
        ' Clears the selection so the combo starts with no project chosen after binding.
        projdesc.SelectedIndex = -1
        projdesc.Text = ""
    End Sub
    Private Sub RefrRows()
        vochno.Text = ""
        mQuery = "Select max(vochno) as MaxCode From glmast where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "'"
        Dim dtRow As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
        ' vochno stays empty when the branch has no voucher of this type, because MAX then returns
        ' DBNull.
        If dtRow.Rows.Count >= 1 Then
            If Not IsDBNull(dtRow.Rows(0)("MaxCode")) Then
                vochno.Text = CStr(dtRow.Rows(0)("MaxCode"))
            End If
        End If
    End Sub
    Private Sub InitReco()
        ' The current voucher is looked up only when AddMode is Empty. CurRec becomes Null when a
        ' matching row exists and stays Empty otherwise.
        If AddMode = VariantType.Empty Then
            CurRec = VariantType.Empty
            AddMode = VariantType.Empty
            mQuery = "Select vochtype,vochno,vochdate From glmast where brancode=" & sBranCode & " and vochtype='" & Replace(vochtype.Text, "'", "''") & "' and vochno='" & Replace(vochno.Text, "'", "''") & "' "
            Dim dtRow As DataTable = getdata(dsnCompType, dsnCompStr, mQuery)
            If dtRow.Rows.Count >= 1 Then CurRec = VariantType.Null
        End If
        RefrForm()
        ActiForm()
    End Sub
End Class
