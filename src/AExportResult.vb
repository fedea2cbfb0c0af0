''' <summary>
''' Outcome of a send: whether it succeeded, and the message of a failure.
''' </summary>
Public MustInherit Class AExportResult
    Inherits AResult

    Public Property Successful As Boolean
    Public Property Message As String
End Class
