' Part of the manufacture-jobs form. It derives a build quantity for a grid row from the matching
' by-product row, and toggles the bottom panel and Generate button depending on whether any
' by-product row is flagged. It also closes the current job document. Closing runs the job update
' and the manufactured-inventory sync in one transaction on the shared connection cn, and only a
' successful commit refreshes all forms and clears this one.
Imports NorreLio.Palladium.Common


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form


    Private Function FetchQtyToBuild(flxGrid As C1.Win.C1FlexGrid.C1FlexGrid, intRow As Integer) As Decimal

        Dim decQTY As Decimal = 1
        Dim intLoopCtr As Integer


        ' A row with no code in column 1 gets the default quantity of 1 without searching.
        If String.IsNullOrEmpty(CStr(flxGrid.Item(intRow, 1))) Then
            FetchQtyToBuild = decQTY
            Exit Function
        End If

        ' Only the first row whose column 1 matches case-insensitively counts; if none matches,
        ' the quantity stays 1.
        For intLoopCtr = 1 To flxByProducts.Rows.Count - 1
            If StrComp(flxByProducts.Item(intLoopCtr, 1), flxGrid.Item(intRow, 1), CompareMethod.Text) = 0 Then
                Try
                    ' Quantity is column 8 divided by column 7, e.g. 10 / 4 gives 2.5; if the
                    ' division or conversion fails, as with an empty or zero column 7, the
                    ' quantity becomes 0.
                    decQTY = flxByProducts.Item(intLoopCtr, 8) / flxByProducts.Item(intLoopCtr, 7)
                Catch
                    decQTY = 0
                End Try
                Exit For
            End If
        Next

        FetchQtyToBuild = decQTY


    End Function
    Private Sub CheckBOMItemExists()

        Dim blnBOMItemExists As Boolean = False
        Try
            For intLoopCtr As Integer = 1 To flxByProducts.Rows.Count - 1
                ' One row with column 10 set is enough to disable scBottom and enable Generate.
                If flxByProducts.Item(intLoopCtr, 10) Then
                    blnBOMItemExists = True
                    Exit For
                End If
            Next
            If blnBOMItemExists Then
                scBottom.Enabled = False
                btnGenerate.Enabled = True

            Else
                scBottom.Enabled = True
                btnGenerate.Enabled = False
            End If
        Catch
            ' If reading the rows fails, the controls take the same state as when a flagged row
            ' exists.
            scBottom.Enabled = False
            btnGenerate.Enabled = True

        End Try
    End Sub

    Private Sub RemoveDocument()


        Dim cmCommand As SqlClient.SqlCommand
        Dim trTransaction As SqlClient.SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            trTransaction = cn.BeginTransaction()
            cmCommand = New SqlClient.SqlCommand("UPDATE tblManJob SET dteSystemDate = @SQDate, strUserName = @SQUser, intType = @SQType WHERE strJBDocID = @SQJBDocID", cn, trTransaction)
            cmCommand.Parameters.AddWithValue("@SQDate", Date.Today())
            cmCommand.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName())
            cmCommand.Parameters.AddWithValue("@SQType", Settings.mEntEnums.PL_JobCloseType.Closed)
            cmCommand.Parameters.AddWithValue("@SQJBDocID", txtDocNumber.Text())
            cmCommand.ExecuteNonQuery()

            Dim ManufactureInventory As New clInvManufactured
            ManufactureInventory.SyncManufactured(trTransaction, False, Settings.mEnums.PL_AllocationSource.ManufactureJob, txtDocNumber.Text, Nothing)
            trTransaction.Commit()

        Catch exError As Exception
            Try
                ' Rollback is attempted only if the transaction was begun, and its own failure is
                ' ignored so the original error is still shown.
                If Not trTransaction Is Nothing Then trTransaction.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(exError, Me, False)
            ' Leaving here skips the refresh and clear, but the Finally block still closes the
            ' connection.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        mSystemVariables.MainForm.RefreshAllForms()
        ClearForm(True)

    End Sub

End Class
End Namespace
