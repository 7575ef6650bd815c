' Filters and lays out the receipts grid, works out payment-plan discounts for its rows, and moves
' the receipt form between its editable and recorded states. DocumentSearch filters dtReceiptsData
' through a DataView, binds the filtered copy to flxReceipts and restyles it; GridColumnResize
' then sets widths according to intNAConsolidated. applyHPAvailableDicounts walks the grid rows
' and loads each row's plan through RetreivePaymentPlan into the shared paymentPlan field. It
' turns the months left into a discount with nAccountingPeriod and AvailableDiscount. ClearForm
' resets everything for a new receipt, building the table schema through AddColumns when it is
' missing, while LockDownAfterRecord freezes the form; blnPosted records which state holds.
Imports C1.Win.C1FlexGrid
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits Form

#Region "Document Search"
    ''' <summary>
    ''' Matches searchText as a substring of the text columns and of the amount columns converted to
    ''' strings, so one box searches names, references and figures alike.
    ''' </summary>
    Sub DocumentSearch(ByVal searchText As String)
        ' This style is regular-weight red text. It is applied below to rows whose TransType
        ' column holds 2.
        Dim boldFont As CellStyle = Me.flxReceipts.Styles.Add("Deposits")
        boldFont.Font = New Font(Me.Font, FontStyle.Regular)
        boldFont.ForeColor = Color.Red
        Try
            ' On a missing or empty table the grid is left as it is, but the Finally block still
            ' recalculates and resizes.
            If Not dtReceiptsData Is Nothing And dtReceiptsData.Rows.Count > 0 Then
                Dim dv As DataView
                dv = New DataView(dtReceiptsData)
                Dim exp As String
                ' LIKE with % on both sides means "contains". Every *replace* token receives the
                ' same escaped search text.
                exp = "([Customer] like '%*replace*%') Or " &
                      "([Reference] like '%*replace*%') Or " &
                      "([Document Number] like '%*replace*%') Or " &
                      "([Order Number] like '%*replace*%') Or " &
                      "(CONVERT([Orig Amount(Excl)], System.String) like '%*replace*%') Or " &
                      "(CONVERT([Orig Amount(Incl)], System.String) like '%*replace*%') Or " &
                      "(CONVERT([Due Amount(Excl)], System.String) like '%*replace*%') Or " &
                      "(CONVERT([Due Amount(Incl)], System.String) like '%*replace*%') Or " &
                      "(CONVERT([Disc Available], System.String) like '%*replace*%') Or " &
                      "(CONVERT([Disc Taken], System.String) like '%*replace*%') Or " &
                      "(CONVERT([Receipt Amount], System.String) like '%*replace*%')"
                ' Single quotes are doubled so they stay literal inside the filter string, e.g.
                ' O'Neil becomes '%O''Neil%'.
                exp = exp.Replace("*replace*", searchText.Replace("'", "''"))
                dv.RowFilter = exp
                ' ToTable copies the matching rows into a new table, so dtReceiptsData keeps the
                ' full list and the grid now shows, and edits, the copy.
                Dim dtFiltered As DataTable = dv.ToTable
                Me.flxReceipts.DataSource = dtFiltered
                For Each row As C1.Win.C1FlexGrid.Row In Me.flxReceipts.Rows
                    ' Row 0 is the header row. Grid column 14 is the TransType column from
                    ' AddColumns; a null there makes CInt throw, which the Catch reports.
                    If row.Index > 0 AndAlso CInt(row(14)) = 2 Then
                        row.Style = boldFont
                    End If
                Next
                ' Hides Withholding Tax (9) and every database-only column from LngID (13) onward.
                ' ClearForm applies the same rule.
                For Each col As C1.Win.C1FlexGrid.Column In Me.flxReceipts.Cols
                    If col.Index > 12 Or col.Index = 9 Then
                        col.Visible = False
                    End If
                Next
                ' Columns 0 to 10 are locked, leaving only Disc Taken (11) and Receipt Amount (12)
                ' editable. Those are the two values ClearForm sums to decide whether input would
                ' be lost.
                Me.flxReceipts.Cols(0).AllowEditing = False
                Me.flxReceipts.Cols(1).AllowEditing = False
                Me.flxReceipts.Cols(2).AllowEditing = False
                Me.flxReceipts.Cols(3).AllowEditing = False
                Me.flxReceipts.Cols(4).AllowEditing = False
                Me.flxReceipts.Cols(5).AllowEditing = False
                Me.flxReceipts.Cols(6).AllowEditing = False
                Me.flxReceipts.Cols(7).AllowEditing = False
                Me.flxReceipts.Cols(8).AllowEditing = False
                Me.flxReceipts.Cols(9).AllowEditing = False
                Me.flxReceipts.Cols(10).AllowEditing = False
                ' Amount columns 5 to 12 get right-aligned headers and a two-decimal number
                ' format.
                Me.flxReceipts.Cols(5).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(6).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(7).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(8).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(9).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(10).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(11).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(12).TextAlignFixed = TextAlignEnum.RightCenter
                Me.flxReceipts.Cols(5).Format = "N2"
                Me.flxReceipts.Cols(6).Format = "N2"
                Me.flxReceipts.Cols(7).Format = "N2"
                Me.flxReceipts.Cols(8).Format = "N2"
                Me.flxReceipts.Cols(9).Format = "N2"
                Me.flxReceipts.Cols(10).Format = "N2"
                Me.flxReceipts.Cols(11).Format = "N2"
                Me.flxReceipts.Cols(12).Format = "N2"
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so a failed search leaves the grid
            ' bound to whatever it had before.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs after every search, including one that failed or found an empty table, so
            ' totals and column widths are always reapplied.
            CalcIT(False)
            GridColumnResize()
        End Try
    End Sub

    ''' <summary>
    ''' When intNAConsolidated is 1, column 0 (Customer) is shown and columns 0 to 12 are sized.
    ''' Otherwise column 0 is hidden and only 1 to 12 are sized. For example, Document Number (2)
    ''' gets 104 in the first case and 105 in the second. Columns above 12 keep their widths.
    ''' </summary>
    Private Sub GridColumnResize()
        If Me.intNAConsolidated = 1 Then
            Me.flxReceipts.Cols(0).Visible = True
            For c As Integer = 0 To flxReceipts.Cols.Count
                Select Case c
                    Case 0 To 1, 4
                        flxReceipts.Cols(c).Width = 100
                    Case 2
                        flxReceipts.Cols(c).Width = 104
                    Case 3
                        flxReceipts.Cols(c).Width = 80
                    Case 5
                        flxReceipts.Cols(c).Width = 105
                    Case 6 To 8
                        flxReceipts.Cols(c).Width = 104
                    Case 9
                        flxReceipts.Cols(c).Width = 93
                    Case 10
                        flxReceipts.Cols(c).Width = 80
                    Case 11
                        flxReceipts.Cols(c).Width = 65
                    Case 12
                        flxReceipts.Cols(c).Width = 92
                End Select
            Next
        Else
            Me.flxReceipts.Cols(0).Visible = False
            For c As Integer = 0 To flxReceipts.Cols.Count
                Select Case c
                    Case 1, 4
                        flxReceipts.Cols(c).Width = 100
                    Case 3
                        flxReceipts.Cols(c).Width = 80
                    Case 2, 5 To 12
                        flxReceipts.Cols(c).Width = 105
                End Select
            Next
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Sets Disc Available (column 10) for each data row from the plan of its Document Number
    ''' (column 2). Rows whose Reference (column 1) contains "OVERDUE INTEREST (" are skipped and
    ''' keep their value.
    ''' </summary>
    Private Sub applyHPAvailableDicounts()
        ' Starts from an empty plan, so when the first rows have no plan, the plan restored for
        ' them is this empty one.
        paymentPlan = New clPaymentPlan
        Dim elapsedMonths As Integer
        For r As Integer = 1 To Me.flxReceipts.Rows.Count - 1
            If Not Me.flxReceipts.Rows(r).Item(1).ToString.IndexOf("OVERDUE INTEREST (") >= 0 Then
                ' Each row reads its own plan. A row with none keeps the plan last found, which the
                ' amount due (HPGetAmountDue) then uses, and its discount is left unchanged.
                Dim oPlanFound As clPaymentPlan = paymentPlan
                paymentPlan = New clPaymentPlan
                Call RetreivePaymentPlan(Me.flxReceipts.Rows(r).Item(2))
                If paymentPlan.intInstalmentPeriod = 0 Then
                    paymentPlan = oPlanFound
                    Continue For
                End If
                elapsedMonths = 0
                ' Subtracts the full months elapsed since the first instalment from the instalment
                ' period, giving the months still to run. Example: a 24-month plan whose first
                ' instalment fell on day 15, with a document date ten months later on day 10,
                ' gives 9 full months and so 15 remaining.
                elapsedMonths = paymentPlan.intInstalmentPeriod - nAccountingPeriod(paymentPlan.firstInstallmentDate, Me.dtpDocDate.Value)
                ' A plan that has reached or passed its final month earns no discount.
                If elapsedMonths <= 0 Then
                    Me.flxReceipts.Rows(r).Item(10) = 0D
                Else
                    ' AvailableDiscount is only reached with a positive number of months.
                    Me.flxReceipts.Rows(r).Item(10) = AvailableDiscount(paymentPlan.decFcPrtn, paymentPlan.decFcLastPrtn, elapsedMonths)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Fills the shared paymentPlan field from the first live plan row for the invoice. When
    ''' nothing matches, the fields stay as the caller left them, so intInstalmentPeriod stays 0,
    ''' which applyHPAvailableDicounts treats as "no plan". An error before the period is read has
    ''' the same effect.
    ''' </summary>
    Private Sub RetreivePaymentPlan(ByVal invoice As String)
        Dim comm As Object = New SqlClient.SqlCommand
        Dim SQL As String
        Dim conn As New SqlClient.SqlConnection
        Try
            'CONNECT TO SQL.

            If cn.State <> ConnectionState.Open Then cn.Open()

            SQL = "SELECT * FROM tblPaymentPlan WHERE strInvDocId = @SQstrInvDocId AND bitPmntContractAlive = 1"
            comm.CommandText = SQL
            comm.Connection = cn

            ' The invoice is passed as a parameter rather than concatenated into the SQL text.
            comm.Parameters.AddWithValue("@SQstrInvDocId", invoice)

            Using reader As SqlClient.SqlDataReader = comm.ExecuteReader

                ' Only the first matching row is read, even if several live plans exist for one
                ' invoice.
                If reader.HasRows Then
                    reader.Read()
                    paymentPlan.strInvoiceNr = reader.Item(0)  'Document Num Based on Default Sales Order Print Selection
                    ' The flag in ordinal 14 selects which set of columns supplies the amounts:
                    ' ordinals 1 to 10 or 16 to 22. Interest rate, period and first instalment
                    ' date come from the same ordinals either way, so changing the table's column
                    ' order breaks these reads.
                    If Not CBool(reader.Item(14)) Then  'bitPmntObsolete LogicalNo-0
                        paymentPlan.decTotal = reader.Item(1)
                        paymentPlan.decInsurance = reader.Item(2)
                        paymentPlan.decDeposit = reader.Item(3)
                        paymentPlan.decInstalmentAmount = reader.Item(6)
                        paymentPlan.decLastInstalmentAmount = reader.Item(8)
                        paymentPlan.decFcPrtn = reader.Item(9)
                        paymentPlan.decFcLastPrtn = reader.Item(10)

                    Else     'bitPmntObsolete LogicalNo-1
                        paymentPlan.decTotal = reader.Item(16)
                        paymentPlan.decInsurance = reader.Item(17)
                        paymentPlan.decDeposit = reader.Item(18)
                        paymentPlan.decInstalmentAmount = reader.Item(19)
                        paymentPlan.decLastInstalmentAmount = reader.Item(20)
                        paymentPlan.decFcPrtn = reader.Item(21)
                        paymentPlan.decFcLastPrtn = reader.Item(22)
                    End If
                    paymentPlan.decInterestRate = reader.Item(4)
                    paymentPlan.intInstalmentPeriod = reader.Item(5)
                    paymentPlan.firstInstallmentDate = reader.Item(7)

                End If
                reader.Close()
            End Using

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me, False)
        Finally
            Try
                ' Errors while closing are ignored, so the original error dialog, if any, is the
                ' only one shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Counts completed months from date1 to date2; a partial final month is not counted, and the
    ''' result never goes below 0. Example: day 15 to day 10 three months later gives 3 - 1 = 2.
    ''' </summary>
    Private Function nAccountingPeriod(ByVal date1 As Date, ByVal date2 As Date)
        Dim nPeriod As Integer = 0
        nPeriod = (date2.Year - date1.Year) * 12 + (date2.Month - date1.Month)    ' number of months passed between date1 and date2
        If date2.Day < date1.Day Then nPeriod = nPeriod - 1                       ' if not complete period was passed at date 2
        If nPeriod < 0 Then nPeriod = 0
        Return nPeriod
    End Function


    ''' <summary>
    ''' Counts the month under way as well, never going below 0. Example: day 15 to day 20 three
    ''' months later gives 3 + 1 = 4, while day 15 to day 10 three months later gives 3.
    ''' </summary>
    Private Function nAccountingPeriodUP(ByVal date1 As Date, ByVal date2 As Date)
        Dim nPeriod As Integer = 0
        nPeriod = (date2.Year - date1.Year) * 12 + (date2.Month - date1.Month)    ' number of months passed between date1 and date2
        If date2.Day >= date1.Day Then nPeriod = nPeriod + 1
        If nPeriod < 0 Then nPeriod = 0
        Return nPeriod
    End Function


    ''' <summary>
    ''' The final month contributes lastFcPrtn and every other remaining month contributes fcPrtn.
    ''' Example: fcPrtn 20, lastFcPrtn 15 and 3 months remaining give 15 + 2 × 20 = 55.
    ''' </summary>
    Private Function AvailableDiscount(ByVal fcPrtn As Decimal, ByVal lastFcPrtn As Decimal, ByVal remainingMonths As Integer)
        Dim availableReduction As Decimal = 0
        If remainingMonths = 1 Then
            availableReduction = lastFcPrtn
        Else
            availableReduction = lastFcPrtn + (remainingMonths - 1) * fcPrtn
        End If
        Return availableReduction
    End Function

    ''' <summary>
    ''' Stops if ClearForm is refused at its discard prompt. Otherwise it binds the attachments
    ''' button to the temporary GUID, which ClearForm has just made sure is valid, and opens the
    ''' customer lookup.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles btnNew.Click, mnuFileNew.Click
        If Not ClearForm(False) Then Exit Sub
        General.SetExistingFiles(strTempGuid,
                                 mSysVariables.PL_CurrentConnectionString,
                                 Me.btnFiles,
                                 My.Resources.Paperclip.ToBitmap(),
                                 My.Resources.PaperclipHot.ToBitmap())
        Me.cmdCustLookup.PerformClick()
        If btnProcessCreditRequest.Visible Then
            btnProcessCreditRequest.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns False only when the user answers No to the discard prompt. ForceClear, or an already
    ''' posted receipt, skips the prompt entirely.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        'Exit allowed if nothing typed or Cancel said
        If Not blnPosted And Not ForceClear Then
            For r As Integer = 1 To flxReceipts.Rows.Count - 1
                ' The first row with a positive Disc Taken plus Receipt Amount triggers one
                ' prompt. For example, 0 + 50 asks the question; rows of all zeros never do.
                If CDec(Me.flxReceipts(r, 11)) + CDec(Me.flxReceipts(r, 12)) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Return (False)
                    End If
                    Exit For
                End If
            Next
        End If

        blnRecordInProgress = False

        'clear all user input
        nudWithholdTaxAmt.Value = 0
        ' These resets happen after the discard prompt, so they do not apply when ClearForm
        ' returns False.
        blnWTChanged = False

        Me.nudBankAmount.Enabled = False        'for refreshing gridview
        Me.nudBankAmount.Enabled = True
        lblTotalAmt.Text = "Total:"
        Me.lblUnmatched.Visible = True
        Me.nudReceiptUnmatched.Visible = True
        Me.nudReceiptAmt.Enabled = True
        Me.cmdAuto.Visible = True
        Me.cmdAutoAll.Visible = True
        Me.cmdCustLookup.Enabled = True
        ' With a cash book the bank account is fixed, so the account lookup button is not
        ' re-enabled.
        If blnUsingCashBook Then
            txtAcct1.Text = intCBAccount
            txtDesc1.Text = strCBAcctDesc
        Else
            Me.cmdFind1.Enabled = True
        End If
        Me.dtpDocDate.Enabled = True
        Call ResetDateCombo()
        ' The limits are set before Value because WinForms throws when Value falls outside
        ' MinDate..MaxDate.
        Me.dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        Me.dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        Me.dtpDocDate.Value = mSysVariables.dteSessionDate
        Me.cboPaidBy.Enabled = True
        Me.txtComment.ReadOnly = False
        Me.txtComment.Clear()
        dtReceiptsData.Clear()
        ' After the Clear the table has no rows, so the grid is rebound to the empty table.
        ' AddColumns runs only when the table has no schema yet.
        If Me.flxReceipts.Rows.Count > 1 Then

            If Not dtReceiptsData Is Nothing And dtReceiptsData.Rows.Count > 0 Then
                Me.flxReceipts.DataSource = dtReceiptsData
            Else
                ' if datatable has no columns and no rows reload up-to-date datasource
                If dtReceiptsData.Columns.Count = 0 Then
                    AddColumns()
                End If

                Me.flxReceipts.DataSource = dtReceiptsData
            End If
        Else
            ' Errors on this path are ignored so the reset can continue.
            Try

                If dtReceiptsData.Columns.Count = 0 Then
                    AddColumns()
                End If
                Me.flxReceipts.DataSource = dtReceiptsData
            Catch
            End Try
        End If
        Me.flxReceipts.AllowEditing = True
        Try
            ' Column 9 is hidden here and re-shown at the end only when withholding tax applies.
            For Each col As C1.Win.C1FlexGrid.Column In Me.flxReceipts.Cols
                If col.Index > 12 Or col.Index = 9 Then
                    col.Visible = False
                End If
            Next
        Catch
        End Try
        Me.cboDocForm.Enabled = True
        Me.chkDocFormAll.Enabled = True
        ' When original-receipt reprints are blocked, the form default intRCDefault is forced.
        ' Otherwise the user's saved choice is used, falling back to no selection if that index is
        ' invalid.
        If Me.blnBlockOrigReceiptReprint Then
            Me.cboDocForm.SelectedIndex = Me.intRCDefault
        Else
            Try
                Me.cboDocForm.SelectedIndex = mSysVariables.PL_UserSettings.ReceiptssDocForm
            Catch
                Me.cboDocForm.SelectedIndex = -1
            End Try

        End If
        Me.chkDocFormAll.Checked = mSysVariables.PL_UserSettings.ReceiptsDocFormAll
        Me.cboDocForm.Enabled = Not Me.chkDocFormAll.Checked
        ' Reset to 0, so the GridColumnResize call below hides the Customer column.
        intNAConsolidated = 0
        strCustomersList = Nothing
        Me.nudReceiptAmt.ReadOnly = False
        Me.nudReceiptAmt.Value = 0
        Me.nudReceiptAmt.Increment = 100
        Me.nudDeposit.ReadOnly = False
        Me.nudDeposit.Value = 0
        Me.nudDeposit.Increment = 100
        Me.nudBankAmount.Value = 0
        Me.nudBankAmount.Increment = 100
        Me.nudBankExchange.Enabled = True
        Me.cmdBankExchange.Enabled = True
        Me.nudDiscMatched.Value = 0
        Me.nudReceiptUnmatched.Value = 0
        Me.nudReceipt.Value = 0
        Me.nudTotal.Value = 0
        Me.blnWithHoldTaxCust = False
        Me.cboWTTaxCodeHidden.SelectedIndex = -1
        Me.cboWTTaxCode.SelectedIndex = -1
        Me.cboWTTaxCode.Enabled = True
        Me.lngPayIDLoaded = 0
        Me.blnPosted = False
        strCustCurrencyCode = ""
        Me.btnRecord.Enabled = True
        Me.btnCRM.Enabled = False
        Me.btnReverse.Enabled = False
        Me.txtCustNumber.Text = ""
        Me.txtCustName.Text = ""
        intSortCol = 0
        intSortOrder = 1

        Me.txtDocumentSearch.Enabled = False
        Me.btnDocumentSearch.Enabled = False
        Me.txtDocumentSearch.Text = String.Empty

        Me.lblCustExchange.Visible = False
        Me.nudCustExchange.Visible = False
        Me.cmdCustExchange.Visible = False
        Me.lblBankExchange.Visible = False
        Me.nudBankExchange.Visible = False
        Me.cmdBankExchange.Visible = False
        Dim tgui As Guid
        ' Keeps an existing temporary GUID when it parses and creates one otherwise; btnNew_Click
        ' relies on it being valid.
        If Not Guid.TryParse(strTempGuid, tgui) Then strTempGuid = Guid.NewGuid.ToString
        GridColumnResize()
        Call RefreshForm()
        Me.cmdCustLookup.Focus()

        ' The withholding controls and column 9 are enabled only when the feature is on and the
        ' customer flag, reset earlier in this method, is set at this point.
        Me.cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxCust
        Me.cmdChangeWT.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxCust
        Me.flxReceipts.Cols(9).Visible = blnWithHoldTaxEnabled And blnWithHoldTaxCust


        Return True

    End Function
    ''' <summary>
    ''' The column order fixes the indexes used across the form: 9 is Withholding Tax, 10 Disc
    ''' Available, 11 Disc Taken, 12 Receipt Amount, 13 onward are hidden and 14 is TransType.
    ''' Display names must match the DocumentSearch filter. Adding a column whose name already
    ''' exists throws, so ClearForm calls this only on a table with no columns.
    ''' </summary>
    Public Sub AddColumns()
        dtReceiptsData.Columns.Add("Customer", System.Type.GetType("System.String"))
        dtReceiptsData.Columns.Add("Reference", System.Type.GetType("System.String"))
        dtReceiptsData.Columns.Add("Document Number", System.Type.GetType("System.String"))
        dtReceiptsData.Columns.Add("Date", System.Type.GetType("System.DateTime"))
        dtReceiptsData.Columns.Add("Order Number", System.Type.GetType("System.String"))
        dtReceiptsData.Columns.Add("Orig Amount(Excl)", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Orig Amount(Incl)", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Due Amount(Excl)", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Due Amount(Incl)", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Withholding Tax", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Disc Available", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Disc Taken", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Receipt Amount", System.Type.GetType("System.Decimal"))
        ''DB Columns
        dtReceiptsData.Columns.Add("LngID", System.Type.GetType("System.Int64"))
        ' Rows holding 2 here are drawn in red by DocumentSearch.
        dtReceiptsData.Columns.Add("TransType", System.Type.GetType("System.Int32"))
        dtReceiptsData.Columns.Add("OrigHome", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("OwingHome", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("DiscAvailHome", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("ActHomeAmt", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("ActPrePayAmt", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("Variance", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("ReceiptsAmt", System.Type.GetType("System.Decimal"))
        dtReceiptsData.Columns.Add("GUID", System.Type.GetType("System.Object"))
    End Sub

    ''' <summary>
    ''' Mirrors ClearForm in reverse. Setting blnPosted lets a later ClearForm skip its discard
    ''' prompt; input controls are locked while only Reverse and CRM are enabled.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        blnPosted = True
        Me.nudBankExchange.Enabled = False
        Me.cmdBankExchange.Enabled = False
        Me.nudBankAmount.Enabled = False
        Me.cmdCustLookup.Enabled = False
        Me.cmdFind1.Enabled = False
        Me.dtpDocDate.Enabled = False
        Me.cboPaidBy.Enabled = False
        Me.txtComment.ReadOnly = True
        Me.flxReceipts.AllowEditing = False
        Me.lblUnmatched.Visible = False
        Me.nudReceiptUnmatched.Visible = False
        Me.nudReceiptAmt.Enabled = False
        Me.cmdAuto.Visible = False
        Me.cmdAutoAll.Visible = False
        Me.btnReverse.Enabled = True
        Me.btnRecord.Enabled = False
        Me.btnCRM.Enabled = True
        Me.nudReceiptAmt.ReadOnly = True
        Me.nudReceiptAmt.Increment = 0
        Me.nudDeposit.ReadOnly = True
        Me.nudDeposit.Increment = 0
        Me.cboWTTaxCode.Enabled = False
        Me.cmdChangeWT.Enabled = False
        Me.nudCustExchange.Enabled = False
        Me.cmdCustExchange.Enabled = False
        Me.txtDocumentSearch.Enabled = False
        Me.btnDocumentSearch.Enabled = False
    End Sub


End Class
End Namespace
