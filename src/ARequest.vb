''' <summary>
''' The base of every e-recording request: the credentials sent with each call.
''' </summary>
Public MustInherit Class ARequest

    Public ReadOnly Property Username As String
    Public ReadOnly Property Password As String

    Public Sub New(username As String, password As String)
        Me.Username = username
        Me.Password = password
    End Sub
End Class
