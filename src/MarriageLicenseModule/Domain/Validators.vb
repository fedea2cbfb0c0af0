Namespace Global.MarriageLicenseModule.Domain
    ''' <summary>
    ''' An entry of one of MarriageDataFactory's validation tables, found by its ID.
    ''' </summary>
    Public Interface IValidator
        Property ID As Integer
    End Interface

    ''' <summary>
    ''' A state (codes 1 to 51, with the District of Columbia) or, from 52 on, a country.
    ''' </summary>
    Public Class State
        Implements IValidator

        Public Property ID As Integer Implements IValidator.ID
        Public Property Code As Integer
        Public Property Abbreviation As String
        Public Property FullName As String
    End Class

    Public Class MarriageRace
        Implements IValidator

        Public Property ID As Integer Implements IValidator.ID
        Public Property ExportValue As Integer
    End Class

    ''' <summary>
    ''' How the party's previous marriage ended; ExportValue 0 is never married.
    ''' </summary>
    Public Class MarriageEndReason
        Implements IValidator

        Public Property ID As Integer Implements IValidator.ID
        Public Property ExportValue As Integer
    End Class
End Namespace
