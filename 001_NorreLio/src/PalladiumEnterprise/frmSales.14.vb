' Handles two toolbar and menu actions on the sales document form: showing who recorded the
' current document and when, and saving the on-screen document under a user-chosen name as a
' reusable entry. Both read and write through the form's shared connection `cn`, opening it on
' demand and always closing it in a Finally block. Saving works inside one transaction: it deletes
' any entry with the chosen name, inserts a header row, then one row per grid line, then the
' dimension rows linked back to those lines. Everything is rolled back if any step fails.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tax code set for the form; the save reads its TaxNotSetup flag to decide whether each line
    ''' must carry serialized tax data.
    ''' </summary>
    Friend oTaxCodes As clTaxCodes

    ''' <summary>
    ''' Label whose text is turned into an account number when the document is saved with
    ''' blnOnAccount False.
    ''' </summary>
    Friend WithEvents txtAcctNumber As System.Windows.Forms.ToolStripLabel

#Region "SetDocInformation"
    ''' <summary>
    ''' Runs only for recorded documents (blnPosted True); otherwise it reports an error and stops
    ''' before any database access.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        'Show the User Entered / User Changed Dialog
        If blnPosted = False Then
            ' The exception is thrown and caught at once so the user sees the message through the
            ' same ErrorDialog used for real failures.
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch outerr As Exception
                ErrorDialog.Show(outerr, Me, False)
                Return
            End Try
        End If

        ' Assigned only inside the Try; every failure path returns early, so the ShowDialog call
        ' at the end runs only after a row was read.
        Dim FrmUE As frmUserEntered

        Try
            ' `cn` is shared by the form and may already be open, so it is opened only when
            ' needed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdUser As New SqlCommand

            cmdUser.Connection = cn
            ' Invoices and credit notes are stored in the invoice tables; every other
            ' TransactionType is looked up in the order tables.
            If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Then
                'Use Invoice Tables
                cmdUser.CommandText = "SELECT dteSystemDate,strUserName FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID"
            Else
                'Use Order Tables
                cmdUser.CommandText = "SELECT dteSystemDate,strUserName FROM tblOrderDoc WHERE strOrdDocID = @SQDocID"
            End If
            ' The document number comes from the form's text box, so the lookup reflects whatever
            ' number is currently shown.
            cmdUser.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

            Using DRUser As DataTableReader = JSqlCommand.ExecuteReader(cmdUser)

                ' An unknown document number becomes a NoDataFoundException, which goes to the
                ' same catch and dialog as database errors.
                If Not DRUser.HasRows Then Throw New NoDataFoundException("User / Document not found.")

                DRUser.Read()

                ' Indexes follow the SELECT column order: item 1 is strUserName and item 0 is
                ' dteSystemDate.
                FrmUE = New frmUserEntered(CStr(DRUser.Item(1)), CDate(DRUser.Item(0)))
                DRUser.Close()
            End Using

        Catch outerr As Exception
            ' Return skips the final ShowDialog; the Finally block still closes the connection
            ' first.
            ErrorDialog.Show(outerr, Me, False)
            Return
        Finally
            'Ensure the connection is closed
            Try
                ' Close errors are swallowed so they cannot hide the original exception or block
                ' the dialog.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Ignore any errors
            End Try
        End Try

        ' Shown after the connection is closed, so the modal dialog does not hold it open.
        FrmUE.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Keeps the File menu Save item in step with the toolbar button, so disabling the button also
    ''' disables the menu route to btnSave_Click.
    ''' </summary>
    Private Sub btnSave_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.EnabledChanged
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub

    ''' <summary>
    ''' One toolbar button controls two menu items, the single and the bulk recall.
    ''' </summary>
    Private Sub btnRecall_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecall.EnabledChanged
        mnuFileRecall.Enabled = btnRecall.Enabled
        mnuFileRecallBulk.Enabled = btnRecall.Enabled
    End Sub

    ''' <summary>
    ''' Does nothing unless the document is recorded (blnPosted True). The picker collects a name,
    ''' and every row written below is keyed by that name.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, mnuFileSave.Click
        'Save the quote in case it is needed in the future
        If blnPosted Then
            Dim frm As New frmSalesREPicker(True) 'PosMode will show just the Re-pos
            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' A blank name cancels silently, before any connection or transaction is opened.
                If Len(frm.txtName.Text) = 0 Then Exit Sub
                Dim cmd As SqlClient.SqlCommand
                Dim tran As SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    ' Every command below is bound to this transaction, so a failure at any point
                    ' undoes the deletes as well as the inserts.
                    tran = cn.BeginTransaction

                    'Delete and existing re-pos with this name
                    Dim cmdDelLines As New SqlClient.SqlCommand("DELETE FROM tblSalesREDT WHERE strREName = @SQstrREName", cn, tran)
                    cmdDelLines.Parameters.AddWithValue("@SQstrREName", frm.txtName.Text)
                    ' Line rows for the name are deleted before its header row.
                    cmdDelLines.ExecuteNonQuery()
                    Dim cmdDel As New SqlClient.SqlCommand("DELETE FROM tblSalesRE WHERE strREName = @SQstrREName", cn, tran)
                    ' Deleting before inserting makes saving under an existing name replace that
                    ' entry's header and line rows.
                    cmdDel.Parameters.AddWithValue("@SQstrREName", frm.txtName.Text)
                    cmdDel.ExecuteNonQuery()

                    ' VALUES is positional with no column list, so the parameter order here must
                    ' match the column order of tblSalesRE exactly.
                    cmd = New SqlClient.SqlCommand("INSERT INTO tblSalesRE VALUES (@SQstrREName,@SQdteLastProcDate,@SQstrCustName,@SQstrSoldTo,@SQstrShipTo,@SQstrReference,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQstrNotes,@SQintPaidBy,@SQintAccount,@SQstrSalesName,@SQstrAddInfo,@SQdecDiscPerc,@SQdecDiscAmt,@SQstrPaidBy)", cn, tran)
                    cmd.Parameters.AddWithValue("@SQstrREName", frm.txtName.Text)
                    ' A new or replaced entry starts with no last-processed date.
                    cmd.Parameters.AddWithValue("@SQdteLastProcDate", DBNull.Value)
                    cmd.Parameters.AddWithValue("@SQstrCustName", txtCustNumber.Text)
                    cmd.Parameters.AddWithValue("@SQstrSoldTo", txtCustomerInfo.Text)
                    cmd.Parameters.AddWithValue("@SQstrShipTo", txtShipTo.Text)
                    cmd.Parameters.AddWithValue("@SQstrReference", txtReference.Text)
                    cmd.Parameters.AddWithValue("@SQdecSubTotal", nudSubTotal.Value)
                    cmd.Parameters.AddWithValue("@SQdecVAT", nudVAT.Value)
                    cmd.Parameters.AddWithValue("@SQdecTotal", nudTotal.Value)
                    cmd.Parameters.AddWithValue("@SQstrNotes", txtNotes.Text)
                    ' The paid-by number is stored as 0, while the payment method's text is stored
                    ' separately in @SQstrPaidBy.
                    cmd.Parameters.AddWithValue("@SQintPaidBy", 0)
                    ' When blnOnAccount is False, the account number is derived from the label
                    ' text; when it is True, the account is stored as NULL.
                    If blnOnAccount = False Then
                        cmd.Parameters.AddWithValue("@SQintAccount", mSysFunctions.GetAccountNumber(txtAcctNumber.Text))
                    Else
                        cmd.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                    End If
                    ' No selected salesperson (SelectedIndex -1) is stored as NULL rather than the
                    ' combo's text.
                    If cboSalesPerson.SelectedIndex < 0 Then
                        cmd.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                    Else
                        cmd.Parameters.AddWithValue("@SQstrSalesName", cboSalesPerson.Text)
                    End If
                    cmd.Parameters.AddWithValue("@SQstrAddInfo", txtAddInfo.Text)
                    cmd.Parameters.AddWithValue("@SQdecDiscPerc", nudDiscountPerc.Value)
                    cmd.Parameters.AddWithValue("@SQdecDiscAmt", nudDiscount.Value)    'Added 2.01 beta 2
                    cmd.Parameters.AddWithValue("@SQstrPaidBy", cboPayment.Text)
                    cmd.ExecuteNonQuery()

                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        Dim cmd2 As New SqlClient.SqlCommand("INSERT INTO tblSalesREDT VALUES (@SQstrREName,@SQintLineNo,@SQstrPartNumber,@SQstrLocation,@SQstrPartDesc,@SQdecQty,@SQstrUnit,@SQdecPriceEaInc,@SQstrTaxCode,@SQdecLineTaxAmt,@SQdecLineTotInc,@SQimgTaxObj,@SQintType,@SQbitAllowPrcChg,@SQstrInvField1,@SQstrInvField2,@SQstrInvField3,@SQstrInvField4,@SQstrInvField5,@SQstrInvField6,@SQstrLineField1,@SQstrLineField2,@SQstrLineField3,@SQstrLineField4,@SQstrLineField5,@SQstrLineField6,@SQstrLineField7,@SQstrLineField8,@SQstrLineField9,@SQstrLineField10,@SQstrLineField11,@SQstrLineField12,@SQdecLineDiscPerc,@SQdecLineDiscAmt,@SQdecStockQty,@SQstrStockUnit,@SQdecSellFromStock,@SQstrSalesName)", cn, tran)

                        cmd2.Parameters.AddWithValue("@SQstrREName", frm.txtName.Text)
                        cmd2.Parameters.AddWithValue("@SQintLineNo", i)
                        cmd2.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(i, 1)))
                        cmd2.Parameters.AddWithValue("@SQstrLocation", CStr(flxSales(i, 3)))
                        cmd2.Parameters.AddWithValue("@SQstrPartDesc", CStr(flxSales(i, 2)))
                        cmd2.Parameters.AddWithValue("@SQdecQty", CDec(flxSales(i, 4)))
                        cmd2.Parameters.AddWithValue("@SQstrUnit", CStr(flxSales(i, 7)))
                        cmd2.Parameters.AddWithValue("@SQdecPriceEaInc", CDec(flxSales(i, 8)))
                        ' Column 14 holds the line's tax object. Three cases: tax set up and an
                        ' object present saves full tax data; tax set up but no object aborts the
                        ' whole save; tax not set up saves empty tax fields.
                        If flxSales(i, 14) IsNot Nothing And Not oTaxCodes.TaxNotSetup Then
                            'Only add line tax information if the tax has been setup - Added for version 4.5
                            Dim oTaxLine As clTaxLine = CType(flxSales(i, 14), clTaxLine)
                            cmd2.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxSales(i, 11)))
                            cmd2.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxSales(i, 12)))
                            cmd2.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxSales(i, 13)))
                            ' The tax object is serialized so it can be stored in the image column
                            ' and rebuilt when the entry is recalled.
                            cmd2.Parameters.AddWithValue("@SQimgTaxObj", modTxFunctions.TaxObjectSerialize(oTaxLine))
                        ElseIf flxSales(i, 14) Is Nothing And Not oTaxCodes.TaxNotSetup Then
                            'TAX CODES ARE SETUP AND THIS IS AN UNSAVED DOCUMENT FROM AN OLD VERSION.
                            'Throw an error as we cannot save an old document in a new version without tax information
                            Throw New InvalidUserOperationException("This record cannot be saved as it was created in an earlier version of Palladium (before version 4.5). Please enter this record again and then save it after recording it.")
                        Else
                            'Otherwise add no information
                            cmd2.Parameters.AddWithValue("@SQstrTaxCode", "")
                            cmd2.Parameters.AddWithValue("@SQdecLineTaxAmt", 0)
                            cmd2.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxSales(i, 13)))
                            ' The type is set explicitly because AddWithValue cannot infer a
                            ' column type from DBNull.Value.
                            cmd2.Parameters.AddWithValue("@SQimgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If
                        ' Column 15 is the line type; CInt fails on a non-numeric cell, and the
                        ' catch then rolls back every row written so far.
                        cmd2.Parameters.AddWithValue("@SQintType", CInt(flxSales(i, 15)))
                        ' An empty column 16 is saved as True, which allows the price to be
                        ' changed when the line is reused.
                        If flxSales(i, 16) Is Nothing Then
                            'Force the allow price change bit to True if this is a new document.
                            cmd2.Parameters.AddWithValue("@SQbitAllowPrcChg", True)
                        Else
                            cmd2.Parameters.AddWithValue("@SQbitAllowPrcChg", CBool(flxSales(i, 16)))
                        End If
                        cmd2.Parameters.AddWithValue("@SQstrInvField1", CStr(flxSales(i, 18)))
                        cmd2.Parameters.AddWithValue("@SQstrInvField2", CStr(flxSales(i, 19)))
                        cmd2.Parameters.AddWithValue("@SQstrInvField3", CStr(flxSales(i, 20)))
                        cmd2.Parameters.AddWithValue("@SQstrInvField4", CStr(flxSales(i, 21)))
                        cmd2.Parameters.AddWithValue("@SQstrInvField5", CStr(flxSales(i, 22)))
                        cmd2.Parameters.AddWithValue("@SQstrInvField6", CStr(flxSales(i, 23)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField1", CStr(flxSales(i, 24)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField2", CStr(flxSales(i, 25)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField3", CStr(flxSales(i, 26)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField4", CStr(flxSales(i, 27)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField5", CStr(flxSales(i, 28)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField6", CStr(flxSales(i, 29)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField7", CStr(flxSales(i, 30)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField8", CStr(flxSales(i, 31)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField9", CStr(flxSales(i, 32)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField10", CStr(flxSales(i, 33)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField11", CStr(flxSales(i, 34)))
                        cmd2.Parameters.AddWithValue("@SQstrLineField12", CStr(flxSales(i, 35)))
                        cmd2.Parameters.AddWithValue("@SQdecLineDiscPerc", CDec(flxSales(i, 9)))
                        cmd2.Parameters.AddWithValue("@SQdecLineDiscAmt", CDec(flxSales(i, 36)))
                        cmd2.Parameters.AddWithValue("@SQdecStockQty", CDec(flxSales(i, 39)))
                        cmd2.Parameters.AddWithValue("@SQstrStockUnit", CStr(flxSales(i, 40)))
                        cmd2.Parameters.AddWithValue("@SQdecSellFromStock", CDec(flxSales(i, 46)))
                        ' With blnSPLineLevel set, each line's own salesperson from column 52 is
                        ' used, and an empty or blank cell becomes NULL. Otherwise every line
                        ' copies the header combo's selection.
                        If blnSPLineLevel Then
                            'Sales Person is entered by line level
                            If flxSales(i, 52) Is Nothing Then
                                cmd2.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                            Else
                                If CStr(flxSales(i, 52)).Length = 0 Then
                                    cmd2.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                                Else
                                    cmd2.Parameters.AddWithValue("@SQstrSalesName", CStr(flxSales(i, 52)))
                                End If
                            End If
                        Else
                            If cboSalesPerson.SelectedIndex < 0 Then
                                cmd2.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                            Else
                                cmd2.Parameters.AddWithValue("@SQstrSalesName", cboSalesPerson.Text)
                            End If
                        End If


                        cmd2.ExecuteNonQuery()
                    Next

                    'ADDED FOR VERSION 5.0:
                    'Save the line / trans level dimensions to the table
                    Dim cmdDelDim As New SqlClient.SqlCommand("DELETE FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID", cn, tran)
                    ' Existing dimension rows are keyed by the entry name, so saving again
                    ' replaces them instead of adding to them.
                    cmdDelDim.Parameters.AddWithValue("@SQstrInvDocID", frm.txtName.Text)
                    cmdDelDim.ExecuteNonQuery()

                    'Now insert any new dimension information:
                    For Each LP As LineDimensionProfile In DimensionsList
                        'Get the line number for the given dimension:
                        For Each Dim1 As Dimensions In LP.ProfileItems
                            ' Grid row matched to the profile; 0 means no row has been found yet,
                            ' which is safe because data rows start at 1.
                            Dim int As Long = 0
                            'Loop through the grid to find the right line:
                            For j As Integer = 1 To flxSales.Rows.Count - 1
                                ' Column 69 holds each line's GUID. The grid is scanned again for
                                ' every dimension item in a profile, and the first matching row is
                                ' used.
                                If LP.DocGUID = CType(flxSales(j, 69), Guid) Then
                                    int = j
                                    Exit For
                                End If
                            Next

                            'Check an int has been set - if it hasn't, then don't save the line (this occurs if you are amending an existing transaction)
                            If int > 0 Then
                                ' A profile whose GUID matches grid row 2 saves its items with
                                ' DocLineNo 2, the same number given to that line in tblSalesREDT.
                                ' Profiles with no matching row are skipped.
                                Dim cmdInsDim As New SqlClient.SqlCommand("INSERT INTO tblInvoiceDocDimensions VALUES (@SQstrInvDocID, @SQintDocLineNo, @SQintDimLineNo, @SQintDimColNo, @SQdecValue, @SQstrDimColHeading, @SQbitVisible, @SQbitAllowEditing)", cn, tran)
                                cmdInsDim.Parameters.AddWithValue("@SQstrInvDocID", frm.txtName.Text)
                                cmdInsDim.Parameters.AddWithValue("@SQintDocLineNo", int)
                                cmdInsDim.Parameters.AddWithValue("@SQintDimLineNo", Dim1.LineNo)
                                cmdInsDim.Parameters.AddWithValue("@SQintDimColNo", Dim1.ColNo)
                                cmdInsDim.Parameters.AddWithValue("@SQdecValue", Dim1.Value)
                                cmdInsDim.Parameters.AddWithValue("@SQstrDimColHeading", Dim1.ColHeading)
                                cmdInsDim.Parameters.AddWithValue("@SQbitVisible", Dim1.Visible)
                                cmdInsDim.Parameters.AddWithValue("@SQbitAllowEditing", Dim1.AllowEditing)
                                cmdInsDim.ExecuteNonQuery()
                            End If
                        Next
                    Next

                    'Ammendments complete - commit the changes
                    tran.Commit()


                Catch outErr As Exception
                    'Rollback any changes if we have an error
                    Try
                        ' tran is still Nothing if opening the connection or starting the
                        ' transaction failed, and then there is nothing to roll back.
                        If tran IsNot Nothing Then
                            tran.Rollback()
                        End If
                    Catch
                        'DO NOTHING IF THE ROLLBACK FAILS
                    End Try
                    ' The error is shown only after the rollback, so the database is unchanged
                    ' while the message is on screen.
                    ErrorDialog.Show(outErr, Me, False)
                Finally
                    'Ensure the connection is closed
                    Try
                        ' Runs on success and on failure, so the shared connection is always
                        ' returned to its closed state.
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        'Ignore any errors
                    End Try
                End Try
            End If
        End If

    End Sub
#End Region
End Class
End Namespace
