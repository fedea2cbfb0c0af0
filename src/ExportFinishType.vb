''' <summary>
''' Outcomes numbered from 1, so the default 0 matches neither member.
''' </summary>
Public Enum ExportFinishType
    Success = 1
    Failure = 2
End Enum
