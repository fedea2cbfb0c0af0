' Event-log item categories; All is 0 and None is 1.
Namespace Domain.TypeDefinition
Public Enum EventLogType
    All
    None
    Document
    Receipt
    ErrorEvent
    MarriageLicense
End Enum
End Namespace
