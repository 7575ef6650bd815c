Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving

    ''' <summary>
    ''' Previous/Next Number (toolbar and Navigate menu): the recorded receipt numbered just before
    ''' or after the one shown, as frmManufactureJobClose steps through its documents; Previous/Next
    ''' (Navigate menu) step the same way through the shown vendor's receipts, as frmPurchases does.
    ''' Numbers compare as text, as frmPurchases' navigation compares them.
    ''' </summary>
    Private Sub mnuNavNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrev.Click, mnuNavPreviousNumber.Click, btnNext.Click, mnuNavNextNumber.Click, mnuNavPrevious.Click, mnuNavNext.Click
        Dim blnPrevious As Boolean = sender Is btnPrev OrElse sender Is mnuNavPreviousNumber OrElse sender Is mnuNavPrevious
        Dim blnVendor As Boolean = sender Is mnuNavPrevious OrElse sender Is mnuNavNext
        If blnVendor AndAlso Len(txtVendNumber.Text) = 0 Then Exit Sub
        Dim strDocNumber As String = ""
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdSeek As New SqlCommand(If(blnPrevious, "SELECT MAX(strOrdPGDocID) FROM tblOrderDocPG WHERE strOrdPGDocID < @SQDocNumber", "SELECT MIN(strOrdPGDocID) FROM tblOrderDocPG WHERE strOrdPGDocID > @SQDocNumber") &
                If(blnVendor, " AND strVendName = @SQVendor", ""), cn)
            cmdSeek.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdSeek.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            Dim oFound As Object = cmdSeek.ExecuteScalar
            If Not IsDBNull(oFound) AndAlso oFound IsNot Nothing Then strDocNumber = CStr(oFound)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        If strDocNumber = "" Then
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not ClearForm(False) Then Exit Sub
        LoadGRV(strDocNumber)
    End Sub

End Class
End Namespace
