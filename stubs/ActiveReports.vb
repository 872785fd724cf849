' Stand-in for the report engine (GrapeCity.ActiveReports).
Namespace GrapeCity.ActiveReports
    Namespace Document
    End Namespace
    Namespace Export
    End Namespace
    Namespace SectionReportModel
    End Namespace
End Namespace
