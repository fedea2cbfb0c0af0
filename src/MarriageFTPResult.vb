''' <summary>
''' Export result with no members beyond its base; both FTP factories return it.
''' </summary>
Public Class MarriageFTPResult
    Inherits AExportResult

End Class
