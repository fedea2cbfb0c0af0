''' <summary>
''' Converts a document package; only XML is supported.
''' </summary>
Public Class DocPkgConversionFactory
    Inherits AConversionFactory(Of String)

    Public Overrides Function Convert(Of TypeToConvert)(ByVal item As TypeToConvert, ByVal type As ConversionType) As IConversionResult(Of String)
        If type <> ConversionType.XML Then
            Throw New NotImplementedException(type.ToString() & " Not Implemented")
        End If
        Return New XmlConversionResult(item, "Document Package.xml")
    End Function
End Class
