Namespace Domain
''' <summary>
''' Logs what the factories catch, so that a failure is recorded instead of thrown.
''' </summary>
Public Class EventManager

    ''' <summary>
    ''' Writes an ErrorEvent entry with the exception's message as Title and its full text as
    ''' Details to System.Diagnostics.Trace.
    ''' </summary>
    Public Shared Sub LogError(ByVal ex As Exception)
        Dim entry As IEventLog = New EventLog(TypeDefinition.EventLogType.ErrorEvent, ex.Message, ex.ToString())
        Trace.TraceError("{0:u} {1} on {2}: {3}{4}{5}", entry.EventDateTime, entry.ItemType, entry.Workstation, entry.Title, Environment.NewLine, entry.Details)
    End Sub
End Class
End Namespace
