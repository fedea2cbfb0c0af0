''' <summary>
''' Login to an FTP server; an address may carry a port as host:port. DefaultDirectory, when set, is
''' the folder that uploads go into.
''' </summary>
Public Class FTPCredential
    Implements ICredential

    Public Property Username As String Implements ICredential.Username
    Public Property Password As String Implements ICredential.Password
    Public Property Address As String Implements ICredential.Address
    Public Property DefaultDirectory As String
End Class
