' Saves the journal entry shown in the grid under a chosen name, and lets files be attached to the
' entry. Inside one SQL transaction it replaces the header row in tblJournalEntryDocRE, drops
' blank grid rows, and inserts one tblJournalEntryDocREDT row for each remaining line. Each line's
' module, account, tax, currency and debit/credit values are worked out from its grid columns.
' After the commit, documents held under strTempGuid are renamed to the saved name through the
' DAL, and the form's saved state is set. The file button and the panel drag-drop handlers attach
' files under that same strTempGuid, which is why the rename step is what links them to the saved
' entry.
Imports C1.Win.C1FlexGrid

Imports C1.Win.C1Command

Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient

Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Save functions"
    ''' <summary>
    ''' strName is the key for both the header and the detail rows, and bitPosted is stored only in
    ''' the header. Any exception rolls back what the transaction has written, shows the error and
    ''' leaves blnSaved False. The Finally block always tries to close cn, so the connection ends up
    ''' closed after every call.
    ''' </summary>
    Private Sub SaveRecord(ByVal strName As String, ByVal bitPosted As Boolean)
        Dim SQtrans As SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Every delete and insert below runs on this one transaction, so a failure on any grid
            ' line leaves no partial header or detail rows behind.
            SQtrans = cn.BeginTransaction

            ' Deleting by name first lets saving again under the same name overwrite the header
            ' row instead of adding a second one.
            Dim myRevCommand As New SqlCommand("DELETE FROM tblJournalEntryDocRE WHERE strREName = @SQstrREName", cn, SQtrans)
            myRevCommand.Parameters.AddWithValue("@SQstrREName", strName)
            myRevCommand.ExecuteNonQuery()

            ' The VALUES list has no column list, so it depends on the table's column order: name,
            ' NULL, comment, currency, posted flag.
            Dim myRevDesc As New SqlCommand("INSERT INTO tblJournalEntryDocRE VALUES " &
            "(@SQstrREName,NULL,@SQstrComment,@SQstrCurrency,@SQbitPosted)", cn, SQtrans)
            myRevDesc.Parameters.AddWithValue("@SQstrREName", strName)
            myRevDesc.Parameters.AddWithValue("@SQstrComment", Me.txtComment.Text)
            ' The home code is stored when multicurrency is off or the combo matches it ignoring
            ' case. For example, a combo value of "usd" with a home code of "USD" stores "USD".
            If PL_MulticurrencyEnabled = False Or StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                myRevDesc.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
            Else
                myRevDesc.Parameters.AddWithValue("@SQstrCurrency", cboCurrencyCodes.Text)
            End If
            myRevDesc.Parameters.AddWithValue("@SQbitPosted", bitPosted)
            myRevDesc.ExecuteNonQuery()

            'Delete last hidden empty row
            For i = flxEntries.Rows.Count - 1 To 1 Step -1
                ' Every row whose column 2 (the account) is empty is removed, not only the last
                ' one. Walking backwards keeps the indices still to visit valid, and row 0 (the
                ' header row) is never visited. These grid rows stay removed even if the save
                ' later fails.
                If Len(CStr(flxEntries.Item(i, 2))) = 0 Then
                    flxEntries.Rows.Remove(i)
                End If
            Next

            ' The loop index also becomes @SQintLineNo, so stored line numbers follow grid order
            ' starting at 1.
            For i = 1 To flxEntries.Rows.Count - 1
                Dim myRevDet As New SqlCommand("INSERT INTO tblJournalEntryDocREDT VALUES" _
                    & "(@SQstrREName,@SQintModule,@SQstrCuVeGeID,@SQintGeDept,@SQstrCuVeGeDesc,@SQstrLineReference," _
                    & "@SQstrLineComment,@SQdecDebits,@SQdecCredits,@SQintGLNumber,@SQintDept,@SQstrDesc,@SQintTaxType," _
                    & "@SQdecLineTotExc,@SQdecLineTaxAmt,@SQdecLineTotInc,@SQstrTaxCode,@SQimgTaxObj," _
                    & "@SQstrFormula,@SQstrCurrency,@SQdecExchange,@SQbitForeignAcct,@SQdecDebitsF," _
                    & "@SQdecCreditsF,@SQbitVerified,@SQintLineNo)", cn, SQtrans)

                myRevDet.Parameters.AddWithValue("@SQstrREName", strName)
                Dim blnOnTransaction As Boolean = False
                ' A line with zero debit and credit but a non-zero column 12 is treated as one
                ' "converted from foreign to local". Column 12 then holds the signed home amount
                ' used further down.
                If CDec(flxEntries.Item(i, 8)) = 0 And CDec(flxEntries.Item(i, 9)) = 0 And CDec(flxEntries.Item(i, 12)) <> 0 Then
                    blnOnTransaction = True
                End If
                Dim blnForeignTaxes As Boolean = False
                ' For GL lines, foreign status follows the header currency combo. For AP and AR
                ' lines, it follows the line's own currency in column 10.
                If CStr(flxEntries.Item(i, 1)).Contains("GL") Then
                    If PL_MulticurrencyEnabled = True And StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                        blnForeignTaxes = True
                    End If
                Else
                    If flxEntries.Item(i, 10) IsNot Nothing AndAlso PL_MulticurrencyEnabled = True And StrComp(CStr(flxEntries.Item(i, 10)), PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                        blnForeignTaxes = True
                    End If
                End If

                ' GL lines get module 0 and AP lines get 1. AR lines get 2. Only GL lines carry a
                ' department, and a department number of 0 is stored as NULL.
                Select Case CStr(flxEntries.Item(i, 1))
                    Case "GL"
                        myRevDet.Parameters.AddWithValue("@SQintModule", 0)

                        If mSysFunctions.GetDepartmentNumber(flxEntries.Item(i, 2)) = 0 Then
                            myRevDet.Parameters.AddWithValue("@SQintGeDept", DBNull.Value)
                        Else
                            myRevDet.Parameters.AddWithValue("@SQintGeDept", mSysFunctions.GetDepartmentNumber(flxEntries.Item(i, 2)))
                        End If
                    Case Else
                        'SUB-LEDGER LINE
                        If CStr(flxEntries.Item(i, 1)) = "AP" Then
                            myRevDet.Parameters.AddWithValue("@SQintModule", 1)
                            myRevDet.Parameters.AddWithValue("@SQintGeDept", DBNull.Value)
                        ElseIf CStr(flxEntries.Item(i, 1)) = "AR" Then
                            myRevDet.Parameters.AddWithValue("@SQintModule", 2)
                            myRevDet.Parameters.AddWithValue("@SQintGeDept", DBNull.Value)
                        End If
                End Select
                myRevDet.Parameters.AddWithValue("@SQstrCuVeGeID", mSysFunctions.GetAccountNumber(flxEntries.Item(i, 2)))
                myRevDet.Parameters.AddWithValue("@SQstrCuVeGeDesc", CStr(flxEntries.Item(i, 3)))

                ' An empty reference is stored as an empty string. The formula column, by
                ' contrast, stores NULL when empty.
                If flxEntries.Item(i, 4) Is Nothing Then
                    myRevDet.Parameters.AddWithValue("@SQstrLineReference", "")
                Else
                    myRevDet.Parameters.AddWithValue("@SQstrLineReference", CStr(flxEntries.Item(i, 4)))
                End If

                '  Buscamos comentario
                Dim str As String = ""
                If flxEntries.Item(i, 5) IsNot Nothing Then str = flxEntries.Item(i, 5)
                myRevDet.Parameters.AddWithValue("@SQstrLineComment", str)
                ' Column 13 is the line's GL account. When it is empty, the GL number, department
                ' and description are all NULL. Otherwise the description comes from column 21.
                If flxEntries.Item(i, 13) Is Nothing Then
                    myRevDet.Parameters.AddWithValue("@SQintGLNumber", DBNull.Value)
                    myRevDet.Parameters.AddWithValue("@SQintDept", DBNull.Value)

                    myRevDet.Parameters.AddWithValue("@SQstrDesc", DBNull.Value)
                Else
                    myRevDet.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(flxEntries.Item(i, 13)))
                    If mSysFunctions.GetDepartmentNumber(flxEntries.Item(i, 13)) = 0 Then
                        myRevDet.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                    Else
                        myRevDet.Parameters.AddWithValue("@SQintDept", mSysFunctions.GetDepartmentNumber(flxEntries.Item(i, 13)))
                    End If
                    myRevDet.Parameters.AddWithValue("@SQstrDesc", CStr(flxEntries.Item(i, 21)))
                End If
                myRevDet.Parameters.AddWithValue("@SQintTaxType", CInt(flxEntries.Item(i, 19)))
                ' Without a tax code in column 14, all three totals are stored as zero and the tax
                ' fields as NULL. The image type is set explicitly because AddWithValue cannot
                ' infer a SQL type from DBNull.
                If flxEntries.Item(i, 14) Is Nothing OrElse (flxEntries.Item(i, 14) = "") Then
                    myRevDet.Parameters.AddWithValue("@SQdecLineTotExc", 0D)
                    myRevDet.Parameters.AddWithValue("@SQdecLineTaxAmt", 0D)
                    myRevDet.Parameters.AddWithValue("@SQdecLineTotInc", 0D)
                    myRevDet.Parameters.AddWithValue("@SQstrTaxCode", System.DBNull.Value)
                    myRevDet.Parameters.AddWithValue("@SQimgTaxObj", System.DBNull.Value).SqlDbType = SqlDbType.Image
                Else
                    myRevDet.Parameters.AddWithValue("@SQdecLineTotExc", CDec(flxEntries.Item(i, 15)))
                    myRevDet.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxEntries.Item(i, 16)))
                    myRevDet.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxEntries.Item(i, 20)))
                    myRevDet.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxEntries.Item(i, 14)))
                    Dim oTax As clTaxLine = flxEntries.Item(i, 18) 'only on tax columns, to avoid the comment invalid cast issue
                    myRevDet.Parameters.AddWithValue("@SQimgTaxObj", modTxFunctions.TaxObjectSerialize(oTax))
                End If
                If flxEntries.Item(i, 7) Is Nothing Or flxEntries.Item(i, 7) = "" Then
                    myRevDet.Parameters.AddWithValue("@SQstrFormula", DBNull.Value)
                Else
                    myRevDet.Parameters.AddWithValue("@SQstrFormula", CStr(flxEntries.Item(i, 7)))
                End If
                ' In the home-currency path, the foreign amounts are always zero. A revaluation
                ' with a currency in column 24 still marks the line as a foreign account with that
                ' currency and the column 11 rate.
                If blnForeignTaxes = False Then
                    If blnRevaluationClicked = True And CStr(flxEntries.Item(i, 24)) IsNot Nothing And CStr(flxEntries.Item(i, 24)) <> "" Then
                        myRevDet.Parameters.AddWithValue("@SQstrCurrency", CStr(flxEntries.Item(i, 24)))
                        myRevDet.Parameters.AddWithValue("@SQbitForeignAcct", True)
                        myRevDet.Parameters.AddWithValue("@SQdecExchange", CDec(flxEntries.Item(i, 11)))
                    Else
                        myRevDet.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                        myRevDet.Parameters.AddWithValue("@SQbitForeignAcct", False)
                        myRevDet.Parameters.AddWithValue("@SQdecExchange", 1D)

                    End If

                    myRevDet.Parameters.AddWithValue("@SQdecDebitsF", 0D)
                    myRevDet.Parameters.AddWithValue("@SQdecCreditsF", 0D)
                    If CStr(flxEntries.Item(i, 1)).Contains("GL") Then
                        ' For a converted GL line, the sign of column 12 picks the side. For
                        ' example, column 12 = -150 stores Debits 0 and Credits 150.
                        If CDec(flxEntries.Item(i, 8)) = 0 And CDec(flxEntries.Item(i, 9)) = 0 And CDec(flxEntries.Item(i, 12)) <> 0 And blnOnTransaction = True Then
                            'The line was converted from foreign to local
                            If CDec(flxEntries.Item(i, 12)) > 0 Then
                                myRevDet.Parameters.AddWithValue("@SQdecDebits", CDec(flxEntries.Item(i, 12)))
                                myRevDet.Parameters.AddWithValue("@SQdecCredits", 0D)
                            Else
                                myRevDet.Parameters.AddWithValue("@SQdecDebits", 0D)
                                myRevDet.Parameters.AddWithValue("@SQdecCredits", CDec(flxEntries.Item(i, 12)) * -1)
                            End If
                        Else
                            myRevDet.Parameters.AddWithValue("@SQdecDebits", CDec(flxEntries.Item(i, 8)))
                            myRevDet.Parameters.AddWithValue("@SQdecCredits", CDec(flxEntries.Item(i, 9)))
                        End If
                    Else
                        myRevDet.Parameters.AddWithValue("@SQdecDebits", CDec(flxEntries.Item(i, 8)))
                        myRevDet.Parameters.AddWithValue("@SQdecCredits", CDec(flxEntries.Item(i, 9)))
                    End If
                Else
                    ' A foreign GL line stores the header currency and the nudExchange rate, but
                    ' the home amounts use the line's own column 11 rate.
                    If CStr(flxEntries.Item(i, 1)).Contains("GL") Then
                        myRevDet.Parameters.AddWithValue("@SQstrCurrency", cboCurrencyCodes.Text)
                        myRevDet.Parameters.AddWithValue("@SQdecExchange", nudExchange.Value)
                        myRevDet.Parameters.AddWithValue("@SQdecDebitsF", CDec(flxEntries.Item(i, 8)))
                        myRevDet.Parameters.AddWithValue("@SQdecCreditsF", CDec(flxEntries.Item(i, 9)))
                        Dim debitAmount As Decimal = CDec(flxEntries.Item(i, 8)) * CDec(flxEntries.Item(i, 11))
                        ' Math.Round with two places uses banker's rounding. For example, 100.00 ×
                        ' 1.23455 = 123.455 rounds to 123.46, and 123.445 would round to 123.44.
                        debitAmount = Math.Round(debitAmount, 2)
                        Dim creditAmount As Decimal = CDec(flxEntries.Item(i, 9)) * CDec(flxEntries.Item(i, 11))
                        creditAmount = Math.Round(creditAmount, 2)
                        myRevDet.Parameters.AddWithValue("@SQdecDebits", debitAmount)
                        myRevDet.Parameters.AddWithValue("@SQdecCredits", creditAmount)
                        ' For converted lines, the computed home amounts are overwritten with
                        ' column 12, split by sign as in the home-currency branch.
                        If CDec(flxEntries.Item(i, 8)) = 0 And CDec(flxEntries.Item(i, 9)) = 0 And CDec(flxEntries.Item(i, 12)) <> 0 And blnOnTransaction = True Then
                            'The line was converted from foreign to local
                            If CDec(flxEntries.Item(i, 12)) > 0 Then
                                myRevDet.Parameters("@SQdecDebits").Value = CDec(flxEntries.Item(i, 12))
                                myRevDet.Parameters("@SQdecCredits").Value = 0D
                            Else
                                myRevDet.Parameters("@SQdecDebits").Value = 0D
                                myRevDet.Parameters("@SQdecCredits").Value = CDec(flxEntries.Item(i, 12)) * -1
                            End If
                        End If
                    Else
                        ' AP and AR foreign lines take their currency from column 10 and their
                        ' rate from column 11. Their home amounts come from column 12 instead of
                        ' being computed.
                        myRevDet.Parameters.AddWithValue("@SQstrCurrency", CStr(flxEntries.Item(i, 10)))
                        myRevDet.Parameters.AddWithValue("@SQdecExchange", CDec(flxEntries.Item(i, 11)))
                        If CDec(flxEntries.Item(i, 8)) = 0 And CDec(flxEntries.Item(i, 9)) = 0 And CDec(flxEntries.Item(i, 12)) <> 0 Then
                            'The line was converted from foreign to local
                            If CDec(flxEntries.Item(i, 12)) > 0 Then
                                myRevDet.Parameters.AddWithValue("@SQdecDebits", CDec(flxEntries.Item(i, 12)))
                                myRevDet.Parameters.AddWithValue("@SQdecCredits", 0D)
                            Else
                                myRevDet.Parameters.AddWithValue("@SQdecDebits", 0D)
                                myRevDet.Parameters.AddWithValue("@SQdecCredits", CDec(flxEntries.Item(i, 12)) * -1)
                            End If
                        Else
                            ' Column 12 goes to the debit side when column 8 is non-zero and to
                            ' the credit side otherwise, without a sign flip. For example, columns
                            ' 8=0, 9=50 and 12=60 store Credits 60.
                            If CDec(flxEntries.Item(i, 8)) <> 0 Then
                                myRevDet.Parameters.AddWithValue("@SQdecDebits", CDec(flxEntries.Item(i, 12)))
                                myRevDet.Parameters.AddWithValue("@SQdecCredits", 0D)
                            Else
                                myRevDet.Parameters.AddWithValue("@SQdecDebits", 0D)
                                myRevDet.Parameters.AddWithValue("@SQdecCredits", CDec(flxEntries.Item(i, 12)))
                            End If
                        End If
                        myRevDet.Parameters.AddWithValue("@SQdecDebitsF", CDec(flxEntries.Item(i, 8)))
                        myRevDet.Parameters.AddWithValue("@SQdecCreditsF", CDec(flxEntries.Item(i, 9)))
                    End If
                    ' Every line in the foreign branch is flagged as a foreign account, whether it
                    ' is GL or sub-ledger.
                    myRevDet.Parameters.AddWithValue("@SQbitForeignAcct", True)
                End If
                ' Column 27 holds the verified flag, and CBool of an empty cell gives False.
                myRevDet.Parameters.AddWithValue("@SQbitVerified", CBool(flxEntries.Item(i, 27)))
                myRevDet.Parameters.AddWithValue("@SQintLineNo", i)
                myRevDet.ExecuteNonQuery()

            Next i

            ' The document rename below runs after the commit and outside the transaction. A
            ' failure there still reaches the Catch, where Rollback on the committed transaction
            ' throws and is swallowed. blnSaved is then False even though the rows stay saved.
            SQtrans.Commit()

            'Rename in Document
            Dim Context As New DAL(mSysVariables.PL_CurrentConnectionString)
            ' The search uses the temporary GUID with bitItemLine True. Each match is renamed to
            ' strName and marked unposted, one save per document.
            Dim QryDoc As New Document
            QryDoc.strDocumentNumber = strTempGuid
            QryDoc.bitItemLine = True
            Dim lstDocs = Context.Documents_Search(QryDoc)
            For Each o In lstDocs
                o.strDocumentNumber = strName
                o.bitPosted = False
                Context.Documents_Save((o))
            Next

            ' The success state is set only after both the commit and the rename finish without an
            ' exception.
            strREName = strName
            btnFPReports.Enabled = True
            blnSaved = True
        Catch ex As Exception
            ' The inner Try keeps a failing rollback from hiding the original exception, which is
            ' still the one shown.
            Try
                blnSaved = False
                If SQtrans IsNot Nothing Then
                    SQtrans.Rollback()
                End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are ignored, so they cannot replace an error already shown
                ' or turn a completed save into a failure.
                If Not (cn.State = ConnectionState.Closed) Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The file browser is opened modally as a GL journal entry keyed by strTempGuid. Files
    ''' attached before the first save are later linked to the saved name by the rename in
    ''' SaveRecord.
    ''' </summary>
    Private Sub btnFiles_Click(sender As Object, e As EventArgs) Handles btnFiles.Click
        Dim frmFB As New frmFileBrowser
        frmFB.TransactionType = frmFileBrowser.eTransactionTypes.GLJournalEntry
        frmFB.TransactionID = strTempGuid
        frmFB.ShowDialog(Me)
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' A drop on either panel is passed on with strTempGuid and btnFiles, so dropped files attach
    ''' to the same temporary key as the file browser uses.
    ''' </summary>
    Private Sub Panel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragDrop, pnlTotals.DragDrop
        clCommonFunctions.FileDragDrop(sender, e, strTempGuid, btnFiles)
    End Sub

    ''' <summary>
    ''' Both panels share the common drag-enter handling, so they accept the same drag content.
    ''' </summary>
    Private Sub Panel_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Panel1.DragEnter, pnlTotals.DragEnter
        clCommonFunctions.FileDragEnter(sender, e)
    End Sub

End Class
End Namespace
