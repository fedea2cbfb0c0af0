' Read-only shape of one event-log entry: title, user id, item type and id, details and
' workstation. Both timestamps are nullable.
Namespace Domain
Public Interface IEventLog
    ReadOnly Property Title As String
    ReadOnly Property UserId As Integer
    ReadOnly Property EventDateTime As Date?
    ReadOnly Property Details As String
    ReadOnly Property ItemType As TypeDefinition.EventLogType
    ReadOnly Property ItemId As Integer
    ReadOnly Property Workstation As String
    ReadOnly Property EntryDateTime As Date?
End Interface
End Namespace
