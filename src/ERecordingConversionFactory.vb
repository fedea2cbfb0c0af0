''' <summary>
''' The e-recording service: every call carries the credentials, and a refused login is a fault.
''' </summary>
<ServiceContract>
Public Interface IERecordingService
    ''' <summary>
    ''' Every operation takes the username and password first, matching the credentials each
    ''' ARequest carries.
    ''' </summary>
    <OperationContract>
    Function GetDocumentTypes(ByVal username As String, ByVal password As String) As String
    <OperationContract>
    Function GetStatus(ByVal username As String, ByVal password As String, ByVal packageId As String) As String
    <OperationContract>
    Function SubmitPackage(ByVal username As String, ByVal password As String, ByVal package As String) As String
    <OperationContract>
    Function GetRecordedPackage(ByVal username As String, ByVal password As String, ByVal packageId As String) As String
    <OperationContract>
    Function GetRejectedPackage(ByVal username As String, ByVal password As String, ByVal packageId As String) As String
End Interface

''' <summary>
''' Sends an e-recording request to the service at the address in My.Settings and returns the
''' matching response holding the service's answer.
''' </summary>
Public Class ERecordingConversionFactory
    Implements Converter.IConvertible(Of AResult)

    ''' <summary>
    ''' Picks the service operation from the request's runtime type and wraps the returned text in
    ''' the matching response; anything that is not an ARequest becomes Nothing, matches no branch,
    ''' and reaches the throw at the end.
    ''' </summary>
    Public Function Convert(Of TypeToConvert)(ByVal itemToConvert As TypeToConvert) As AResult Implements Converter.IConvertible(Of AResult).Convert
        Dim request = TryCast(itemToConvert, ARequest)
        If TypeOf request Is DocTypesRequest Then
            Return New DocTypeResponse(callService(Function(service) service.GetDocumentTypes(request.Username, request.Password)))
        ElseIf TypeOf request Is StatusRequest Then
            ' Copying the id into a local lets the lambda capture a plain string.
            Dim id = DirectCast(request, StatusRequest).PackageId
            Return New StatusResponse(callService(Function(service) service.GetStatus(request.Username, request.Password, id)))
        ElseIf TypeOf request Is SubmitPackageRequest Then
            Dim package = DirectCast(request, SubmitPackageRequest).Package
            ' The response's Package holds the service's answer, which the calling program then
            ' uses as the package id for later requests.
            Return New SubmitPackageResponse(callService(Function(service) service.SubmitPackage(request.Username, request.Password, package)))
        ElseIf TypeOf request Is RecordedPackageRequest Then
            ' A recorded package request names its package by the id in Package.
            Dim id = DirectCast(request, RecordedPackageRequest).Package
            Return New RecordedPackageResponse(callService(Function(service) service.GetRecordedPackage(request.Username, request.Password, id)))
        ElseIf TypeOf request Is RejectedPackageRequest Then
            Dim id = DirectCast(request, RejectedPackageRequest).PackageId
            Return New RejectedPackageResponse(callService(Function(service) service.GetRejectedPackage(request.Username, request.Password, id)))
        End If
        ' The message names the generic type, not the runtime one: an unknown request passed as
        ' ARequest reports "ARequest Not Implemented".
        Throw New NotImplementedException(GetType(TypeToConvert).Name & " Not Implemented")
    End Function

    Private Function callService(ByVal operation As Func(Of IERecordingService, String)) As String
        ' The address is read from My.Settings on every call, and ServiceChannel builds and aborts
        ' a fresh channel factory each time, so no connection outlives one request.
        Return ServiceChannel.CallService(My.Settings.ERecordingServiceAddress, operation)
    End Function
End Class
