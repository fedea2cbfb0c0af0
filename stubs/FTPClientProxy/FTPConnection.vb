' Stand-in for the outside FTPClientProxy library that RensaVan's FTP factories call: only the
' members that they use, handing the work on to the FluentFTP package.
Namespace FTPClientProxy
    Public Enum FTPMode
        Active
        Passive
    End Enum

    Public Enum FTPFileTransferType
        Text
        Binary
    End Enum

    ''' <summary>
    ''' One FTP session: Open logs in, SetCurrentDirectory and SendStream work in it, Close ends it.
    ''' </summary>
    Public Class FTPConnection
        Private _client As FtpClient

        Public Sub Open(ByVal address As String, ByVal username As String, ByVal password As String)
            Open(address, username, password, FTPMode.Passive)
        End Sub

        ''' <summary>
        ''' The address is a host, or host:port; FTP's own port 21 is the default.
        ''' </summary>
        Public Sub Open(ByVal address As String, ByVal username As String, ByVal password As String, ByVal mode As FTPMode)
            Dim parts = address.Split(":"c)
            _client = New FtpClient(parts(0), username, password, If(parts.Length > 1, Integer.Parse(parts(1)), 21))
            _client.Config.DataConnectionType = If(mode = FTPMode.Active, FtpDataConnectionType.PORT, FtpDataConnectionType.PASV)
            _client.Connect()
        End Sub

        Public Sub SetCurrentDirectory(ByVal directory As String)
            _client.SetWorkingDirectory(directory)
        End Sub

        ''' <summary>
        ''' Uploads the stream from its position under the name, replacing a file of that name; Text
        ''' is an ASCII transfer, which the server may store with its own line ends.
        ''' </summary>
        Public Sub SendStream(ByVal stream As IO.Stream, ByVal name As String, ByVal type As FTPFileTransferType)
            _client.Config.UploadDataType = If(type = FTPFileTransferType.Text, FtpDataType.ASCII, FtpDataType.Binary)
            _client.UploadStream(stream, name, FtpRemoteExists.Overwrite)
        End Sub

        Public Sub Close()
            _client.Disconnect()
            _client.Dispose()
        End Sub
    End Class
End Namespace
