''' <summary>
''' Works in the receive direction. Each Receive call builds a new ERecordingConversionFactory and
''' returns its conversion of the item, while Send returns Nothing.
''' </summary>
Public Class ERecordingFactory
    Inherits AExternalFactory

    Private _errorMessage As String = String.Empty
    Private _xmlIsInvalid As Boolean

    Public Overrides ReadOnly Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
    End Property

    Public Overrides Function Send(Of TypeToSend)(ByVal itemToSend As TypeToSend, ByVal type As ConversionType) As AExportResult
        Return Nothing
    End Function

    Public Overrides Function Receive(Of TypeToReceive)(ByVal itemToReceive As TypeToReceive) As AResult

        Dim factory As New ERecordingConversionFactory()
        Return factory.Convert(itemToReceive)
    End Function

    ''' <summary>
    ''' Schema validation handler that keeps the latest validation message and marks the XML
    ''' invalid. Each call overwrites the message from the previous one.
    ''' </summary>
    Private Sub ValidationCallback(ByVal sender As Object, ByVal e As Schema.ValidationEventArgs)
        _errorMessage = e.Message
        _xmlIsInvalid = True
    End Sub


End Class
