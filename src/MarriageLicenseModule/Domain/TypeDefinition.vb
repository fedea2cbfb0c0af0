Namespace Global.MarriageLicenseModule.Domain.TypeDefinition
    Public Enum MarriagePartyType
        Bride
        Groom
    End Enum

    Public Enum ParentType
        Father
        Mother
    End Enum

    ''' <summary>
    ''' The tables of MarriageDataFactory's validation entries.
    ''' </summary>
    Public Enum ValidationType
        State
        Race
        EndReason
    End Enum
End Namespace
