''' <summary>
''' Mutable user name, password and address for reaching a remote endpoint.
''' </summary>
Public Interface ICredential
    Property Username() As String
    Property Password() As String
    Property Address() As String
End Interface
