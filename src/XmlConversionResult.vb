''' <summary>
''' An item written as XML text by DataContractSerializer, under a file name.
''' </summary>
Public Class XmlConversionResult
    Implements IConversionResult(Of String)

    Private ReadOnly _xml As String

    Public Sub New(ByVal item As Object, ByVal name As String)
        Dim text As New System.Text.StringBuilder()
        ' No declaration: the text is written out later in an encoding that the writer here can't know.
        Using writer = XmlWriter.Create(text, New XmlWriterSettings With {.OmitXmlDeclaration = True})
            Dim serializer As New DataContractSerializer(item.GetType())
            serializer.WriteObject(writer, item)
        End Using
        _xml = text.ToString()
        Me.Name = name
    End Sub

    Public ReadOnly Property Name As String Implements IConversionResult(Of String).Name

    Public Function Result() As String Implements IConversionResult(Of String).Result
        Return _xml
    End Function
End Class
