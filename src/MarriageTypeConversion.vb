' Converts an item with PellavelStateConverter only when the requested result type is exactly
' List(Of Marriage). Converting back throws NotImplementedException.
Imports RensaVan.PellavelState

Public Class MarriageTypeConversion(Of ReturnType)
    Inherits ATypeConversion(Of ReturnType)

    Public Overrides Function Convert(Of TypeToConvert)(ByVal item As TypeToConvert) As IConversionResult(Of ReturnType)

        ' Is compares type identity, so any other ReturnType, even a subclass, throws
        ' InvalidCastException before any conversion is attempted.
        If GetType(ReturnType) Is GetType(List(Of Marriage)) Then

            Dim conversion As New PellavelStateConverter()
            Dim result As List(Of Marriage) = conversion.Convert(Of TypeToConvert)(item)

            Return New PellavelStateConversionResult(result)

        Else
            Throw New InvalidCastException()
        End If
    End Function

    Public Overrides Function ConvertBackTo(Of TypeToConvert)(ByVal item As String) As TypeToConvert
        Throw New NotImplementedException()
    End Function
End Class
