''' <summary>
''' The base of every factory that the calling program creates to send or receive items.
''' </summary>
Public MustInherit Class AExternalFactory

    Public Sub New()
    End Sub

    Public Sub New(ByVal connectionInfo As String)
    End Sub

    Public MustOverride ReadOnly Property ErrorMessage As String

    Public MustOverride Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult

    ''' <summary>
    ''' Only FTP factories use the mode; every other factory sends as the two-argument Send does.
    ''' </summary>
    Public Overridable Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType, ByVal mode As FTPClientProxy.FTPMode) As AExportResult
        Return Send(itemToSend, type)
    End Function

    Public MustOverride Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult
End Class
