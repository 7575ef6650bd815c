Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvTransfer

    ''' <summary>
    ''' Opens a recorded warehouse or branch transfer, read only, as the journal report's drill-down
    ''' (frmRptJournal) asks for it by its document number.
    ''' </summary>
    Friend Sub LoadTransfer(ByVal DocNumber As String)
        LoadDocument(DocNumber, True)
    End Sub

End Class
End Namespace
