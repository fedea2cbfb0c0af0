''' <summary>
''' Carries only credentials, handing username and password unchanged to the ARequest constructor.
''' </summary>
Public Class DocTypesRequest
    Inherits ARequest

    Public Sub New(username As String, password As String)
        MyBase.New(username, password)
    End Sub
End Class
