' Assigns the credit request shown on the sales form to an existing credit note, and keeps toolbar
' buttons and their menu items in step. The apply handler reads the picked credit note's lines and
' checks that at least one of its part numbers is also on the request grid. Next it looks at
' whether the request's customer transaction has receipted detail lines. Depending on the answer
' it rewrites amounts, relinks the two documents and moves receipts, all inside one SQL
' transaction on the form's connection cn. The EnabledChanged handlers copy the state of btnRecord
' and other buttons onto menus and dependent buttons, so changing a button's Enabled is what
' drives those menus. Other handlers keep the copy count positive, return to the main menu, and
' open project allocations for a posted document before reloading it.
#Region "References"

Imports Palladium.Controls

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits Form

    ''' <summary>
    ''' Assigns the loaded credit request (txtDocNumber) to a credit note chosen in a picker. There
    ''' are three paths. If the request and the note both have receipted lines, the request's detail
    ''' amounts are rewritten and its receipts move to the note. If only the request has them, the
    ''' receipts move without any rewrite. If the request has none, the note's transactions are
    ''' tagged with the request number. Each path asks for confirmation, deletes the request's
    ''' tblCustTrans row and commits.
    ''' </summary>
    Private Sub btnApplyToCreditNote_Click(sender As Object, e As EventArgs) Handles btnApplyToCreditNote.Click
        ' Declared outside the Try so the Catch can roll back whichever branch began it; it stays
        ' Nothing until a branch starts a transaction.
        Dim CNTran As SqlClient.SqlTransaction = Nothing
        Try
            Using PickCreditNote As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.ApplyToCreditNote, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")

            ' Prefills the picker's customer filter with this form's customer.
            PickCreditNote.txtCustName.Text = txtCustNumber.Text

            If PickCreditNote.ShowDialog(Me) = DialogResult.OK Then
                Dim Picked As Boolean = False

                ' Starts at 1, so grid row 0 is not examined; column 0 holds the tick and one
                ' ticked row is enough. After this, only strPickedDocNumber and strPickedCustName
                ' from the picker are used.
                For i As Integer = 1 To PickCreditNote.flxPicker.Rows.Count - 1
                    If CBool(PickCreditNote.flxPicker(i, 0)) = True Then
                        Picked = True
                        Exit For
                    End If
                Next

                If Picked Then
                    'Holds the Product items of the Credit Request, checked by the Any clause below
                    Dim lstCreditedParts As List(Of String)

                    ' cn is the form's connection and is opened only if it is not already open.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim CustName As String = PickCreditNote.strPickedCustName

                    'Credit Note calculations
                    Dim InvLines As New SqlClient.SqlCommand( _
                            "SELECT tblInvoiceDocDT.strPartNumber," & _
                            "SUM(tblInvoiceDocDT.decLineTotExc + tblInvoiceDocDT.decLineTaxAmt) AS decAmount," & _
                            "SUM(tblInvoiceDocDT.decLineTotExcF + tblInvoiceDocDT.decLineTaxAmtF) AS decAmountF," & _
                            "tblInvoiceDocDT.bitIsForeign AS bitIsForeign " & _
                            "FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                            "WHERE tblInvoiceDoc.strInvDocID = @SQstrCNDocID AND tblInvoiceDoc.strCustName = @SQstrCustName " & _
                            "GROUP BY tblInvoiceDocDT.strPartNumber,tblInvoiceDocDT.bitIsForeign" _
                            , cn)

                    ' The query returns one row per part number and foreign flag, each with line
                    ' totals plus tax summed in local and in foreign currency. It is also filtered
                    ' on the picked customer name, so a name that does not match yields no rows
                    ' and no parts.
                    InvLines.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)
                    InvLines.Parameters.AddWithValue("@SQstrCustName", CustName)

                    Dim Parts As New List(Of String)

                    lstCreditedParts = New List(Of String)


                    ' NextAmount adds up every grouped row, taking the foreign sum for rows
                    ' flagged foreign and the local sum otherwise. Example: rows (P1, local -100)
                    ' and (P2, foreign -40) give -140.
                    Dim NextAmount As Decimal = 0
                    Dim NextPartNum As String

                    Using InvLine_Reader As SqlClient.SqlDataReader = InvLines.ExecuteReader
                        Do While InvLine_Reader.Read = True

                            NextPartNum = Nothing

                            NextPartNum = InvLine_Reader("strPartNumber")

                            If CBool(InvLine_Reader("bitIsForeign")) Then
                                NextAmount = NextAmount + CDec(InvLine_Reader("decAmountF"))
                            Else
                                NextAmount = NextAmount + CDec(InvLine_Reader("decAmount"))
                            End If

                            ' A part with both foreign and local lines is added twice; this does
                            ' not change the Any test below.
                            Parts.Add(NextPartNum)
                        Loop
                        InvLine_Reader.Close()
                    End Using

                    'Credit Request calculations
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        'This will add the credited Product items to a List(Of String)
                        lstCreditedParts.Add(CStr(flxSales(i, 1)))
                    Next

                    ' The sales grid loop above collects column 1 of every row after row 0. The
                    ' assignment goes ahead only if some part on the note also appears there;
                    ' otherwise only the message at the end is shown and nothing is written.
                    If Parts.Any(Function(PartNumber) lstCreditedParts.Contains(PartNumber)) Then
                        Dim ReceiptCheck As New SqlClient.SqlCommand("SELECT lngCustTrID FROM tblCustTrans WHERE strOrdDocID = @SQstrCRDocID", cn)
                        ReceiptCheck.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)

                        ' With no matching row ExecuteScalar returns Nothing, which converts to 0,
                        ' and the detail queries below then find no lines.
                        Dim CRCustTrID As Long = ReceiptCheck.ExecuteScalar

                        'If the Credit Request has not Receipted Lines
                        ' its Lines are free to be applied to the Credit Note
                        ' without any effect to the Credit Note amount on account.
                        Dim CRCustTrDTCount As New SqlClient.SqlCommand("SELECT Count(*) FROM tblCustTransDT WHERE lngCustTrID = @SQstrCustTransID AND lngCustPayID IS NOT NULL", cn)
                        CRCustTrDTCount.Parameters.AddWithValue("@SQstrCustTransID", CRCustTrID)

                        ' Any request detail line linked to a payment selects the receipted path.
                        ' A count of zero selects the final Else, which only relinks documents.
                        If CInt(CRCustTrDTCount.ExecuteScalar) > 0 Then
                            Dim CustTrans As New SqlClient.SqlCommand( _
                                "SELECT SUM(decAmount), SUM(decAmountF),bitIsForeign " & _
                                "FROM tblCustTransDT " & _
                                "WHERE lngCustTrID = @SQstrCustTransID AND lngCustPayID IS NOT NULL " & _
                                "GROUP BY bitIsForeign", cn)

                            CustTrans.Parameters.AddWithValue("@SQstrCustTransID", CRCustTrID)

                            Dim CRAmount As Decimal = 0

                            Using CustTrans_Reader As SqlClient.SqlDataReader = CustTrans.ExecuteReader
                                ' Only the first row of the grouped result is read: the foreign
                                ' sum if that group's flag is set, the local sum otherwise.
                                ' CRAmount stays 0 when there are no rows.
                                If CustTrans_Reader.HasRows Then
                                    CustTrans_Reader.Read()

                                    If CType(CustTrans_Reader.Item(2), Boolean) = True Then
                                        CRAmount = CustTrans_Reader.Item(1)
                                    Else
                                        CRAmount = CustTrans_Reader.Item(0)
                                    End If

                                    CustTrans_Reader.Close()
                                End If
                            End Using

                            'Fetch the Credit Note Receipt amount for the corresponding Invoice

                            Dim ReceiptCheckCN As New SqlClient.SqlCommand("SELECT lngCustTrID FROM tblCustTrans WHERE strInvDocID = @SQstrInvDocID", cn)
                            ReceiptCheckCN.Parameters.AddWithValue("@SQstrInvDocID", PickCreditNote.strPickedDocNumber)

                            ' The same lookup for the credit note, matched on its invoice document
                            ' id rather than an order id.
                            Dim CNCustTrID As Long = ReceiptCheckCN.ExecuteScalar

                            'If the Credit Note has not Receipted Lines
                            ' its Lines are free to be applied to the Credit Note
                            ' without any effect to the Credit Note amount on account.
                            Dim CNCustTrDTCount As New SqlClient.SqlCommand("SELECT Count(*) FROM tblCustTransDT WHERE lngCustTrID = @SQstrCustTransID AND lngCustPayID IS NOT NULL", cn)
                            CNCustTrDTCount.Parameters.AddWithValue("@SQstrCustTransID", CNCustTrID)

                            ' If the note also has receipted lines, the request's detail rows are
                            ' rewritten before the move. Otherwise the Else further down just
                            ' moves the request's receipts across.
                            If CInt(CNCustTrDTCount.ExecuteScalar) > 0 Then
                                Dim CNCustTrans As New SqlClient.SqlCommand( _
                                    "SELECT SUM(decAmount), SUM(decAmountF),bitIsForeign " & _
                                    "FROM tblCustTransDT " & _
                                    "WHERE lngCustTrID = @SQstrCustTransID AND lngCustPayID IS NOT NULL " & _
                                    "GROUP BY bitIsForeign", cn)

                                CNCustTrans.Parameters.AddWithValue("@SQstrCustTransID", CNCustTrID)

                                Dim CNAmount As Decimal = 0

                                Using CNCustTrans_Reader As SqlClient.SqlDataReader = CNCustTrans.ExecuteReader
                                    If CNCustTrans_Reader.HasRows Then
                                        CNCustTrans_Reader.Read()

                                        If CType(CNCustTrans_Reader.Item(2), Boolean) = True Then
                                            CNAmount = CNCustTrans_Reader.Item(1)
                                        Else
                                            CNAmount = CNCustTrans_Reader.Item(0)
                                        End If

                                        CNCustTrans_Reader.Close()
                                    End If
                                End Using


                                ' The combined receipted amount of request and note, written below
                                ' into the request's receipted rows. Example: 200 and 50 give 250.
                                Dim CNAmountP As Decimal = CRAmount + CNAmount

                                Dim TotalCNAmount As Decimal

                                'Update the Credit Note Receipt detail table with the total receipt
                                Dim SSQLCNustTransDT As New SqlClient.SqlCommand _
                                ("SELECT lngID, lngCustPayID, intTransType, decAmount, decAmtOwingAtTime, decAmountF, decAmtOwingAtTimeF, bitIsForeign  " & _
                                 "FROM tblCustTransDT " & _
                                 "WHERE lngCustTrID = @SQlngCustTrID ORDER BY lngID", cn)

                                ' Despite the command's name, this loads every detail row of the
                                ' request's transaction (CRCustTrID), in lngID order so the
                                ' running total below follows that order.
                                SSQLCNustTransDT.Parameters.AddWithValue("@SQlngCustTrID", CRCustTrID)
                                ' The transaction starts before the fill so that the row rewrite
                                ' and every later write form one unit that a No or an exception
                                ' can undo. SqlClient rejects commands on a connection with a
                                ' pending local transaction unless they carry it, so each command
                                ' from here on is given CNTran.
                                CNTran = cn.BeginTransaction()
                                SSQLCNustTransDT.Transaction = CNTran

                                Using dtCustTrans As New DataTable
                                    Using CNdaCustTransDT As New SqlClient.SqlDataAdapter(SSQLCNustTransDT)

                                        CNdaCustTransDT.Fill(dtCustTrans)

                                        ' Running total over the rows in lngID order. Each
                                        ' receipted row records the total of the rows before it as
                                        ' its owing-at-time value.
                                        TotalCNAmount = 0

                                        For Each CustTrans_Row As DataRow In dtCustTrans.Rows
                                            ' Rows without a payment id hold the document amount
                                            ' and take the form's current totals. Rows with one
                                            ' are receipts and take the combined receipted amount.
                                            If IsDBNull(CustTrans_Row("lngCustPayID")) Then
                                                If CBool(CustTrans_Row("bitIsForeign")) = False Then
                                                    ' Local currency: both local columns take nudTotal
                                                    ' and the foreign columns are zeroed. Example:
                                                    ' nudTotal 575 sets decAmount and decAmtOwingAtTime
                                                    ' to 575 and adds 575 to the running total.
                                                    CustTrans_Row("decAmount") = nudTotal.Value
                                                    CustTrans_Row("decAmtOwingAtTime") = nudTotal.Value
                                                    CustTrans_Row("decAmountF") = 0
                                                    CustTrans_Row("decAmtOwingAtTimeF") = 0
                                                    TotalCNAmount = TotalCNAmount + nudTotal.Value
                                                Else
                                                    ' Foreign currency: subtotal, discount and VAT are
                                                    ' each converted at nudExchange and rounded to 2
                                                    ' decimals before being summed, while the foreign
                                                    ' columns keep nudTotal. Example: 100, 10 and 15 at
                                                    ' rate 15.5 give 1550.00 + 155.00 + 232.50 =
                                                    ' 1937.50.
                                                    Dim CNSubTotal As Decimal = Math.Round(nudSubTotal.Value * nudExchange.Value, 2)
                                                    Dim CNDiscount As Decimal = nudDiscount.Value * nudExchange.Value
                                                    CNDiscount = Math.Round(CNDiscount, 2)
                                                    Dim CNVAT As Decimal = nudVAT.Value * nudExchange.Value
                                                    CNVAT = Math.Round(CNVAT, 2)
                                                    Dim CNTotal As Decimal = CNSubTotal + CNDiscount + CNVAT
                                                    CustTrans_Row("decAmount") = CNTotal
                                                    CustTrans_Row("decAmtOwingAtTime") = CNTotal
                                                    CustTrans_Row("decAmountF") = nudTotal.Value
                                                    CustTrans_Row("decAmtOwingAtTimeF") = nudTotal.Value
                                                    TotalCNAmount = TotalCNAmount + CNTotal
                                                End If

                                            Else
                                                If CBool(CustTrans_Row("bitIsForeign")) = False Then
                                                    ' Local receipt row: its amount becomes CNAmountP
                                                    ' and its owing-at-time the running total so far,
                                                    ' and the new amount is then added to the total.
                                                    ' Example: after a 575 document row, with CNAmountP
                                                    ' 250, this row owes 575 and the total becomes 825.
                                                    CustTrans_Row("decAmount") = CNAmountP
                                                    CustTrans_Row("decAmtOwingAtTime") = TotalCNAmount
                                                    CustTrans_Row("decAmountF") = 0D
                                                    CustTrans_Row("decAmtOwingAtTimeF") = 0D

                                                    TotalCNAmount = TotalCNAmount + CDec(CustTrans_Row("decAmount"))
                                                Else
                                                    ' Foreign receipt row: owing-at-time is the running
                                                    ' total times the rate, worked out before the
                                                    ' foreign columns change. decAmount takes the row's
                                                    ' previous foreign amount, both foreign columns take
                                                    ' CNAmountP, and CNAmountP is then added to the
                                                    ' total.
                                                    Dim dAmount As Decimal = TotalCNAmount * nudExchange.Value
                                                    CustTrans_Row("decAmount") = CDec(CustTrans_Row("decAmountF"))
                                                    CustTrans_Row("decAmtOwingAtTime") = dAmount
                                                    CustTrans_Row("decAmountF") = CNAmountP
                                                    CustTrans_Row("decAmtOwingAtTimeF") = CNAmountP

                                                    TotalCNAmount = TotalCNAmount + CDec(CustTrans_Row("decAmountF"))
                                                End If
                                            End If
                                        Next

                                        ' The builder derives the UPDATE from the SELECT. Its
                                        ' generated command is not tied to the transaction, so
                                        ' CNTran is attached before Update runs.
                                        Dim cmdCustTrans_Builder As New SqlClient.SqlCommandBuilder(CNdaCustTransDT)

                                        CNdaCustTransDT.UpdateCommand = cmdCustTrans_Builder.GetUpdateCommand
                                        CNdaCustTransDT.UpdateCommand.Transaction = CNTran

                                        ' Update writes these rows back before the user is asked
                                        ' to confirm below. Answering No after this point rolls
                                        ' them back.
                                        CNdaCustTransDT.Update(dtCustTrans)
                                    End Using
                                End Using

                                ' The two conditions are complements, so exactly one branch runs.
                                ' Example: NextAmount -300 with CRAmount 200 passes, since -300 <=
                                ' -200. NextAmount -100 throws, and the Catch rolls back the
                                ' detail rows already written.
                                If NextAmount > -CRAmount Then
                                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Credit Note amount cannot be less than the converted Credit Request's Receipt's amount.")
                                ElseIf NextAmount <= -CRAmount Then
                                    If MessageBox.Show("Assigning the Credit Request to a Credit Note will Cancel the Credit Request and Reapply any Applied Credit Request Receipts to the Credit Note. Do you wish to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                        ' Links the note to the request: strOrdDocID becomes the
                                        ' request number and bitFromSO is set. An empty reference
                                        ' is filled with the request's reference, or with the
                                        ' request number if that is blank.
                                        Dim AssignCRtoCN As New SqlClient.SqlCommand _
                                              ("UPDATE tblInvoiceDoc SET strOrdDocID = @SQstrCRDocID, strReference = CASE WHEN LEN(ISNULL(strReference,'')) = 0 THEN CASE WHEN LEN(@SQstrCRReference) > 0 THEN @SQstrCRReference ELSE @SQstrCRDocID END ELSE strReference END, bitFromSO = 1 " & _
                                               "WHERE strInvDocID = @SQstrCNDocID", cn, CNTran)

                                        AssignCRtoCN.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                        AssignCRtoCN.Parameters.AddWithValue("@SQstrCRReference", txtReference.Text)
                                        AssignCRtoCN.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)

                                        AssignCRtoCN.ExecuteNonQuery()

                                        ' Marks the request cleared and gives it the note number
                                        ' as its reference, but only when it has none.
                                        Dim UpdateCR As New SqlClient.SqlCommand _
                                                ("UPDATE tblOrderDoc SET strReference = CASE WHEN LEN(ISNULL(strReference,'')) = 0 THEN @SQstrCNDocID ELSE strReference END, bitCleared = 1 " & _
                                                 "WHERE strOrdDocID = @SQstrCRDocID", cn, CNTran)

                                        UpdateCR.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                        UpdateCR.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)

                                        UpdateCR.ExecuteNonQuery()

                                        ' Moves the request's receipted detail lines, including
                                        ' the rows rewritten above, to the note's transaction
                                        ' before the request's header row is deleted.
                                        Dim UpdateCustTransCRID As New SqlClient.SqlCommand( _
                                        "UPDATE tblCustTransDT SET lngCustTrID = @SQlngCustTrIDCN " & _
                                        "WHERE lngCustTrID = @SQlngCustTrID AND lngCustPayID IS NOT NULL", cn, CNTran)

                                        UpdateCustTransCRID.Parameters.AddWithValue("@SQlngCustTrID", CRCustTrID)
                                        UpdateCustTransCRID.Parameters.AddWithValue("@SQlngCustTrIDCN", CNCustTrID)

                                        UpdateCustTransCRID.ExecuteNonQuery()

                                        Dim DeleteCustTrans As New SqlClient.SqlCommand _
                                                ("DELETE tblCustTrans " & _
                                                 "WHERE lngCustTrID = @SQlngCustTrID", cn)

                                        DeleteCustTrans.Parameters.AddWithValue("@SQlngCustTrID", CRCustTrID)

                                        ' Here the transaction is set after construction rather
                                        ' than in the constructor; either way the command joins
                                        ' CNTran.
                                        DeleteCustTrans.Transaction = CNTran
                                        DeleteCustTrans.ExecuteNonQuery()
                                        CNTran.Commit()
                                    Else
                                        ' Cancelling here must roll back, because the detail rows
                                        ' were already written in this transaction.
                                        CNTran.Rollback()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                ' The same amount check, but no rows have been rewritten and no
                                ' transaction has begun yet, so a throw or a No leaves nothing to
                                ' undo.
                                If NextAmount > -CRAmount Then
                                    Throw New Palladium.Common.Settings.InvalidUserOperationException("Credit Note amount cannot be less than the converted Credit Request's Receipt's amount.")
                                ElseIf NextAmount <= -CRAmount Then
                                    If MessageBox.Show("Assigning the Credit Request to a Credit Note will Cancel the Credit Request and Reapply any Applied Credit Request Receipts to the Credit Note. Do you wish to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                        ' The transaction begins only after the user confirms.
                                        CNTran = cn.BeginTransaction()
                                        Dim AssignCRtoCN_1 As New SqlClient.SqlCommand _
                                            ("UPDATE tblInvoiceDoc SET strOrdDocID = @SQstrCRDocID, strReference = CASE WHEN LEN(ISNULL(strReference,'')) = 0 THEN CASE WHEN LEN(@SQstrCRReference) > 0 THEN @SQstrCRReference ELSE @SQstrCRDocID END ELSE strReference END, bitFromSO = 1 " & _
                                             "WHERE strInvDocID = @SQstrCNDocID", cn, CNTran)

                                        AssignCRtoCN_1.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                        AssignCRtoCN_1.Parameters.AddWithValue("@SQstrCRReference", txtReference.Text)
                                        AssignCRtoCN_1.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)

                                        AssignCRtoCN_1.ExecuteNonQuery()

                                        Dim UpdateCR As New SqlClient.SqlCommand _
                                                ("UPDATE tblOrderDoc SET strReference = CASE WHEN LEN(ISNULL(strReference,'')) = 0 THEN @SQstrCNDocID ELSE strReference END, bitCleared = 1 " & _
                                                 "WHERE strOrdDocID = @SQstrCRDocID", cn, CNTran)

                                        UpdateCR.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                        UpdateCR.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)

                                        UpdateCR.ExecuteNonQuery()

                                        Dim UpdateCustTransCRID As New SqlClient.SqlCommand( _
                                        "UPDATE tblCustTransDT SET lngCustTrID = @SQlngCustTrIDCN " & _
                                        "WHERE lngCustTrID = @SQlngCustTrID AND lngCustPayID IS NOT NULL", cn, CNTran)

                                        UpdateCustTransCRID.Parameters.AddWithValue("@SQlngCustTrID", CRCustTrID)
                                        UpdateCustTransCRID.Parameters.AddWithValue("@SQlngCustTrIDCN", CNCustTrID)

                                        UpdateCustTransCRID.ExecuteNonQuery()

                                        Dim DeleteCustTrans As New SqlClient.SqlCommand _
                                                ("DELETE tblCustTrans " & _
                                                 "WHERE lngCustTrID = @SQlngCustTrID", cn, CNTran)

                                        DeleteCustTrans.Parameters.AddWithValue("@SQlngCustTrID", CRCustTrID)

                                        DeleteCustTrans.ExecuteNonQuery()
                                        CNTran.Commit()
                                    Else
                                        Exit Sub
                                    End If
                                End If
                            End If
                        Else
                            ' Request without receipted lines: there is no amount check. Instead
                            ' of moving detail lines, every tblCustTrans row of the note gets the
                            ' request number in strSoNumber, and then the request's header row is
                            ' deleted.
                            If MessageBox.Show("Assigning the Credit Request to a Credit Note will Cancel the Credit Request and Reapply any Applied Credit Request Receipts to the Credit Note. Do you wish to Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                CNTran = cn.BeginTransaction()
                                Dim AssignCRtoCN_2 As New SqlClient.SqlCommand _
                                    ("UPDATE tblInvoiceDoc SET strOrdDocID = @SQstrCRDocID, strReference = CASE WHEN LEN(ISNULL(strReference,'')) = 0 THEN CASE WHEN LEN(@SQstrCRReference) > 0 THEN @SQstrCRReference ELSE @SQstrCRDocID END ELSE strReference END, bitFromSO = 1 " & _
                                     "WHERE strInvDocID = @SQstrCNDocID", cn, CNTran)

                                AssignCRtoCN_2.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                AssignCRtoCN_2.Parameters.AddWithValue("@SQstrCRReference", txtReference.Text)
                                AssignCRtoCN_2.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)

                                AssignCRtoCN_2.ExecuteNonQuery()

                                Dim UpdateCR As New SqlClient.SqlCommand _
                                        ("UPDATE tblOrderDoc SET strReference = CASE WHEN LEN(ISNULL(strReference,'')) = 0 THEN @SQstrCNDocID ELSE strReference END, bitCleared = 1 " & _
                                         "WHERE strOrdDocID = @SQstrCRDocID", cn, CNTran)

                                UpdateCR.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                UpdateCR.Parameters.AddWithValue("@SQstrCNDocID", PickCreditNote.strPickedDocNumber)

                                UpdateCR.ExecuteNonQuery()

                                Dim UpdateCustTransCRID As New SqlClient.SqlCommand _
                                        ("UPDATE tblCustTrans SET strSoNumber = @SQstrCRDocID " & _
                                         "WHERE strInvDocID = @SQstrInvDocID", cn, CNTran)

                                UpdateCustTransCRID.Parameters.AddWithValue("@SQstrCRDocID", txtDocNumber.Text)
                                UpdateCustTransCRID.Parameters.AddWithValue("@SQstrInvDocID", PickCreditNote.strPickedDocNumber)

                                UpdateCustTransCRID.ExecuteNonQuery()

                                Dim DeleteCustTrans As New SqlClient.SqlCommand("DELETE tblCustTrans WHERE lngCustTrID = @SQlngCustTrID", cn, CNTran)

                                DeleteCustTrans.Parameters.AddWithValue("@SQlngCustTrID", CRCustTrID)

                                DeleteCustTrans.ExecuteNonQuery()
                                CNTran.Commit()
                            Else
                                Exit Sub
                            End If
                        End If

                        ' Reached only after a commit, since every cancel path exits the Sub and
                        ' every failure throws. The form switches to credit-note mode and loads
                        ' the picked note, with the apply button disabled.
                        btnApplyToCreditNote.Enabled = False
                        TransactionType = SalesType.CreditNote
                        LoadTheForm()
                        LoadInv(PickCreditNote.strPickedDocNumber)
                    Else
                        ' None of the note's parts are on the request grid, so nothing has been
                        ' written.
                        MessageBox.Show("Credited Items do not Exist on the Credit Request Document.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                Else
                    MessageBox.Show("Please select Credit Note.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            End Using
        Catch ex As Exception
            ' The writes run in a transaction, which is rolled back here if it was not committed.
            ' A failure while closing is swallowed so the original exception is still shown.
            Try
                ' SqlTransaction.Connection becomes Nothing once the transaction is committed or
                ' rolled back, so only a transaction still pending is rolled back here; the
                ' connection is then closed.
                If CNTran IsNot Nothing AndAlso CNTran.Connection IsNot Nothing Then CNTran.Rollback()
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    'Maintains ability to go Back Home i.e. Main Menu
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click, mnuNavHome.Click
        BackToHome(Me)
    End Sub

    ''' <summary>
    ''' When focus leaves, empty, zero, negative or unconvertible text becomes "1", and the result
    ''' is stored in the user settings. Example: "0" gives Int 0, so "1" is saved; pasted "abc"
    ''' fails to convert and the Catch sets "1".
    ''' </summary>
    Private Sub txtNoCopies_Leave(sender As Object, e As EventArgs) Handles txtNoCopies.Leave
        If Len(txtNoCopies.Text) = 0 Then
            txtNoCopies.Text = "1"
        End If
        Try
            If Int(txtNoCopies.Text) <= 0 Then
                txtNoCopies.Text = "1"
            End If
        Catch
            txtNoCopies.Text = "1"
        End Try

        Palladium.Common.Settings.mSysVariables.PL_UserSettings.NoSalesCopies = txtNoCopies.Text
    End Sub

    ''' <summary>
    ''' Discards any key that is neither numeric nor backspace (code 8), so letters and the minus
    ''' sign cannot be typed; pasted text is left to the Leave handler.
    ''' </summary>
    Private Sub txtNoCopies_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNoCopies.KeyPress
        If Char.IsNumber(e.KeyChar) = False Then
            If AscW(e.KeyChar) <> 8 Then
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disabling Record enables the project, CRM and apply-to-credit-note actions, and enabling
    ''' Record reverses this; the record menu item follows the button.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(sender As Object, e As EventArgs) Handles btnRecord.EnabledChanged
        'Capture intance where user has hit the lock record button
        mnuFileRecord.Enabled = btnRecord.Enabled
        btnProject.Enabled = Not btnRecord.Enabled
        btnCRM.Enabled = Not btnRecord.Enabled
        mnuSalesProjects.Enabled = Not btnRecord.Enabled

        ' Refreshes the paperclip images for the document's attached files and POD files. Failures
        ' are logged rather than shown, so the state changes below still happen.
        Try
            Global.Palladium.Controls.General.SetExistingFiles(txtDocNumber.Text, Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
            Global.Palladium.Controls.General.SetExistingPODFiles(txtDocNumber.Text, Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString, btnPOD, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            Call Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try

        ' The net discount column is visible only for a sales order while Record is disabled.
        flxSales.Cols(SalesFieldIndex.NettDisc).Visible = TransactionType = SalesType.SalesOrder And Not btnRecord.Enabled

        ' The grid layout is reset with or without serial numbers, depending on whether that
        ' column is currently visible.
        If Not flxSales.Cols(SalesFieldIndex.SerialNo).Visible Then
            GridResetDefault()
        Else
            GridResetSerialNumbers()
        End If

        If btnRecord.Enabled = False Then
            btnApplyToCreditNote.Enabled = True
        Else
            btnApplyToCreditNote.Enabled = False
        End If

        ' Buyout costs can be edited only while Record is enabled and the grid holds a buyout
        ' line.
        If GridContainsBuyout() And btnRecord.Enabled Then
            btnEditBuyoutCost.Enabled = True
        Else
            btnEditBuyoutCost.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles both items' events but always copies from the button, so a direct change to the menu
    ''' item is reset to the button's state.
    ''' </summary>
    Private Sub bmnuPreview_EnabledChanged(sender As Object, e As EventArgs) Handles bmnuPreview.EnabledChanged, mnuFilePreview.EnabledChanged
        mnuFilePreview.Enabled = bmnuPreview.Enabled
    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As Object, e As EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    Private Sub btnAdjust_VisibleChanged(sender As Object, e As EventArgs) Handles btnAdjust.VisibleChanged
        mnuEditAdjust.Visible = btnAdjust.Visible
    End Sub

    ''' <summary>
    ''' Convert also drives the DA conversion menu item and button.
    ''' </summary>
    Private Sub btnConvert_EnabledChanged(sender As Object, e As EventArgs) Handles btnConvert.EnabledChanged
        mnuFileConvert.Enabled = btnConvert.Enabled
        mnuFileConvertDA.Enabled = btnConvert.Enabled
        btnConvertDA.Enabled = btnConvert.Enabled
    End Sub

    ''' <summary>
    ''' Previous and Next each drive two menu items.
    ''' </summary>
    Private Sub btnPrev_EnabledChanged(sender As Object, e As EventArgs) Handles btnPrev.EnabledChanged
        mnuNavPrevious.Enabled = btnPrev.Enabled
        mnuNavPreviousNumber.Enabled = btnPrev.Enabled
    End Sub

    Private Sub btnNext_EnabledChanged(sender As Object, e As EventArgs) Handles btnNext.EnabledChanged
        mnuNavNext.Enabled = btnNext.Enabled
        mnuNavNextNumber.Enabled = btnNext.Enabled
    End Sub

    Private Sub btnNew_EnabledChanged(sender As Object, e As EventArgs) Handles btnNew.EnabledChanged
        mnuFileNew.Enabled = btnNew.Enabled
    End Sub

    Private Sub btnOpen_EnabledChanged(sender As Object, e As EventArgs) Handles btnOpen.EnabledChanged
        mnuFileOpen.Enabled = btnOpen.Enabled
    End Sub

    Private Sub btnOptional_EnabledChanged(sender As Object, e As EventArgs) Handles btnOptional.EnabledChanged
        mnuOptional.Enabled = btnOptional.Enabled
    End Sub

    Private Sub btnProject_EnabledChanged(sender As Object, e As EventArgs) Handles btnProject.EnabledChanged
        mnuSalesProjects.Enabled = btnProject.Enabled
    End Sub

    ''' <summary>
    ''' Runs only for a posted document, from the button or the menu. Each sales type maps to its
    ''' own allocation type; any other type throws, and the Catch shows the error.
    ''' </summary>
    Private Sub btnProject_Click(sender As Object, e As EventArgs) Handles btnProject.Click, mnuSalesProjects.Click
        If blnPosted Then
            Try
                Dim projectSelect As frmProjectsAllocations

                Select Case TransactionType
                    Case SalesType.CreditRequest
                        projectSelect = New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.CreditRequest)
                    Case SalesType.Quote
                        projectSelect = New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.SalesQuote)
                    Case SalesType.SalesOrder
                        projectSelect = New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.SalesOrder)
                    Case SalesType.Invoice
                        projectSelect = New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.SalesInvoice)
                    Case SalesType.CreditNote
                        projectSelect = New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.CreditNote)
                    Case Else
                        Throw New ArgumentException("Document type unknown for allocation to project.")
                End Select

                ' The dialog is modal. Once it closes the document is reloaded so totals reflect
                ' the allocations: credit requests, quotes and sales orders through LoadDocument,
                ' invoices and credit notes through LoadInv.
                projectSelect.ShowDialog(Me)

                'Reload to refresh totals.
                Select Case TransactionType
                    Case SalesType.CreditRequest
                        LoadDocument(txtDocNumber.Text)
                    Case SalesType.Quote
                        LoadDocument(txtDocNumber.Text)
                    Case SalesType.SalesOrder
                        LoadDocument(txtDocNumber.Text)
                    Case SalesType.Invoice, SalesType.CreditNote
                        LoadInv(txtDocNumber.Text)
                End Select
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try
        End If
    End Sub

End Class

End Namespace
