Imports CrystalDecisions.CrystalReports.Engine

' The five report definitions that RefrPrnt fills. Their layouts are Crystal Reports files, which
' the stand-in in stubs/CrystalDecisions does not lay out: the viewer shows their data as rows.

''' <summary>Sales invoice, first layout (Print - ZenmeVia).</summary>
Public Class OEPrntSLSAA
    Inherits ReportClass
End Class

''' <summary>Sales invoice, survey layout (Print - Suv.).</summary>
Public Class OEPrntSLSSurv
    Inherits ReportClass
End Class

''' <summary>Sales invoice on letterhead (Print - LetrHead).</summary>
Public Class OEPrntSLSLH
    Inherits ReportClass
End Class

''' <summary>Sales tax invoice (Print - SalesTax).</summary>
Public Class OEPrntSTX
    Inherits ReportClass
End Class

''' <summary>SRB invoice (Print - SRB).</summary>
Public Class OEPrntSRB
    Inherits ReportClass
End Class
