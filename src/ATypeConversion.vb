''' <summary>
''' Converts an item into ReturnType, and text back into an item.
''' </summary>
Public MustInherit Class ATypeConversion(Of ReturnType)

    Public MustOverride Function Convert(Of TypeToConvert)(ByVal item As TypeToConvert) As IConversionResult(Of ReturnType)

    Public MustOverride Function ConvertBackTo(Of TypeToConvert)(ByVal item As String) As TypeToConvert
End Class
