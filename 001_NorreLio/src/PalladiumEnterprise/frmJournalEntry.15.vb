' Loads a saved journal entry document into the form by its document number. It reads the header
' row from tblJournalEntryDoc into the date, comment, currency, exchange and reversing controls.
' It then rebuilds flxEntries from the detail lines, choosing local or foreign amounts per line.
' For each grid row it looks up the account classes and attaches that line's applied transactions
' as row UserData. Header values such as the currency must be set before the detail rows are added
' and the totals recalculated. The shared connection cn is opened here if needed and closed in the
' Finally block, even when it was already open on entry.
Imports NorreLio.Palladium.Common.Settings.mSysFunctions
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax.modTxFunctions


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty number returns without touching the form. Because Len of Nothing is 0 in Visual
    ''' Basic, Nothing also returns early.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocumentNumber As String)
        If Len(DocumentNumber) = 0 Then
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", cn)
            cmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)

            Using r As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' The result of Read is not checked. If no header row matches, the first column
                ' read throws, and the outer Catch shows the error dialog.
                r.Read()
                txtDocNumber.Text = CStr(r(0))
                ' strTempGuid and lngJournalID are form state taken from the header's first two
                ' columns, so the document id is kept here as well as in the textbox.
                strTempGuid = CStr(r(0))
                lngJournalID = CLng(r(1))
                ' A DateTimePicker throws when Value is set below MinDate, so MinDate is lowered
                ' first for documents dated earlier than the current minimum.
                If CDate(r(3)) < dtpDate.MinDate Then
                    dtpDate.MinDate = CDate(r(3))
                End If
                dtpDate.Value = CDate(r(3))
                txtComment.Text = CStr(r(5))
                btnRecord.Enabled = False
                cboCurrencyCodes.SelectedIndex = cboCurrencyCodes.FindStringExact(CStr(r(6)))
                ' Copying the index presumes both currency combos list the same currencies in the
                ' same order. A code that is not found gives -1 in both.
                cboCurrency.SelectedIndex = cboCurrencyCodes.SelectedIndex
                ' The exchange controls are shown only when multicurrency is enabled and the
                ' document currency differs from the home currency, compared case-insensitively.
                ' In every other case the rate is forced to 1.
                If Not PL_MulticurrencyEnabled Then
                    lblExchange.Visible = False
                    nudExchange.Visible = False
                    cmdExchange.Visible = False
                    nudExchange.Value = 1
                Else
                    If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, vbTextCompare) <> 0 Then
                        lblExchange.Visible = True
                        nudExchange.Visible = True
                        cmdExchange.Visible = True
                        nudExchange.Value = CDec(r(7))
                    Else
                        lblExchange.Visible = False
                        nudExchange.Visible = False
                        cmdExchange.Visible = False
                        nudExchange.Value = 1
                    End If
                End If
                ' The reversing date is read only when the reversing flag is set. A true value in
                ' column 10 locks the reversing panel; otherwise the panel stays editable.
                If CBool(r(8)) Then
                    chkReversing.Checked = True
                    dtpReversingDate.Value = CDate(r(9))

                    If CBool(r(10)) Then
                        pnlReversing.Enabled = False
                    Else
                        pnlReversing.Enabled = True
                    End If
                Else
                    chkReversing.Checked = False
                    pnlReversing.Enabled = True
                End If

                r.Close()
            End Using

            ' The first 31 columns come from tblJournalEntryDocDT.*, at ordinals 0 to 30. The
            ' project number (an empty string when there is no project row) is ordinal 31, and
            ' DocCount, the number of attached item-line documents for the same line, is ordinal
            ' 32. The ordinal reads below depend on this column order.
            Dim CmdDT As New SqlClient.SqlCommand("SELECT tblJournalEntryDocDT.*, ISNULL(tblJournalEntryDocDTPrj.strProjNumber,''),DocCount= (Select Count(*) From tblDocuments Where tblJournalEntryDocDT.strJEDocID = tblDocuments.strDocumentNumber AND bitItemLine = 1 AND tblDocuments.intLineNo = tblJournalEntryDocDT.intLineNo) " & _
                                            "FROM tblJournalEntryDocDT LEFT JOIN tblJournalEntryDocDTPrj ON tblJournalEntryDocDT.strJEDocID = tblJournalEntryDocDTPrj.strJEDocID AND tblJournalEntryDocDT.intLineNo = tblJournalEntryDocDTPrj.intLineNo AND tblJournalEntryDocDT.intModule = tblJournalEntryDocDTPrj.intModule " & _
                                            "WHERE tblJournalEntryDocDT.strJEDocID = @SQDocID ORDER BY intLineNo", cn)

            CmdDT.Parameters.AddWithValue("@SQDocID", DocumentNumber)

            ' Setting the count to 1 keeps only the fixed header row, which clears any lines from
            ' a previously loaded document.
            flxEntries.Rows.Count = 1

            Using rdt As SqlClient.SqlDataReader = CmdDT.ExecuteReader
                Do While rdt.Read
                    Dim r As C1.Win.C1FlexGrid.Row
                    r = flxEntries.Rows.Add

                    r(0) = CInt(rdt(1))

                    ' Module code 0, 1 or 2 becomes GL, AP or AR. Any other code leaves grid
                    ' columns 1 and 2 empty, so the later GL checks see an empty string. Only GL
                    ' accounts with a value in column 4 are reformatted for display.
                    Select Case CInt(rdt(2))
                        Case 0
                            r(1) = "GL"
                            If rdt.IsDBNull(4) Then
                                r(2) = CStr(rdt(3))
                            Else
                                r(2) = GetAccountNumberForDisplay(CStr(rdt(3)), CInt(rdt(4)))
                            End If
                        Case 1
                            r(1) = "AP"
                            r(2) = CStr(rdt(3))
                        Case 2
                            r(1) = "AR"
                            r(2) = CStr(rdt(3))
                    End Select

                    r(3) = CStr(rdt(5))
                    r(4) = CStr(rdt(6))

                    r(5) = CStr(rdt(7))
                    If Not rdt.IsDBNull(8) Then
                        r(6) = CStr(rdt(8))
                    End If

                    'if currency is home or 'bitIsForeign' is false use local amounts
                    If Not CBool(rdt(22)) OrElse CStr(rdt(20)) = PL_HomeCurrencyCode Then
                        ' Local path: grid columns 8 and 9 take the local debit and credit, and
                        ' the currency and rate columns 10 and 11 stay empty.
                        r(8) = CDec(rdt(9))
                        r(9) = CDec(rdt(10))
                        ' For AP and AR lines exactly one of grid columns 22 and 23 is set: 22
                        ' when the local debit is nonzero, 23 otherwise.
                        If Not CStr(r(1)).Contains("GL") Then
                            If CDec(rdt(9)) <> 0 Then
                                r(22) = True
                            Else
                                r(23) = True
                            End If
                        End If

                        ' Tax data is copied only when column 18 holds a value. A tax blob that
                        ' fails to deserialize is ignored and leaves grid column 18 empty.
                        If Not rdt.IsDBNull(18) Then
                            r(14) = CStr(rdt(18))
                            r(15) = CDec(rdt(15))
                            r(16) = CDec(rdt(16))


                            If Not rdt.IsDBNull(19) Then
                                Try
                                    r(18) = TaxObjectDeserialize(CType(rdt(19), Byte()))

                                Catch ex1 As System.Runtime.Serialization.SerializationException
                                Catch ex As Exception
                                End Try
                            End If
                            r(20) = CDec(rdt(17))
                        End If
                        If CStr(r(1)).Contains("GL") And CDec(r(8)) = 0 And CDec(r(9)) = 0 Then
                            If CDec(rdt(9)) <> 0 Then
                                r(12) = CDec(rdt(9))
                            Else
                                r(12) = CDec(rdt(10))
                            End If
                        End If
                    ElseIf CBool(rdt(22)) And CStr(rdt(20)) <> PL_HomeCurrencyCode Then
                        If Not CStr(r(1)).Contains("GL") Then
                            If CDec(rdt(23)) = 0 And CDec(rdt(24)) = 0 Then
                                If CDec(rdt(9)) <> 0 Then
                                    r(22) = True
                                Else
                                    r(23) = True
                                End If
                            Else
                                If CDec(rdt(9)) <> 0 Then
                                    r(22) = True
                                Else
                                    r(23) = True
                                End If

                            End If

                        End If

                        ' Foreign path: grid columns 8 and 9 show the foreign debit and credit,
                        ' with the currency code and rate in columns 10 and 11.
                        r(8) = CDec(rdt(23))
                        r(9) = CDec(rdt(24))
                        r(10) = CStr(rdt(20))
                        r(11) = CDec(rdt(21))
                        ' Grid column 12 keeps the local amount, taken as the debit if nonzero,
                        ' else the credit. For example, a GL line with local credit 150 gives 150.
                        ' An AP or AR line with local credit 150 and both foreign amounts zero
                        ' gives -150.
                        If CStr(r(1)).Contains("GL") Then
                            If CDec(rdt(9)) <> 0 Then
                                r(12) = CDec(rdt(9))
                            Else
                                r(12) = CDec(rdt(10))
                            End If
                        Else
                            If CDec(rdt(23)) = 0 And CDec(rdt(24)) = 0 Then
                                If CDec(rdt(9)) <> 0 Then
                                    r(12) = CDec(rdt(9))
                                Else
                                    'in the case of a credit to a AP or AR account create the line with 
                                    'negative amount to prevent the matching of a negative amount with 
                                    'the credit because it does not have currency information.
                                    r(12) = CDec(rdt(10) * -1D)
                                End If

                            Else
                                If CDec(rdt(9)) <> 0 Then
                                    r(12) = CDec(rdt(9))
                                Else
                                    r(12) = CDec(rdt(10))
                                End If
                            End If


                        End If
                        If Not rdt.IsDBNull(18) Then
                            r(14) = CStr(rdt(18))
                            ' When both foreign amounts are zero, the local tax amounts are used
                            ' and are negated for credits, matching the sign given to column 12.
                            ' Otherwise the foreign tax columns 25 and 26 are used, and the tax
                            ' total comes from column 27 instead of 17.
                            If CDec(rdt(23)) = 0 And CDec(rdt(24)) = 0 Then
                                If CDec(rdt(9)) <> 0 Then
                                    r(15) = CDec(rdt(15))
                                    r(16) = CDec(rdt(16))
                                Else
                                    r(15) = CDec(rdt(15) * -1D)
                                    r(16) = CDec(rdt(16) * -1D)
                                End If
                            Else
                                r(15) = CDec(rdt(25))
                                r(16) = CDec(rdt(26))
                            End If


                            If Not rdt.IsDBNull(19) Then
                                Try
                                    r(18) = TaxObjectDeserialize(CType(rdt(19), Byte()))

                                Catch ex1 As System.Runtime.Serialization.SerializationException
                                Catch ex As Exception
                                End Try
                            End If
                            r(20) = CDec(rdt(27))
                        End If

                    End If

                    ' The contra account shows raw when column 12 is null and is formatted
                    ' otherwise. If column 11 is also null, grid column 13 stays empty.
                    If rdt.IsDBNull(12) Then
                        If Not rdt.IsDBNull(11) Then
                            r(13) = CStr(rdt(11))
                        End If
                    Else
                        r(13) = GetAccountNumberForDisplay(CStr(rdt(11)), CInt(rdt(12)))
                    End If

                    ' Grid column 7 takes the value at ordinal 29, or an empty string when it is
                    ' null.
                    r(7) = If(rdt.IsDBNull(29), "", CStr(rdt(29)))

                    r(27) = CBool(rdt(30))
                    ' Ordinals 31 and 32 are the project number and DocCount added by the query
                    ' above the first 31 detail columns.
                    r(17) = CStr(rdt(31))
                    r(19) = CInt(rdt(14))

                    ' The label is overwritten by each row that has a value, so it ends up showing
                    ' the last such row's text.
                    If Not rdt.IsDBNull(13) Then
                        r(21) = CStr(rdt(13))
                        lblGLContraInfo.Text = CStr(r(21))
                    End If
                    r(26) = CInt(rdt(32))
                Loop

                rdt.Close()
            End Using

            ' Row 0 is the header, so data rows start at 1. Documents dated before the current
            ' year's start use the last-year accounts table.
            For n As Integer = 1 To flxEntries.Rows.Count - 1
                Try
                    If dtpDate.Value < dteCurrentYearBegan Then

                        Try
                            Dim cmdDebit As New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                            ' Grid column 24 gets the class of the account in column 13, and
                            ' column 25 gets the class of the account in column 2. Any lookup
                            ' failure, including a null result, stores 0. A missing row returns
                            ' Nothing, which CInt turns into 0.
                            cmdDebit.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(n, 13)))
                            flxEntries(n, 24) = CInt(cmdDebit.ExecuteScalar)
                        Catch ex As Exception
                            flxEntries(n, 24) = 0
                        End Try

                        Try
                            Dim cmdCredit As New SqlCommand("SELECT intAccClass FROM tblAccountsLY WHERE intGLNumber = @SQGLNumber", cn)
                            cmdCredit.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(n, 2)))
                            flxEntries(n, 25) = CInt(cmdCredit.ExecuteScalar)
                        Catch ex As Exception
                            flxEntries(n, 25) = 0
                        End Try

                    Else

                        Try
                            Dim cmdDebit As New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                            cmdDebit.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(n, 13)))
                            flxEntries(n, 24) = CInt(cmdDebit.ExecuteScalar)
                        Catch ex As Exception
                            flxEntries(n, 24) = 0
                        End Try

                        Try
                            Dim cmdCredit As New SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                            cmdCredit.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(n, 2)))
                            flxEntries(n, 25) = CInt(cmdCredit.ExecuteScalar)
                        Catch ex As Exception
                            flxEntries(n, 25) = 0
                        End Try
                    End If

                Catch ex As Exception

                End Try

                ' Applied transactions are matched by document id and the line number in grid
                ' column 0, and are kept in lngID order.
                Dim lstApplied As New clJEApplied
                Dim cmdApp As New SqlClient.SqlCommand("SELECT strCuVeID, strCuVeDesc, dteJournalDate, strSource, strReference, decDebits, decCredits, strCurrency, decExchange, bitIsForeign, decDebitsF, decCreditsF FROM tblJournalEntryDocDTApplied WHERE strJEDocID = @SQDocID AND intLineNo = @SQLineNo ORDER BY lngID", cn)

                cmdApp.Parameters.AddWithValue("@SQDocID", DocumentNumber)
                cmdApp.Parameters.AddWithValue("@SQLineNo", CInt(flxEntries(n, 0)))

                Using rApp As SqlClient.SqlDataReader = cmdApp.ExecuteReader()

                    Do While rApp.Read()
                        Dim lApp As New clJEApply
                        lApp.CuVeNumber = CStr(rApp(0))
                        lApp.CuVeName = CStr(rApp(1))
                        lApp.DocDate = CDate(rApp(2))
                        lApp.Document = CStr(rApp(3))
                        lApp.Reference = CStr(rApp(4))
                        ' Non-foreign rows use the local amounts. Foreign rows show the foreign
                        ' amounts and record original and local amounts taken from whichever side
                        ' is positive. For example, a foreign credit of 100 with a local credit of
                        ' 135 gives Debit 0, Credit 100, OriginalAmount 100 and LocalAmount 135.
                        If Not CBool(rApp(9)) Then
                            lApp.Debit = CDec(rApp(5))
                            lApp.Credit = CDec(rApp(6))
                        Else
                            lApp.Debit = CDec(rApp(10))
                            lApp.Credit = CDec(rApp(11))

                            If CDec(rApp(10)) > 0 Then
                                lApp.OriginalAmount = CDec(rApp(10))
                            Else
                                lApp.OriginalAmount = CDec(rApp(11))
                            End If
                            lApp.Currency = CStr(rApp(7))
                            lApp.Exchange = CDec(rApp(8))
                            If CDec(rApp(5)) > 0 Then
                                lApp.LocalAmount = CDec(rApp(5))
                            Else
                                lApp.LocalAmount = CDec(rApp(6))
                            End If

                        End If


                        lstApplied.Add(lApp)
                    Loop
                    rApp.Close()
                End Using

                ' UserData is set only when there is at least one application, so rows with none
                ' keep the Nothing they were created with.
                If lstApplied.Count > 0 Then
                    flxEntries.Rows(n).UserData = lstApplied
                End If

            Next

            flxEntries.Select(1, 1)

            ' These run only after every row and its UserData are in place, because they work from
            ' the fully loaded grid and header.
            CalcGLTotals()
            LockDownAfterRecord()
            CheckCurColRequired()
            SetApproversGridData(DocumentNumber)

            Dim isAdded As Boolean = True


            ' isAdded is False when the last grid row's module text contains "A", which covers
            ' both AP and AR. It is passed with the number of data rows.
            If flxEntries(flxEntries.Rows.Count - 1, 1).Contains("A") Then
                isAdded = False
            Else
                isAdded = True
            End If

            BindApprovers(isAdded, CShort(flxEntries.Rows.Count - 1))


            Try
                ' A single row in the approver grid is only its header, so the combo is cleared.
                ' Otherwise it selects the group name of the last approver row, and any error is
                ' ignored.
                If flxApprovers.Rows.Count = 1 Then
                    cboApprovers.SelectedIndex = -1
                Else
                    cboApprovers.SelectedIndex = cboApprovers.FindStringExact(CStr(flxApprovers.Item(flxApprovers.Rows.Count - 1, "strGroupName")))

                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception
            ' Any failure in loading is reported through the error dialog and not rethrown. The
            ' Finally block still closes the connection and swallows errors from closing.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

End Class
End Namespace
