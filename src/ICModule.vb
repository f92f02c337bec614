''' <summary>
''' Returns all projects' codes and descriptions from glprojects, sorted by description.
''' </summary>
Module ICModule
    Public Function GetProjects() As DataTable
        Return getdata(dsnCompType, dsnCompStr, "select projcode,projdesc from glprojects order by projdesc")
    End Function
End Module
