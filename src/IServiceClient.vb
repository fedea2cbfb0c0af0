''' <summary>
''' MarriageServiceFactory.Send forwards each item and conversion type to this client.
''' </summary>
Public Interface IServiceClient
    Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult
End Interface
