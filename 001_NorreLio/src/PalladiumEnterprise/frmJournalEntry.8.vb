' Recalls a saved RE entry into the journal grid and runs the toolbar and menu actions that need a
' recorded document: user details, the journal report, profit-center allocation and project
' allocation. Recall reads the RE header and then its lines from the shared connection `cn`, fills
' `flxEntries` by fixed column index, looks up account classes for each row and then recalculates
' totals. The other handlers treat `btnRecord.Enabled` as meaning "not yet recorded" and refuse to
' run while it is True. Every handler opens `cn` only if needed and closes it in a Finally block,
' so none of them leaves the connection open.
#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Controls
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports NorreLio.Palladium.Views
Imports Palladium.Common
Imports NorreLio.Palladium.Common.BusinessCentral
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports Palladium.BusinessService.Shared
Imports Palladium.Views.Accountability


#End Region
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Class Variables"
    ''' <summary>
    ''' Passed unchanged to the `clCentersAlloc` constructor in `btnCenters_Click`.
    ''' </summary>
    Dim blnCenterAllocPerc As Boolean
    ''' <summary>
    ''' Passed to `clCentersAlloc` and reset to False in that handler's Finally block, so a True
    ''' value lasts for one centers call only, even if the call fails.
    ''' </summary>
    Dim blnCenterCalledByAuto As Boolean

#End Region


#Region "Recall JE RE"
    ''' <summary>
    ''' Clears the form, lets the user pick an RE entry, then loads its header and lines into the
    ''' grid and recomputes totals. Any failure during loading resets `strREName` and clears the
    ''' form again.
    ''' </summary>
    Private Sub btnRecall_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles mnuFileRecall.Click, btnRecall.Click

        'feedback from the undo function
        If ClearForm(False, True) = False Then
            ' Stops here when clearing is refused, so the current entry is not overwritten.
            Exit Sub
        End If
        'remember that undo can be canceled

        Dim frmPicker As frmJournalEntryREPicker
        ' Only `DialogResult.OK` is handled below; cancelling the picker leaves the form cleared
        ' and empty.
        frmPicker = New frmJournalEntryREPicker(False)
        Dim results As DialogResult
        Dim LineItem As Integer
        results = frmPicker.ShowDialog(Me)

        Select Case results
            Case DialogResult.OK
                Try
                    'set variables first
                    blnRecall = True

                    'load commands
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' `strREName` and `blnUnPosted` stay on the form after recall; the catch block
                    ' resets `strREName` to "" if loading fails.
                    strREName = frmPicker.strPickedREName
                    blnUnPosted = frmPicker.blnUnPosted

                    'get document header information
                    Dim cmdDocInfo As New SqlClient.SqlCommand("SELECT * FROM tblJournalEntryDocRE " & _
                                                               "WHERE strREName = @SQDocID", cn)
                    ' The result of `Read` is not checked, so a missing header row makes
                    ' `.Item(2)` throw, and the outer catch then clears the form.
                    cmdDocInfo.Parameters.AddWithValue("@SQDocID", frmPicker.strPickedREName)
                    Using rdrDoc As SqlDataReader = cmdDocInfo.ExecuteReader
                        With rdrDoc
                            .Read()
                            ' Header columns are read by ordinal: 2 is the comment and 3 is the
                            ' currency code.
                            txtComment.Text = .Item(2)
                            btnRecord.Enabled = False
                            ' `FindStringExact` returns -1 when the code is not listed, and the
                            ' currency-name combo is given the same index, so both combos must
                            ' list currencies in the same order.
                            cboCurrencyCodes.SelectedIndex = cboCurrencyCodes.FindStringExact(.Item(3))
                            cboCurrency.SelectedIndex = cboCurrencyCodes.SelectedIndex
                            ' The comparison ignores case; a shown exchange-rate control later
                            ' triggers `LoadExchangeRate`.
                            If StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 Then
                                nudExchange.Visible = True
                            End If

                            .Close()
                        End With
                    End Using

                    ' `DocCount` counts unposted item-line rows in `tblDocuments` that match this
                    ' RE name and line number. Every line column below is read by ordinal, so the
                    ' loop depends on the column order of `tblJournalEntryDocREDT`.
                    Dim cmdTransactions As New SqlCommand("SELECT *,DocCount= (Select Count(*) From tblDocuments Where tblJournalEntryDocREDT.strREName = tblDocuments.strDocumentNumber AND bitItemLine = 1 AND tblDocuments.intLineNo = tblJournalEntryDocREDT.intLineNo AND bitPosted=0)  " & _
                                                          "FROM tblJournalEntryDocREDT " & _
                                                          "WHERE strREName = @SQDocID", _
                                                           cn)

                    With cmdTransactions
                        .Parameters.AddWithValue("@SQDocID", frmPicker.strPickedREName)
                        ' Setting the count to 1 keeps only header row 0 and drops any existing
                        ' lines.
                        flxEntries.Rows.Count = 1
                        ' `LineItem` counts lines as they are read and becomes the line number in
                        ' column 0 when the stored one is null.
                        LineItem = 0
                        'create rows
                        Using rdrLines As SqlDataReader = .ExecuteReader
                            With rdrLines
                                Dim r As Row

                                While .Read
                                    'get new row
                                    r = flxEntries.Rows.Add
                                    LineItem += 1

                                    ' Ordinal 1 selects the row kind: 0 gives "GL", 1 gives "AP"
                                    ' and 2 gives "AR" in column 1. Any other value leaves columns
                                    ' 1 and 2 empty. Later tests look for "GL" in that text.
                                    Select Case CInt(.Item(1))
                                        Case 0
                                            'gl
                                            r.Item(1) = "GL"
                                            ' Ordinal 3 is optional; when it is present the
                                            ' account is formatted together with it for display.
                                            If .IsDBNull(3) Then
                                                r.Item(2) = CStr(.Item(2))
                                            Else
                                                r.Item(2) = mSysFunctions.GetAccountNumberForDisplay(.Item(2), .Item(3))
                                            End If

                                        Case 1
                                            'vendor
                                            r.Item(1) = "AP"
                                            r.Item(2) = CStr(.Item(2))
                                        Case 2
                                            'customer
                                            r.Item(1) = "AR"
                                            r.Item(2) = CStr(.Item(2))
                                    End Select

                                    r.Item(3) = CStr(.Item(4))
                                    r.Item(4) = CStr(.Item(5))
                                    r.Item(5) = CStr(.Item(6))

                                    If Not .IsDBNull(18) Then
                                        r.Item(7) = CStr(.Item(18))
                                    End If

                                    ' Columns 8 and 9 take ordinals 7 and 8 for every row; the
                                    ' foreign-currency branch below overwrites them.
                                    r.Item(8) = CDec(.Item(7))
                                    r.Item(9) = CDec(.Item(8))
                                    ' Column 13 is filled like column 2: a raw value when ordinal
                                    ' 10 is null, otherwise a formatted one. Columns 13 and 2
                                    ' drive the account-class lookups after the loop.
                                    If .IsDBNull(10) Then
                                        If Not .IsDBNull(9) Then
                                            r.Item(13) = CStr(.Item(9))
                                        End If
                                    Else
                                        r.Item(13) = mSysFunctions.GetAccountNumberForDisplay(.Item(9), .Item(10)) 'set for row
                                    End If

                                    ' A False ordinal 21 takes this branch. A True ordinal 21 with
                                    ' a non-home currency in ordinal 19 takes the Else branch. A
                                    ' True ordinal 21 with the home currency keeps only the values
                                    ' set above.
                                    If Not CBool(.Item(21)) Then
                                        r.Item(8) = CDec(.Item(7))
                                        r.Item(9) = CDec(.Item(8))
                                        ' For AP and AR rows, column 22 is flagged when ordinal 7
                                        ' is nonzero and column 23 otherwise. For example, ordinal
                                        ' 7 = 150 sets column 22.
                                        If Not CStr(r(1)).Contains("GL") Then
                                            If CDec(.Item(7)) <> 0 Then
                                                r.Item(22) = True
                                            Else
                                                r.Item(23) = True
                                            End If
                                        End If
                                        ' Tax columns load only when a tax code (ordinal 16)
                                        ' exists: column 14 holds the code, 15 the net, 16 the tax
                                        ' and 20 the gross.
                                        If Not .IsDBNull(16) Then
                                            r.Item(14) = CStr(.Item(16))
                                            r.Item(15) = CDec(.Item(13))
                                            r.Item(16) = CDec(.Item(14))
                                            r.Item(20) = CDec(.Item(15))
                                            ' A stored tax object is deserialized into column 18.
                                            ' Any failure is swallowed, leaving column 18 empty
                                            ' and the stored amounts unchanged.
                                            If Not .IsDBNull(17) Then
                                                'create a taxline for this
                                                Try
                                                    r.Item(18) = modTxFunctions.TaxObjectDeserialize(.Item(17))
                                                Catch ex As Runtime.Serialization.SerializationException

                                                Catch ex As Exception

                                                End Try
                                            Else
                                                ' With no stored object, a tax line is rebuilt from
                                                ' the code using the module in ordinal 12. This
                                                ' replaces the form's exemption object with a new
                                                ' empty one. A module that is neither AR nor AP
                                                ' leaves column 18 empty.
                                                Select Case CInt(.Item(12))
                                                    Case mEntEnums.PL_JournalEntryModules.AR
                                                        oCustomerExemptions = New clTaxExemptions
                                                        Dim txCodeLine As New clTaxLine(oTaxCodesSales, _
                                                                                        oCustomerExemptions, _
                                                                                        Nothing)
                                                        'load line's tax code
                                                        txCodeLine.InputTaxCode = r.Item(14)
                                                        r.Item(18) = txCodeLine 'net, tax, gross
                                                        'recalculate gross
                                                        If txCodeLine.ReturnTaxIncluded Then
                                                            txCodeLine.InputLineAmount = r.Item(20) 'for recalc
                                                        Else
                                                            txCodeLine.InputLineAmount = r.Item(15) 'for recalc
                                                        End If

                                                        'load in tax data
                                                        If Not txCodeLine.LineNotValid Then
                                                            r.Item(15) = txCodeLine.ReturnSubTotal
                                                            r.Item(16) = txCodeLine.ReturnTotalTax
                                                            r.Item(20) = txCodeLine.ReturnTotal
                                                        End If

                                                    ' Same rebuild as the AR case, but with purchase tax
                                                    ' codes and the vendor exemption object.
                                                    Case mEntEnums.PL_JournalEntryModules.AP
                                                        oVendorExemptions = New clTaxExemptions
                                                        Dim txCodeLine As New clTaxLine(oTaxCodesPurchases, _
                                                                                        oVendorExemptions, _
                                                                                        Nothing)
                                                        'load line's tax code
                                                        txCodeLine.InputTaxCode = r.Item(14)
                                                        r.Item(18) = txCodeLine

                                                        'recalculate gross
                                                        If txCodeLine.ReturnTaxIncluded Then
                                                            txCodeLine.InputLineAmount = r.Item(20) 'for recalc
                                                        Else
                                                            txCodeLine.InputLineAmount = r.Item(15) 'for recalc
                                                        End If

                                                        'load in tax data
                                                        If Not txCodeLine.LineNotValid Then
                                                            r.Item(15) = txCodeLine.ReturnSubTotal
                                                            r.Item(16) = txCodeLine.ReturnTotalTax
                                                            r.Item(20) = txCodeLine.ReturnTotal
                                                        End If
                                                End Select
                                            End If
                                        End If
                                        'Tax codes END

                                        If Not .IsDBNull(11) Then
                                            r.Item(21) = CStr(.Item(11))
                                        End If
                                        ' For GL rows with columns 8 and 9 both zero, column 12
                                        ' takes ordinal 7 if it is nonzero, else ordinal 8. `And`
                                        ' evaluates every condition, so all three conversions run.
                                        If CStr(r(1)).Contains("GL") And CDec(r.Item(8)) = 0 And CDec(r.Item(9)) = 0 Then
                                            If CDec(.Item(7)) <> 0 Then
                                                r.Item(12) = CDec(.Item(7))
                                            Else
                                                r.Item(12) = CDec(.Item(8))
                                            End If
                                        End If
                                    Else
                                        ' In foreign currency, columns 8 and 9 come from ordinals
                                        ' 22 and 23, column 10 gets the currency code and column
                                        ' 11 gets ordinal 20.
                                        If CBool(.Item(21)) And CStr(.Item(19)) <> PL_HomeCurrencyCode Then
                                            If Not CStr(r(1)).Contains("GL") Then
                                                ' In either case, column 22 is flagged when ordinal
                                                ' 7 is nonzero and column 23 otherwise.
                                                If CDec(.Item(22)) = 0 And CDec(.Item(23)) = 0 Then
                                                    If CDec(.Item(7)) <> 0 Then
                                                        r.Item(22) = True
                                                    Else
                                                        r.Item(23) = True
                                                    End If
                                                Else
                                                    If CDec(.Item(7)) <> 0 Then
                                                        r.Item(22) = True
                                                    Else
                                                        r.Item(23) = True
                                                    End If
                                                End If
                                            End If

                                            r.Item(8) = CDec(.Item(22))
                                            r.Item(9) = CDec(.Item(23))
                                            r.Item(10) = CStr(.Item(19))
                                            r.Item(11) = CDec(.Item(20))

                                            If CStr(r(1)).Contains("GL") Then
                                                If CDec(.Item(7)) <> 0 Then
                                                    r.Item(12) = CDec(.Item(7))
                                                Else
                                                    r.Item(12) = CDec(.Item(8))
                                                End If
                                            Else
                                                ' Sign rule for AP and AR rows: with ordinals 22 and
                                                ' 23 both zero and ordinal 7 zero, column 12 is the
                                                ' negated ordinal 8. For example, ordinal 8 = 40
                                                ' gives -40; if ordinal 22 were nonzero, column 12
                                                ' would be 40.
                                                If CDec(.Item(22)) = 0 And CDec(.Item(23)) = 0 Then
                                                    If CDec(.Item(7)) <> 0 Then
                                                        r.Item(12) = CDec(.Item(7))
                                                    Else
                                                        r.Item(12) = CDec(.Item(8) * -1D)
                                                    End If
                                                Else
                                                    If CDec(.Item(7)) <> 0 Then
                                                        r.Item(12) = CDec(.Item(7))
                                                    Else
                                                        r.Item(12) = CDec(.Item(8))
                                                    End If
                                                End If
                                            End If

                                            If Not .IsDBNull(16) Then
                                                r.Item(14) = CStr(.Item(16))
                                                ' Net and tax are copied only when ordinal 22 or 23
                                                ' is nonzero, and are negated when ordinal 7 is
                                                ' zero. For example, ordinals 13 = 100 and 14 = 5
                                                ' give -100 and -5. Otherwise both are set to zero.
                                                If CDec(.Item(22)) <> 0 Or CDec(.Item(23)) <> 0 Then
                                                    If CDec(.Item(7)) <> 0 Then
                                                        r.Item(15) = CDec(.Item(13))
                                                        r.Item(16) = CDec(.Item(14))
                                                    Else
                                                        r.Item(15) = CDec(.Item(13) * -1D)
                                                        r.Item(16) = CDec(.Item(14) * -1D)
                                                    End If
                                                Else
                                                    r.Item(15) = 0D
                                                    r.Item(16) = 0D
                                                End If

                                                'just load in tax object
                                                If Not .IsDBNull(17) Then
                                                    Try
                                                        r.Item(18) = modTxFunctions.TaxObjectDeserialize(.Item(17))
                                                    Catch ex As Runtime.Serialization.SerializationException

                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                                ' The gross in column 20 is always zeroed in the
                                                ' foreign-currency branch.
                                                r.Item(20) = 0D
                                            End If
                                        End If
                                    End If

                                    ' Column 19 keeps the module value from ordinal 12 for every
                                    ' row, whatever branch ran.
                                    r.Item(19) = CInt(.Item(12))

                                    ' Repeats the column 21 assignment so rows from every branch
                                    ' get it.
                                    If Not .IsDBNull(11) Then
                                        r.Item(21) = CStr(.Item(11))
                                    End If

                                    'Info cols
                                    r.Item(27) = CBool(.Item(24)) 'Vessel

                                    ' `IIf` evaluates both arguments, and a null ordinal 25 falls
                                    ' back to the running count. For example, the third line read
                                    ' with a null value gets 3.
                                    r.Item(0) = CInt(IIf(IsDBNull(.Item(25)), LineItem, .Item(25)))
                                    ' A null invoice ID becomes 0.
                                    r.Item(26) = CInt(IIf(IsDBNull(.Item(26)), 0, .Item(26))) 'Invoice ID
                                End While

                                .Close()
                            End With
                        End Using

                        ' Row 0 is the header, so the loop starts at 1. Column 24 gets the class
                        ' of the account in column 13 and column 25 the class of the account in
                        ' column 2. Dates before the current year's start read `tblAccountsLY`. No
                        ' match gives `Nothing`, which converts to 0, and any query error is also
                        ' caught as 0.
                        For i As Integer = 1 To flxEntries.Rows.Count - 1
                            'GL BYTIER
                            If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                                Try
                                    Dim cmdBT As New SqlCommand("SELECT intAccClass FROM tblAccountsLY " & _
                                                                "WHERE intGLNumber = @SQGLNumber", cn)
                                    cmdBT.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(i, 13)))
                                    flxEntries(i, 24) = CType(cmdBT.ExecuteScalar, Integer)
                                Catch
                                    flxEntries(i, 24) = 0
                                End Try

                                Try
                                    Dim cmdBT2 As New SqlCommand("SELECT intAccClass FROM tblAccountsLY " & _
                                                                "WHERE intGLNumber = @SQGLNumber", cn)
                                    cmdBT2.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(i, 2)))
                                    flxEntries(i, 25) = CType(cmdBT2.ExecuteScalar, Integer)
                                Catch
                                    flxEntries(i, 25) = 0
                                End Try
                            Else
                                Try
                                    Dim cmdBT As New SqlCommand("SELECT intAccClass FROM tblAccounts " & _
                                                                "WHERE intGLNumber = @SQGLNumber", cn)
                                    cmdBT.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(i, 13)))
                                    flxEntries(i, 24) = CType(cmdBT.ExecuteScalar, Integer)
                                Catch
                                    flxEntries(i, 24) = 0
                                End Try

                                Try
                                    Dim cmdBT2 As New SqlCommand("SELECT intAccClass FROM tblAccounts " & _
                                                                "WHERE intGLNumber = @SQGLNumber", cn)
                                    cmdBT2.Parameters.AddWithValue("@SQGLNumber", CStr(flxEntries(i, 2)))
                                    flxEntries(i, 25) = CType(cmdBT2.ExecuteScalar, Integer)
                                Catch
                                    flxEntries(i, 25) = 0
                                End Try
                            End If

                        Next

                        btnFPReports.Enabled = True
                        ' Totals are computed only after every row, tax line and class is loaded.
                        CalcGLTotals()

                        ValidateGridAddNewIfNeeded()
                        CheckCurColRequired()
                        ' Selects column 1 of the last row, which may be the row
                        ' `ValidateGridAddNewIfNeeded` adds.
                        flxEntries.Select(flxEntries.Rows.Count - 1, 1, True)
                        ' Record was disabled during loading and is re-enabled here, so the other
                        ' handlers treat a recalled entry as unrecorded.
                        btnRecord.Enabled = True
                        If nudExchange.Visible = True Then
                            LoadExchangeRate()
                        End If
                        ' The currency stays locked after recall.
                        cboCurrency.Enabled = False
                    End With

                Catch ex As Exception

                    ' Resets the RE name, shows the error and clears the form so no partly loaded
                    ' lines remain.
                    strREName = ""
                    ErrorDialog.Show(ex, Me, False)
                    ClearForm(True, True)
                Finally
                    Try
                        ' Close errors are ignored so they cannot replace an error already being
                        ' shown.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try

                End Try
        End Select
    End Sub

#End Region

#Region "User entered Info"
    ''' <summary>
    ''' Shows who entered the recorded document and when, read from `tblJournalEntryDoc` by the
    ''' number in `txtDocNumber`. Throwing and catching in place routes the message through
    ''' `ErrorDialog`. The dialog opens only after the connection is closed. Every failure path
    ''' exits first, so `frmIU` is always assigned when it is shown.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        If btnRecord.Enabled = True Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Dim frmIU As frmUserEntered

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'get user data
            Dim cmdUser As New SqlClient.SqlCommand("SELECT dteSystemDate,strUserName " & _
                                                    "FROM tblJournalEntryDoc " & _
                                                    "WHERE strJEDocID = @SQDocID", cn)
            cmdUser.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            Using rdrUser As SqlDataReader = cmdUser.ExecuteReader
                With rdrUser
                    ' An unknown document number raises `NoDataFoundException`, which is shown and
                    ' ends the handler.
                    If .HasRows = False Then
                        Throw New NoDataFoundException("User / Document not found.")
                    End If
                    .Read()
                    'pass strusername and dtesystemdate to next form
                    frmIU = New frmUserEntered(CStr(.Item(1)), CDate(.Item(0)))
                    .Close()
                End With
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

        'show form
        frmIU.ShowDialog(Me)
    End Sub

#End Region

#Region "Journal Report"

    ''' <summary>
    ''' Requires a recorded document.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Try
            ' Opens the journal report by ID when approvals are off or a journal ID already exists
            ' (nonzero). Otherwise it previews the entry through `PreviewJEBeforeApprove`. The new
            ' report object is not stored; constructing it is the only call made here.
            If Not Global.Palladium.Common.Shared.SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated OrElse lngJournalID <> 0 Then
                Dim frmReport As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, False, False)
            Else
                PreviewJEBeforeApprove(False, False)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

#Region "Profit Centers"

    ''' <summary>
    ''' Runs only for a recorded document that `AllowProfitCenterAlloc` accepts. Constructor errors
    ''' are shown in the inner catch. The Finally block still resets the auto flag and closes `cn`.
    ''' </summary>
    Private Sub btnCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCenters.Click, mnuCenters.Click
        If btnRecord.Enabled = True Then Exit Sub
        If AllowProfitCenterAlloc(txtDocNumber.Text) = False Then Exit Sub

        Try
            Dim formcenters As clCentersAlloc
            Try
                formcenters = New clCentersAlloc(lngJournalID, dtpDate.Value, Me, blnCenterCalledByAuto, blnCenterAllocPerc)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try

        Finally
            blnCenterCalledByAuto = False
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the menu item's enabled state in step with the button.
    ''' </summary>
    Private Sub btnCenters_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCenters.EnabledChanged
        mnuCenters.Enabled = btnCenters.Enabled
    End Sub

#End Region

#Region "Projects"
    ''' <summary>
    ''' Keeps the Projects menu item's enabled state in step with the button.
    ''' </summary>
    Private Sub btnProject_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProject.EnabledChanged
        mnuProjects.Enabled = btnProject.Enabled
    End Sub


    ''' <summary>
    ''' Needs a recorded document. After the allocation dialog closes, the document is reloaded from
    ''' `txtDocNumber` so the form reflects changes made in the dialog. Errors from either the
    ''' dialog or the reload are shown, and `cn` is closed afterwards.
    ''' </summary>
    Private Sub btnProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProject.Click, mnuProjects.Click

        If btnRecord.Enabled Then Exit Sub
        Try
            With New frmProjectsAllocations(txtDocNumber.Text, frmProjectsAllocations.ProjAllocationType.JournalEntry)
                .ShowDialog(Me)
            End With

            LoadDocument(txtDocNumber.Text)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

End Class
End Namespace
