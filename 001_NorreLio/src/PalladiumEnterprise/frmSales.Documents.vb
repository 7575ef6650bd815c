Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    ''' <summary>
    ''' The number the form's document takes: its type's prefix (IN-, SO-, QU-, CR-, CN-), the
    ''' user's own prefix for that type with a dash when set, and the next counter read from
    ''' tblLastIDs (lngNext… + AddIncrement) padded to nine digits, as frmSalesQuote and the
    ''' delivery advice number theirs. For example, counter 42 gives "IN-000000042".
    ''' AddIncrement changes the counter permanently.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Dim strType As String
        Dim strUserPrefix As String
        Dim lngNumber As Long
        Select Case TransactionType
            Case SalesType.SalesOrder
                lngNextSONumber += AddIncrement
                lngNumber = lngNextSONumber
                strType = "SO-"
                strUserPrefix = PL_oCurrentUser.SONumber
            Case SalesType.Quote
                lngNextQuoteNumber += AddIncrement
                lngNumber = lngNextQuoteNumber
                strType = "QU-"
                strUserPrefix = PL_oCurrentUser.QuoteNumber
            Case SalesType.CreditRequest
                lngNextCRNumber += AddIncrement
                lngNumber = lngNextCRNumber
                strType = "CR-"
                strUserPrefix = PL_oCurrentUser.CRNumber
            Case SalesType.CreditNote
                lngNextCNNumber += AddIncrement
                lngNumber = lngNextCNNumber
                strType = "CN-"
                strUserPrefix = PL_oCurrentUser.CNNumber
            Case Else
                lngNextInvoiceNumber += AddIncrement
                lngNumber = lngNextInvoiceNumber
                strType = "IN-"
                strUserPrefix = PL_oCurrentUser.InvNumber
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

    ''' <summary>
    ''' The number of a receipt taken with the document: "RC-", the user's RC prefix with a dash
    ''' when set, and lngNextRCNumber + AddIncrement padded to nine digits (as the bank manager
    ''' numbers its receipts). AddIncrement changes the counter permanently.
    ''' </summary>
    Private Function GetNextDocNumberReceipts(Optional ByVal AddIncrement As Long = 0) As String
        lngNextRCNumber += AddIncrement
        Dim strSuf As String = ""
        For intCounter As Integer = 1 To 9 - Len(CStr(lngNextRCNumber))
            strSuf = strSuf & "0"
        Next
        If Len(PL_oCurrentUser.RCNumber) > 0 Then
            strSuf = PL_oCurrentUser.RCNumber & "-" & strSuf
        End If
        Return "RC-" & strSuf & lngNextRCNumber
    End Function
End Class
End Namespace
