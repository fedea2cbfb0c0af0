<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The state marriage service and the e-recording calls against stubs/ServiceStandIn, and failures
''' logged to Trace.
''' </summary>
Public Class ServiceTests
    ''' <summary>
    ''' E-recording calls succeed only when these equal the username and password that
    ''' ServiceStandIn was started with.
    ''' </summary>
    Private Const User As String = "clerk", Password As String = "erecord-pass"

    Private Function sendLicenses(ByVal licenses As List(Of MarriageLicense)) As MarriageServiceResult
        ' The marriage call is answered from any caller, with one message per record that lacks
        ' its file number or a bride's or groom's name.
        Return New MarriageServiceFactory("", ServiceEndpoint.PellavelStateMarriageLicense).Send(licenses, ConversionType.DefinedType)
    End Function

    <Fact>
    Public Sub TwoWholeLicensesAreAccepted()
        Dim result = sendLicenses(Licenses.Both())
        Assert.True(result.Successful)
        Assert.Empty(result.ErrorMessages)
    End Sub

    <Fact>
    Public Sub ALicenseWithoutNumberGetsTheServicesMessage()
        Dim license = Licenses.Civil()
        license.Number = Nothing
        Dim result = sendLicenses(New List(Of MarriageLicense) From {Licenses.Religious(), license})
        Assert.False(result.Successful)
        ' ServiceStandIn numbers records from 1 by position, so the civil license, second in the
        ' list and without a Number, gets exactly this message.
        Assert.Equal({"Record 2 lacks the local file number."}, result.ErrorMessages)
    End Sub

    <Fact>
    Public Sub NothingListeningIsLoggedAndReported()
        Dim log As New StringWriter()
        Dim listener As New TextWriterTraceListener(log)
        Trace.Listeners.Add(listener)
        ' MySettings.Default is shared by the whole process, so the address is restored in
        ' Finally; the assembly-wide disabled parallelization keeps other tests from sending while
        ' it points at port 9, where nothing is expected to listen.
        Dim address = Global.RensaVan.My.MySettings.Default.PellavelStateMarriageServiceAddress
        Global.RensaVan.My.MySettings.Default("PellavelStateMarriageServiceAddress") = "http://127.0.0.1:9/marriage"
        Try
            Dim result = sendLicenses(Licenses.Both())
            Assert.False(result.Successful)
            Assert.Single(result.ErrorMessages)
            ' Flush writes the listener's buffered output into log before it is read.
            listener.Flush()
            Assert.Contains("ErrorEvent on " & Environment.MachineName & ": " & result.ErrorMessages(0), log.ToString())
        Finally
            Global.RensaVan.My.MySettings.Default("PellavelStateMarriageServiceAddress") = address
            Trace.Listeners.Remove(listener)
        End Try
    End Sub

    <Fact>
    Public Sub ERecordingCallsReturnTheServicesAnswers()
        Dim factory As New ERecordingFactory()
        ' ServiceStandIn gives each submitted package a new id and keeps its text, so the status
        ' mentions the id and the recorded and rejected calls return the submitted text.
        Dim first = CType(factory.Receive(New SubmitPackageRequest("<deed>1</deed>", User, Password)), SubmitPackageResponse).Package
        Dim second = CType(factory.Receive(New SubmitPackageRequest("<deed>2</deed>", User, Password)), SubmitPackageResponse).Package
        Assert.NotEqual(first, second)
        Assert.Contains(first, CType(factory.Receive(New StatusRequest(first, User, Password)), StatusResponse).Package)
        Assert.Contains(second, CType(factory.Receive(New StatusRequest(second, User, Password)), StatusResponse).Package)
        Assert.Equal("<deed>1</deed>", CType(factory.Receive(New RecordedPackageRequest(first, User, Password)), RecordedPackageResponse).Package)
        Assert.Equal("<deed>2</deed>", CType(factory.Receive(New RejectedPackageRequest(second, User, Password)), RejectedPackageResponse).Package)
        ' This must match the DOCUMENT-TYPES argument that ServiceStandIn was started with.
        Assert.Equal("Deed,Mortgage,Release", CType(factory.Receive(New DocTypesRequest(User, Password)), DocTypeResponse).Package)
    End Sub

    <Fact>
    Public Sub ERecordingRefusalsAndUnknownRequests()
        Dim factory As New ERecordingFactory()
        ' ServiceStandIn answers a wrong password with a SOAP fault, which WCF raises as
        ' FaultException carrying the fault string.
        Dim refused = Assert.Throws(Of ServiceModel.FaultException)(Function() factory.Receive(New DocTypesRequest(User, "wrong")))
        Assert.Contains("refused the login", refused.Message)
        ' A request of no known type makes Receive throw NotImplementedException.
        Assert.Throws(Of NotImplementedException)(Function() factory.Receive("a request of no known type"))
    End Sub
End Class
