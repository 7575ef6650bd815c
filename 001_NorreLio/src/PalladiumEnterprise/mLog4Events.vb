Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The program's event log as the job reversal calls it: Log4Events(entity, event, document)
''' writes one line through System.Diagnostics.Trace and returns the event's number (counted from 1
''' in this run). The company database holds no event table, so nothing is stored there.
''' </summary>
Friend Module mLog4Events

    Friend Enum LOGENT
        MANUAL_EVENTS = 1
    End Enum

    Friend Enum LOGEVT
        MANUAL_REVERSING_DOCUMENT = 1
    End Enum

    Private m_LastEventId As Integer

    Friend Function Log4Events(ByVal Entity As LOGENT, ByVal EventType As LOGEVT, ByVal DocumentNumber As String) As Integer
        Dim iEventId As Integer = Threading.Interlocked.Increment(m_LastEventId)
        Trace.WriteLine(String.Format("{0:s} event {1}: {2} {3} {4} ({5})", Date.Now, iEventId, Entity, EventType, DocumentNumber, mSystemVariables.PL_oCurrentUser.UserName))
        Return iEventId
    End Function

End Module
End Namespace
