' Declares the controls and private state of a Windows Forms form, kept as a designer-generated
' partial class. The constructor calls InitializeComponent, which creates and lays out the
' declared controls, so they must not be used before it returns. Dispose first releases the
' designer's component container and then always hands off to the base Form disposal.
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports System.Math
Imports System.DateTime
Imports System.Convert
Imports CrystalDecisions.CrystalReports.Engine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OEUpdtSLS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods bind to their events with Handles
    ''' clauses, and Friend access lets other code in the same assembly reach them.
    ''' </summary>
    Friend WithEvents remarks As System.Windows.Forms.TextBox
    Friend WithEvents linkvochno As System.Windows.Forms.TextBox
    Friend WithEvents ShowAdvance As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents prtyname As System.Windows.Forms.TextBox
    Friend WithEvents cmdPrvw1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrvw2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdPrvw3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents netbalance As System.Windows.Forms.TextBox
    Friend WithEvents custadv As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents projdesc As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents sordno As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents invctype As System.Windows.Forms.ComboBox
    Friend WithEvents PrvwStax As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents staxinvno As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents srbinvno As System.Windows.Forms.TextBox
    Friend WithEvents PrvwSRB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents detail_summary As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' These fields are typed as the VariantType enumeration, so until assigned each holds its zero
    ''' member, Empty.
    ''' </summary>
    Private ActiInit, CurRec, AddMode As VariantType
    Private misErrors As VariantType
    Private mQuery As String
    Private MaxCode, CurrCode As VariantType
    Private mtranno As Integer
    Private dtFindHelpData As DataTable
    Private mFindQuery, mFindCond As String

    Private mErrMessage As String
    Private mCurrDate As Date
    ''' <summary>
    ''' What the cell being edited held before the edit.
    ''' </summary>
    Private mCellWas As Object

    ''' <summary>
    ''' These Boolean flags start False, as all VB Booleans do, until something sets them.
    ''' </summary>
    Private AlowAdd As Boolean
    Private AlowEdt As Boolean
    Private AlowDel As Boolean
    Private AlowPrnt As Boolean

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, where disposing is True,
            ' and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
