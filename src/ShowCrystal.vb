Imports CrystalDecisions.Windows.Forms

''' <summary>
''' The print preview: a dialog that shows the report handed to its viewer.
''' </summary>
Public Class ShowCrystal
    Inherits System.Windows.Forms.Form

    Friend WithEvents CrystalReportViewer1 As New CrystalReportViewer With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Print Preview"
        Size = New Size(900, 600)
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(CrystalReportViewer1)
    End Sub
End Class
