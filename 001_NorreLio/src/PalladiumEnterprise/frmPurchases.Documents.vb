Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases

    ''' <summary>
    ''' The number the form's document takes: its type's prefix (PI-, PO-, RQ-, DN- for a return),
    ''' the user's own prefix for that type with a dash when set, and the next counter read from
    ''' tblLastIDs (lngNext… + AddIncrement) padded to nine digits, as the bulk RFQ numbers its
    ''' requests. For example, counter 42 gives "PO-000000042". AddIncrement changes the counter
    ''' permanently.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strType As String
        Dim strUserPrefix As String
        Dim lngNumber As Long
        Select Case TransactionType
            Case PurchaseType.PurchaseOrder
                lngNextPONumber += AddIncrement
                lngNumber = lngNextPONumber
                strType = "PO-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.PONumber
            Case PurchaseType.Requisition
                lngNextRQNumber += AddIncrement
                lngNumber = lngNextRQNumber
                strType = "RQ-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.RQNumber
            Case PurchaseType.PurchaseReturns
                lngNextDNNumber += AddIncrement
                lngNumber = lngNextDNNumber
                strType = "DN-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.DNNumber
            Case Else
                lngNextPINumber += AddIncrement
                lngNumber = lngNextPINumber
                strType = "PI-"
                strUserPrefix = mSystemVariables.PL_oCurrentUser.PINumber
        End Select

        Dim strNextDoc As String = ""
        For intCount As Integer = 1 To 9 - Len(CStr(lngNumber))
            strNextDoc = strNextDoc & "0"
        Next intCount
        If Len(strUserPrefix) > 0 Then
            strNextDoc = strUserPrefix & "-" & strNextDoc
        End If
        Return strType & strNextDoc & lngNumber
    End Function
End Class
End Namespace
