' Adds and removes a hidden discount line on the purchase grid. SaveDiscountLine checks that the
' grid holds at least one filled row. It then looks up the inventory code of the type 5 item whose
' expense account is the linked purchase-discount account, offering the journal-code form until a
' code exists or the user declines. It fills the last grid row with that code, the discount
' figures and the first row's VAT code, replays after-edit handling, and drops rows with no code.
' blnDiscountLine stays True while the row is built and is reset on both the normal and error
' paths; RemoveDiscountLine deletes the bottom-most flagged discount or promotion row.
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.Entities
Imports NorreLio.PalladiumEnterprise.Views

Namespace NorreLio.PalladiumEnterprise
Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

    Private Sub SaveDiscountLine()
        Try
            Dim blnYes As Boolean = False
            ' Row 0 is the header, so the scan starts at 1 and looks for any text in column 1;
            ' with no such row no discount line is added.
            For intInvLoop As Integer = 1 To Me.flxPurchases.Rows.Count - 1
                If Len(CStr(Me.flxPurchases(intInvLoop, 1))) > 0 Then
                    blnYes = True
                    Exit For
                End If
            Next

            If blnYes = False Then
                Exit Sub
            End If

            Dim Retry As Boolean = True
            Dim cLink As clLinkedAccounts
            Dim strDiscCode As String

            ' After the journal-code form closes, the linked accounts are rebuilt and the lookup
            ' runs again; the loop ends only when a code is found or the user answers No.
            While Retry

101:            cLink = New clLinkedAccounts(Settings.mSysVariables.dteCurrentYearBegan, Nothing)
                strDiscCode = ""

                '================================================================================================================
                'A journal code must be setup to hold the discount
                '================================================================================================================
                Try
                    If Not cn.State = ConnectionState.Open Then cn.Open()
                    Dim sqlComm As New SqlClient.SqlCommand()

                    With sqlComm
                        .Connection = cn
                        .CommandText = "SELECT strPartNumber FROM tblInv WHERE intType = 5 AND intExpAcct = @SQPurchDisc"
                        .Parameters.AddWithValue("@SQPurchDisc", cLink.PurchaseDiscount)
                    End With

                    ' SingleRow means only the first matching part number is used when several
                    ' type 5 items share the discount account.
                    Using DRjrn As SqlClient.SqlDataReader = sqlComm.ExecuteReader(CommandBehavior.SingleRow)
                        DRjrn.Read()

                        If DRjrn.HasRows Then
                            strDiscCode = CStr(DRjrn(0))
                        End If

                        DRjrn.Close()
                    End Using
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    ' A failed lookup shows the error and leaves without adding a line, and the
                    ' Finally block still closes the connection.
                    Exit Sub
                Finally
                    Try
                        If Not cn.State = ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception
                    End Try
                End Try

                If strDiscCode.Length = 0 Then
                    If MessageBox.Show("The Journal Code for Purchase Discounts has not been setup?" & vbCrLf & vbCrLf & _
                           "Would you like to setup Journal Codes now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

                        ' Declining zeroes both discount inputs and the overall discount before
                        ' recalculating, so the totals carry no discount that lacks a grid line.
                        Me.nudDiscountPerc.Value = 0
                        Me.nudDiscount.Value = 0
                        decOverallDisc = 0
                        CalcTotals()

                        Exit Sub
                    Else
                        Dim frmJournals As New frmInvJournalCodes
                        frmJournals.btnExpBuilder.PerformClick()
                        frmJournals.ShowDialog(Me)

                    End If
                Else
                    Retry = False

                End If

            End While

            ValidateGridAddNewIfNeeded(False)

            blnDiscountLine = True
            Dim intDLine As Integer
            ' The last grid row is hidden and fully cleared, then reused as the discount line.
            intDLine = Me.flxPurchases.Rows.Count - 1

            flxPurchases.Rows(intDLine).Visible = False
            flxPurchases.Rows(intDLine).Clear(C1.Win.C1FlexGrid.ClearFlags.All)

            flxPurchases.RowSel = intDLine
            flxPurchases(intDLine, FC.Code) = strDiscCode
            flxPurchases(intDLine, FC.Location) = FetchInvLocation(strDiscCode)

            flxPurchases(intDLine, FC.Description) = cLink.PurchaseDiscountDESC

            ' A credit, a negative total, or a zero total whose first row has a negative quantity
            ' gives quantity +1; otherwise -1. For example, a total of 500 with no credit selected
            ' gives -1, so the discount reduces the purchase.
            If blnCreditBtnSelected = True Or Me.nudTotal.Value < 0 Or (Me.nudTotal.Value = 0 And CDec(flxPurchases(1, FC.Qty)) < 0) Then
                flxPurchases(intDLine, FC.Qty) = 1D
                flxPurchases(intDLine, FC.QtyReceived) = 1D

            Else
                flxPurchases(intDLine, FC.Qty) = -1D
                flxPurchases(intDLine, FC.QtyReceived) = -1D
            End If

            flxPurchases(intDLine, FC.NetAmount) = nudDiscount.Value
            flxPurchases(intDLine, FC.VatCode) = CStr(flxPurchases(1, FC.VatCode))

            ValidateGridAddNewIfNeeded(False)

            ' The after-edit handling for the code column can overwrite quantity, VAT code and
            ' amounts, so these are assigned again below and their own after-edit steps are run.
            FlxAfterEdit(FC.Code, intDLine, False, False, False, False, False)
            flxPurchases(intDLine, FC.IsDiscountLineOrPromotion) = True

            If blnCreditBtnSelected = True Or Me.nudTotal.Value < 0 Or (Me.nudTotal.Value = 0 And CDec(flxPurchases(1, FC.Qty)) < 0) Then
                flxPurchases(intDLine, FC.Qty) = 1D
                flxPurchases(intDLine, FC.QtyReceived) = 1D

            Else
                flxPurchases(intDLine, FC.Qty) = -1D
                flxPurchases(intDLine, FC.QtyReceived) = -1D
            End If


            flxPurchases(intDLine, FC.VatCode) = CStr(flxPurchases(1, FC.VatCode))


            FlxAfterEdit(FC.Qty, intDLine, False, False, False, False, False)
            FlxAfterEdit(FC.VatCode, intDLine, False, False, False, False, False)

            flxPurchases(intDLine, FC.NetAmount) = nudDiscount.Value
            flxPurchases(intDLine, FC.VatAmount) = nudDiscountVAT.Value
            ' Total is set to the net discount rather than net plus VAT.
            flxPurchases(intDLine, FC.Total) = nudDiscount.Value

            ' Walks backwards so that removing a row does not shift rows still to be checked.
            For intInvLoop As Integer = flxPurchases.Rows.Count - 1 To 1 Step -1 'removing any empty line from purchases
                If Len(CStr(flxPurchases(intInvLoop, FC.Code))) = 0 Then
                    flxPurchases.Rows.Remove(intInvLoop)
                End If
            Next

            blnDiscountLine = False

        Catch ex As Exception
            ' Clears the flag on failure as well, so later grid edits are not treated as building
            ' the discount line.
            blnDiscountLine = False
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
    Private Sub RemoveDiscountLine()
        Try

            For intInvLoop As Integer = Me.flxPurchases.Rows.Count - 1 To 1 Step -1
                ' Exit For limits removal to the bottom-most flagged row. Any error in this method
                ' is swallowed without a message.
                If flxPurchases(intInvLoop, FC.IsDiscountLineOrPromotion) Then
                    flxPurchases.Rows.Remove(intInvLoop)
                    Exit For
                End If
            Next

        Catch

        End Try
    End Sub

End Class
End Namespace
