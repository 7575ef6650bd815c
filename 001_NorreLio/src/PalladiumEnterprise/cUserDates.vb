' Holds two Boolean flags and one Date for each of eight prefixed areas (GL, AP, AR, Inv, WH, Man,
' POS, FA) as plain Friend fields with no logic, so callers assign and read them directly.
Namespace NorreLio.PalladiumEnterprise
Friend Class cUserDates

    ''' <summary>
    ''' Until a caller assigns them, the flags default to False and the dates to Date.MinValue.
    ''' </summary>
    Friend GLTransFuture As Boolean
    Friend GLSessionFuture As Boolean
    Friend GLEarliestTran As Date
    Friend APTransFuture As Boolean
    Friend APSessionFuture As Boolean
    Friend APEarliestTran As Date
    Friend ARTransFuture As Boolean
    Friend ARSessionFuture As Boolean
    Friend AREarliestTran As Date
    Friend InvTransFuture As Boolean
    Friend InvSessionFuture As Boolean
    Friend InvEarliestTran As Date
    Friend WHTransFuture As Boolean
    Friend WHSessionFuture As Boolean
    Friend WHEarliestTran As Date
    Friend ManTransFuture As Boolean
    Friend ManSessionFuture As Boolean
    Friend ManEarliestTran As Date
    Friend POSTransFuture As Boolean
    Friend POSSessionFuture As Boolean
    Friend POSEarliestTran As Date
    Friend FATransFuture As Boolean
    Friend FASessionFuture As Boolean
    Friend FAEarliestTran As Date

End Class
End Namespace
