' Writes a bulk request for quotation from the form's fields and grids to the database in one SQL
' transaction, then reloads it. A local helper runs each statement on the shared connection and
' transaction, binding the document number and positional parameters. Any failure rolls back every
' write, shows the error and skips the reload. The connection is closed on every path, and the
' adjusting flag is cleared only after a successful commit.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPurchasesBulkRFQ
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the request as LoadDocument reads it back, in one transaction: the header
    ''' (tblOrderDocRFQ), each required item as a line (tblOrderDocRFQDT, its line number in
    ''' column 4, unapproved and without a vendor until UpdateApprovals sets them), the line's
    ''' dimensions (tblInvoiceDocPDimensions, by the GUID in column 8), each vendor
    ''' (tblOrderDocRFQVend) and the last request number. An adjusted request replaces its lines
    ''' and vendors. Then the request is opened again, locked, its lines outstanding for approval.
    ''' </summary>
    Private Sub ProcessDocument()
        ' Declared outside the Try so the Catch can roll it back; set to Nothing once committed.
        Dim trn As SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            trn = mSystemVariables.cn.BeginTransaction
            ' Each call builds a new command: @SQDocNumber always comes from txtDocNumber, and
            ' values(i) becomes @Pi, with Nothing sent as DBNull. For example, {intLineNo, part}
            ' binds @P0 and @P1.
            Dim Exec = Sub(strSql As String, values As Object())
                           Dim cmd As New SqlCommand(strSql, mSystemVariables.cn, trn)
                           cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                           For i As Integer = 0 To values.Length - 1
                               cmd.Parameters.AddWithValue("@P" & i, If(values(i), DBNull.Value))
                           Next
                           cmd.ExecuteNonQuery()
                       End Sub
            ' Index 0 means no department and stores NULL. Otherwise the number before the first
            ' space of the item is stored, so "12 Stores" gives 12; a non-numeric prefix makes
            ' CInt throw and rolls back the save.
            Dim intDept As Object = If(cboDepartment.SelectedIndex > 0, CObj(CInt(Split(CStr(cboDepartment.SelectedItem), " ")(0))), Nothing)
            ' Removes the adjusted request's rows first, so reinserting under the same number
            ' leaves no old lines, vendors or dimensions beside the new ones.
            If blnAdjusting Then
                For Each strTable As String In {"tblOrderDocRFQ", "tblOrderDocRFQDT", "tblOrderDocRFQVend"}
                    Exec("DELETE FROM " & strTable & " WHERE strOrdRFQDocID = @SQDocNumber", {})
                Next
                Exec("DELETE FROM tblInvoiceDocPDimensions WHERE strInvPDocID = @SQDocNumber", {})
            End If
            Exec("INSERT INTO tblOrderDocRFQ (strOrdRFQDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strShipTo, strNotes, bitPrinted, bitEmailed, bitCleared, intDept, strAddInfo, strReference) " &
                 "VALUES (@SQDocNumber, @P0, @P1, @P2, @P3, @P4, @P5, 0, 0, 0, @P6, @P7, @P8)",
                 {Date.Today, dtpDocDate.Value.Date, dtpReqDate.Value.Date, mSystemVariables.PL_oCurrentUser.UserName, txtShipTo.Text, txtNotes.Text, intDept, txtAddInfo.Text, txtReference.Text})
            ' Row 0 is the grid header. Line numbers come from row position, so they stay
            ' consecutive after rows are removed, and writing them into column 4 keeps the grid in
            ' step with the saved numbers.
            For intRow As Integer = 1 To flxRequiredItems.Rows.Count - 1
                Dim intLineNo As Integer = intRow
                flxRequiredItems(intRow, 4) = intLineNo
                ' Column 5 goes through Val, so a blank type saves as 0, but a blank quantity
                ' makes CDec throw and rolls back the save.
                Exec("INSERT INTO tblOrderDocRFQDT (strOrdRFQDocID, intLineNo, strPartNumber, strPartDesc, decQty, intType, strVendName, bitApproved, strCurrency, decLinePriceEa, decLineDiscPerc, decLineDiscAmt, decLineTotAmt, strPartExtendedDesc) " &
                     "VALUES (@SQDocNumber, @P0, @P1, @P2, @P3, @P4, NULL, 0, NULL, 0, 0, 0, 0, @P5)",
                     {intLineNo, CStr(flxRequiredItems(intRow, eRequiredItems.PartNumber)), CStr(flxRequiredItems(intRow, 2)), CDec(flxRequiredItems(intRow, eRequiredItems.Quantity)), CInt(Val(flxRequiredItems(intRow, 5))), CStr(flxRequiredItems(intRow, 6))})
                ' A row with no dimension GUID, or with a GUID that has no profile in
                ' DimensionsList, saves no dimension rows.
                Dim oDimPro As LineDimensionProfile = If(flxRequiredItems(intRow, eRequiredItems.DimensionGuid) Is Nothing, Nothing, DimensionsList.Find(Function(d) d.DocGUID = CType(flxRequiredItems(intRow, eRequiredItems.DimensionGuid), Guid)))
                If oDimPro IsNot Nothing Then
                    For Each oDim As Dimensions In oDimPro.ProfileItems
                        Exec("INSERT INTO tblInvoiceDocPDimensions (strInvPDocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing) VALUES (@SQDocNumber, @P0, @P1, @P2, @P3, @P4, @P5, @P6)",
                             {intLineNo, oDim.LineNo, oDim.ColNo, oDim.Value, oDim.ColHeading, oDim.Visible, oDim.AllowEditing})
                    Next
                End If
            Next
            ' Vendor line numbers are grid row positions, starting at 1.
            For intRow As Integer = 1 To flxVendors.Rows.Count - 1
                Exec("INSERT INTO tblOrderDocRFQVend (strOrdRFQDocID, intLineNo, strVendName, strVendDesc, strCurrency, strEmail) VALUES (@SQDocNumber, @P0, @P1, @P2, @P3, @P4)",
                     {intRow, CStr(flxVendors(intRow, 1)), CStr(flxVendors(intRow, 2)), CStr(flxVendors(intRow, 3)), CStr(flxVendors(intRow, 4))})
            Next
            ' Only a new request records its number. If tblLastIDs has no row, the UPDATE affects
            ' 0 rows and the row is inserted instead.
            If Not blnAdjusting Then
                Dim cmd As New SqlCommand("UPDATE tblLastIDs SET lngRFQNumber = @SQNum", mSystemVariables.cn, trn)
                cmd.Parameters.AddWithValue("@SQNum", lngNextRFQNumber)
                If cmd.ExecuteNonQuery() = 0 Then
                    cmd.CommandText = "INSERT INTO tblLastIDs (lngRFQNumber) VALUES (@SQNum)"
                    cmd.ExecuteNonQuery()
                End If
            End If
            trn.Commit()
            trn = Nothing
        Catch ex As Exception
            Try
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            ' Exit Sub skips the reload, leaving the form as edited and blnAdjusting unchanged so
            ' the save can be retried.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                ' Close errors are ignored so they neither hide the original error nor stop the
                ' reload.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Cleared before reloading, so the request is now treated as saved rather than being
        ' adjusted.
        blnAdjusting = False
        LoadDocument(txtDocNumber.Text)
    End Sub

End Class
End Namespace
