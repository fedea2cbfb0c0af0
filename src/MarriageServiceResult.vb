''' <summary>
''' Export result that collects error messages. ErrorMessages returns the live list, so changes a
''' caller makes alter the result itself.
''' </summary>
Public Class MarriageServiceResult
    Inherits AExportResult

    Private _messages As New List(Of String)()

    Public ReadOnly Property ErrorMessages() As List(Of String)
        Get
            Return _messages
        End Get
    End Property

    Public Sub AddErrorMessage(ByVal message As String)
        _messages.Add(message)
    End Sub

    Public Sub AddErrorMessages(ByVal messages As List(Of String))
        _messages.AddRange(messages)
    End Sub
End Class
