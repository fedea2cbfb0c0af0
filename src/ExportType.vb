''' <summary>
''' Values are explicit, so FTP is 3 even though it is declared second.
''' </summary>
Public Enum ExportType
    None = 0
    FTP = 3
    Service = 1
    Other = 2
End Enum
