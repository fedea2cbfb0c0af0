''' <summary>
''' Selects which state service client the factory builds; only PellavelStateMarriageLicense is
''' supported.
''' </summary>
Public Enum ServiceEndpoint
    PellavelStateMarriageLicense = 0
End Enum


''' <summary>
''' Sends items through the IServiceClient chosen at construction and returns that client's
''' MarriageServiceResult.
''' </summary>
Public Class MarriageServiceFactory
    Inherits AExternalFactory

    Private _type As ConversionType
    Private _errorMessage As String = String.Empty
    Private _serviceClient As IServiceClient
    ''' <summary>
    ''' Replaced by every successful client call. On failure the message is added to whatever result
    ''' is currently held, so errors pile up across calls on one factory.
    ''' </summary>
    Private _exportResult As MarriageServiceResult = New MarriageServiceResult()

    Public Overrides ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Sub New(ByVal connectionInfo As String, ByVal serviceEndpoint As ServiceEndpoint)
        MyBase.New(connectionInfo)
        ' An unsupported endpoint makes the constructor itself throw NotImplementedException.
        _serviceClient = getServiceClient(serviceEndpoint)
    End Sub

    Public Overrides Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult

        Try

            ' If the client returns another AExportResult type, CType throws InvalidCastException,
            ' which the Catch below records as a failure.
            _exportResult = CType(_serviceClient.Send(itemToSend, type), MarriageServiceResult)

        Catch ex As Exception
            Domain.EventManager.LogError(ex)
            _exportResult.AddErrorMessage(ex.Message)
            _exportResult.Successful = False
        End Try

        Return _exportResult
    End Function

    Private Function getServiceClient(ByVal endpoint As ServiceEndpoint) As IServiceClient
        Select Case endpoint
            Case ServiceEndpoint.PellavelStateMarriageLicense
                Return New PellavelState.PellavelServiceClient
            Case Else
                Throw New NotImplementedException()
        End Select
    End Function


    Public Overrides Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult
        Throw New NotImplementedException("Receive Not Implemented")
    End Function
End Class
