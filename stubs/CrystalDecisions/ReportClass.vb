' Stand-in for Crystal Reports' ReportClass, which is not to be had here. It holds what the
' program hands a report, its data source and its parameter values, so that the stand-in viewer
' can show them; it lays out and prints nothing.
Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportClass
        Public ReadOnly Property DataSource As Object
        Public ReadOnly Property ParameterValues As New SortedDictionary(Of Integer, Object)

        Public Sub SetDataSource(ByVal dataSet As Object)
            _DataSource = dataSet
        End Sub

        Public Sub SetParameterValue(ByVal index As Integer, ByVal val As Object)
            ParameterValues(index) = val
        End Sub
    End Class
End Namespace
