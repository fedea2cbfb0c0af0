''' <summary>
''' Hands each item and conversion type to a DocPkgConversionFactory and then always returns
''' Nothing, so callers get no export result to inspect. ErrorMessage is never assigned and stays
''' empty. Receive is not supported and throws NotImplementedException.
''' </summary>
Public Class DocPkgFactory
    Inherits AExternalFactory

    Private _type As ConversionType
    Private _conversionFactory As AConversionFactory(Of String)
    Private _errorMessage As String = String.Empty

    Public Sub New()
        _conversionFactory = New DocPkgConversionFactory()
    End Sub

    Public Overrides ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Overrides Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult
        _conversionFactory.Convert(itemToSend, type)
        Return Nothing
    End Function

    Public Overrides Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult
        Throw New NotImplementedException("Receive Not Implemented")
    End Function
End Class
