Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvLocImportExport

    ''' <summary>
    ''' Writes the loaded sheet back to the item locations (tblInvExt), in the columns btnGetData
    ''' exports: account set, bin location, inactive and default for each part and location (the
    ''' description belongs to the item and is not imported). All rows go in one transaction, so a
    ''' row whose part and location do not exist rolls back the whole import. As with the supplier
    ''' import's preferred supplier, a location imported as default is the item's only default.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.flxImportExport.Rows.Count <= 1 Or Me.flxImportExport.Cols.Count <= 7 Then Exit Sub
        If Windows.Forms.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        For j As Integer = 1 To Me.flxImportExport.Cols.Count - 1
            For k As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                If Me.flxImportExport(k, j) Is Nothing Then Me.flxImportExport(k, j) = "" 'replace nulls with empty strings.
            Next
        Next

        Dim trnsaction As SqlTransaction = Nothing
        Dim dlgProgress As New frmProgressDialog
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            trnsaction = mSystemVariables.cn.BeginTransaction
            dlgProgress.proStatusBar.Value = 0
            dlgProgress.proStatusBar.Maximum = Me.flxImportExport.Rows.Count - 1
            dlgProgress.Show()

            For I As Integer = 1 To Me.flxImportExport.Rows.Count - 1
                dlgProgress.proStatusBar.Value += 1
                dlgProgress.lblStatus.Text = "Importing Item Locations (" & dlgProgress.proStatusBar.Value & ") of (" & dlgProgress.proStatusBar.Maximum & ")"
                Application.DoEvents()
                If Len(CStr(Me.flxImportExport(I, 1))) = 0 Then Continue For

                Dim blnDefault As Boolean = CBool(Me.flxImportExport(I, 7))
                If blnDefault Then
                    Dim cmdClear As New SqlCommand("UPDATE tblInvExt SET bitDefault = 0 WHERE strPartNumber = @SQstrPartNumber", mSystemVariables.cn, trnsaction)
                    cmdClear.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                    cmdClear.ExecuteNonQuery()
                End If
                Dim cmd As New SqlCommand("UPDATE tblInvExt SET strAcctSet = @SQstrAcctSet, strBinLoc = @SQstrBinLoc, bitInactive = @SQbitInactive, bitDefault = @SQbitDefault WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", mSystemVariables.cn, trnsaction)
                cmd.Parameters.AddWithValue("@SQstrAcctSet", CStr(Me.flxImportExport(I, 4)))
                cmd.Parameters.AddWithValue("@SQstrBinLoc", CStr(Me.flxImportExport(I, 5)))
                cmd.Parameters.AddWithValue("@SQbitInactive", CBool(Me.flxImportExport(I, 6)))
                cmd.Parameters.AddWithValue("@SQbitDefault", blnDefault)
                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxImportExport(I, 1)))
                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(Me.flxImportExport(I, 3)))
                If cmd.ExecuteNonQuery() = 0 Then
                    Throw New ImportArgumentException("Row " & I & ": item " & CStr(Me.flxImportExport(I, 1)) & " has no location " & CStr(Me.flxImportExport(I, 3)) & ". Import Cancelled.")
                End If
            Next

            trnsaction.Commit()
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            dlgProgress.Close()
            Try
                If trnsaction IsNot Nothing Then trnsaction.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            dlgProgress.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
