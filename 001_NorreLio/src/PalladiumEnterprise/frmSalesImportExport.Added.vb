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

    ''' <summary>
    ''' Load File reads the spreadsheet of the chosen item type into the grids through that type's
    ''' loader; types without a loader here do nothing.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        Select Case cboType.Text
            Case "Invoices (Recurring)" : LoadINRecurring()
            Case "Invoices (Standard Template)" : LoadSIStandard()
            Case "Quotes (Standard Template)" : LoadSQStandard()
        End Select
    End Sub

    ''' <summary>
    ''' Import writes the loaded rows through the chosen item type's importer (recurring invoices are
    ''' checked row by row); a refused row is shown as the loaders show theirs.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            Select Case cboType.Text
                Case "Invoices (Recurring)"
                    ' The check reads through the open connection, as LoadINRecurring opens it.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    CheckINRecurring()
                Case "Orders (Game Template)" : ImportSOGame()
                Case "Quotes (Standard Template)" : ImportSQStandard()
            End Select
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

End Class
End Namespace
