' Stand-in for CrystalDecisions.Shared (Crystal Reports): the export formats the program asks for.
Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

End Namespace
