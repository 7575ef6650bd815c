' Handles three actions of the journal entry form: previewing a journal, turning saved journal
' documents into new pre-filled entry forms for reversal, and editing a recorded journal's comment
' and reversal settings. Preview first records an unrecorded journal, through FileRecord or
' SaveRecordApproval, and only then builds the report. Reversal processing reads a header row and
' its detail rows by column position and maps them onto fixed grid columns of a fresh form. That
' form then totals and validates itself. The connection cn is opened on demand by each database
' step, and the document-info edit writes two tables in one transaction.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.DAL
Imports NorreLio.Palladium.Entities
Imports Palladium.Common.Shared
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Common.ExtensionMethods
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Journal number and journal ID of the source document a reversal form was built from, copied
    ''' from ordinal columns 0 and 1 of the tblJournalEntryDoc row by btnProcessReverse_Click.
    ''' </summary>
    Private lngJournalIDOld As Long
    Private strJournalNoOld As String

    ''' <summary>
    ''' Set True on each form that btnProcessReverse_Click opens and fills, marking it as created by
    ''' reversal processing.
    ''' </summary>
    Private blnProcessReversingClicked As Boolean

    ''' <summary>
    ''' Preview needs a recorded journal, so when Record is still enabled the user must first agree
    ''' to record. Declining, a failed FileRecord or any exception during recording ends the handler
    ''' without a preview.
    ''' </summary>
    Private Sub bmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click
        ' Re-entry guard: either flag means a record operation is already running, for example a
        ' second click while FileRecord is busy, so the preview is ignored.
        If blnRecordInProgress Or btnRecord.Tag = "Record" Then
            Exit Sub
        End If
        Dim strNewDocNumber As String
        If btnRecord.Enabled = True Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?",
                                   Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                ' Both flags are set before any saving so the guard above sees the record in
                ' progress. The Finally block clears them again even after Exit Sub or an
                ' exception.
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Me.Cursor = Cursors.WaitCursor
                ' Without approvals, or for a journal that already has an ID, the journal is filed
                ' directly. Otherwise it is saved as an approval document: when the current user
                ' matches strJEUserName and strREName is set, it is resaved under strREName; in
                ' every other approval case a new number is requested from
                ' GetNextDocNumberApproval.
                If Not SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated OrElse lngJournalID <> 0 Then
                    FileRecord()
                    ' FileRecord reports failure through blnFileRecordFailed rather than an
                    ' exception, so it must be checked here to stop the preview.
                    If blnFileRecordFailed Then Exit Sub
                ElseIf PL_oCurrentUser.UserName = strJEUserName AndAlso Not String.IsNullOrWhiteSpace(strREName) Then
                    SaveRecordApproval(strREName, False)
                Else
                    strNewDocNumber = GetNextDocNumberApproval(0)
                    SaveRecordApproval(strNewDocNumber, False)
                End If
            Catch Ex As Exception
                ErrorDialog.Show(Ex, Me, False)
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
        End If

        ' The branch condition is evaluated again after recording, so it sees whatever
        ' lngJournalID holds now. A filed journal goes to clFormJEReport by ID, date and document
        ' number, while an approval document goes to PreviewJEBeforeApprove.
        Try
            If Not SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated OrElse lngJournalID <> 0 Then
                Dim Journal As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, True, False)
            Else
                PreviewJEBeforeApprove(False, True)
            End If
        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one new journal entry form per document number returned by the wizard. Each form is
    ''' shown first and then filled, so every reversal appears as a separate open window.
    ''' </summary>
    Private Sub btnProcessReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessReverse.Click
        Dim dlg As New frmJournalEntWizard(dtpReversingDate.Value)

        dlg.ShowDialog()

        If dlg.btnClicked = "Ok" Then
            ' strJourDocNums is a comma-separated list; for example "A,B" yields two document
            ' numbers and therefore two forms.
            Dim strDocNumbers() As String = dlg.strJourDocNums.Split(CChar(","))
            Dim y As Integer
            For y = 0 To strDocNumbers.Length - 1
                Dim dlgjournalentry As New frmJournalEntry
                dlgjournalentry.Show()
                With dlgjournalentry
                    ' Truncating to one row leaves only the header row, so rows added below start
                    ' at index 1.
                    .flxEntries.Rows.Count = 1
                    .blnProcessReversingClicked = True
                    Try
                        Dim strSQDocID As String = ""
                        ' The connection is closed again in Finally after every document, so it is
                        ' reopened here on each pass.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' strREName is set to the source document number before loading, and it is
                        ' cleared again in Catch if loading fails.
                        .strREName = strDocNumbers(y)

                        Dim cmdGroopGetJEDoc As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", cn)
                        cmdGroopGetJEDoc.Parameters.AddWithValue("@SQDocID", strDocNumbers(y))
                        Using drGetJEDoc As SqlDataReader = cmdGroopGetJEDoc.ExecuteReader
                            ' Header fields are read by ordinal position: 5 comment, 6 currency
                            ' code, 7 exchange rate, 0 journal number, 1 journal ID, 9 date.
                            ' Record stays disabled until the grid is fully rebuilt.
                            drGetJEDoc.Read()
                            ' fill header and footer info
                            .txtComment.Text = CStr(drGetJEDoc(5))
                            .btnRecord.Enabled = False
                            ' The code combo's index is reused for the other currency combo, so
                            ' both lists must be in the same order. A code not in the list gives
                            ' -1 for both.
                            .cboCurrencyCodes.SelectedIndex = .cboCurrencyCodes.FindStringExact(CStr(drGetJEDoc(6)))
                            .cboCurrency.SelectedIndex = .cboCurrencyCodes.SelectedIndex

                            ' Exchange-rate controls appear only when multicurrency is on and the
                            ' document currency differs from the home currency, compared
                            ' case-insensitively. In every other case they are hidden and the rate
                            ' is set to 1.
                            If Not PL_MulticurrencyEnabled Then
                                .lblExchange.Visible = False
                                .nudExchange.Visible = False
                                .cmdExchange.Visible = False
                                .nudExchange.Value = 1
                            Else
                                If StrComp(.cboCurrencyCodes.Text, PL_HomeCurrencyCode, vbTextCompare) <> 0 Then
                                    .lblExchange.Visible = True
                                    .nudExchange.Visible = True
                                    .cmdExchange.Visible = True
                                    .nudExchange.Value = CDec(drGetJEDoc(7))
                                Else
                                    .lblExchange.Visible = False
                                    .nudExchange.Visible = False
                                    .cmdExchange.Visible = False
                                    .nudExchange.Value = 1
                                End If
                            End If

                            .strJournalNoOld = CStr(drGetJEDoc(0))
                            .lngJournalIDOld = CLng(drGetJEDoc(1))
                            .dtpDate.Value = CDate(drGetJEDoc(9))
                            ' The detail query below keys on header column 0, not directly on the
                            ' wizard's document number.
                            strSQDocID = CStr(drGetJEDoc(0))
                            drGetJEDoc.Close()
                        End Using

                        ' fill details
                        Dim cmdGroopGetJEDocDts As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblJournalEntryDocDT WHERE strJEDocId = @SQDocID", cn)
                        cmdGroopGetJEDocDts.Parameters.AddWithValue("@SQDocID", strSQDocID)
                        Dim rowNewRow As C1.Win.C1FlexGrid.Row

                        .flxEntries.Rows.Count = 1
                        Using drGetJEDocDt As SqlDataReader = cmdGroopGetJEDocDts.ExecuteReader
                            Do While drGetJEDocDt.Read

                                rowNewRow = .flxEntries.Rows.Add
                                ' Detail column 2 selects the ledger: 0 GL, 1 AP, 2 AR. Any other
                                ' value leaves grid column 1 empty, and the later Contains("GL")
                                ' tests then treat the line as non-GL. GL accounts are
                                ' display-formatted with detail column 4 when it is present.
                                Select Case CInt(drGetJEDocDt(2))
                                    Case 0
                                        rowNewRow(1) = "GL"
                                        If drGetJEDocDt.IsDBNull(4) Then
                                            rowNewRow(2) = CStr(drGetJEDocDt(3))
                                        Else
                                            rowNewRow(2) = mSysFunctions.GetAccountNumberForDisplay(CStr(drGetJEDocDt(3)), CInt(drGetJEDocDt(4)))
                                        End If
                                    Case 1
                                        rowNewRow(1) = "AP"
                                        rowNewRow(2) = CStr(drGetJEDocDt(3))
                                    Case 2
                                        rowNewRow(1) = "AR"
                                        rowNewRow(2) = CStr(drGetJEDocDt(3))
                                End Select

                                ' Detail columns 5 to 7 map straight to grid columns 3 to 5.
                                rowNewRow(3) = CStr(drGetJEDocDt(5))
                                rowNewRow(4) = CStr(drGetJEDocDt(6))
                                rowNewRow(5) = CStr(drGetJEDocDt(7))

                                ' if home currency
                                If Not CBool(drGetJEDocDt(22)) OrElse CStr(drGetJEDocDt(20)) = PL_HomeCurrencyCode Then
                                    ' Home-currency lines: detail column 10 goes to grid column 8
                                    ' and detail column 9 to grid column 9. For AP and AR lines a
                                    ' nonzero detail column 9 ticks grid column 22, otherwise
                                    ' column 23, so exactly one of the two flags is set.
                                    rowNewRow(8) = CDec(drGetJEDocDt(10))
                                    rowNewRow(9) = CDec(drGetJEDocDt(9))
                                    If Not CStr(rowNewRow(1)).Contains("GL") Then
                                        If CDec(drGetJEDocDt(9)) <> 0 Then
                                            rowNewRow(22) = True
                                        Else
                                            rowNewRow(23) = True
                                        End If
                                    End If

                                    ' Tax details are filled only when detail column 18 is
                                    ' present. A serialized tax object in column 19 that cannot be
                                    ' deserialized is ignored, which leaves grid column 18 empty.
                                    If Not drGetJEDocDt.IsDBNull(18) Then
                                        rowNewRow(14) = CStr(drGetJEDocDt(18))
                                        rowNewRow(15) = CDec(drGetJEDocDt(15))
                                        rowNewRow(16) = CDec(drGetJEDocDt(16))
                                        If Not drGetJEDocDt.IsDBNull(19) Then
                                            Try
                                                rowNewRow(18) = modTxFunctions.TaxObjectDeserialize(CType(drGetJEDocDt(19), Byte()))
                                            Catch ex As System.Runtime.Serialization.SerializationException
                                            Catch Ex As Exception

                                            End Try
                                        End If
                                        rowNewRow(20) = CDec(drGetJEDocDt(17))
                                    End If
                                    If CStr(rowNewRow(1)).Contains("GL") And
                                        CDec(rowNewRow(8)) = 0 And CDec(rowNewRow(9)) = 0 Then
                                        If CDec(drGetJEDocDt(9)) <> 0 Then
                                            rowNewRow(12) = CDec(drGetJEDocDt(10))
                                        Else
                                            rowNewRow(12) = CDec(drGetJEDocDt(9))
                                        End If
                                    End If

                                ElseIf CBool(drGetJEDocDt(22)) And CStr(drGetJEDocDt(20)) <> PL_HomeCurrencyCode Then

                                    ' For AP and AR lines the flag choice depends only on whether
                                    ' detail column 9 is nonzero, the same as for home-currency
                                    ' lines.
                                    If Not CStr(rowNewRow(1)).Contains("GL") Then
                                        If CDec(drGetJEDocDt(23)) = 0 And CDec(drGetJEDocDt(24)) = 0 Then
                                            If CDec(drGetJEDocDt(9)) <> 0 Then
                                                rowNewRow(22) = True
                                            Else
                                                rowNewRow(23) = True
                                            End If
                                        Else
                                            If CDec(drGetJEDocDt(9)) <> 0 Then
                                                rowNewRow(22) = True
                                            Else
                                                rowNewRow(23) = True
                                            End If
                                        End If
                                    End If

                                    ' Foreign-currency lines: grid columns 8 and 9 take the
                                    ' foreign amounts from detail columns 24 and 23. The currency
                                    ' code and rate go to grid columns 10 and 11.
                                    rowNewRow(8) = CDec(drGetJEDocDt(24))
                                    rowNewRow(9) = CDec(drGetJEDocDt(23))
                                    rowNewRow(10) = CStr(drGetJEDocDt(20))
                                    rowNewRow(11) = CDec(drGetJEDocDt(21))

                                    ' Column 12 holds detail column 9 when it is nonzero, else
                                    ' detail column 10. For AP or AR lines whose foreign amounts
                                    ' 23 and 24 are both zero, column 10 is negated; for example,
                                    ' detail 9 = 0 and 10 = 50 gives column 12 = -50.
                                    If CStr(rowNewRow(1)).Contains("GL") Then
                                        If CDec(drGetJEDocDt(9)) <> 0 Then
                                            rowNewRow(12) = CDec(drGetJEDocDt(9))
                                        Else
                                            rowNewRow(12) = CDec(drGetJEDocDt(10))
                                        End If
                                    Else
                                        If CDec(drGetJEDocDt(23)) = 0 And CDec(drGetJEDocDt(24)) = 0 Then
                                            If CDec(drGetJEDocDt(9)) <> 0 Then
                                                rowNewRow(12) = CDec(drGetJEDocDt(9))
                                            Else
                                                rowNewRow(12) = CDec(drGetJEDocDt(10) * -1D)
                                            End If
                                        Else
                                            If CDec(drGetJEDocDt(9)) <> 0 Then
                                                rowNewRow(12) = CDec(drGetJEDocDt(9))
                                            Else
                                                rowNewRow(12) = CDec(drGetJEDocDt(10))
                                            End If
                                        End If
                                    End If
                                    ' Tax amounts follow the same sign rule. With both foreign
                                    ' amounts zero, detail columns 15 and 16 are used and negated
                                    ' when column 9 is zero, so 15 = 7 becomes -7. Otherwise the
                                    ' foreign tax amounts from columns 25 and 26 are used, and
                                    ' column 27 goes to grid column 20.
                                    If Not drGetJEDocDt.IsDBNull(18) Then
                                        rowNewRow(14) = CStr(drGetJEDocDt(18))
                                        If CDec(drGetJEDocDt(23)) = 0 And CDec(drGetJEDocDt(24)) = 0 Then
                                            If CDec(drGetJEDocDt(9)) <> 0 Then
                                                rowNewRow(15) = CDec(drGetJEDocDt(15))
                                                rowNewRow(16) = CDec(drGetJEDocDt(16))
                                            Else
                                                rowNewRow(15) = CDec(drGetJEDocDt(15) * -1D)
                                                rowNewRow(16) = CDec(drGetJEDocDt(16) * -1D)
                                            End If
                                        Else
                                            rowNewRow(15) = CDec(drGetJEDocDt(25))
                                            rowNewRow(16) = CDec(drGetJEDocDt(26))
                                        End If
                                        If Not drGetJEDocDt.IsDBNull(19) Then
                                            Try
                                                rowNewRow(18) = modTxFunctions.TaxObjectDeserialize(CType(drGetJEDocDt(19), Byte()))
                                            Catch ex As System.Runtime.Serialization.SerializationException
                                            Catch Ex As Exception

                                            End Try
                                        End If
                                        rowNewRow(20) = CDec(drGetJEDocDt(27))
                                    End If
                                End If

                                ' The GST code is display-formatted when detail column 12 is
                                ' present, and copied as is from column 11 when column 12 is null.
                                If drGetJEDocDt.IsDBNull(12) Then
                                    If Not drGetJEDocDt.IsDBNull(11) Then
                                        rowNewRow(13) = CStr(drGetJEDocDt(11))  'GST Code
                                    End If
                                Else
                                    rowNewRow(13) = mSysFunctions.GetAccountNumberForDisplay(CStr(drGetJEDocDt(11)), CInt(drGetJEDocDt(12)))   'GST Code
                                End If
                                rowNewRow(19) = CInt(drGetJEDocDt(14))
                                ' Each row with detail column 13 overwrites the label, so it ends
                                ' up showing the value from the last such row read.
                                If Not drGetJEDocDt.IsDBNull(13) Then
                                    rowNewRow(21) = CStr(drGetJEDocDt(13))
                                    .lblGLContraInfo.Text = CStr(rowNewRow(21))
                                End If
                            Loop
                            drGetJEDocDt.Close()
                        End Using

                        ' Looks up the account class of the GST account (column 13) into column 24
                        ' and of the line account (column 2) into column 25. Journals dated before
                        ' dteCurrentYearBegan use tblAccountsLY, and all others use tblAccounts.
                        ' No matching row makes ExecuteScalar return Nothing, which CInt turns
                        ' into 0. A NULL value or a failed lookup is caught and also gives 0.
                        Dim x As Integer
                        For x = 1 To .flxEntries.Rows.Count - 1
                            Try
                                If .dtpDate.Value < dteCurrentYearBegan Then
                                    Try
                                        'Account Class
                                        Dim cmdGroopGetAccClassLY As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                                        cmdGroopGetAccClassLY.Parameters.AddWithValue("@SQGLNumber", CStr(.flxEntries(x, 13)))
                                        .flxEntries(x, 24) = CInt(cmdGroopGetAccClassLY.ExecuteScalar)
                                    Catch
                                        .flxEntries(x, 24) = 0
                                    End Try

                                    Try
                                        'Account Class
                                        Dim cmdGroopGetAccClassLY As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                                        cmdGroopGetAccClassLY.Parameters.AddWithValue("@SQGLNumber", CStr(.flxEntries(x, 2)))
                                        .flxEntries(x, 25) = CInt(cmdGroopGetAccClassLY.ExecuteScalar)
                                    Catch
                                        .flxEntries(x, 25) = 0
                                    End Try

                                Else
                                    Try
                                        'Account Class
                                        Dim cmdGroopGetAccClass As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                                        cmdGroopGetAccClass.Parameters.AddWithValue("@SQGLNumber", CStr(.flxEntries(x, 13)))
                                        .flxEntries(x, 24) = CInt(cmdGroopGetAccClass.ExecuteScalar)
                                    Catch
                                        .flxEntries(x, 24) = 0
                                    End Try
                                    Try
                                        'Account Class
                                        Dim cmdGroopGetAccClass As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                                        cmdGroopGetAccClass.Parameters.AddWithValue("@SQGLNumber", CStr(.flxEntries(x, 2)))
                                        .flxEntries(x, 25) = CInt(cmdGroopGetAccClass.ExecuteScalar)
                                    Catch
                                        .flxEntries(x, 25) = 0
                                    End Try
                                End If

                            Catch
                            End Try
                        Next

                        ' Columns 10 to 12 are shown only if some AP or AR line carries a currency
                        ' in column 10, and only the foreign-currency branch sets that column. "A"
                        ' matches both "AP" and "AR" but not "GL".
                        Dim blnIsThereAtLeastOneAPull As Boolean = False
                        Dim intRow As Integer
                        For intRow = 1 To .flxEntries.Rows.Count - 1
                            If .flxEntries(intRow, 10) Is Nothing = False Then
                                If CStr(.flxEntries(intRow, 1)).Contains("A") Then
                                    blnIsThereAtLeastOneAPull = True
                                    Exit For
                                End If
                            End If
                        Next
                        If blnIsThereAtLeastOneAPull Then
                            .flxEntries.Cols(10).Visible = True
                            .flxEntries.Cols(11).Visible = True
                            .flxEntries.Cols(12).Visible = True
                        Else
                            .flxEntries.Cols(10).Visible = False
                            .flxEntries.Cols(11).Visible = False
                            .flxEntries.Cols(12).Visible = False
                        End If

                        ' Once the grid is complete, the new form recomputes its totals, ensures a
                        ' blank entry row and selects the last row. The rate is reloaded only when
                        ' the exchange controls are visible, and the currency is locked so the
                        ' reversal keeps the source currency.
                        .CalcGLTotals()
                        .ValidateGridAddNewIfNeeded()
                        .flxEntries.Select(.flxEntries.Rows.Count - 1, 1, True)
                        .btnRecord.Enabled = True
                        If .nudExchange.Visible Then .LoadExchangeRate()
                        .cboCurrency.Enabled = False

                    Catch Ex As Exception
                        ' A failure clears the pre-set strREName, shows the error over the
                        ' originating form and resets the new form. Exit Sub leaves the remaining
                        ' document numbers unprocessed.
                        .strREName = ""
                        ErrorDialog.Show(Ex, Me, False)
                        .ClearForm(True, True)
                        Exit Sub
                    Finally
                        ' Closing is attempted after every document, whatever happened, and any
                        ' error from it is swallowed.
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch ex As Exception
                        End Try
                    End Try
                End With
            Next
        ElseIf dlg.btnClicked = "Cancel" Then
            btnProcessReverse.Enabled = True
        End If
        dlg.Close()
    End Sub

    ''' <summary>
    ''' Edits the comment and reversal settings of a recorded journal, identified by lngJournalID,
    ''' in both tblJournal and tblJournalEntryDoc. The wizard is seeded with the form's current
    ''' values, and the form itself changes only after the database commit succeeds.
    ''' </summary>
    Private Sub btnDocInfoEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocInfoEdit.Click
        Dim dlg As New frmJournalDocInfoWizard(dtpDate.Value, dtpReversingDate.Value, txtComment.Text, chkReversing.Checked)

        dlg.ShowDialog()
        If dlg.btnClicked = "Ok" Then
            Dim Tx As SqlClient.SqlTransaction = Nothing
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Both updates share one transaction, so this handler cannot leave the journal and its
            ' document row with different comments or reversal settings. A failure in either
            ' update rolls both back.
            Tx = cn.BeginTransaction
            Try
                Dim cmdUpdateJE As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblJournal SET strComment = @SQstrComment, " _
                                                & "bitIstobeReversed=@SQbitIsTobeReversed, dteReverseDate=@SQdteReverseDate Where lngJourId = @lngJournalID", cn, Tx)
                cmdUpdateJE.Parameters.AddWithValue("@lngJournalID", lngJournalID)
                cmdUpdateJE.Parameters.AddWithValue("@SQstrComment", dlg.txtComment.Text)
                cmdUpdateJE.Parameters.AddWithValue("@SQbitIsTobeReversed", dlg.chkIsReversed.IsChecked)
                ' The reversing date is stored only when reversal is checked; otherwise NULL is
                ' stored. IIf evaluates both branches, so the picker's DateTime is converted even
                ' when it ends up unused.
                cmdUpdateJE.Parameters.AddWithValue("@SQdteReverseDate", IIf(dlg.chkIsReversed.IsChecked.Value, CDate(dlg.dtpReversingDate.DateTime), DBNull.Value))
                cmdUpdateJE.ExecuteNonQuery()

                Dim cmdUpdateJEDoc As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblJournalEntryDoc SET strComment = @SQstrComment, " _
                                                & "bitIstobeReversed=@SQbitIsTobeReversed, dteReverseDate=@SQdteReverseDate Where lngJourId = @lngJournalID", cn, Tx)
                cmdUpdateJEDoc.Parameters.AddWithValue("@lngJournalID", lngJournalID)
                cmdUpdateJEDoc.Parameters.AddWithValue("@SQstrComment", dlg.txtComment.Text)
                cmdUpdateJEDoc.Parameters.AddWithValue("@SQbitIsTobeReversed", dlg.chkIsReversed.IsChecked)
                cmdUpdateJEDoc.Parameters.AddWithValue("@SQdteReverseDate", IIf(dlg.chkIsReversed.IsChecked.Value, CDate(dlg.dtpReversingDate.DateTime), DBNull.Value))
                cmdUpdateJEDoc.ExecuteNonQuery()
                Tx.Commit()
            Catch ex As Exception
                ' Rollback errors are swallowed so that the original exception is the one shown.
                ' The connection is closed and the form keeps its old values.
                Try
                    Tx.Rollback()
                Catch
                End Try
                cn.Close()
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
            ' The values are copied back only after the commit, so the form shows exactly what was
            ' saved.
            txtComment.Text = dlg.txtComment.Text
            chkReversing.Checked = dlg.chkIsReversed.IsChecked.Value
            dtpReversingDate.Value = dlg.dtpReversingDate.DateTime
        ElseIf dlg.btnClicked = "Cancel" Then
            ' Cancel leaves the database untouched and re-enables the edit button.
            btnDocInfoEdit.Enabled = True
        End If
    End Sub
End Class
End Namespace
