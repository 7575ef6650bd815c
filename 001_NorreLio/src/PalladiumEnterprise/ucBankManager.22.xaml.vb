' Persists bank-manager entries to SQL Server and keeps the exchange-rate controls in step with
' the grid row being edited. SaveBatchDetails writes one batch line through two stored procedures:
' the batch header, built from the form's controls, and the line detail, built from a BMSetup row.
' SaveAllocation inserts or updates one allocation row for the same source document. Both share
' the control's connection cn and accept a caller's transaction, so several saves can be committed
' together. CalcCustExchange and RefreshForm adjust the current row's local amount, foreign flag
' and the visibility and range of the customer exchange editor.
Imports System.Runtime.InteropServices.Marshal
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Tax
Imports Palladium.ViewModels
Imports SD = System.Drawing

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl


    ''' <summary>
    ''' Saves one batch line together with its batch header. If the caller passes Trans, the caller
    ''' owns it: nothing is committed, rolled back, shown or closed here, and an exception stops in
    ''' this method. Without Trans and with IsCommit True, a local transaction covers both commands.
    ''' With IsCommit False and no Trans, the commands run without a transaction.
    ''' </summary>
    Public Sub SaveBatchDetails(ByVal bmSetup As BMSetup, Optional ByVal Trans As SqlClient.SqlTransaction = Nothing, Optional ByVal IsCommit As Boolean = True)

        ' Nothing is written unless blnFireEvents is set and the row has a non-zero ID. A row with
        ' no document type or no account name is also skipped without any message.
        If blnFireEvents AndAlso bmSetup.ID <> 0 Then
            If IsNothing(bmSetup.DocumentType) Then
                Exit Sub
            End If
            If IsNothing(bmSetup.AccountName) Then
                Exit Sub
            End If
            Dim blnCommitLocal As Boolean = False
            ' blnCommitLocal True means the transaction came from the caller. It governs the
            ' commit, the rollback, the error dialog and whether the connection is closed at the
            ' end.
            If Not IsNothing(Trans) Then blnCommitLocal = True

            If Not IsNothing(bmSetup.CustExchange) Then
                ' A zero customer rate is replaced with 1 so that the foreign-amount divisions
                ' below cannot divide by zero. A rate of Nothing is left as it is.
                If bmSetup.CustExchange = 0 Then bmSetup.CustExchange = 1
            End If

            ' Runs before the connection is opened and receives the caller's transaction, if any.
            NewProcessing(True, False, Trans, False)


            Try

                If IsNothing(bmSetup) Then Exit Sub

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' A transaction is started only when the caller supplied none and asked for a
                ' commit.
                If blnCommitLocal = False Then
                    If IsCommit Then
                        Trans = cn.BeginTransaction
                    End If

                End If

                'ManageBankManagerBatch
                Dim SQL As String = "prManageBankManagerBatch"
                ' The header command comes entirely from the form's controls, not from bmSetup, so
                ' every line save sends the current header values again. The header and the line
                ' share one transaction, so they commit or roll back together.
                Dim Cmd As New SqlClient.SqlCommand(SQL,
                    cn,
                    Trans)
                Cmd.CommandType = CommandType.StoredProcedure
                Cmd.Parameters.AddWithValue("@strBMDocIDH", txtSourceDoc.Text)
                Cmd.Parameters.AddWithValue("@intGLNumberH", txtAcct1.Text)
                Cmd.Parameters.AddWithValue("@dteDateH", dtpDocDate.DateTime)
                Cmd.Parameters.AddWithValue("@dteSystemDateH", Date.Now)
                Cmd.Parameters.AddWithValue("@strUserNameH", PL_oCurrentUser.UserName)
                Cmd.Parameters.AddWithValue("@strCommentH", txtComment1.Text)
                Cmd.Parameters.AddWithValue("@intUpdateBankH", 1)
                Cmd.Parameters.AddWithValue("@strCurrencyH", cboCurrency.Text)
                Cmd.Parameters.AddWithValue("@decExchangeH", nudBankExchange.Value)

                ' The detail command is keyed by the source document text plus the row's ID as the
                ' line number.
                Dim SQLDT As String = "prManageBankManagerBatchDT"
                Dim CmdDT As New SqlClient.SqlCommand(SQLDT,
                    cn,
                    Trans)
                CmdDT.CommandType = CommandType.StoredProcedure
                CmdDT.Parameters.AddWithValue("@strBMDocID", txtSourceDoc.Text)
                CmdDT.Parameters.AddWithValue("@intLineNo", bmSetup.ID)
                CmdDT.Parameters.AddWithValue("@lngJourID", bmSetup.JournalID)
                CmdDT.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                CmdDT.Parameters.AddWithValue("@dteJournalDate", bmSetup.Date)
                CmdDT.Parameters.AddWithValue("@strDocumentType", _
                                              IIf(IsNothing(bmSetup.DocumentType), CObj(System.DBNull.Value), bmSetup.DocumentType))
                CmdDT.Parameters.AddWithValue("@strAccountType", _
                                              IIf(IsNothing(bmSetup.AccountType), CObj(System.DBNull.Value), bmSetup.AccountType))
                Dim intDept As Integer = 0
                ' For General Ledger and Bank Transfer lines, the account name can carry a
                ' department after a slash. The text before the slash becomes the account ID and
                ' the text after it becomes intDept. For example, "4000/12" sends "4000" and
                ' department 12. A name without a slash is sent whole with department 0, and a
                ' blank name sends DBNull.
                If bmSetup.AccountType = "General Ledger" Or bmSetup.AccountType = "Bank Transfer" Then
                    Try
                        If Not IsNothing(bmSetup.AccountName) Then

                            If bmSetup.AccountName.Trim.Length = 0 Then
                                CmdDT.Parameters.AddWithValue("@strCuVeGeInID", DBNull.Value)
                                intDept = 0
                            Else
                                If bmSetup.AccountName.Contains("/") Then
                                    ' IndexOf finds the first slash, so with "A/B/C" the
                                    ' department text is "B/C" and CInt fails.
                                    Dim strTemp As String = bmSetup.AccountName.Substring(0, bmSetup.AccountName.IndexOf("/"))

                                    intDept = CInt(bmSetup.AccountName.Substring(bmSetup.AccountName.IndexOf("/") + 1))
                                    CmdDT.Parameters.AddWithValue("@strCuVeGeInID", strTemp)
                                Else
                                    CmdDT.Parameters.AddWithValue("@strCuVeGeInID", bmSetup.AccountName)
                                    intDept = 0
                                End If

                            End If
                        Else
                            CmdDT.Parameters.AddWithValue("@strCuVeGeInID", DBNull.Value)
                            intDept = 0
                        End If
                    Catch ex As Exception
                        CmdDT.Parameters.AddWithValue("@strCuVeGeInID", DBNull.Value)
                    End Try

                Else
                    ' For other account types, such as customers or vendors, the account name is
                    ' sent unchanged and the department stays 0.
                    CmdDT.Parameters.AddWithValue("@strCuVeGeInID", _
                        IIf(IsNothing(bmSetup.AccountName), CObj(System.DBNull.Value), bmSetup.AccountName))

                End If


                CmdDT.Parameters.AddWithValue("@intDept", intDept)
                CmdDT.Parameters.AddWithValue("@strLineComment", _
                    IIf(IsNothing(bmSetup.Comment), CObj(System.DBNull.Value), bmSetup.Comment))
                CmdDT.Parameters.AddWithValue("@strLineReference", _
                    IIf(IsNothing(bmSetup.Reference), CObj(System.DBNull.Value), bmSetup.Reference))
                CmdDT.Parameters.AddWithValue("@lngGroupId", bmSetup.GroupId)
                CmdDT.Parameters.AddWithValue("@strSource", "EFT")
                ' A Receipt is posted as a credit and a Payment as a debit. Any other document
                ' type sends zero amounts and no tax object. The home-currency totals further down
                ' are sent for every type.
                If bmSetup.DocumentType = "Receipt" Then
                    CmdDT.Parameters.AddWithValue("@decDebits", CDec(0))
                    CmdDT.Parameters.AddWithValue("@decCredits", bmSetup.Total)
                    CmdDT.Parameters.AddWithValue("@decDebitsF", CDec(0))
                    If bmSetup.isForeign Then
                        ' Foreign amounts are the home amounts divided by the customer rate. For
                        ' example, Total 230 at rate 2 gives 115 for both @decCreditsF and
                        ' @decLineTotIncF. They are not rounded, unlike the withholding amount
                        ' below.
                        CmdDT.Parameters.AddWithValue("@decCreditsF", bmSetup.Total / bmSetup.CustExchange)
                        CmdDT.Parameters.AddWithValue("@decLineTotExcF", bmSetup.Amount / bmSetup.CustExchange)
                        CmdDT.Parameters.AddWithValue("@decLineTaxAmtF", bmSetup.Tax / bmSetup.CustExchange)
                        CmdDT.Parameters.AddWithValue("@decLineTotIncF", bmSetup.Total / bmSetup.CustExchange)
                    Else
                        CmdDT.Parameters.AddWithValue("@decCreditsF", CDec(0))
                        CmdDT.Parameters.AddWithValue("@decLineTotExcF", CDec(0))
                        CmdDT.Parameters.AddWithValue("@decLineTaxAmtF", CDec(0))
                        CmdDT.Parameters.AddWithValue("@decLineTotIncF", CDec(0))
                    End If

                    ' The serialized tax line is stored only when the row has a tax object and
                    ' receipt tax codes are set up. In every other case a typed null is sent.
                    If Not bmSetup.TaxObject Is Nothing And Not oTaxCodesReceipts.TaxNotSetup Then
                        Dim objTax As clTaxLine

                        objTax = bmSetup.TaxObject
                        CmdDT.Parameters.AddWithValue("@imgTaxObj", TaxObjectSerialize(objTax))
                    Else
                        ' AddWithValue cannot infer a SQL type from DBNull, so the type is set to
                        ' Image to match the serialized tax object.
                        CmdDT.Parameters.AddWithValue("@imgTaxObj", CObj(System.DBNull.Value)).SqlDbType = SqlDbType.Image
                    End If
                Else
                    If bmSetup.DocumentType = "Payment" Then
                        CmdDT.Parameters.AddWithValue("@decDebits", bmSetup.Total)
                        CmdDT.Parameters.AddWithValue("@decCredits", CDec(0))
                        CmdDT.Parameters.AddWithValue("@decCreditsF", CDec(0))
                        If bmSetup.isForeign Then
                            CmdDT.Parameters.AddWithValue("@decDebitsF", bmSetup.Total / bmSetup.CustExchange)
                            CmdDT.Parameters.AddWithValue("@decLineTotExcF", bmSetup.Amount / bmSetup.CustExchange)
                            CmdDT.Parameters.AddWithValue("@decLineTaxAmtF", bmSetup.Tax / bmSetup.CustExchange)
                            CmdDT.Parameters.AddWithValue("@decLineTotIncF", bmSetup.Total / bmSetup.CustExchange)
                        Else
                            CmdDT.Parameters.AddWithValue("@decDebitsF", CDec(0))
                            CmdDT.Parameters.AddWithValue("@decLineTotExcF", CDec(0))
                            CmdDT.Parameters.AddWithValue("@decLineTaxAmtF", CDec(0))
                            CmdDT.Parameters.AddWithValue("@decLineTotIncF", CDec(0))
                        End If

                        ' This mirrors the receipt branch but checks the payment tax codes
                        ' instead.
                        If Not bmSetup.TaxObject Is Nothing And Not oTaxCodesPayments.TaxNotSetup Then
                            Dim objTax As clTaxLine

                            objTax = bmSetup.TaxObject
                            CmdDT.Parameters.AddWithValue("@imgTaxObj", TaxObjectSerialize(objTax))
                        Else
                            CmdDT.Parameters.AddWithValue("@imgTaxObj", CObj(System.DBNull.Value)).SqlDbType = SqlDbType.Image
                        End If
                    Else
                        ' For document types other than Receipt or Payment, every debit, credit
                        ' and foreign figure is zero and no tax object is stored.
                        CmdDT.Parameters.AddWithValue("@decLineTotExcF", CDec(0))
                        CmdDT.Parameters.AddWithValue("@decLineTaxAmtF", CDec(0))
                        CmdDT.Parameters.AddWithValue("@decLineTotIncF", CDec(0))


                        CmdDT.Parameters.AddWithValue("@decDebits", 0)
                        CmdDT.Parameters.AddWithValue("@decCredits", 0)
                        CmdDT.Parameters.AddWithValue("@decCreditsF", 0)
                        CmdDT.Parameters.AddWithValue("@decDebitsF", 0)

                        CmdDT.Parameters.AddWithValue("@imgTaxObj", CObj(System.DBNull.Value)).SqlDbType = SqlDbType.Image

                    End If
                End If
                CmdDT.Parameters.AddWithValue("@decLineTotExc", bmSetup.Amount)
                CmdDT.Parameters.AddWithValue("@decLineTaxAmt", bmSetup.Tax)
                CmdDT.Parameters.AddWithValue("@decLineTotInc", bmSetup.Total)
                CmdDT.Parameters.AddWithValue("@strTaxCode", _
                    IIf(IsNothing(bmSetup.TaxCode), CObj(System.DBNull.Value), bmSetup.TaxCode))

                ' A line with no currency of its own takes the currency shown on the form.
                CmdDT.Parameters.AddWithValue("@strCurrency", _
                                            IIf(IsNothing(bmSetup.Currency), CObj(cboCurrency.Text), bmSetup.Currency))
                ' This is the rate after the zero-to-1 replacement above.
                CmdDT.Parameters.AddWithValue("@decExchange", bmSetup.CustExchange)

                CmdDT.Parameters.AddWithValue("@bitIsForeign", bmSetup.isForeign)
                CmdDT.Parameters.AddWithValue("@bitPosted", bmSetup.Posted)


                ' For a home-currency line, @decLineWHTAmt gets WHTAmt and the foreign field gets
                ' 0. For a foreign line, WHTAmt is sent as the foreign amount, and the home field
                ' gets WHTAmt divided by the rate, rounded to 2 places. For example, 10 at rate 3
                ' sends 3.33.
                If bmSetup.isWithholdTax Then
                    CmdDT.Parameters.AddWithValue("@bitIsWHT", bmSetup.isWithholdTax)
                    CmdDT.Parameters.AddWithValue("@decLineWHTTaxCode", bmSetup.WithholdingTaxCode)
                    CmdDT.Parameters.AddWithValue("@decLineWHTPerc", bmSetup.WithholdTax)
                    If bmSetup.isForeign = False Then
                        CmdDT.Parameters.AddWithValue("@decLineWHTAmt", bmSetup.WHTAmt)
                        CmdDT.Parameters.AddWithValue("@decLineWHTAmtF", CDec(0))
                    Else
                        Dim decTmp As Decimal = bmSetup.WHTAmt
                        decTmp = bmSetup.WHTAmt / bmSetup.CustExchange
                        decTmp = Math.Round(decTmp, 2)
                        CmdDT.Parameters.AddWithValue("@decLineWHTAmt", decTmp)
                        CmdDT.Parameters.AddWithValue("@decLineWHTAmtF", bmSetup.WHTAmt)
                    End If

                    CmdDT.Parameters.AddWithValue("@bitIsWHTManualAmt", bmSetup.isWHTManualAmt)
                Else
                    CmdDT.Parameters.AddWithValue("@bitIsWHT", False)
                    CmdDT.Parameters.AddWithValue("@decLineWHTTaxCode", DBNull.Value)
                    CmdDT.Parameters.AddWithValue("@decLineWHTPerc", CDec(0))
                    CmdDT.Parameters.AddWithValue("@decLineWHTAmt", CDec(0))
                    CmdDT.Parameters.AddWithValue("@decLineWHTAmtF", CDec(0))
                    CmdDT.Parameters.AddWithValue("@bitIsWHTManualAmt", False)
                End If

                ' The header runs before the detail line within the same transaction.
                Cmd.ExecuteNonQuery()

                CmdDT.ExecuteNonQuery()


                ' A commit happens only when this method began the transaction itself.
                If blnCommitLocal = False Then
                    If IsCommit Then
                        Trans.Commit()
                    End If
                End If
            Catch ex As Exception
                ' Rollback and the error dialog happen only for a locally owned transaction. A
                ' failure inside a caller's transaction is left for the caller to detect.
                If blnCommitLocal = False Then
                    If Not IsNothing(Trans) Then
                        Trans.Rollback()
                    End If
                    ErrorDialog.Show(ex, frmBankManager, False)
                End If

            Finally

                ' The shared connection is closed only when this method owns the transaction, so a
                ' caller's transaction keeps its open connection. Errors while closing are
                ' ignored.
                If blnCommitLocal = False Then
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End If
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Upserts one allocation row, identified by source document, allocation ID and batch line
    ''' number. Transaction ownership is decided differently from SaveBatchDetails, as noted below.
    ''' </summary>
    Public Sub SaveAllocation(ByVal bmAllocation As BMAllocations, Optional ByVal Trans As SqlClient.SqlTransaction = Nothing, Optional ByVal IsCommit As Boolean = True)
        Dim blnCommitLocal As Boolean = False
        Try
            If IsNothing(bmAllocation) Then Exit Sub

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim strSQL As String = ""
            ' The IF NOT EXISTS / ELSE batch runs as one command. It inserts the row when no row
            ' matches the three key columns and otherwise overwrites every column. The same
            ' parameters serve both branches.
            strSQL = " If Not EXISTS (Select * FROM tblBankManagerAllocations WHERE strBMDocID = @strBMDocID And lngAllocationID = @lngAllocationID And lngBatchDTLineNo = @lngBatchDTLineNo) " & _
                                " BEGIN " & _
                                " INSERT INTO tblBankManagerAllocations (strBMDocID ,lngAllocationID ,lngBatchDTLineNo ,strParentCuVe , strCuVe ,decReceiptAmount ,dteDate ,decVarianceHome ,decActualPrepayAmountHome ,decAcutalAPAmountHome ,intCustTransID ,decDiscountAvailable ,decDiscountAvailableHome ,decDiscountTaken ,decDiscountTakenHome ,intCustTransType ,decDueAmountExcl ,decDueAmountIncl ,decDueAmountHomeIncl ,decOriginalAmountIncl ,decOriginalAmountHomeIncl ,decOriginalAmount ,decOriginalAmountExcl ,decTax ,strOrderNumber ,strDocumentNumber ,strJournalNumber ,strReference ,decReceiptsAmount ,decWithholdingTax ,decPaymentAmtExcl, strVendCustType)" & _
                                " VALUES (@strBMDocID ,@lngAllocationID ,@lngBatchDTLineNo , @strParentCuVe , @strCuVe ,@decReceiptAmount ,@dteDate ,@decVarianceHome ,@decActualPrepayAmountHome ,@decAcutalAPAmountHome ,@intCustTransID ,@decDiscountAvailable ,@decDiscountAvailableHome ,@decDiscountTaken ,@decDiscountTakenHome ,@intCustTransType ,@decDueAmountExcl ,@decDueAmountIncl ,@decDueAmountHomeIncl ,@decOriginalAmountIncl ,@decOriginalAmountHomeIncl ,@decOriginalAmount ,@decOriginalAmountExcl ,@decTax ,@strOrderNumber ,@strDocumentNumber ,@strJournalNumber ,@strReference ,@decReceiptsAmount ,@decWithholdingTax ,@decPaymentAmtExcl,@strVendCustType) " & _
                                " End" & _
                                " Else" & _
                                " BEGIN " & _
                                "     UPDATE tblBankManagerAllocations Set strBMDocID = @strBMDocID ,lngAllocationID = @lngAllocationID ,strParentCuVe = @strParentCuVe ,strCuVe = @strCuVe ,decReceiptAmount = @decReceiptAmount ,dteDate = @dteDate ,decVarianceHome = @decVarianceHome ,decActualPrepayAmountHome = @decActualPrepayAmountHome ,decAcutalAPAmountHome = @decAcutalAPAmountHome ,intCustTransID = @intCustTransID ,decDiscountAvailable = @decDiscountAvailable ,decDiscountAvailableHome = @decDiscountAvailableHome ,decDiscountTaken = @decDiscountTaken ,decDiscountTakenHome = @decDiscountTakenHome ,intCustTransType = @intCustTransType ,decDueAmountExcl = @decDueAmountExcl ,decDueAmountIncl = @decDueAmountIncl ,decDueAmountHomeIncl = @decDueAmountHomeIncl ,decOriginalAmountIncl = @decOriginalAmountIncl ,decOriginalAmountHomeIncl = @decOriginalAmountHomeIncl ,decOriginalAmount = @decOriginalAmount ,decOriginalAmountExcl = @decOriginalAmountExcl ,decTax = @decTax ,strOrderNumber = @strOrderNumber ,strDocumentNumber = @strDocumentNumber ,strJournalNumber = @strJournalNumber ,strReference = @strReference ,decReceiptsAmount = @decReceiptsAmount ,decWithholdingTax = @decWithholdingTax ,decPaymentAmtExcl = @decPaymentAmtExcl ,strVendCustType = @strVendCustType WHERE lngAllocationID = @lngAllocationID AND strBMDocID = @strBMDocID AND lngBatchDTLineNo = @lngBatchDTLineNo " & _
                                " END "
            ' A local transaction is begun only when no transaction was passed and IsCommit is
            ' True. Every other case sets blnCommitLocal True, including no transaction with
            ' IsCommit False. In that case the command runs without a transaction and the
            ' connection stays open afterwards.
            If IsNothing(Trans) = True AndAlso IsCommit Then
                Trans = cn.BeginTransaction
            Else
                blnCommitLocal = True
            End If

            ' The command runs as text, not as a stored procedure, because CommandType is left at
            ' its default.
            Dim cmd As New SqlClient.SqlCommand(strSQL, cn, Trans)
            ' As in SaveBatchDetails, the document ID comes from the form, not from the allocation
            ' object.
            cmd.Parameters.AddWithValue("@strBMDocID", txtSourceDoc.Text)
            cmd.Parameters.AddWithValue("@lngAllocationID", bmAllocation.ID)
            cmd.Parameters.AddWithValue("@lngBatchDTLineNo", bmAllocation.DTID)
            cmd.Parameters.AddWithValue("@strParentCuVe", bmAllocation.ParentAccountName)
            cmd.Parameters.AddWithValue("@strCuVe", bmAllocation.AccountName)
            cmd.Parameters.AddWithValue("@decReceiptAmount", bmAllocation.ReceiptAmount)
            cmd.Parameters.AddWithValue("@dteDate", bmAllocation.Date)
            cmd.Parameters.AddWithValue("@decVarianceHome", bmAllocation.VarianceHome)
            cmd.Parameters.AddWithValue("@decActualPrepayAmountHome", bmAllocation.ActualPrepayAmountHome)
            cmd.Parameters.AddWithValue("@decAcutalAPAmountHome", bmAllocation.AcutalAPAmountHome)
            cmd.Parameters.AddWithValue("@intCustTransID", bmAllocation.CustTransID)
            cmd.Parameters.AddWithValue("@decDiscountAvailable", bmAllocation.DiscountAvailable)
            cmd.Parameters.AddWithValue("@decDiscountAvailableHome", bmAllocation.DiscountAvailableHome)
            cmd.Parameters.AddWithValue("@decDiscountTaken", bmAllocation.DiscountTaken)
            cmd.Parameters.AddWithValue("@decDiscountTakenHome", bmAllocation.DiscountTakenHome)
            cmd.Parameters.AddWithValue("@intCustTransType", bmAllocation.CustTransTransType)
            cmd.Parameters.AddWithValue("@decDueAmountExcl", bmAllocation.DueAmountExcl)
            cmd.Parameters.AddWithValue("@decDueAmountIncl", bmAllocation.DueAmountIncl)
            cmd.Parameters.AddWithValue("@decDueAmountHomeIncl", bmAllocation.DueAmountHomesIncl)
            cmd.Parameters.AddWithValue("@decOriginalAmountIncl", bmAllocation.OriginalAmountIncl)
            cmd.Parameters.AddWithValue("@decOriginalAmountHomeIncl", bmAllocation.OriginalAmountHomeIncl)
            cmd.Parameters.AddWithValue("@decOriginalAmount", bmAllocation.OriginalAmount)
            cmd.Parameters.AddWithValue("@decOriginalAmountExcl", bmAllocation.OriginalAmountExcl)
            cmd.Parameters.AddWithValue("@decTax", bmAllocation.Tax)
            cmd.Parameters.AddWithValue("@strOrderNumber", bmAllocation.OrderNumber)
            cmd.Parameters.AddWithValue("@strDocumentNumber", bmAllocation.DocumentNumber)
            ' Of the string fields, only the journal number is converted to DBNull when it is
            ' Nothing.
            cmd.Parameters.AddWithValue("@strJournalNumber", _
                IIf(IsNothing(bmAllocation.JournalNumber), CObj(System.DBNull.Value), bmAllocation.JournalNumber))
            cmd.Parameters.AddWithValue("@strReference", bmAllocation.Reference)
            cmd.Parameters.AddWithValue("@decReceiptsAmount", bmAllocation.ReceiptsAmount)
            cmd.Parameters.AddWithValue("@decWithholdingTax", bmAllocation.WithholdingTax)
            cmd.Parameters.AddWithValue("@decPaymentAmtExcl", bmAllocation.PaymentAmtExcl)
            cmd.Parameters.AddWithValue("@strVendCustType", bmAllocation.VendCustType)

            cmd.ExecuteNonQuery()

            ' Commits only a transaction that was begun in this method.
            If blnCommitLocal = False And IsCommit = True Then
                Trans.Commit()
            End If

        Catch ex As Exception
            ' Unlike SaveBatchDetails, this rolls back any transaction that is present, including
            ' one passed by the caller. It always shows the error dialog.
            If Not IsNothing(Trans) Then
                Trans.Rollback()
            End If
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally

            ' The connection is closed only in the case where this method began its own
            ' transaction.
            If blnCommitLocal = False Then
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End If
        End Try
    End Sub

    Private Sub nudWithholdTaxAmt_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub
    ''' <summary>
    ''' Only records that the deposit value was edited. No recalculation happens here.
    ''' </summary>
    Private Sub nudDeposit_EditValueChanged(ByVal sender As System.Object, ByVal e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)
        blnDepositChanged = True
    End Sub

    ''' <summary>
    ''' Runs only when blnCalcCustExchange is set, and always clears that flag, so each request
    ''' causes at most one recalculation. LocalAmount is Total times the bank rate. For example, 100
    ''' at a bank rate of 1.5 gives 150. A bank rate of 0 leaves LocalAmount unchanged.
    ''' </summary>
    Private Sub CalcCustExchange(ByVal bmRow As BMSetup)

        If blnCalcCustExchange = True Then

            If nudBankExchange.Value <> 0 Then
                bmRow.LocalAmount = CDec(bmRow.Total * nudBankExchange.Value)
            End If

            ' A zero customer rate becomes 1 before it is shown, the same default that
            ' SaveBatchDetails applies.
            If bmRow.CustExchange = 0 Then
                bmRow.CustExchange = 1
            End If

            ' The flag is raised only around this assignment. Code that reads it can tell this
            ' change came from here and not from the user.
            blnUpdatingExchangeRate = True
            nudCustExchange.Value = bmRow.CustExchange
            blnUpdatingExchangeRate = False

        End If
        blnCalcCustExchange = False
    End Sub

    ''' <summary>
    ''' Sets up the exchange controls for the grid's current row. When there is no account type, no
    ''' account name or an unrecognised type, the row is marked as home currency and the customer
    ''' exchange editor is hidden and held at 1. Posted rows are left exactly as they are.
    ''' </summary>
    Public Sub RefreshForm()

        Dim CurrentRow As BMSetup = CType(gcBankManager.CurrentItem, BMSetup)


        If Not IsNothing(CurrentRow) Then

            If IsNothing(CurrentRow.AccountType) Then
                CurrentRow.isForeign = False
                lblCustExchange.Label = "Exchange:"

                lblCustExchange.Visibility = Windows.Visibility.Hidden
                nudCustExchange.Visibility = Windows.Visibility.Hidden
                cmdCustExchange.Visibility = Windows.Visibility.Hidden
                ' Setting both bounds to 1 before the value means the editor can only hold 1 while
                ' hidden.
                nudCustExchange.MinValue = 1
                nudCustExchange.MaxValue = 1
                nudCustExchange.Value = 1
                lblTotalAmt.Label = "Total:"

            Else
                If IsNothing(CurrentRow.AccountName) Then
                    CurrentRow.isForeign = False
                    lblCustExchange.Label = "Exchange:"

                    lblCustExchange.Visibility = Windows.Visibility.Hidden
                    nudCustExchange.Visibility = Windows.Visibility.Hidden
                    cmdCustExchange.Visibility = Windows.Visibility.Hidden
                    nudCustExchange.MinValue = 1
                    nudCustExchange.MaxValue = 1
                    nudCustExchange.Value = 1
                    lblTotalAmt.Label = "Total:"

                Else

                    ' A posted row's foreign flag and the exchange controls are not touched, so
                    ' the controls keep whatever the previous row left.
                    If Not CurrentRow.Posted Then

                        ' The comparison ignores case. Customer and vendor types are matched
                        ' against their configured display names, so renaming those names still
                        ' routes to the right refresh.
                        Select Case CurrentRow.AccountType.ToLower
                            Case "general ledger"
                                RefreshGeneralLedger(CurrentRow)
                            Case mSystemVariables.PL_NameCustomer.ToLower
                                RefreshCustomers(CurrentRow, Nothing)
                            Case mSystemVariables.PL_NameVendors.ToLower
                                RefreshVendors(CurrentRow)
                            Case "bank transfer"
                                RefreshBankExchange(CurrentRow)
                            ' Any account type not matched above is handled the same way as a row
                            ' with no type: home currency, with the exchange editor fixed at 1.
                            Case Else

                                CurrentRow.isForeign = False
                                lblCustExchange.Label = "Exchange:"

                                lblCustExchange.Visibility = Windows.Visibility.Hidden
                                nudCustExchange.Visibility = Windows.Visibility.Hidden
                                cmdCustExchange.Visibility = Windows.Visibility.Hidden
                                nudCustExchange.MinValue = 1
                                nudCustExchange.MaxValue = 1
                                nudCustExchange.Value = 1
                                lblTotalAmt.Label = "Total:"

                        End Select
                    End If
                End If
            End If
        End If


    End Sub

End Class
End Namespace
