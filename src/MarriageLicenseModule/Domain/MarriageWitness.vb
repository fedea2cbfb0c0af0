Namespace Global.MarriageLicenseModule.Domain
    ''' <summary>
    ''' A witness to the license; StateId is the id of a State entry.
    ''' </summary>
    Public Class MarriageWitness
        Public Property Name As String
        Public Property FirstName As String
        Public Property LastName As String
        Public Property Title As String
        Public Property Street As String
        Public Property City As String
        Public Property StateId As Integer
        Public Property Zip As String
    End Class

    ''' <summary>
    ''' The one who performed the ceremony, with the same fields as a witness.
    ''' </summary>
    Public Class MarriageOfficiant
        Inherits MarriageWitness
    End Class
End Namespace
