''' <summary>
''' Converts marriage licenses: DefinedType into the state service's records, XML into those records
''' as XML text in a file named .xml.
''' </summary>
Public Class MarriageConversionFactory(Of ResultType)
    Inherits AConversionFactory(Of ResultType)

    Public Overrides Function Convert(Of TypeToConvert)(ByVal item As TypeToConvert, ByVal type As ConversionType) As IConversionResult(Of ResultType)
        Select Case type
            Case ConversionType.DefinedType
                Return New MarriageTypeConversion(Of ResultType)().Convert(item)
            Case ConversionType.XML
                Dim records = New PellavelState.PellavelStateConverter().Convert(item)
                Return New XmlConversionResult(records, "Marriage Licenses " & Format(Now(), "yyyy-MM-dd HHmmss") & ".xml")
            Case Else
                Throw New NotImplementedException(type.ToString() & " Not Implemented")
        End Select
    End Function
End Class
