' Reserves the next unused invoice or credit note number, and does it inside one transaction. It
' reads the highest stored counter, steps past any number already used in tblInvoiceDoc, inserts
' the reserved document row and stores the new counter. FormatDocNumber builds the text for each
' candidate, so the existence check and the insert compare the same form. On success the number
' goes to lngNextInvoiceNumber or lngNextCNNumber and the inputs are locked. On failure everything
' is rolled back and both numbers stay 0.
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesReserve

    ''' <summary>
    ''' Finds the next free invoice (or credit note) number after the last one tblLastIDs holds,
    ''' keeps it as a reserved document (tblInvoiceDoc.bitReserved, with the notes, for
    ''' frmSalesReserveUse) and moves tblLastIDs on to it. The number is shown, and the dialog then
    ''' only closes (with OK, see FormClosing).
    ''' </summary>
    Private Sub cmdReserve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim blnInvoice As Boolean = optInvoice.Checked
        Dim strColumn As String = If(blnInvoice, "lngInvNumber", "lngCNNumber")
        Dim trn As SqlTransaction = Nothing
        ' Both are reset first, so after a failure neither holds a number.
        lngNextInvoiceNumber = 0
        lngNextCNNumber = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The read, the check, the insert and the counter update share this transaction, so a
            ' failure at any step leaves no reserved row and no counter change.
            trn = cn.BeginTransaction()

            ' With an empty table, ISNULL gives 0, so the first number is 1. strColumn is always
            ' one of two fixed column names.
            Dim lngNumber As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(" & strColumn & "), 0) + 1 FROM tblLastIDs", cn, trn).ExecuteScalar())
            Dim strDocNumber As String = FormatDocNumber(blnInvoice, lngNumber)
            Dim cmdUsed As New SqlCommand("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", cn, trn)
            cmdUsed.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            ' Each used number moves the candidate one step. For example, with counter 41 and
            ' IN-000000042 already present, 43 is tried next.
            While CInt(cmdUsed.ExecuteScalar()) > 0
                lngNumber += 1
                strDocNumber = FormatDocNumber(blnInvoice, lngNumber)
                cmdUsed.Parameters("@SQDocNumber").Value = strDocNumber
            End While

            Dim cmdReserveDoc As New SqlCommand("INSERT INTO tblInvoiceDoc (strInvDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strNotes, bitReserved, strCurrency, bitPrinted, bitEmailed, bitNoPODRequired, dteField13, dteField14) " & _
                "VALUES (@SQDocNumber, GETDATE(), @SQDate, @SQDate, @SQUserName, @SQNotes, 1, @SQCurrency, 0, 0, @SQNoPODRequired, @SQDate, @SQDate)", cn, trn)
            cmdReserveDoc.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            cmdReserveDoc.Parameters.AddWithValue("@SQDate", Settings.mSysVariables.dteSessionDate)
            cmdReserveDoc.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            cmdReserveDoc.Parameters.AddWithValue("@SQNotes", txtNotes.Text)
            cmdReserveDoc.Parameters.AddWithValue("@SQCurrency", PL_HomeCurrencyCode)
            cmdReserveDoc.Parameters.AddWithValue("@SQNoPODRequired", blnPODRequired)
            cmdReserveDoc.ExecuteNonQuery()

            Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET " & strColumn & " = @SQNumber", cn, trn)
            cmdLastID.Parameters.AddWithValue("@SQNumber", lngNumber)
            ' The UPDATE sets every row, and zero rows means the table is empty, so one row is
            ' inserted instead.
            If cmdLastID.ExecuteNonQuery() = 0 Then
                cmdLastID.CommandText = "INSERT INTO tblLastIDs (" & strColumn & ") VALUES (@SQNumber)"
                cmdLastID.ExecuteNonQuery()
            End If
            trn.Commit()

            txtDocNumber.Text = strDocNumber
            If blnInvoice Then
                lngNextInvoiceNumber = lngNumber
            Else
                lngNextCNNumber = lngNumber
            End If
            ' Locking the inputs lets this dialog reserve only one number.
            cmdReserve.Enabled = False
            optInvoice.Enabled = False
            optCreditNote.Enabled = False
            txtNotes.ReadOnly = True
            Cancel_Button.Text = "Close"
        Catch ex As Exception
            Try
                ' A rollback failure is swallowed, so the dialog shows the original error.
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            txtDocNumber.Text = ""
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>IN- or CN-, the user's own prefix if any, then the number padded to nine digits.</summary>
    Private Function FormatDocNumber(ByVal blnInvoice As Boolean, ByVal lngNumber As Long) As String
        Dim strPrefix As String = If(blnInvoice, PL_oCurrentUser.InvNumber, PL_oCurrentUser.CNNumber)
        ' PadLeft only pads and never cuts. For example, 42 becomes "000000042".
        Dim strDigits As String = CStr(lngNumber).PadLeft(9, "0"c)
        ' With the prefix "AB", 42 gives "IN-AB-000000042".
        If Len(strPrefix) > 0 Then strDigits = strPrefix & "-" & strDigits
        Return If(blnInvoice, "IN-", "CN-") & strDigits
    End Function

End Class
End Namespace
