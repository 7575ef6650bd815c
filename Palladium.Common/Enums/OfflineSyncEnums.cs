namespace Palladium.Common.Enums
{
    /// <summary>
    /// Whether a document kept on a POS terminal has gone on to the server (intSyncStatus of the
    /// tblOffline…DT queues: 1 once sent).
    /// </summary>
    public enum SyncStatusTypeEnum
    {
        NotSync = 0,
        Synced = 1,
    }

    /// <summary>
    /// Why a kept document could not be sent on (intSyncErrorCode): 1 the drawer session is missing
    /// on the server (the unsynced-documents screen offers to create it), 4 an error only an
    /// administrator can clear.
    /// </summary>
    public enum ExceptionTypeEnum
    {
        NoDataFoundException = 1,
        DBException = 4,
    }

    /// <summary>Where the sending of a kept document failed (intSyncErrorType).</summary>
    public enum ExceptionPointsEnum
    {
        DatabaseExceptions = 1,
        ApplicationBLLExceptions = 2,
    }

    /// <summary>
    /// The drawer action a terminal keeps for the server (tblOfflineDrawersDT.strDrawerActionType):
    /// cash-out 0 and unassign 1 as PosDrawerTransactionType; the status change is queued as 5.
    /// </summary>
    public enum DrawerActionTypeEnum
    {
        CashOut = 0,
        UnAssigned = 1,
        Assigned = 2,
        Closed = 3,
        StatusOffUse = 5,
    }

    /// <summary>Item files attached to every document (tblInvF, as mEntEnums.PL_AttachInvFilesOn.All).</summary>
    public enum DocumentLinkType
    {
        ItemLinked = 1,
    }
}
