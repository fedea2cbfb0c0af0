' Uploads an in-memory zip over FTP, using the credentials supplied at construction and naming the
' file from the current local time. Both Send overloads run the same steps: copy the caller's
' MemoryStream, open the connection, change directory if one is set, send in binary and close. The
' overloads differ only in that one passes an FTPMode to Open. Every call updates and returns one
' shared result object whose Successful and Message reflect the latest call.
Imports System.IO
Imports FTPClientProxy

Public Class ZipExportFTPFactory
    Inherits AExternalFactory

    Private _errorMessage As String = String.Empty
    Private _ftpCredentials As FTPCredential = Nothing
    ''' <summary>
    ''' Shared by every Send, so a result a caller kept from an earlier call changes on the next
    ''' one.
    ''' </summary>
    Private _exportResult As AExportResult = New MarriageFTPResult()

    Public Overrides ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Sub New(ByVal connectionString As String, ByVal credentials As FTPCredential)
        MyBase.New(connectionString)
        _ftpCredentials = credentials
    End Sub

    Public Overrides Function Send(Of TypeToSend)(itemToSend As TypeToSend, type As ConversionType, mode As FTPClientProxy.FTPMode) As AExportResult

        Try

            ' The item must be a MemoryStream. Any other type throws InvalidCastException, and
            ' Nothing fails at ToArray; both are caught below as a failed send.
            Dim stream = CType(CObj(itemToSend), MemoryStream)
            Dim ftp = New FTPClientProxy.FTPConnection()
            Dim credentials = _ftpCredentials
            ' ToArray copies the whole buffer whatever the caller's Position is, so the upload
            ' always starts at the caller's first byte and the caller's stream is not moved.
            Using filestream = New MemoryStream(stream.ToArray())

                filestream.Position = 0

                ' The mode argument goes straight to Open; it is the only difference from the
                ' other overload.
                ftp.Open(credentials.Address, credentials.Username, credentials.Password, mode)
                Try
                    If Not String.IsNullOrEmpty(credentials.DefaultDirectory) Then
                        ftp.SetCurrentDirectory(credentials.DefaultDirectory)
                    End If

                    ' The name uses local time as MM-dd-yyyy HHmmss, on a 24-hour clock.
                    ftp.SendStream(filestream, "BrateNo Export " & Format(Now(), "MM-dd-yyyy HHmmss") & ".zip", FTPClientProxy.FTPFileTransferType.Binary)
                Finally
                    ' Runs whether the send succeeds or throws, so the connection is closed before
                    ' the outer Catch records the failure.
                    ftp.Close()
                End Try

            End Using
            _exportResult.Successful = True
            ' Cleared on success so that text from an earlier failure does not linger.
            _exportResult.Message = Nothing
        Catch ex As Exception
            Domain.EventManager.LogError(ex)
            ' Unlike Message, ErrorMessage is not reset by a later success.
            _errorMessage = ex.Message
            _exportResult.Successful = False
            _exportResult.Message = ex.Message
        End Try

        Return _exportResult
    End Function

    Public Overrides Function Send(Of TypeToSend)(itemToSend As TypeToSend, type As ConversionType) As AExportResult

        Try

            ' Same cast rule as the FTPMode overload: only a MemoryStream is accepted.
            Dim stream = CType(CObj(itemToSend), MemoryStream)
            Dim ftp = New FTPClientProxy.FTPConnection()
            Dim credentials = _ftpCredentials
            Using filestream = New MemoryStream(stream.ToArray())

                filestream.Position = 0

                ' No mode is passed, so the connection uses its own default.
                ftp.Open(credentials.Address, credentials.Username, credentials.Password)
                Try
                    If Not String.IsNullOrEmpty(credentials.DefaultDirectory) Then
                        ftp.SetCurrentDirectory(credentials.DefaultDirectory)
                    End If

                    ' Same naming scheme as the other overload, so uploads from the two overloads
                    ' in the same second share one name.
                    ftp.SendStream(filestream, "BrateNo Export " & Format(Now(), "MM-dd-yyyy HHmmss") & ".zip", FTPClientProxy.FTPFileTransferType.Binary)
                Finally
                    ftp.Close()
                End Try

            End Using
            _exportResult.Successful = True
            _exportResult.Message = Nothing
        Catch ex As Exception
            Domain.EventManager.LogError(ex)
            _errorMessage = ex.Message
            _exportResult.Successful = False
            _exportResult.Message = ex.Message
        End Try

        Return _exportResult
    End Function

    Public Overrides Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult
        Throw New NotImplementedException("Receive Not Implemented")
    End Function
End Class
