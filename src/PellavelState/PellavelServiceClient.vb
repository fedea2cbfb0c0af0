Namespace PellavelState
    ''' <summary>
    ''' The state marriage service: it takes Marriage records and answers one error message for each
    ''' record that it cannot accept.
    ''' </summary>
    <ServiceContract>
    Public Interface IMarriageLicenseService
        <OperationContract>
        Function SubmitMarriages(ByVal marriages As List(Of Marriage)) As List(Of String)
    End Interface

    ''' <summary>
    ''' Sends licenses to the state marriage service at the address in My.Settings.
    ''' </summary>
    Public Class PellavelServiceClient
        Implements IServiceClient

        Public Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult Implements IServiceClient.Send
            Dim records As List(Of Marriage) = New MarriageConversionFactory(Of List(Of Marriage))().Convert(itemToSend, type).Result()
            Dim result As New MarriageServiceResult()
            result.AddErrorMessages(CallService(My.Settings.PellavelStateMarriageServiceAddress,
                                                Function(service As IMarriageLicenseService) service.SubmitMarriages(records)))
            result.Successful = result.ErrorMessages.Count = 0
            Return result
        End Function
    End Class
End Namespace
