''' <summary>
''' Converts an item into the requested ConversionType.
''' </summary>
Public MustInherit Class AConversionFactory(Of ResultType)

    Public MustOverride Function Convert(Of TypeToConvert)(ByVal item As TypeToConvert, ByVal type As ConversionType) As IConversionResult(Of ResultType)
End Class
