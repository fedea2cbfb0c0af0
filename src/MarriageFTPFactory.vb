' Converts an item to text with a MarriageConversionFactory and uploads it over FTP as one file.
' The file is named by the conversion result. Credentials are read from DataController.Options on
' every Send, not from the constructor argument. Every call updates and returns the same result
' object. Failures are logged and their text is kept in ErrorMessage.
Imports System.IO
Imports FTPClientProxy

Public Class MarriageFTPFactory
    Inherits AExternalFactory

    Private _type As ConversionType
    Private _conversionFactory As AConversionFactory(Of String)
    Private _errorMessage As String = String.Empty

    ''' <summary>
    ''' Created once and returned by every Send, so a result the caller already holds changes on
    ''' later calls.
    ''' </summary>
    Private _exportResult As AExportResult = New MarriageFTPResult()

    Public Overrides ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Sub New(ByVal connectionInfo As String)
        MyBase.New(connectionInfo)
        _conversionFactory = New MarriageConversionFactory(Of String)()
    End Sub

    Public Overrides Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult
        Throw New NotImplementedException("Receive Not Implemented")
    End Function

    Public Overrides Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult

        Try
            Dim ftp = New FTPClientProxy.FTPConnection()
            ' Conversion runs before the connection is opened, so a conversion failure is caught
            ' without ever contacting the server.
            Dim conversionResult As IConversionResult(Of String) = _conversionFactory.Convert(itemToSend, type)

            ' Read on each call, so changed credentials take effect on the next send without
            ' rebuilding the factory.
            Dim credentials As FTPCredential = DataController.Options.GetMarriageLicenseFTPCredentials()

            Using filestream = New MemoryStream()
                Using writer = New StreamWriter(filestream)
                    If conversionResult IsNot Nothing Then
                        writer.Write(conversionResult.Result())
                        ' Flush moves the writer's buffered text into the memory stream; without
                        ' it the upload could be empty or partial.
                        writer.Flush()
                    End If
                    ' Rewinds after writing so that SendStream reads the text from the first byte.
                    filestream.Position = 0

                    ftp.Open(credentials.Address, credentials.Username, credentials.Password)
                    Try
                        If Not String.IsNullOrEmpty(credentials.DefaultDirectory) Then
                            ftp.SetCurrentDirectory(credentials.DefaultDirectory)
                        End If

                        ' Text transfer mode lets the FTP server adjust line endings, unlike
                        ' binary mode.
                        ftp.SendStream(filestream, conversionResult.Name, FTPClientProxy.FTPFileTransferType.Text)
                    Finally
                        ' Runs even when changing directory or sending throws, so the connection
                        ' is closed before the outer Catch handles the error.
                        ftp.Close()
                    End Try
                End Using
            End Using
            _exportResult.Successful = True

        Catch ex As Exception
            Domain.EventManager.LogError(ex)
            ' Not cleared by a later successful send, so ErrorMessage keeps reporting the last
            ' failure.
            _errorMessage = ex.Message
            _exportResult.Successful = False
        End Try

        Return _exportResult
    End Function
End Class
