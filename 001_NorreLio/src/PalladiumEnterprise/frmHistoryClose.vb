Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Finishes entering history: once closed, opening balances and history documents can no longer be
''' entered (the counterpart of the control panel's "Switch On History"). The control panel opens
''' it only with no other windows open and the company in exclusive mode.
''' </summary>
Public Class frmHistoryClose

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim trn As SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            trn = mSystemVariables.cn.BeginTransaction
            Dim cmdClose As New SqlCommand("UPDATE tblHistoryOn SET blnHistoryOn = 0", mSystemVariables.cn, trn)
            cmdClose.ExecuteNonQuery()
            trn.Commit()

            mSystemVariables.PL_HistoryOn = False
            MessageBox.Show("History has now been Closed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            Try
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
