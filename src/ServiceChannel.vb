''' <summary>
''' Makes one call of a WCF service contract over BasicHttpBinding (SOAP 1.1); a fault or a refused
''' connection reaches the caller as it is thrown.
''' </summary>
Friend Module ServiceChannel

    Friend Function CallService(Of TContract, TResult)(ByVal address As String, ByVal operation As Func(Of TContract, TResult)) As TResult
        Dim factory As New ChannelFactory(Of TContract)(New BasicHttpBinding(), New EndpointAddress(address))
        Try
            Return operation(factory.CreateChannel())
        Finally
            factory.Abort()
        End Try
    End Function
End Module
