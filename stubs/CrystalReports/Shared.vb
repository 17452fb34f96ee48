' Stands in for the Crystal Reports runtime's shared types (CrystalDecisions.Shared): the export format the program names.
Namespace CrystalDecisions.Shared

    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
    End Enum

End Namespace
