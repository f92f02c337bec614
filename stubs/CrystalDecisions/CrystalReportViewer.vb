' Stand-in for Crystal Reports' CrystalReportViewer, which is not to be had here. It shows the
' report's name, its parameter values and the rows of its data source in a grid, so that a
' preview can be read on screen.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms
    Public Class CrystalReportViewer
        Inherits UserControl

        Public ReadOnly Heading As New Label With {.Dock = DockStyle.Top, .AutoSize = True}
        Public ReadOnly Rows As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Private mReportSource As Object

        Public Sub New()
            Controls.Add(Rows)
            Controls.Add(Heading)
        End Sub

        Public Property ReportSource As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                Dim rpt As ReportClass = TryCast(value, ReportClass)
                If rpt Is Nothing Then Return
                Heading.Text = rpt.GetType().Name
                For Each p As KeyValuePair(Of Integer, Object) In rpt.ParameterValues
                    Heading.Text &= vbCrLf & "Parameter " & p.Key & ": " & CStr(p.Value)
                Next
                Rows.DataSource = rpt.DataSource
            End Set
        End Property
    End Class
End Namespace
