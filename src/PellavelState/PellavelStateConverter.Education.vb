Namespace PellavelState
    Partial Public Class PellavelStateConverter

        ''' <summary>
        ''' The party's Education code as the state's Education; a code that the enum lacks is Unknown.
        ''' </summary>
        Private Function convertEducation(ByVal code As Integer) As Education
            If [Enum].IsDefined(GetType(Education), code) Then
                Return CType(code, Education)
            End If
            Return Education.Unknown
        End Function
    End Class
End Namespace
