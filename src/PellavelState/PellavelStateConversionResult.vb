Namespace PellavelState
    ''' <summary>
    ''' The state's Marriage records made from a list of licenses; they are no file, so Name is empty.
    ''' </summary>
    Public Class PellavelStateConversionResult
        Implements IConversionResult(Of List(Of Marriage))

        Private ReadOnly _records As List(Of Marriage)

        Public Sub New(ByVal records As List(Of Marriage))
            _records = records
        End Sub

        Public Function Result() As List(Of Marriage) Implements IConversionResult(Of List(Of Marriage)).Result
            Return _records
        End Function

        Public ReadOnly Property Name As String Implements IConversionResult(Of List(Of Marriage)).Name
            Get
                Return String.Empty
            End Get
        End Property
    End Class
End Namespace
