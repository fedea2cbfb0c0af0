' Records one event at the moment it is built: the constructor stamps the current local time and
' the machine name, and EventManager.LogError fills one per caught exception before writing it to
' Trace.
Namespace Domain
''' <summary>
''' One logged event of this workstation; it has no user or item, so both ids are 0.
''' </summary>
Public Class EventLog
    Implements IEventLog

    Public ReadOnly Property Title As String Implements IEventLog.Title
    Public ReadOnly Property UserId As Integer Implements IEventLog.UserId
    Public ReadOnly Property EventDateTime As Date? Implements IEventLog.EventDateTime
    Public ReadOnly Property Details As String Implements IEventLog.Details
    Public ReadOnly Property ItemType As TypeDefinition.EventLogType Implements IEventLog.ItemType
    Public ReadOnly Property ItemId As Integer Implements IEventLog.ItemId
    Public ReadOnly Property Workstation As String Implements IEventLog.Workstation
    Public ReadOnly Property EntryDateTime As Date? Implements IEventLog.EntryDateTime

    ''' <summary>
    ''' Only the type, title and details come from the caller.
    ''' </summary>
    Public Sub New(itemType As TypeDefinition.EventLogType, title As String, details As String)
        Me.ItemType = itemType
        Me.Title = title
        Me.Details = details
        EventDateTime = Date.Now
        ' Copying EventDateTime instead of reading Date.Now again keeps both times equal.
        EntryDateTime = EventDateTime
        Workstation = Environment.MachineName
    End Sub
End Class
End Namespace
