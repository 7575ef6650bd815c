Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport

    ''' <summary>
    ''' The next quotation number, read inside the import's transaction: tblLastIDs' quote counter
    ''' + 1 (kept in lngNextSONumber, which the import writes back to tblLastIDs), "QU-" and the
    ''' user's quote prefix with a dash when set, padded to nine digits, as frmSalesQuote numbers
    ''' its quotes. For example, counter 42 gives "QU-000000042".
    ''' </summary>
    Private Function GetNextSQNumber(ByVal oTran As SqlClient.SqlTransaction) As String
        Dim cmdNext As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngQuoteNumber), 0) + 1 FROM tblLastIDs", cn, oTran)
        lngNextSONumber = CLng(cmdNext.ExecuteScalar())

        Dim strNextDoc As String = ""
        For intCount As Integer = 1 To 9 - Len(CStr(lngNextSONumber))
            strNextDoc = strNextDoc & "0"
        Next intCount
        If Len(PL_oCurrentUser.QuoteNumber) > 0 Then
            strNextDoc = PL_oCurrentUser.QuoteNumber & "-" & strNextDoc
        End If
        Return "QU-" & strNextDoc & lngNextSONumber
    End Function

End Class
End Namespace
