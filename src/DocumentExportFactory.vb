''' <summary>
''' Send ignores its input and returns Nothing, and Receive throws NotImplementedException.
''' ErrorMessage is never assigned, so it always stays empty.
''' </summary>
Public Class DocumentExportFactory
    Inherits AExternalFactory

    Private _errorMessage As String = String.Empty

    Public Overrides ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Overrides Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult
        Throw New NotImplementedException("Receive Not Implemented")
    End Function

    Public Overrides Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult
        Return Nothing
    End Function
End Class
