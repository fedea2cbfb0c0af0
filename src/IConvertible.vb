' Contract for converting any input type into one fixed result type.
Namespace Converter
Public Interface IConvertible(Of ResultType)
    Function Convert(Of TypeToConvert)(ByVal itemToConvert As TypeToConvert) As ResultType
End Interface
End Namespace
