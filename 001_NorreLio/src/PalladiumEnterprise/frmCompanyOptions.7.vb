' Saves the company options form to the database, reading values straight from the form's controls
' and from a few form fields. Validation throws InvalidUserOperationException at the first broken
' rule. A Daily to Monthly depreciation change may shift asset dates under its own short
' transaction before any settings are written. The main write runs on the shared
' mSystemVariables.cn connection under one transaction. It replaces tblCoOpts, tblSMSControl,
' tblLastIDs, tblOptFields, tblPOSOpts, tblDepositSlipsD and tblCoOptsN, carries the cheque label
' rename into three other tables, rebuilds the optional line fields, and updates account class
' labels and bag sizes. The rename steps depend on mSystemVariables.PL_NameCheque still holding
' the previously saved label, and the wide inserts bind by column position, so the form, the
' INSERT text and the table layout must change together.
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves every company option in two phases and returns True only when the settings transaction
    ''' commits. Phase one checks the form for consistency and may rewrite asset dates. Any
    ''' exception there shows the error and returns False before any settings table is touched.
    ''' Phase two deletes and rewrites each settings table inside one transaction. On any failure it
    ''' rolls back, shows the error and returns False. The connection is closed afterwards whether
    ''' or not that phase succeeds.
    ''' </summary>
    Private Function SaveSettings() As Boolean
        ' The checks run in source order and each one throws at its first failure, so the user
        ' only ever sees the earliest broken rule. After fixing it, the next save may stop on a
        ' later rule. The database is first touched by the depreciation query near the end of this
        ' block, so a failed rule leaves every table untouched.
        Try

            'Do some validation so the user cannot save errors
            If nudP1.Value >= nudP2.Value Then
                ' Payable periods must rise strictly: P1 < P2 < P3. Values of 30, 60 and 90 pass.
                ' Values of 30, 30 and 90 fail because equal values are rejected.
                Throw New InvalidUserOperationException("Period 1 Payables cannot be greater than or equal to Period 2.")
            End If

            ' This check is reached only when P1 < P2 already holds, so the two checks together
            ' force a strictly rising sequence. For example, 30, 60 and 60 passes the first check
            ' and fails here, and 30, 60 and 45 fails here too.
            If nudP2.Value >= nudP3.Value Then
                Throw New InvalidUserOperationException("Period 2 Payables cannot be greater than or equal to Period 3.")
            End If

            ' Receivable periods follow the same strict order: R1 < R2 < R3.
            If nudR1.Value >= nudR2.Value Then
                Throw New InvalidUserOperationException("Period 1 Receivables cannot be greater than or equal to Period 2.")
            End If

            ' With R1 < R2 already established, 30, 60 and 90 passes, while 30, 90 and 60 fails
            ' here. Equal values are rejected, as with the payables.
            If nudR2.Value >= nudR3.Value Then
                Throw New InvalidUserOperationException("Period 2 Receivables cannot be greater than or equal to Period 3.")
            End If

            ' Checked here means SMS is switched on, despite the name. The SMS save below stores
            ' the negation of this box as bitDisable. An account and password are required only
            ' when it is on.
            If (chkDisableSMS.Checked = True) _
AndAlso (Len(txtUser.Text) = 0 Or Len(txtPassword.Text) = 0) Then
                ' Len returns 0 for both an empty and a Nothing string, and the length is not
                ' trimmed. A value of a single space therefore passes here, unlike the sender
                ' check below, which trims. Or evaluates both sides, and neither side has side
                ' effects.
                Throw New InvalidUserOperationException("SMS User Account and Password can't be blank when enabled.")
            End If

            ' The sender is required only for the provider chosen by this option. The other
            ' provider option has no such check.
            If optPalladiumNew.Checked = True And txtSender.Text.Trim = "" Then
                ' Trim is applied before comparing, so a sender made only of spaces counts as
                ' blank. The option tested here is saved further down with its own fixed provider
                ' string.
                Throw New InvalidUserOperationException("SMS Sender cannot be blank when Palladium New is selected as Provider.")
            End If

            ' As with SMS, Checked means POS is on, and the save stores its negation as
            ' bitDisablePOS. These POS checks run only when POS is on.
            If chkDisablePOS.Checked = True Then

                ' Cash-sale and mixed modes need a cash-sale customer name. The POS save writes
                ' this name only in those two modes while POS is on, and NULL otherwise.
                If (optPOSCashSales.Checked = True Or optPOSMixedMode.Checked = True) _
And (Len(txtCustName.Text) = 0) Then
                    ' The message uses the company's own customer term from PL_NameCustomer, so it
                    ' follows any renaming done on the naming tab.
                    Throw New InvalidUserOperationException("POS Cash Sales mode is enabled but no cash sale " _
                        & mSystemVariables.PL_NameCustomer & " was selected.")
                End If

                ' The two drop values are compared only when both the warning and the requirement
                ' are on. Equal values pass, for example a warning at 500 and a requirement at
                ' 500.
                If (chkPOSDropWarn.Checked = True And chkPOSDropReq.Checked = True) _
AndAlso (nudPOSWarn.Value > nudPOSReq.Value) Then
                    ' Only a warning level above the required level fails. For example, a warning
                    ' at 600 with a requirement at 500 is rejected, while 400 and 500 pass.
                    Throw New InvalidUserOperationException("POS drop warning value cannot be greater than required value.")
                End If

                ' SelectedIndex is -1 when no pricelist is chosen.
                If (chkUsePosPricelist.Checked = True) _
And (cboPosPricelist.SelectedIndex = -1) Then
                    ' With the POS pricelist option unticked, an empty selection is allowed.
                    ' Whatever text the combo holds is still saved to tblPOSOpts later.
                    Throw New InvalidUserOperationException("Please Select a Default POS Pricelist.")
                End If

            End If

            ' Each automatic SMS document type needs its message text when its box is ticked.
            ' Quotes, sales orders and invoices are checked separately.
            If (chkAutoSMSQuote.Checked = True) And (Len(txtAutoSMSQuote.Text) = 0) Then
                ' Len is not trimmed, so a message of spaces counts as filled. The tick box and
                ' the text are both saved to tblCoOpts later, whatever this check decides.
                Throw New InvalidUserOperationException("Auto SMS is set but no message for Quotes.")
            End If

            If (chkAutoSMSSO.Checked = True) And (Len(txtAutoSMSSO.Text) = 0) Then
                Throw New InvalidUserOperationException("Auto SMS is set but no message for Sales Orders.")
            End If

            ' Each document type is checked on its own. Ticking only invoices requires only the
            ' invoice message, and the other two may stay empty.
            If (chkAutoSMSInv.Checked = True) And (Len(txtAutoSMSInv.Text) = 0) Then
                Throw New InvalidUserOperationException("Auto SMS is set but no message for Invoices.")
            End If

            ' Direct sending needs a from address and an SMTP server. If authentication is ticked,
            ' it also needs a user name and password. The other send options skip these checks.
            If optSendMailDirect.Checked Then
                ' Or evaluates both lengths, and either one being empty throws. The SMTP port is
                ' not checked here.
                If Len(txtEmailFrom.Text) = 0 Or Len(txtEmailSMTPServer.Text) = 0 Then
                    ' The message asks for both fields even when only one of them is missing, so
                    ' the user may need to look at both boxes.
                    Throw New InvalidUserOperationException("Please enter from email address and server for direct email options.")
                End If

                ' AndAlso means the user name and password are examined only when authentication
                ' is ticked. An unticked box lets both stay blank.
                If chkAuthenticate.Checked AndAlso (Len(txtEmailUser.Text) = 0 Or Len(txtEmailPwd.Text) = 0) Then
                    Throw New InvalidUserOperationException("Please enter username and password for sending mail server.")
                End If
            End If

            ' This block runs only with integration ticked. With it unticked, the ERP fields are
            ' not validated, and the POS save later blanks them.
            If chkActivateERPIntegration.Checked = True Then
                ' Either box or both satisfy this rule. Only leaving both unticked fails.
                If chkERPAR.Checked = False And chkERPPOS.Checked = False Then
                    ' Focus is moved to the AR box before the throw, so the error dialog returns
                    ' the user to the option that needs attention.
                    chkERPAR.Focus()
                    Throw New InvalidUserOperationException("Please select one option from Accounts Receivable or POS.")
                End If
                ' A system must be chosen before the checks for each system below.
                If cboERPSystem.SelectedItem = "" Then
                    ' With nothing selected, SelectedItem is Nothing. VB's late-bound equality
                    ' treats Nothing as equal to an empty string, so an empty selection also stops
                    ' here.
                    Throw New InvalidUserOperationException("Please select ERP system.")
                End If
                ' URL, account number and password are required only for the one ERP system name
                ' compared here. Any other system passes with those fields blank.
                If cboERPSystem.SelectedItem = "Acumatica" Then
                    ' Trim means spaces alone count as blank. The three fields are checked in the
                    ' order URL, account number, password, and only the first blank one is
                    ' reported.
                    If txtERPUrl.Text.Trim.Length = 0 Then
                        Throw New InvalidUserOperationException("Please enter URL for ERP Integration.")
                    End If
                    If txtERPAcconuntNo.Text.Trim.Length = 0 Then
                        Throw New InvalidUserOperationException("Please enter Account No for ERP Integration.")
                    End If
                    If txtERPPassword.Text.Trim.Length = 0 Then
                        Throw New InvalidUserOperationException("Please enter Password for ERP Integration.")
                    End If
                End If
            End If


            ' Embedded barcode positions need start < end for the barcode itself. Quantity
            ' positions are checked only when quantity is embedded (quantity only or both), and
            ' price positions only when price is embedded (price only or both). For example,
            ' barcode 1 to 7 and quantity 8 to 12 pass, while quantity 8 to 8 fails.
            If chkPOSEEnabled.Checked = True Then
                ' The flag length is not trimmed, so a single space counts as a flag. These checks
                ' apply only while embedded barcodes are enabled. When embedding is off, the
                ' positions are still saved later without any of these checks.
                If Len(txtPOSEFlag.Text) = 0 Then
                    Throw New InvalidUserOperationException("POS Embedded Barcode – Flag cannot be blank.")
                End If

                ' Start and end are compared as Decimal values from the two spin boxes. A barcode
                ' from 1 to 1 fails because equal positions are rejected, and 1 to 2 passes.
                If nudPOSEBarStart.Value >= nudPOSEBarEnd.Value Then
                    Throw New InvalidUserOperationException("POS Embedded Barcode – Barcode start position cannot be equal to or greater than ending position.")
                End If

                ' The position test comes first in the AndAlso, but it only fails the save when
                ' quantity is embedded. With price only selected, reversed quantity positions such
                ' as 12 to 8 pass here unchecked.
                If nudPOSEQtyStart.Value >= nudPOSEQtyEnd.Value AndAlso (optPOSEQuantityOnly.Checked Or optPOSEBoth.Checked) Then
                    Throw New InvalidUserOperationException("POS Embedded Barcode – Quantity start position cannot be equal to or greater than ending position.")
                End If

                ' This mirrors the quantity check. With quantity only selected, reversed price
                ' positions are not rejected. With both selected, both ranges must rise.
                If nudPOSEPriceStart.Value >= nudPOSEPriceEnd.Value AndAlso (optPOSEPriceOnly.Checked Or optPOSEBoth.Checked) Then
                    Throw New InvalidUserOperationException("POS Embedded Barcode – Price start position cannot be equal to or greater than ending position.")
                End If
            End If


            ' Any convention other than free format needs both segments complete: a character type
            ' and a count above zero for each. This applies to manual and system generated alike.
            If optPayCodeConFreeFormat.Checked = False AndAlso (cboPayCodeConSeg1CharType.Text = "" Or nudPayCodeConSeg1CharCount.Value <= 0 Or
                    cboPayCodeConSeg2CharType.Text = "" Or nudPayCodeConSeg2CharCount.Value <= 0) Then

                ' The message is built with the company's vendor term, so it reads with whatever
                ' name the naming tab holds in mSystemVariables.
                Throw New InvalidUserOperationException(String.Format("{0} Account Number Coding Convention - Please Complete Convention Values",
                                                         mSystemVariables.PL_NameVendors))
            End If

            ' The 20-character cap covers the manual convention only. Counts of 12 and 8 pass,
            ' while 12 and 9 fail. The system-generated convention is not capped here.
            If optPayCodeConManual.Checked AndAlso nudPayCodeConSeg1CharCount.Value + nudPayCodeConSeg2CharCount.Value > 20 Then

                Throw New InvalidUserOperationException(String.Format("{0} Account Number Coding Convention - Number Of Characters Cannot Exceed 20",
                                                         mSystemVariables.PL_NameVendors))
            End If

            ' This is the receivable side of the same rule. Any convention other than free format
            ' needs both segments filled, each with a count above zero. A count of 0 in either
            ' segment fails, as does an empty character type.
            If optRecCodeConFreeFormat.Checked = False AndAlso (cboRecCodeConSeg1CharType.Text = "" Or nudRecCodeConSeg1CharCount.Value <= 0 Or
                    cboRecCodeConSeg2CharType.Text = "" Or nudRecCodeConSeg2CharCount.Value <= 0) Then

                Throw New InvalidUserOperationException(String.Format("{0} Account Number Coding Convention - Please Complete Convention Values",
                                                         mSystemVariables.PL_NameCustomer))
            End If

            ' Manual receivable codes are capped at 20 characters in total, summed across both
            ' segments. For example, 10 and 11 sum to 21 and fail, while 10 and 10 pass.
            If optRecCodeConManual.Checked AndAlso nudRecCodeConSeg1CharCount.Value + nudRecCodeConSeg2CharCount.Value > 20 Then

                Throw New InvalidUserOperationException(String.Format("{0} Account Number Coding Convention - Number Of Characters Cannot Exceed 20",
                                                         mSystemVariables.PL_NameCustomer))
            End If

            ' When the external employee update is ticked, all four connection fields must be
            ' non-blank after trimming. blnEasyRosterDBAuthenticate must already be True; this
            ' method only reads it.
            If chkERDatabaseUpdate.Checked = True Then

                ' The four fields are checked in the order server, database, username, password.
                ' Only the first blank one is reported, so a user with several blanks sees them
                ' one save at a time.
                If txtERServerName.Text.Trim = "" Then
                    Throw New InvalidUserOperationException("Server Name cannot be blank when UpdateEmployees from Easy Roster selected.")
                End If

                If txtERDatabase.Text.Trim = "" Then
                    Throw New InvalidUserOperationException("Database Name cannot be blank when UpdateEmployees from Easy Roster selected.")
                End If

                If txtERUsername.Text.Trim = "" Then
                    Throw New InvalidUserOperationException("Username cannot be blank when UpdateEmployees from Easy Roster selected.")
                End If

                If txtERPassword.Text.Trim = "" Then
                    Throw New InvalidUserOperationException("Password cannot be blank when UpdateEmployees from Easy Roster selected.")
                End If

                ' This is checked last, so blank connection fields are always reported before the
                ' missing authentication.
                If blnEasyRosterDBAuthenticate = False Then
                    Throw New InvalidUserOperationException("Please authenticate EasyRoster's database connection.")
                End If

            End If

            'vul-170920
            ValidationforPromptek()


            ' ExecuteScalar needs an open connection. This phase may be the first use of the
            ' shared connection in this save.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' This reads the method already stored, not the one on the form, so the prompt fires
            ' only on a real Daily to Monthly change. With no row in tblCoOpts, CInt of the empty
            ' result gives 0.
            Dim cmd1 As New SqlClient.SqlCommand("SELECT intDepreciationCalculationMethod FROM tblCoOpts", mSystemVariables.cn)
            ' ExecuteScalar reads only the first column of the first row. A stored NULL would
            ' reach CInt as DBNull, which throws and lands in the Catch below, showing the error
            ' and returning False.
            If CInt(cmd1.ExecuteScalar()) = mEnums.PL_DepreciationCalculationMethod.Daily Then
                ' Any other form choice skips the prompt, so no asset dates move unless Monthly is
                ' selected while Daily is stored. The reverse change, from Monthly to Daily, never
                ' prompts.
                If rdbDepreicationMonthly.Checked Then
                    ' This prompt appears only when the stored method is Daily and the form now
                    ' says Monthly. Yes moves every asset's Depreciate From date to the first of
                    ' its month. No re-checks the Daily radio and uses Exit Try, which leaves only
                    ' this first block. The save below still runs, so declining keeps Daily and
                    ' still saves every other setting.
                    If (MessageBox.Show("Changing depreciation method from Daily to Monthly will change all assets Depreciate From date as first date of month." + vbCrLf + vbCrLf +
                            mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes) Then

                        Dim params As New Global.Palladium.DAL.Asset
                        ' Every asset returned by this search is shifted. The filter is a freshly
                        ' constructed parameter object, so which assets come back is decided by
                        ' Assets_Search.
                        Dim lstAssets = dal.Assets_Search(params)
                        ' trs starts as Nothing and is set just below, before any UPDATE runs.
                        Dim trs As SqlClient.SqlTransaction = Nothing
                        ' BeginTransaction needs an open connection, so the state is checked again
                        ' immediately before it.
                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        ' dal.Assets_Search has already run at this point, so the search itself is
                        ' outside this transaction. While trs is pending, every command on cn must
                        ' carry it, which cmd2 does through its constructor.
                        trs = mSystemVariables.cn.BeginTransaction
                        ' One command and one transaction cover the whole asset loop. The
                        ' parameters are cleared and re-added for each asset, so each UPDATE
                        ' matches exactly one strAssetCode.
                        Dim cmd2 As New SqlClient.SqlCommand("UPDATE tblAssets SET dteDepreciateFrom = @SQdteDepreciateFrom WHERE strAssetCode = @SQstrAssetCode", mSystemVariables.cn, trs)
                        ' This inner handler exists only to roll back. It rethrows, so the outer
                        ' Catch still shows the error and returns False.
                        Try
                            ' An empty search result makes the loop do nothing. The commit below
                            ' then commits an empty transaction, and the save continues with
                            ' Monthly selected.
                            For Each itm1 In lstAssets
                                cmd2.Parameters.Clear()
                                ' The year and month are kept and the day is forced to 1. For example,
                                ' a date of 17 March of any year becomes 1 March of the same year.
                                ' dteDepreciateFrom is read through .Value, so an asset with no date
                                ' throws here. The transaction is rolled back below, and the outer
                                ' catch then shows the error and returns False without committing.
                                cmd2.Parameters.AddWithValue("@SQdteDepreciateFrom", New Date(itm1.dteDepreciateFrom.Value.Year, itm1.dteDepreciateFrom.Value.Month, 1))
                                ' strAssetCode is the only match key. If two assets shared a code,
                                ' both rows would end up with the date computed for whichever of
                                ' them came later in the loop.
                                cmd2.Parameters.AddWithValue("@SQstrAssetCode", itm1.strAssetCode)
                                ' The returned row count is ignored. An asset code that matches no
                                ' row updates nothing and raises no error.
                                cmd2.ExecuteNonQuery()
                            Next
                        Catch
                            ' This rolls back every UPDATE already run in this loop, so the asset
                            ' dates change all together or not at all.
                            trs.Rollback()
                            ' A bare Throw rethrows the same exception with its original stack
                            ' trace, and that exception is what the outer Catch shows.
                            Throw
                        End Try
                        ' This commit is separate from, and earlier than, the main settings
                        ' transaction. If the save below fails and rolls back, the asset dates
                        ' stay moved while tblCoOpts keeps the old Daily method.
                        trs.Commit()
                    Else
                        rdbDepreicationDaily.Checked = True
                        Exit Try
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure in validation or in the asset date update ends here. The main settings
            ' transaction has not been started at that point.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            ' Every failure that reaches this handler happens before the asset transaction
            ' commits. Neither tblAssets nor any settings table is changed on this path.
            Return False
        End Try

        ' Declared outside the Try so the Catch can roll it back. It stays Nothing if opening the
        ' connection or beginning the transaction fails, which the Catch checks before calling
        ' Rollback.
        Dim trans As SqlClient.SqlTransaction = Nothing

        ' This second Try is entered either after validation passes or through Exit Try when the
        ' Monthly prompt is declined.
        Try
            ' The depreciation query above may have left cn open, so the connection is opened only
            ' when it is not already open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Every command from here to the commit must be given trans. SqlClient refuses to run
            ' a command on a connection with a pending local transaction unless the command
            ' carries that transaction. The DELETE-then-INSERT pairs below rely on this: a failed
            ' INSERT also undoes its DELETE, so a table is never left empty.
            trans = mSystemVariables.cn.BeginTransaction

            'Company Options
            Dim cm As New SqlClient.SqlCommand("DELETE FROM tblCoOpts", mSystemVariables.cn, trans)
            ' The INSERT has no column list, so values bind to tblCoOpts columns by position. The
            ' order of placeholders in this string must match the table's column order exactly.
            ' Parameters are bound by name, so the AddWithValue order below does not matter. A new
            ' column needs its placeholder at the matching position. The trailing literals fill
            ' columns this form does not edit, and GETDATE() stamps the time of the save.
            Dim cm2 As SqlClient.SqlCommand = _
                New SqlClient.SqlCommand("INSERT INTO tblCoOpts VALUES (@SQbitReadReceipt,@SQbitHighPriority," & _
                "@SQbitSendDirect,@SQintRecPeriod1,@SQintRecPeriod2,@SQintRecPeriod3,@SQintPayPeriod1," & _
                "@SQintPayPeriod2,@SQintPayPeriod3,@SQAutoInv,@SQAutoSO,@SQAutoQU,@SQAutoPI,@SQAutoPO,@SQReqPay," & _
                "@SQReqRec,@SQbitTransFuture,@SQbitSessionFuture,@SQbitSMSAuto,@SQbutAutoSMSQu,@SQstrAutoSMSQu," & _
                "@SQbitAutoSMSSO,@SQstrAutoSMSSO,@SQbitAutoSMSInv,@SQstrAutoSMSInv,@SQInvRec,@SQInvPay,@SQCBStat," & _
                "@SQNegInv,@SQintRefChk,@SQintRefReq,@SQbitSortInvDesc,@SQstrAutoRQ,@SQbitUseCredit,@SQdecCreditAmt," & _
                "@SQbitSendOutlook,@SQstrEmailFrom,@SQstrSMTP,@SQbitSMTPAuth,@SQstrSMTPUser," & _
                "@SQstrSMTPPwd," & _
                "@SQbitPCJournal,@SQbitPCInvAdj,@SQbitPCSales,@SQbitPCPurch,@SQbitJELinked,@SQbitInvSessOnly," & _
                "@SQdecRecIntRate,@SQbitBlockDesc,@SQbitBlockUnit,@SQbitQSUseMarkup,@SQdecQSPct,@SQbitBlockDescP," & _
                "@SQbitBlockUnitP,@SQintGLMode,@SQintSpellMode,@SQintProcessDocs,@SQbitCreditRequestActive,@SQintProcessDocsP," & _
                "@SQbitAutoApplyCreditNotes,@SQbitUDFinCat,@SQintCNReasonReq,@SQbitVendStockCodes,@SQintSalesPersonReq,@SQbitItemNumConvActive," & _
                "@SQintPDepartmentReq,@SQintRDepartmentReq,@SQbitARSplitPmtOnCOD,@SQintAPPartDeliveries,@SQintAPOverReceiving," & _
                "@SQbitBlockOrigInvReprint,@SQbitGRVBlindReceive,@SQintAPRefChk,@SQintAPRefReq,@SQbitARAutoPrintInv," & _
                "@SQintAPAuthReq,@SQintARAuthReq,@SQintPOSAuthReq,@SQbitDSValidateDailySales,@SQbitARClearDocs,@SQbitAPClearDocs,@SQbitAPAutoPrintInv,@SQbitWHAutoPrintInv,@SQbitDSAutoPrintInv,@SQStockTakeMethod," & _
                "@SQintARCreateReturn,@SQintAPCreateReturn,@SQbitARAllowProcessTotal,@SQbitAPAllowProcessTotal,@SQbitPCRecPayJnl,@SQbitProjSales,@SQbitProjFHQuotes," & _
                "@SQbitProjPurch,@SQbitProjGRV,@SQbitProjAllowPostInactive,@SQintDefUpdateBank,@SQbitProjRecPayJnl,@SQbitAPPmtRequiresApprovals," & _
                "@bitCurrencyHasDecimal,@SQintBlockOnOverdueINV,@SQbitFHQRequireApproval," & _
                "@SQintRecCodeConvention,@SQintRecCodeConSeg1CharCount,@SQstrRecCodeConSeg1CharType,@SQintRecCodeConSeg2CharCount," & _
                "@SQstrRecCodeConSeg2CharType,@SQintPayCodeConvention,@SQintPayCodeConSeg1CharCount,@SQstrPayCodeConSeg1CharType," & _
                "@SQintPayCodeConSeg2CharCount,@SQstrPayCodeConSeg2CharType,@SQstrFHQPricelist," & _
                "@SQbitWithholdingTaxAR,@SQbitWithholdingTaxAP," & _
                "@SQbitInvImgOnSI,@SQbitInvImgOnSO,@SQbitInvImgOnSQ,@SQbitInvImgOnSFHQ,@SQbitInvAdjustWHTransferCost,@SQbitProjJournal,@SQbitInvImgOnCR,@SQintReportTimeout,@SQintReportTimeoutVPN,@SQbitAutoInvokeGRV,@SQbitPCAllocPerc," & _
                "@SQbitARIncludeOpenOrdersInCreditLimit,@SQbitARSalesPersonLevel," & _
                "@SQbitInvImgOnPI,@SQbitInvImgOnPO,@SQbitInvImgOnPQ,@SQbitDisableAirtime,@SQintAirProvider," & _
                "@SQstrAirURL,@SQstrAirAccNo,@SQstrAirUsername,@SQstrAirPassword,@SQstrAirKey,@SQbitLotsOverUnder," & _
                "@SQbitSMTPRequireSSL,@SQintSMTPPort," & _
                "@SQbitInvExtDescOnSI,@SQbitInvExtDescOnSO,@SQbitInvExtDescOnSQ,@SQbitInvExtDescOnSFHQ,@SQbitInvExtDescOnCR," & _
                "@SQbitInvExtDescOnPI,@SQbitInvExtDescOnPO,@SQbitInvExtDescOnPQ," & _
                "@SQbitARDefSP,@SQbitARDefDept,@SQbitAPDefDept,@SQbitAirAllowDocumentCrediting,@SQbitCentersPOS,@SQbitPOSEnableCenters,@SQbitPOSEnableUDF," & _
                "@SQbitPOSEnableUpsell,@SQbitARCompoundedInt,@SQintGPCalcInvLevel,@SQintGPCalcLPP,@SQintOverCreditLimit," & _
                "@SQintBlockOnOverdueORD,@SQbitBlockOnOverdueORDConvert,@SQbitOverCreditLimitConvert,@SQdecCreditBlockSILimit,@SQdecCreditBlockSOLimit," & _
                "@SQbitWHAutoAssignPT,@SQbitProjDelAdvice,@SQbitARDelAdvSO,@SQbitAutoInvokeDA,@SQbitARShowPricesDAProcess,@SQbitARShowPricesDAPrint,@SQblnARRequestVAT,@SQdecARMinValueForVAT,@SQbitNegInvMovingAvg,@SQbitAddSignature,@SQbitNonIntegrated,@SQbitNonIntegratedChanged,@SQintDecimalQuantity," & _
                "@SQbitManScaleRead,@SQstrManScaleFolder,@SQbitManOverUnder,@SQintManAuthReq," & _
                "@SQbitAPToMDaP,@SQbitWHAutoPrintPT,@SQbitWHAutoIssuePT," & _
                "@SQintGLRPJDepartmentReq,@SQbitPCInvIssReq," & _
                "@SQbitProjInvAdj,@SQbitProjInvIssReq,@SQbitProjInvIntReq," & _
                "@SQblnPOApprovalsEnable,@SQblnPOApprovalsDocLimitEnable,@SQblnPOApprovalsVenLimitEnable," & _
                "@SQdecPODefaultDocLimit,@SQdecPODefaultVenLimit,@SQbitInvExtDescOnBRQ,@SQbitInvImgOnBRQ,@SQbitWHRecSerialLotNum," & _
                "@SQbitManStandardCost,@SQbitPurchCostVar,@SQbitWarnPurchOver,@SQdecWarnPurchOverPerc,@SQintSOUnavailable," & _
                "@SQdecDimensionFactor,@SQbitActivateProcessingDocument,@SQintDepreciationCalculationMethod,@SQstrDimUnitOfMeasure,@SQGLAccountSegment,@SQintBlockOverCreditLimitINV,@SQdecBlockOverCreditLimitINV,@SQdecBlockOverCreditLimitSO,@SQbitProjInvRepack," &
                "@SQblnPROApprovalsPO,@SQblnPROApprovalsPR," &
                "@SQbitCustStockCodes,@SQdecSSPPercentage,@SQintSSPMargMark,@SQintSSPUpdate,@SQintSSPRound," &
                "@SQbitARReceiptsOnSalesOrder,@SQbitARDropShipments,@SQintAccrualProcess,@SQbitCenterBM,@SQbitProjBM,@SQbitManPromtekRead,@SQstrManPromtekLoc,@SQbitAllowBin,@SQCompCode," &
                "@SQstrPalladiumFTPPath,@SQstrPalladiumFTPUserID,@SQstrPalladiumFTPPassword,@SQstrPromtekFTPPath,@SQstrPromtekFTPUserID,@SQstrPromtekFTPPassword,@SQintCBDefaultItem,@SQintARConfirmDelDtOnSaleDoc,@SQbitARDeliveryAdvice,@SQstrManPromtekBinLoc,@SQbitPODRequired," &
                "@SQblnIRApprovalsEnable,@SQblnIRApprovalsDocLimitEnable,@SQblnIRApprovalsEmpLimitEnable,@SQdecIRDefaultDocLimit,@SQdecIRDefaultEmpLimit,@SQbitInvEmpLevel," &
                "@SQbitEasyRosterDatabaseUpdate,@SQstrEasyRosterServerName,@SQstrEasyRosterUsername,@SQstrEasyRosterPassword,@SQstrEasyRosterDatabase," &
                "0,0,0,'',0,'',0,0,1,GETDATE(),@SQbitTrackBudgetsonPurchaseRequisitions)", mSystemVariables.cn, trans)

            ' Each placeholder in the INSERT needs exactly one parameter. If one is missing, or
            ' added with a null reference instead of DBNull.Value, it counts as not supplied. The
            ' INSERT then fails and the whole transaction rolls back.
            cm2.Parameters.AddWithValue("@SQbitReadReceipt", chkEmailReadReceipt.Checked)          'mEmailReadReceipt
            ' Checkbox Checked values are Booleans, which AddWithValue sends as bit parameters.
            cm2.Parameters.AddWithValue("@SQbitHighPriority", chkEmailHighPriority.Checked)        'mEmailHighPriority
            ' The no-preview option's state is what gets stored as send direct. Whenever another
            ' preview option is checked instead, False is saved.
            cm2.Parameters.AddWithValue("@SQbitSendDirect", optNoPreview.Checked)                  'mEmailSendDirect
            ' NumericUpDown.Value is a Decimal, so the six period values go as decimal parameters.
            ' SQL Server converts them to the columns' types on insert.
            cm2.Parameters.AddWithValue("@SQintRecPeriod1", nudR1.Value)                           'mARPeriod1
            cm2.Parameters.AddWithValue("@SQintRecPeriod2", nudR2.Value)                           'mARPeriod2
            cm2.Parameters.AddWithValue("@SQintRecPeriod3", nudR3.Value)                           'mARPeriod3
            cm2.Parameters.AddWithValue("@SQintPayPeriod1", nudP1.Value)                           'mAPPeriod1
            cm2.Parameters.AddWithValue("@SQintPayPeriod2", nudP2.Value)                           'mAPPeriod2
            cm2.Parameters.AddWithValue("@SQintPayPeriod3", nudP3.Value)                           'mAPPeriod3
            ' The five auto text boxes are saved exactly as typed and untrimmed. An empty box
            ' saves an empty string, not NULL.
            cm2.Parameters.AddWithValue("@SQAutoInv", txtAutoInvoices.Text)                        'mInvAuto
            cm2.Parameters.AddWithValue("@SQAutoSO", txtAutoSO.Text)                               'mSOAuto
            cm2.Parameters.AddWithValue("@SQAutoQU", txtAutoQuotes.Text)                           'mQUAuto
            cm2.Parameters.AddWithValue("@SQAutoPI", txtAutoPI.Text)                               'mPIAuto
            cm2.Parameters.AddWithValue("@SQAutoPO", txtAutoPO.Text)                               'mPOAuto
            ' Convert.ToInt32 rounds a Decimal to the nearest integer, with ties going to the even
            ' number. So 2.5 becomes 2 and 3.5 becomes 4, while whole values pass unchanged.
            cm2.Parameters.AddWithValue("@SQReqPay", Convert.ToInt32(nudPayReq.Value))             'mPayReq
            cm2.Parameters.AddWithValue("@SQReqRec", Convert.ToInt32(nudRecReq.Value))             'mRecReq
            cm2.Parameters.AddWithValue("@SQbitTransFuture", chkAllowTransInFuture.Checked)        'mTransFuture
            cm2.Parameters.AddWithValue("@SQbitSessionFuture", chkAllowSessionInFuture.Checked)    'mSessionFuture
            ' This flag is saved independently of the per-document auto SMS boxes that follow.
            cm2.Parameters.AddWithValue("@SQbitSMSAuto", chkAutoSMSSendReceive.Checked)            'mSMSAuto
            ' The parameter name here must match the placeholder with the same spelling in the
            ' INSERT. Changing one without the other leaves that placeholder unsupplied and fails
            ' the save.
            cm2.Parameters.AddWithValue("@SQbutAutoSMSQu", chkAutoSMSQuote.Checked)                'mSMSAutoQu
            ' The message text is saved whether or not its box is ticked. The check near the top
            ' only forces it to be non-empty when ticked.
            cm2.Parameters.AddWithValue("@SQstrAutoSMSQu", txtAutoSMSQuote.Text)                   'mSMSAutoQuTExt
            cm2.Parameters.AddWithValue("@SQbitAutoSMSSO", chkAutoSMSSO.Checked)                   'mSMSAutoSO
            cm2.Parameters.AddWithValue("@SQstrAutoSMSSO", txtAutoSMSSO.Text)                      'mSMSAutoSOText
            cm2.Parameters.AddWithValue("@SQbitAutoSMSInv", chkAutoSMSInv.Checked)                 'mSMSAutoInv
            cm2.Parameters.AddWithValue("@SQstrAutoSMSInv", txtAutoSMSInv.Text)                    'mSMSAutoInvText
            cm2.Parameters.AddWithValue("@SQInvRec", chkInvReceipts.Checked)                       'mInvFromReceipts
            cm2.Parameters.AddWithValue("@SQInvPay", chkInvPayments.Checked)                       'mInvFromPayments
            ' The global PL_CashBookEnabled is updated here, before the commit. It is not put back
            ' if the save later fails, so the in-memory status can differ from the table until the
            ' next load.
            If optCBBoth.Checked = True Then
                ' If none of the three cash book options is checked, @SQCBStat is never added and
                ' the INSERT fails as not supplied. PL_CashBookEnabled then keeps its previous
                ' value.
                cm2.Parameters.AddWithValue("@SQCBStat", mSystemVariables.PL_CashBookStatus.EnableBoth) 'mCashBook
                mSystemVariables.PL_CashBookEnabled = mSystemVariables.PL_CashBookStatus.EnableBoth
            ElseIf optCBOnly.Checked = True Then
                cm2.Parameters.AddWithValue("@SQCBStat", mSystemVariables.PL_CashBookStatus.CashBookOnly)
                mSystemVariables.PL_CashBookEnabled = mSystemVariables.PL_CashBookStatus.CashBookOnly
            ElseIf optCBDisabled.Checked = True Then
                cm2.Parameters.AddWithValue("@SQCBStat", mSystemVariables.PL_CashBookStatus.CashBookDisabled)
                mSystemVariables.PL_CashBookEnabled = mSystemVariables.PL_CashBookStatus.CashBookDisabled
            End If
            cm2.Parameters.AddWithValue("@SQNegInv", chkNegInventory.Checked)                      'mNegativeInv
            ' This and every If/ElseIf option group below without an Else depend on exactly one
            ' radio button in the group being checked. If none is checked, the parameter is never
            ' added, and the INSERT fails as not supplied.
            If optRefCkDisabled.Checked = True Then
                ' The enum member goes in as its underlying integer, because SqlClient infers the
                ' parameter type from the enum's base type.
                cm2.Parameters.AddWithValue("@SQintRefChk", mEnums.PL_RefCheck.RefCkDisabled)      'mRefCheck
            ElseIf optRefCkWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRefChk", mEnums.PL_RefCheck.RefCkWarning)       'mRefCheck
            ElseIf optRefCkError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRefChk", mEnums.PL_RefCheck.RefCkError)         'mRefCheck
            End If
            ' This is a three-way reference requirement. Exactly one of the blank options must be
            ' checked for the parameter to exist.
            If optRefBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRefReq", mEnums.PL_RefReq.RefReqAllow)          'mRefReq
            ElseIf optRefBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRefReq", mEnums.PL_RefReq.RefReqWarning)        'mRefReq
            ElseIf optRefBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRefReq", mEnums.PL_RefReq.RefReqError)          'mRefReq
            End If
            ' Only the descending option's state is stored. Any other sort choice saves False.
            cm2.Parameters.AddWithValue("@SQbitSortInvDesc", optInvSortDesc.Checked)             'mInvSortDesc
            cm2.Parameters.AddWithValue("@SQstrAutoRQ", txtAutoRQ.Text)                            'mRQAuto
            cm2.Parameters.AddWithValue("@SQbitUseCredit", chkUseCredControl.Checked)              'mCreditControl
            ' The credit limit amount is saved whether or not credit control is ticked.
            cm2.Parameters.AddWithValue("@SQdecCreditAmt", nudCreditLimit.Value)                   'mCreditLimit
            ' Only the Outlook option stores True here. The SMTP fields that follow are saved
            ' whichever send option is chosen.
            cm2.Parameters.AddWithValue("@SQbitSendOutlook", optSendMailOutlook.Checked)           'mSendMailViaOutlook
            cm2.Parameters.AddWithValue("@SQstrEmailFrom", txtEmailFrom.Text)                      '''mSendMailFrom      
            cm2.Parameters.AddWithValue("@SQstrSMTP", txtEmailSMTPServer.Text)                     'mSendMailSMTPServer 
            ' The authentication flag is saved alongside the user name and password, and those two
            ' are written even when the box is unticked.
            cm2.Parameters.AddWithValue("@SQbitSMTPAuth", chkAuthenticate.Checked)                 'mSendMailAuthenticate       
            cm2.Parameters.AddWithValue("@SQstrSMTPUser", txtEmailUser.Text)                       'mSendMailUsername  
            cm2.Parameters.AddWithValue("@SQstrSMTPPwd", txtEmailPwd.Text)                         'mSendMailPassword    
            cm2.Parameters.AddWithValue("@SQbitPCJournal", chkCenterJournal.Checked)               'mCenterJournal
            cm2.Parameters.AddWithValue("@SQbitPCInvAdj", chkCenterInvAdj.Checked)                 'mInvAdjCenter
            cm2.Parameters.AddWithValue("@SQbitPCSales", chkCenterSales.Checked)                   'mSalesCenter
            cm2.Parameters.AddWithValue("@SQbitPCPurch", chkCenterPurchases.Checked)               'mPurchCenter
            cm2.Parameters.AddWithValue("@SQbitJELinked", chkJEAllowLinked.Checked)                'mJEAllowLinked
            cm2.Parameters.AddWithValue("@SQbitInvSessOnly", chkInvBlockSession.Checked)           'mInvBlockSession
            ' The rate goes in as the spin box's Decimal value, with no rounding applied here.
            cm2.Parameters.AddWithValue("@SQdecRecIntRate", nudAPR.Value)                          'mReceivableAPR
            ' The four block flags here are always saved as False, whatever the form shows.
            cm2.Parameters.AddWithValue("@SQbitBlockDesc", False)                                  'mBlockDescInv
            cm2.Parameters.AddWithValue("@SQbitBlockUnit", False)                                  'mBlockUMInv
            ' This is True only when the markup option is checked. The percentage that follows is
            ' saved under either choice.
            cm2.Parameters.AddWithValue("@SQbitQSUseMarkup", optQSMarkup.Checked)                  'mQSUseMarkup
            cm2.Parameters.AddWithValue("@SQdecQSPct", nudQSPct.Value)                             'mQSPct
            cm2.Parameters.AddWithValue("@SQbitBlockDescP", False)                                 'mBlockDescP
            cm2.Parameters.AddWithValue("@SQbitBlockUnitP", False)                                 'mBlockUMP
            ' The selected index itself is stored, so the combo's item order defines the saved
            ' meaning. With no selection, -1 is stored. The same holds for the bank, airtime
            ' provider and margin/markup combos further down.
            cm2.Parameters.AddWithValue("@SQintGLMode", cboGLConsolidation.SelectedIndex)          'mGLConsolidate
            ' Like the GL mode above, the spell mode stores the raw selected index, which is -1
            ' when nothing is selected.
            cm2.Parameters.AddWithValue("@SQintSpellMode", cboSpellMode.SelectedIndex)              'mSpellMode
            ' Four radios across normal and quick processing feed one integer. Exactly one must be
            ' checked, or @SQintProcessDocs is missing and the INSERT fails.
            If optNormalProcessingYes.Checked = True Then                                          'mNormalProcess
                cm2.Parameters.AddWithValue("@SQintProcessDocs", mEnums.PL_Processing.Yes)
            ElseIf optNormalProcessingNo.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintProcessDocs", mEnums.PL_Processing.No)
            ElseIf optQuickProcessingYes.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintProcessDocs", mEnums.PL_Processing.Quick_Yes)
            ElseIf optQuickProcessingNo.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintProcessDocs", mEnums.PL_Processing.Quick_No)
            End If
            cm2.Parameters.AddWithValue("@SQbitCreditRequestActive", chkCreditRequest.Checked)      'mCreditRequestActive
            ' This is the purchasing copy of the same four-way choice, read from the radios with
            ' the P suffix.
            If optNormalProcessingYesP.Checked = True Then                                          'mNormalProcessP
                cm2.Parameters.AddWithValue("@SQintProcessDocsP", mEnums.PL_Processing.Yes)
            ElseIf optNormalProcessingNoP.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintProcessDocsP", mEnums.PL_Processing.No)
            ElseIf optQuickProcessingYesP.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintProcessDocsP", mEnums.PL_Processing.Quick_Yes)
            ElseIf optQuickProcessingNoP.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintProcessDocsP", mEnums.PL_Processing.Quick_No)
            End If
            cm2.Parameters.AddWithValue("@SQbitAutoApplyCreditNotes", chkAutoApplyCreditNotes.Checked)        'mAutoApplyCreditNotes
            ' This value comes from the global setting, not from a control on this form.
            cm2.Parameters.AddWithValue("@SQbitUDFinCat", mSystemVariables.PL_UserDefinedFinancialCategory)    'mUserDefinedFinancialCategory

            ' The three blank-reason options map to the Allow, Warning and Xerror members of the
            ' credit note enum.
            If optCNBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintCNReasonReq", mEnums.PL_CreditNoteReasonReq.Allow)          'mCNReasonReq
            ElseIf optCNBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintCNReasonReq", mEnums.PL_CreditNoteReasonReq.Warning)        'mCNReasonReq
            ElseIf optCNBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintCNReasonReq", mEnums.PL_CreditNoteReasonReq.Xerror)         'mCNReasonReq
            End If

            If optSPBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintSalesPersonReq", mEnums.PL_SalesPersonReq.SalesPersonAllow)          'mSalesPersonReq
            ElseIf optSPBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintSalesPersonReq", mEnums.PL_SalesPersonReq.SalesPersonWarning)        'mSalesPersonReq
            ElseIf optSPBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintSalesPersonReq", mEnums.PL_SalesPersonReq.SalesPersonError)         'mSalesPersonReq
            End If
            cm2.Parameters.AddWithValue("@SQbitVendStockCodes", chkVendStockCodes.Checked)      'mVendorStockCodes
            cm2.Parameters.AddWithValue("@SQbitItemNumConvActive", chkItemNumConv.Checked)      'mItemNumConvActive

            ' Payables and receivables department rules share the PL_DepartmentReq enum but come
            ' from separate radio groups, so each side can differ.
            If optAPDeptBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPDepartmentReq", mEnums.PL_DepartmentReq.DeptReqAllow)          'mDepartmentReq
            ElseIf optAPDeptBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPDepartmentReq", mEnums.PL_DepartmentReq.DeptReqWarning)        'mDepartmentReq
            ElseIf optAPDeptBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPDepartmentReq", mEnums.PL_DepartmentReq.DeptReqError)          'mDepartmentReq
            End If

            If optARDeptBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRDepartmentReq", mEnums.PL_DepartmentReq.DeptReqAllow)           'mDepartmentReq
            ElseIf optARDeptBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRDepartmentReq", mEnums.PL_DepartmentReq.DeptReqWarning)         'mDepartmentReq
            ElseIf optARDeptBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRDepartmentReq", mEnums.PL_DepartmentReq.DeptReqError)           'mDepartmentReq
            End If

            cm2.Parameters.AddWithValue("@SQbitARSplitPmtOnCOD", chkInvokeSplitPayment.Checked)     'mARSplitPmtOnCOD

            ' Part deliveries and over-receiving use separate enums that share the Allow, Warning
            ' and Xerror members.
            If optAPPartDelAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPPartDeliveries", mEnums.PL_APPartDeliveriesReq.Allow)          'mAPPartDeliveries
            ElseIf optAPPartDelWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPPartDeliveries", mEnums.PL_APPartDeliveriesReq.Warning)        'mAPPartDeliveries
            ElseIf optAPPartDelError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPPartDeliveries", mEnums.PL_APPartDeliveriesReq.Xerror)         'mAPPartDeliveries
            End If

            If optAPOverRecAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPOverReceiving", mEnums.PL_APOverReceivingReq.Allow)          'mAPOverReceiving
            ElseIf optAPOverRecWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPOverReceiving", mEnums.PL_APOverReceivingReq.Warning)        'mAPOverReceiving
            ElseIf optAPOverRecError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPOverReceiving", mEnums.PL_APOverReceivingReq.Xerror)         'mAPOverReceiving
            End If
            cm2.Parameters.AddWithValue("@SQbitBlockOrigInvReprint", chkBlockOrigInvReprint.Checked)    'mBlockOriginalInvoiceReprint

            ' Only the default-zero option's state is saved. The other blind-receive choice stores
            ' False.
            cm2.Parameters.AddWithValue("@SQbitGRVBlindReceive", optWHBRDefZero.Checked)                  'mGRVBlindReceive


            ' Payables reuse the PL_RefCheck and PL_RefReq enums from the receivable reference
            ' settings but read their own radio groups.
            If optAPRefCkDisabled.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPRefChk", mEnums.PL_RefCheck.RefCkDisabled)            'mAPRefCheck
            ElseIf optAPRefCkWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPRefChk", mEnums.PL_RefCheck.RefCkWarning)             'mAPRefCheck
            ElseIf optAPRefCkError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPRefChk", mEnums.PL_RefCheck.RefCkError)               'mAPRefCheck
            End If

            If optAPRefBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPRefReq", mEnums.PL_RefReq.RefReqAllow)             'mAPRefReq
            ElseIf optAPRefBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPRefReq", mEnums.PL_RefReq.RefReqWarning)           'mAPRefReq
            ElseIf optAPRefBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPRefReq", mEnums.PL_RefReq.RefReqError)             'mAPRefReq
            End If

            cm2.Parameters.AddWithValue("@SQbitARAutoPrintInv", chkARAutoPrintInv.Checked)             'mblnARAutoPrintInv

            ' Payables, receivables and POS authorization rules all use PL_AuthorizationReq, each
            ' from its own group of three radios. Manufacturing repeats the same pattern further
            ' down.
            If optAPAuthRCBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPAuthReq", mEnums.PL_AuthorizationReq.Allow)          'mlngAPAuthReq
            ElseIf optAPAuthRCBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPAuthReq", mEnums.PL_AuthorizationReq.Warning)        'mlngAPAuthReq
            ElseIf optAPAuthRCBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPAuthReq", mEnums.PL_AuthorizationReq.Xerror)         'mlngAPAuthReq
            End If

            If optARAuthRCBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARAuthReq", mEnums.PL_AuthorizationReq.Allow)          'mlngARAuthReq
            ElseIf optARAuthRCBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARAuthReq", mEnums.PL_AuthorizationReq.Warning)        'mlngARAuthReq
            ElseIf optARAuthRCBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARAuthReq", mEnums.PL_AuthorizationReq.Xerror)         'mlngARAuthReq
            End If

            If optPOSAuthRCBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPOSAuthReq", mEnums.PL_AuthorizationReq.Allow)          'mlngPOSAuthReq
            ElseIf optPOSAuthRCBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPOSAuthReq", mEnums.PL_AuthorizationReq.Warning)        'mlngPOSAuthReq
            ElseIf optPOSAuthRCBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPOSAuthReq", mEnums.PL_AuthorizationReq.Xerror)         'mlngPOSAuthReq
            End If

            cm2.Parameters.AddWithValue("@SQbitDSValidateDailySales", chkDSValidateDailySales.Checked)  'mblnDSValidateDailySales
            ' The clear-documents flags for each side are saved as plain checkbox states.
            cm2.Parameters.AddWithValue("@SQbitARClearDocs", chkARClearDocs.Checked)                    'mblnARClearDocs
            cm2.Parameters.AddWithValue("@SQbitAPClearDocs", chkAPClearDocs.Checked)                    'mblnAPClearDocs
            cm2.Parameters.AddWithValue("@SQbitAPAutoPrintInv", chkAPAutoPrintInv.Checked)              'mblnAPAutoPrintInv
            cm2.Parameters.AddWithValue("@SQbitWHAutoPrintInv", chkWHAutoPrintInv.Checked)              'mblnWHAutoPrintInv
            cm2.Parameters.AddWithValue("@SQbitDSAutoPrintInv", chkDSAutoPrintInv.Checked)              'mblnDSAutoPrintInv
            ' This stores the actual-count option as a Boolean. Any other stock-take choice saves
            ' False.
            cm2.Parameters.AddWithValue("@SQStockTakeMethod", optStockActual.Checked)
            ' Returns use mEntEnums rather than mEnums. The same three members serve both the
            ' receivable credit note group and the payable return group.
            If optARCreateCNInv.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARCreateReturn", mEntEnums.PL_CreateReturn.Invoice)      'mARCreateReturn
            ElseIf optARCreateCNIcon.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARCreateReturn", mEntEnums.PL_CreateReturn.Screen_Icon) 'mARCreateReturn
            ElseIf optARCreateCNBoth.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARCreateReturn", mEntEnums.PL_CreateReturn.Both)         'mARCreateReturn
            End If
            If optAPCreateRTInv.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPCreateReturn", mEntEnums.PL_CreateReturn.Invoice)      'mAPCreateReturn
            ElseIf optAPCreateRTIcon.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPCreateReturn", mEntEnums.PL_CreateReturn.Screen_Icon) 'mAPCreateReturn
            ElseIf optAPCreateRTBoth.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAPCreateReturn", mEntEnums.PL_CreateReturn.Both)         'mAPCreateReturn
            End If
            cm2.Parameters.AddWithValue("@SQbitARAllowProcessTotal", chkARAllowProcessTotal.Checked)    'mblnARAllowProcessTotal
            cm2.Parameters.AddWithValue("@SQbitAPAllowProcessTotal", chkAPAllowProcessTotal.Checked)    'mblnAPAllowProcessTotal
            cm2.Parameters.AddWithValue("@SQbitPCRecPayJnl", chkCenterRecPayJnl.Checked)                'mRecPayCenter
            cm2.Parameters.AddWithValue("@SQbitProjSales", chkProjectSales.Checked)                     'mSalesProject
            cm2.Parameters.AddWithValue("@SQbitProjFHQuotes", chkProjectFHQuotes.Checked)               'mFHQProject
            cm2.Parameters.AddWithValue("@SQbitProjPurch", chkProjectPurchases.Checked)                 'mPurchProject
            cm2.Parameters.AddWithValue("@SQbitProjGRV", chkProjectGRV.Checked)                         'mGRVProject
            cm2.Parameters.AddWithValue("@SQbitProjAllowPostInactive", chkProjAllowPosts.Checked)       'mProjAllowPostInactive
            cm2.Parameters.AddWithValue("@SQintDefUpdateBank", cboDefUpdateBank.SelectedIndex)          'mDefUpdateBank
            cm2.Parameters.AddWithValue("@SQbitProjRecPayJnl", chkProjectRecPayJnl.Checked)             'mRecPayProject
            ' Only the Yes option's state is saved. The No option saves False.
            cm2.Parameters.AddWithValue("@SQbitAPPmtRequiresApprovals", optAPPmtRequiresApprovalY.Checked)  'mblnAPPmtRequiresApprovals
            ' Only index 1 saves True. Any other index, including no selection, saves False.
            cm2.Parameters.AddWithValue("@bitCurrencyHasDecimal", IIf(cboCurrencyDecimal.SelectedIndex = 1, True, False))  'mblnHasDecimal           
            ' The overdue-invoice group uses XError for its blocking member. A missing selection
            ' leaves the parameter unsupplied.
            If optAROverdueInvoicesAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOnOverdueINV", mEnums.PL_ARCreditBlockOnOverdueINV.Allow)          'mlngBlockOnOverdueINV
            ElseIf optAROverdueInvoicesWarn.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOnOverdueINV", mEnums.PL_ARCreditBlockOnOverdueINV.Warning)          'mlngBlockOnOverdueINV
            ElseIf optAROverdueInvoicesBlock.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOnOverdueINV", mEnums.PL_ARCreditBlockOnOverdueINV.XError)          'mlngBlockOnOverdueINV
            End If
            cm2.Parameters.AddWithValue("@SQbitFHQRequireApproval", chkFHQRequireApproval.Checked)          'mblnFHQRequireApproval

            ' The stored convention comes from mEntEnums. The validation near the top already
            ' required the segment details for any choice other than free format.
            If optRecCodeConFreeFormat.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRecCodeConvention", mEntEnums.PL_AccountNumberCodeCon.FreeForm)         'mlngRecCodeConvention
            ElseIf optRecCodeConManual.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRecCodeConvention", mEntEnums.PL_AccountNumberCodeCon.Manual)           'mlngRecCodeConvention
            ElseIf optRecCodeConSystemGenerated.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintRecCodeConvention", mEntEnums.PL_AccountNumberCodeCon.SystemGenerated)  'mlngRecCodeConvention
            End If
            ' Segment counts are saved under every convention, including free format, where they
            ' are not validated.
            cm2.Parameters.AddWithValue("@SQintRecCodeConSeg1CharCount", nudRecCodeConSeg1CharCount.Value)                  'mlngRecCodeConSeg1CharCount
            ' If evaluates Substring(0, 1) only when the combo is enabled, so a disabled combo
            ' stores an empty string. Only the first character of the type text is stored. The check
            ' above makes the text non-empty only when the convention is not free format.
            cm2.Parameters.AddWithValue("@SQstrRecCodeConSeg1CharType", If(cboRecCodeConSeg1CharType.Enabled = True, cboRecCodeConSeg1CharType.Text.Substring(0, 1), ""))                 'mstrRecCodeConSeg1CharType
            cm2.Parameters.AddWithValue("@SQintRecCodeConSeg2CharCount", nudRecCodeConSeg2CharCount.Value)                  'mlngRecCodeConSeg2CharCount
            cm2.Parameters.AddWithValue("@SQstrRecCodeConSeg2CharType", If(cboRecCodeConSeg2CharType.Enabled = True, cboRecCodeConSeg2CharType.Text.Substring(0, 1), ""))                 'mstrRecCodeConSeg2CharType

            If optPayCodeConFreeFormat.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPayCodeConvention", mEntEnums.PL_AccountNumberCodeCon.FreeForm)         'mlngPayCodeConvention
            ElseIf optPayCodeConManual.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPayCodeConvention", mEntEnums.PL_AccountNumberCodeCon.Manual)           'mlngPayCodeConvention
            ElseIf optPayCodeConSystemGenerated.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintPayCodeConvention", mEntEnums.PL_AccountNumberCodeCon.SystemGenerated)  'mlngPayCodeConvention
            End If
            cm2.Parameters.AddWithValue("@SQintPayCodeConSeg1CharCount", nudPayCodeConSeg1CharCount.Value)                  'mlngPayCodeConSeg1CharCount
            ' The extra Text <> "" test means an enabled but empty payable combo stores an empty
            ' string instead of reaching Substring on empty text. With a type text such as Alpha,
            ' only A is stored.
            cm2.Parameters.AddWithValue("@SQstrPayCodeConSeg1CharType", If(cboPayCodeConSeg1CharType.Enabled = True AndAlso cboPayCodeConSeg1CharType.Text <> "", cboPayCodeConSeg1CharType.Text.Substring(0, 1), ""))                 'mstrPayCodeConSeg1CharType
            cm2.Parameters.AddWithValue("@SQintPayCodeConSeg2CharCount", nudPayCodeConSeg2CharCount.Value)                  'mlngPayCodeConSeg2CharCount
            cm2.Parameters.AddWithValue("@SQstrPayCodeConSeg2CharType", If(cboPayCodeConSeg2CharType.Enabled = True AndAlso cboPayCodeConSeg2CharType.Text <> "", cboPayCodeConSeg2CharType.Text.Substring(0, 1), ""))                 'mstrPayCodeConSeg2CharType

            ' The combo's Text is saved. That is the displayed text, whether it was picked from
            ' the list or typed, and an empty string when blank.
            cm2.Parameters.AddWithValue("@SQstrFHQPricelist", cboPricelist.Text)                                             'mstrFHQPricelist

            cm2.Parameters.AddWithValue("@SQbitWithholdingTaxAR", chkWithholdingAR.Checked)                                  'mblnWithholdingTaxAR
            cm2.Parameters.AddWithValue("@SQbitWithholdingTaxAP", chkWithholdingAP.Checked)                                  'mblnWithholdingTaxAP

            ' List view items are read by fixed position: 0 invoice, 1 order, 3 quote, 4 the
            ' remaining sales document, and 2 credit request (read further down). Reordering the
            ' list items changes which flag is saved.
            cm2.Parameters.AddWithValue("@SQbitInvImgOnSI", lvwImagesOnDocuments.Items(0).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvImgOnSO", lvwImagesOnDocuments.Items(1).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvImgOnSQ", lvwImagesOnDocuments.Items(3).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvImgOnSFHQ", lvwImagesOnDocuments.Items(4).Checked)

            cm2.Parameters.AddWithValue("@SQbitInvAdjustWHTransferCost", chkAdjustWHTransferCost.Checked)               'mblnAdjustWHTransferCost
            cm2.Parameters.AddWithValue("@SQbitProjJournal", chkProjectJournal.Checked)                                 'mJournalProject
            ' The credit request image flag is item 2 of the sales list. It is added here, away
            ' from its neighbours, which works because parameters bind by name.
            cm2.Parameters.AddWithValue("@SQbitInvImgOnCR", lvwImagesOnDocuments.Items(2).Checked)
            ' Both report timeouts are stored as the Decimal values of their spin boxes.
            cm2.Parameters.AddWithValue("@SQintReportTimeout", nudReportTimeout.Value)                                  'mlngReportTimeout
            cm2.Parameters.AddWithValue("@SQintReportTimeoutVPN", nudReportTimeoutVPN.Value)                            'mlngReportTimeoutVPN
            cm2.Parameters.AddWithValue("@SQbitAutoInvokeGRV", chkAutoInvokeGRV.Checked)                                'mblnInvokeGRVForWithOutGRVINV
            cm2.Parameters.AddWithValue("@SQbitPCAllocPerc", chkCenterAllocPerc.Checked)
            cm2.Parameters.AddWithValue("@SQbitARIncludeOpenOrdersInCreditLimit", chkARIncludeOpenOrdersInCL.Checked)   'mblnInclOpenOrdersInCreditLimit
            ' This is True when the salesperson is set at line level. The other option stores
            ' False.
            cm2.Parameters.AddWithValue("@SQbitARSalesPersonLevel", optSPLineLevel.Checked)                             'mblnSalesPersonAtLine

            ' Purchase image items by position: 0 invoice, 1 order, 2 quote. Item 3 is read
            ' further down for BRQ.
            cm2.Parameters.AddWithValue("@SQbitInvImgOnPI", lvwImagesOnPurchaseDocuments.Items(0).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvImgOnPO", lvwImagesOnPurchaseDocuments.Items(1).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvImgOnPQ", lvwImagesOnPurchaseDocuments.Items(2).Checked)

            ' The box reads as enabling airtime, so its negation is stored in bitDisableAirtime.
            cm2.Parameters.AddWithValue("@SQbitDisableAirtime", Not chkAirtimeDisable.Checked)
            cm2.Parameters.AddWithValue("@SQintAirProvider", cboAirProviders.SelectedIndex)
            ' The airtime URL, account and user name are saved as typed, whether airtime is on or
            ' off.
            cm2.Parameters.AddWithValue("@SQstrAirURL", txtAirURL.Text)
            cm2.Parameters.AddWithValue("@SQstrAirAccNo", txtAirAccNo.Text)
            cm2.Parameters.AddWithValue("@SQstrAirUsername", txtAirUsername.Text)
            ' The airtime password and key are passed through oEnc.uEncryptString with the
            ' argument "Airtime" before storing. Whatever reads them back must use the same
            ' argument.
            cm2.Parameters.AddWithValue("@SQstrAirPassword", oEnc.uEncryptString(txtAirPassword.Text, "Airtime"))
            cm2.Parameters.AddWithValue("@SQstrAirKey", oEnc.uEncryptString(txtAirKey.Text, "Airtime"))

            cm2.Parameters.AddWithValue("@SQbitLotsOverUnder", chkLotOverUnder.Checked)

            cm2.Parameters.AddWithValue("@SQbitSMTPRequireSSL", chkEmailSMTPEnableSSL.Checked)
            ' The port is stored from its spin box whatever send option is chosen. The direct-send
            ' validation above does not check it.
            cm2.Parameters.AddWithValue("@SQintSMTPPort", nudEmailSMTPPort.Value)

            ' Extended description items by position, matching the image lists: sales 0 SI, 1 SO,
            ' 2 CR, 3 SQ, 4 SFHQ. Purchase items are 0 PI, 1 PO and 2 PQ, with 3 BRQ read further
            ' down.
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnSI", lvwExtDescOnSalesDocs.Items(0).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnSO", lvwExtDescOnSalesDocs.Items(1).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnCR", lvwExtDescOnSalesDocs.Items(2).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnSQ", lvwExtDescOnSalesDocs.Items(3).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnSFHQ", lvwExtDescOnSalesDocs.Items(4).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnPI", lvwExtDescOnPurchaseDocs.Items(0).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnPO", lvwExtDescOnPurchaseDocs.Items(1).Checked)
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnPQ", lvwExtDescOnPurchaseDocs.Items(2).Checked)

            ' Each of these three stores the state of the option whose name ends in User. Choosing
            ' the alternative saves False.
            cm2.Parameters.AddWithValue("@SQbitARDefSP", optARDefSPUser.Checked)
            cm2.Parameters.AddWithValue("@SQbitARDefDept", optARDefDeptUser.Checked)
            cm2.Parameters.AddWithValue("@SQbitAPDefDept", optAPDefDeptUser.Checked)

            cm2.Parameters.AddWithValue("@SQbitAirAllowDocumentCrediting", chkVoucherAllowCrediting.Checked)

            ' These four POS-related flags are saved in tblCoOpts, separately from the tblPOSOpts
            ' row written later.
            cm2.Parameters.AddWithValue("@SQbitCentersPOS", chkCenterPOS.Checked)
            cm2.Parameters.AddWithValue("@SQbitPOSEnableCenters", chkPOSCenters.Checked)
            cm2.Parameters.AddWithValue("@SQbitPOSEnableUDF", chkPOSUDF.Checked)
            cm2.Parameters.AddWithValue("@SQbitPOSEnableUpsell", chkPOSUpsell.Checked)

            ' Only the compounded option's state is stored. The other interest option saves False.
            cm2.Parameters.AddWithValue("@SQbitARCompoundedInt", optARCompoundedInt.Checked)

            ' This is a two-way choice with no Else. If neither location nor company is checked,
            ' @SQintGPCalcInvLevel is missing and the INSERT fails.
            If optGPLocation.Checked Then
                cm2.Parameters.AddWithValue("@SQintGPCalcInvLevel", mEntEnums.PL_GPCalcInvLevel.Location)
            ElseIf optGPCompany.Checked Then
                cm2.Parameters.AddWithValue("@SQintGPCalcInvLevel", mEntEnums.PL_GPCalcInvLevel.Company)
            End If

            ' Four cost bases feed one integer. As with the other groups, having none checked
            ' means the INSERT fails.
            If optGPStanCost.Checked Then
                cm2.Parameters.AddWithValue("@SQintGPCalcLPP", mEntEnums.PL_GPCalcLPP.StandardCost)
            ElseIf optGPLPP.Checked Then
                cm2.Parameters.AddWithValue("@SQintGPCalcLPP", mEntEnums.PL_GPCalcLPP.LastReceivedPrice)
            ElseIf optGPHighest.Checked Then
                cm2.Parameters.AddWithValue("@SQintGPCalcLPP", mEntEnums.PL_GPCalcLPP.Highest)
            ElseIf optGPMoveAvgCost.Checked Then
                cm2.Parameters.AddWithValue("@SQintGPCalcLPP", mEntEnums.PL_GPCalcLPP.MovingAverageCost)
            End If

            ' The over credit limit and overdue orders groups use Block as their last member,
            ' unlike the overdue invoice group, which uses XError.
            If optAROverCreditAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintOverCreditLimit", mEnums.PL_AROverCreditLimit.Allow)          'mlngOverCreditLimit
            ElseIf optAROverCreditWarn.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintOverCreditLimit", mEnums.PL_AROverCreditLimit.Warning)          'mlngOverCreditLimit
            ElseIf optAROverCreditBlock.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintOverCreditLimit", mEnums.PL_AROverCreditLimit.Block)          'mlngOverCreditLimit
            End If

            If optAROverdueOrdersAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOnOverdueORD", mEnums.PL_ARCreditBlockOnOverdueORD.Allow)          'mlngBlockOnOverdueORD
            ElseIf optAROverdueOrdersWarn.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOnOverdueORD", mEnums.PL_ARCreditBlockOnOverdueORD.Warning)          'mlngBlockOnOverdueORD
            ElseIf optAROverdueOrdersBlock.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOnOverdueORD", mEnums.PL_ARCreditBlockOnOverdueORD.Block)          'mlngBlockOnOverdueORD
            End If

            cm2.Parameters.AddWithValue("@SQbitBlockOnOverdueORDConvert", chkAROverueOrdersConvertSQ.Checked)      'mblnBlockOnOverdueORDConvert
            cm2.Parameters.AddWithValue("@SQbitOverCreditLimitConvert", chkAROverCreditConvertSQ.Checked)      'mblnOverCreditLimitConvert
            ' Both credit block limits are saved from their spin boxes whatever the credit options
            ' above say.
            cm2.Parameters.AddWithValue("@SQdecCreditBlockSILimit", nudCreditBlockSI.Value)                 'mlngOverCreditLimitINV
            cm2.Parameters.AddWithValue("@SQdecCreditBlockSOLimit", nudCreditBlockSO.Value)                 'mlngOverCreditLimitSO
            cm2.Parameters.AddWithValue("@SQbitWHAutoAssignPT", chkWHAutoAssignPT.Checked)                 'mblnWHAutoAssignPT
            cm2.Parameters.AddWithValue("@SQbitAPToMDaP", chkAPToMDaP.Checked)
            ' Issue is added before Print here, while the INSERT lists Print first. Binding by
            ' name makes that order irrelevant.
            cm2.Parameters.AddWithValue("@SQbitWHAutoIssuePT", chkWHAutoIssuePT.Checked)                'mblnWHAutoIssuePT
            cm2.Parameters.AddWithValue("@SQbitWHAutoPrintPT", chkWHAutoPrintPT.Checked)                'mblnWHAutoPrintPT
            cm2.Parameters.AddWithValue("@SQbitProjDelAdvice", chkProjectDelAdvice.Checked)                'mblnProjectDeliveryAdvice
            cm2.Parameters.AddWithValue("@SQbitARDelAdvSO", chkARDelAdvSO.Checked)                'mblnARDeliveryAdviceSalesOrder
            cm2.Parameters.AddWithValue("@SQbitAutoInvokeDA", chkAutoInvokeDA.Checked)                'mblnInvokeDAForWithOutDAINV
            cm2.Parameters.AddWithValue("@SQbitARShowPricesDAProcess", chkARShowPricesDAProcess.Checked)                'mblnARShowPricesDAProcess
            cm2.Parameters.AddWithValue("@SQbitARShowPricesDAPrint", chkARShowPricesDAPrint.Checked)                'mblnARShowPricesDAPrint
            cm2.Parameters.AddWithValue("@SQblnARRequestVAT", chkARRequestVAT.Checked)                'mblnRequestVAT
            cm2.Parameters.AddWithValue("@SQdecARMinValueForVAT", nudARMinValueForVAT.Value)                'mdecARMinValueForVAT
            ' The state of the last received cost option is stored in the NegInvMovingAvg column.
            ' Choosing the other option stores False.
            cm2.Parameters.AddWithValue("@SQbitNegInvMovingAvg", optNegInvLastRecCost.Checked)                'mNegInvMovingAvg
            cm2.Parameters.AddWithValue("@SQbitAddSignature", chkAddSignature.Checked)                'mblnAddSignature
            ' Periodic mode saves True here, and any other inventory mode saves False.
            cm2.Parameters.AddWithValue("@SQbitNonIntegrated", optPeriodic.Checked)                'mblnNonIntegrated
            ' Periodic mode always saves the changed flag as True. Otherwise the flag comes from
            ' its checkbox.
            If optPeriodic.Checked = True Then
                cm2.Parameters.AddWithValue("@SQbitNonIntegratedChanged", True)                'mblnNonIntegratedChanged
            Else
                cm2.Parameters.AddWithValue("@SQbitNonIntegratedChanged", chkInvIntChanged.Checked)
            End If

            ' If the Daily to Monthly prompt was declined, the Daily radio was re-checked above,
            ' so Daily is what gets saved here.
            If rdbDepreicationMonthly.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintDepreciationCalculationMethod", mEnums.PL_DepreciationCalculationMethod.Monthly)
            ElseIf rdbDepreicationDaily.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintDepreciationCalculationMethod", mEnums.PL_DepreciationCalculationMethod.Daily)
            End If

            ' SelectedItem goes in as an object. When nothing is selected the value is a null
            ' reference, which SqlClient treats as a missing parameter, so the INSERT fails. The
            ' country code below passes DBNull.Value to store NULL instead.
            cm2.Parameters.AddWithValue("@SQintDecimalQuantity", cboDecimalQuantity.SelectedItem)  'mintDecimalQuantity

            ' The scale reading flag, its import folder and the over/under flag are saved as
            ' entered. The folder is not checked for existence here.
            cm2.Parameters.AddWithValue("@SQbitManScaleRead", chkMFActivateScale.Checked)             'mManScaleRead
            cm2.Parameters.AddWithValue("@SQstrManScaleFolder", txtMFImportFolder.Text)                    'mManScaleFolder
            cm2.Parameters.AddWithValue("@SQbitManOverUnder", chkMFOverUnder.Checked)                       'mManOverUnder

            ' Manufacturing authorization uses the same enum and three-way pattern as payables,
            ' receivables and POS.
            If optManAuthRCBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintManAuthReq", mEnums.PL_AuthorizationReq.Allow)          'mlngManAuthReq
            ElseIf optManAuthRCBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintManAuthReq", mEnums.PL_AuthorizationReq.Warning)        'mlngManAuthReq
            ElseIf optManAuthRCBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintManAuthReq", mEnums.PL_AuthorizationReq.Xerror)         'mlngManAuthReq
            End If

            ' This department rule reuses PL_DepartmentReq with its own radio group. Having none
            ' checked leaves the parameter unsupplied.
            If optGLRPJDeptBlankAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintGLRPJDepartmentReq", mEnums.PL_DepartmentReq.DeptReqAllow)          'mDepartmentReq
            ElseIf optGLRPJDeptBlankWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintGLRPJDepartmentReq", mEnums.PL_DepartmentReq.DeptReqWarning)        'mDepartmentReq
            ElseIf optGLRPJDeptBlankError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintGLRPJDepartmentReq", mEnums.PL_DepartmentReq.DeptReqError)          'mDepartmentReq
            End If

            cm2.Parameters.AddWithValue("@SQbitPCInvIssReq", chkCenterInvIssReq.Checked)  'mblnCenterInvIssReq

            cm2.Parameters.AddWithValue("@SQbitProjInvAdj", chkProjectInvAdj.Checked)  'mblnProjInvAdj
            cm2.Parameters.AddWithValue("@SQbitProjInvIssReq", chkProjectInvIssReq.Checked)  'mblnProjInvIssReq
            cm2.Parameters.AddWithValue("@SQbitProjInvIntReq", chkProjectInvIntReq.Checked)  'mblnProjInvIntReq

            ' MaskedTextBox.Text follows the control's TextMaskFormat, so that setting decides
            ' whether mask literals and prompt characters are saved.
            cm2.Parameters.AddWithValue("@SQGLAccountSegment", mskAccountNumberFormat.Text)  'SQGLAccountSegment

            ' The PO approvals tick also decides the two project approval flags saved further
            ' down.
            cm2.Parameters.AddWithValue("@SQblnPOApprovalsEnable", chkPOApprovals.Checked)  'mPOApprovalsEnable
            cm2.Parameters.AddWithValue("@SQblnPOApprovalsDocLimitEnable", chkPOApprovalDocLimit.Checked)  'mPOApprovalsDocLimitEnable
            cm2.Parameters.AddWithValue("@SQblnPOApprovalsVenLimitEnable", chkPOApprovalVenLimit.Checked)  'mPOApprovalsVenLimitEnable
            ' Both default limits are saved even when their limit tick boxes are off.
            cm2.Parameters.AddWithValue("@SQdecPODefaultDocLimit", numDocLimit.Value)  'mdecPODefaultDocLimit
            cm2.Parameters.AddWithValue("@SQdecPODefaultVenLimit", numVendorLimit.Value)  'mdecPODefaultVenLimit

            ' Item 3 of each purchase list is the BRQ entry. It is added here, away from the PI,
            ' PO and PQ flags.
            cm2.Parameters.AddWithValue("@SQbitInvExtDescOnBRQ", lvwExtDescOnPurchaseDocs.Items(3).Checked)  'mblnExtDescOnBRQ
            cm2.Parameters.AddWithValue("@SQbitInvImgOnBRQ", lvwImagesOnPurchaseDocuments.Items(3).Checked)  'mblnImgOnBRQ
            cm2.Parameters.AddWithValue("@SQbitWHRecSerialLotNum", chkWHRecSerialLotNum.Checked)  'mblnWHRecSerialLotNum

            ' Only the standard cost option's state is stored. The other close-job option saves
            ' False.
            cm2.Parameters.AddWithValue("@SQbitManStandardCost", optManCloseJobSC.Checked)  'mblnManStandardCost
            cm2.Parameters.AddWithValue("@SQbitPurchCostVar", chkPurchaseCostVariance.Checked)  'mblnPurchCostVar
            cm2.Parameters.AddWithValue("@SQbitWarnPurchOver", chkWarnPurchaseOver.Checked)  'mblnWarnPurchOver
            ' The over-purchase percentage is saved whether or not the warning is ticked.
            cm2.Parameters.AddWithValue("@SQdecWarnPurchOverPerc", numWarnPurchaseOver.Value)  'mdecWarnPurchaseOverPerc

            ' Sales order unavailability has three outcomes from mEntEnums, with XError as the
            ' strictest.
            If optSOUnavailableAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintSOUnavailable", mEntEnums.PL_SOUnavailable.Allow)  'mlngSOUnavailable
            ElseIf optSOUnavailableWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintSOUnavailable", mEntEnums.PL_SOUnavailable.Warning)  'mlngSOUnavailable
            ElseIf optSOUnavailableError.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintSOUnavailable", mEntEnums.PL_SOUnavailable.XError)  'mlngSOUnavailable
            End If

            cm2.Parameters.AddWithValue("@SQdecDimensionFactor", nudFactorCL.Value)  'mdecDimensionFactor
            cm2.Parameters.AddWithValue("@SQbitActivateProcessingDocument", chkActivateProcessingDocCL.Checked)  'mblnActivateProcessingDocument
            cm2.Parameters.AddWithValue("@SQstrDimUnitOfMeasure", txtUnitofMeasureCL.Text)  'mstrDimUnitOfMeasure

            ' This third credit group covers blocking over the limit on invoices. Its two amounts
            ' follow, each from its own spin box.
            If optAROverCreditLimitAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOverCreditLimitINV", mEnums.PL_AROverCreditLimitINV.Allow)  'mlngBlockOverCreditLimitINV
            ElseIf optAROverCreditLimitWarn.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOverCreditLimitINV", mEnums.PL_AROverCreditLimitINV.Warning)  'mlngBlockOverCreditLimitINV
            ElseIf optAROverCreditLimitBlock.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintBlockOverCreditLimitINV", mEnums.PL_AROverCreditLimitINV.XError)  'mlngBlockOverCreditLimitINV
            End If
            cm2.Parameters.AddWithValue("@SQdecBlockOverCreditLimitINV", nudAROverCreditLimitSI.Value)  'mdecBlockOverCreditLimitINV
            cm2.Parameters.AddWithValue("@SQdecBlockOverCreditLimitSO", nudAROverCreditLimitSO.Value)  'mdecBlockOverCreditLimitSO
            cm2.Parameters.AddWithValue("@SQbitProjInvRepack", chkProjectInvRepack.Checked)  'mblnProjInvRepack

            ' With PO approvals on, both project approval flags are forced to 0. Only when PO
            ' approvals are off do the two radio buttons decide.
            If chkPOApprovals.Checked Then
                ' Integer 0 is sent here where the other branch sends Booleans. This overrides
                ' whatever the two radios show.
                cm2.Parameters.AddWithValue("@SQblnPROApprovalsPO", 0)
                cm2.Parameters.AddWithValue("@SQblnPROApprovalsPR", 0)
            Else
                cm2.Parameters.AddWithValue("@SQblnPROApprovalsPO", optAPPOApprove.Checked)
                cm2.Parameters.AddWithValue("@SQblnPROApprovalsPR", optAPPRApprove.Checked)
            End If

            cm2.Parameters.AddWithValue("@SQbitCustStockCodes", chkCustStockCodes.Checked)

            cm2.Parameters.AddWithValue("@SQdecSSPPercentage", nudSSPPercent.Value)
            cm2.Parameters.AddWithValue("@SQintSSPMargMark", cboSSPMargMark.SelectedIndex)
            ' Unlike most groups, pricing update and rounding have an Else. With no radio checked
            ' they save LastPurchasePrice and No_change rather than failing. The "one" rounding
            ' option also maps to No_change.
            If optSSPLPP.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPUpdate", mEntEnums.PL_SetSystemPricingUpdate.LastPurchasePrice)
            ElseIf optSSPVLC.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPUpdate", mEntEnums.PL_SetSystemPricingUpdate.ItemValueLastCost)
            ElseIf optSSPNLC.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPUpdate", mEntEnums.PL_SetSystemPricingUpdate.NewLastCost)
            ElseIf optSSPNIC.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPUpdate", mEntEnums.PL_SetSystemPricingUpdate.NewItemCost)
            Else
                cm2.Parameters.AddWithValue("@SQintSSPUpdate", mEntEnums.PL_SetSystemPricingUpdate.LastPurchasePrice)
            End If
            If optSSPZeroOne.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPRound", mEntEnums.PL_SetSystemPricingRound.First_decimal_place)
            ElseIf optSSPOne.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPRound", mEntEnums.PL_SetSystemPricingRound.No_change)
            ElseIf optSSPFive.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPRound", mEntEnums.PL_SetSystemPricingRound.Multiple_of_five)
            ElseIf optSSPFifty.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPRound", mEntEnums.PL_SetSystemPricingRound.Multiple_of_fifty)
            ElseIf optSSPWhole.Checked Then
                cm2.Parameters.AddWithValue("@SQintSSPRound", mEntEnums.PL_SetSystemPricingRound.Whole_number)
            Else
                cm2.Parameters.AddWithValue("@SQintSSPRound", mEntEnums.PL_SetSystemPricingRound.No_change)
            End If
            cm2.Parameters.AddWithValue("@SQbitARReceiptsOnSalesOrder", chkAllowReceiptToSalesOrder.Checked)

            cm2.Parameters.AddWithValue("@SQbitARDropShipments", chkARDropShipments.Checked)


            ' There are two options and no Else. If neither is checked, @SQintAccrualProcess is
            ' unsupplied and the INSERT fails.
            If optAPGRVAccrual.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAccrualProcess", mEnums.PL_AccrualProcessing.GRV)
            ElseIf optAPVendorInvoiceAccrual.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintAccrualProcess", mEnums.PL_AccrualProcessing.VendorInvoice)
            End If

            cm2.Parameters.AddWithValue("@SQbitCenterBM", chkCenterBM.Checked)
            cm2.Parameters.AddWithValue("@SQbitProjBM", chkProjectBM.Checked)
            ' The reader flag and the two location texts are saved as entered.
            ' ValidationforPromptek has already run during the checking phase.
            cm2.Parameters.AddWithValue("@SQbitManPromtekRead", chkActivatePromptek.Checked)              'mblnPromptek
            cm2.Parameters.AddWithValue("@SQstrManPromtekLoc", txtPrompLocation.Text)                      'mstrPromptekLoc
            cm2.Parameters.AddWithValue("@SQstrManPromtekBinLoc", txtbinlocation.Text)                      'mstrBinLocation

            cm2.Parameters.AddWithValue("@SQbitAllowBin", chkBinLocations.Checked)
            ' The company code text goes into tblCoOpts as typed.
            cm2.Parameters.AddWithValue("@SQCompCode", txtCompCode.Text)

            ' The paths, user IDs and passwords for both transfer targets are taken directly from
            ' their text boxes.
            cm2.Parameters.AddWithValue("@SQstrPalladiumFTPPath", txtPalladiumFTPPath.Text)
            cm2.Parameters.AddWithValue("@SQstrPalladiumFTPUserID", txtPalladiumFTPUserID.Text)
            cm2.Parameters.AddWithValue("@SQstrPalladiumFTPPassword", txtPalladiumFTPPassword.Text)

            cm2.Parameters.AddWithValue("@SQstrPromtekFTPPath", txtPromtekFTPPath.Text)
            cm2.Parameters.AddWithValue("@SQstrPromtekFTPUserID", txtPromtekFTPUserId.Text)
            cm2.Parameters.AddWithValue("@SQstrPromtekFTPPassword", txtPromtekFTPPassword.Text)

            ' This group has an Else, so any state other than item exclusion, including no
            ' selection, saves Value_Based.
            If optCBItemExclusion.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintCBDefaultItem", mEntEnums.PL_ValueBased.Item_Exclusion)
            Else
                cm2.Parameters.AddWithValue("@SQintCBDefaultItem", mEntEnums.PL_ValueBased.Value_Based)
            End If

            ' Delivery date confirmation has Allow, Warning and Ignore members. If none is
            ' checked, the parameter is unsupplied.
            If optARConfDelDtOnSaleAllow.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARConfirmDelDtOnSaleDoc", mEnums.PL_ARConfirmDeliveryDateOnSale.Allow)
            ElseIf optARConfDelDtOnSaleWarning.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARConfirmDelDtOnSaleDoc", mEnums.PL_ARConfirmDeliveryDateOnSale.Warning)
            ElseIf optARConfDelDtOnSaleIgnore.Checked = True Then
                cm2.Parameters.AddWithValue("@SQintARConfirmDelDtOnSaleDoc", mEnums.PL_ARConfirmDeliveryDateOnSale.Ignore)
            End If

            cm2.Parameters.AddWithValue("@SQbitARDeliveryAdvice", chkARDeliveryAdvice.Checked)

            cm2.Parameters.AddWithValue("@SQbitPODRequired", chkPODRequired.Checked)

            ' Internal requisition approvals mirror the PO approval set: an enable flag, two limit
            ' flags and two default amounts.
            cm2.Parameters.AddWithValue("@SQblnIRApprovalsEnable", chkIRApprovals.Checked)  'mIRApprovalsEnable
            cm2.Parameters.AddWithValue("@SQblnIRApprovalsDocLimitEnable", chkIRApprovalDocLimit.Checked)  'mIRApprovalsDocLimitEnable
            cm2.Parameters.AddWithValue("@SQblnIRApprovalsEmpLimitEnable", chkIRApprovalEmpLimit.Checked)  'mIRApprovalsEmpLimitEnable
            cm2.Parameters.AddWithValue("@SQdecIRDefaultDocLimit", numIRDocLimit.Value)  'mldecIRDefaultDocLimit
            cm2.Parameters.AddWithValue("@SQdecIRDefaultEmpLimit", numIREmpLimit.Value)  'mldecIRDefaultEmpLimit
            ' This is True when employees are set at line level.
            cm2.Parameters.AddWithValue("@SQbitInvEmpLevel", optEmpLineLevel.Checked) 'mblnEmploySetAtLineLevel

            cm2.Parameters.AddWithValue("@SQbitEasyRosterDatabaseUpdate", chkERDatabaseUpdate.Checked) 'mblnEasyRosterDBUpdate

            ' Roster connection fields are stored trimmed only while the update is on. Turning the
            ' update off blanks all four in the table.
            If chkERDatabaseUpdate.Checked = True Then
                cm2.Parameters.AddWithValue("@SQstrEasyRosterServerName", txtERServerName.Text.Trim) 'mstrEasyRosterServerName
                cm2.Parameters.AddWithValue("@SQstrEasyRosterUsername", txtERUsername.Text.Trim)    'mstrEasyRosterUsername
                cm2.Parameters.AddWithValue("@SQstrEasyRosterPassword", txtERPassword.Text.Trim)    'mstrEasyRosterPassword
                cm2.Parameters.AddWithValue("@SQstrEasyRosterDatabase", txtERDatabase.Text.Trim)    'mstrEasyRosterDatabase
            ElseIf chkERDatabaseUpdate.Checked = False Then
                cm2.Parameters.AddWithValue("@SQstrEasyRosterServerName", String.Empty) 'mstrEasyRosterServerName
                cm2.Parameters.AddWithValue("@SQstrEasyRosterUsername", String.Empty)   'mstrEasyRosterUsername
                cm2.Parameters.AddWithValue("@SQstrEasyRosterPassword", String.Empty)   'mstrEasyRosterPassword
                cm2.Parameters.AddWithValue("@SQstrEasyRosterDatabase", String.Empty)   'mstrEasyRosterDatabase
            End If
            ' This last named parameter fills the final placeholder after the literal values, so
            ' it must stay at the end of the VALUES list.
            cm2.Parameters.AddWithValue("@SQbitTrackBudgetsonPurchaseRequisitions", chkTrackBudgetsonPurchaseRequisitions.Checked)

            ' The DELETE runs only now, after every parameter has been built. Delete plus insert
            ' keeps tblCoOpts at a single row, and both share trans, so a failed insert also
            ' undoes the delete.
            cm.ExecuteNonQuery()
            ' One row is inserted. A failure here is caught below and rolled back together with
            ' the DELETE.
            cm2.ExecuteNonQuery()

            'SMS Settings
            Dim strProvider As String = ""
            ' The stored provider name depends on which option is checked. With neither checked,
            ' an empty string is stored.
            If optPalladiumOld.Checked = True Then
                ' The stored provider is a fixed string chosen by which option is checked, so
                ' renaming the radio buttons changes nothing that is stored.
                strProvider = "SMSPortal"
            ElseIf optPalladiumNew.Checked = True Then
                strProvider = "Infobip"
            End If
            ' The delete and insert share trans, so tblSMSControl keeps its old row if the insert
            ' fails.
            Dim cm3 As New SqlClient.SqlCommand("DELETE FROM tblSMSControl", mSystemVariables.cn, trans)
            Dim cm4 As SqlClient.SqlCommand = _
                New SqlClient.SqlCommand("INSERT INTO tblSMSControl VALUES (@strSMSUser,@strSMSPwd,@bitDisable,@SQlngReceiveID,@SQstrProvider,@SQstrSender,@SQstrCountryTelCode)", mSystemVariables.cn, trans)
            ' SMS credentials are saved even when SMS is switched off, because validation only
            ' demands them when it is on.
            cm4.Parameters.AddWithValue("@strSMSUser", txtUser.Text)
            cm4.Parameters.AddWithValue("@strSMSPwd", txtPassword.Text)
            cm4.Parameters.AddWithValue("@bitDisable", Not chkDisableSMS.Checked)
            ' lngSMSRecID is not an input on this form. The value already held by the form is
            ' written back, so the delete and insert keep it.
            cm4.Parameters.AddWithValue("@SQlngReceiveID", lngSMSRecID)
            cm4.Parameters.AddWithValue("@SQstrProvider", strProvider)
            ' The sender is saved for either provider, though only one provider requires it.
            cm4.Parameters.AddWithValue("@SQstrSender", txtSender.Text)
            ' DBNull.Value stores NULL when no country is chosen. A null reference would count as
            ' a missing parameter.
            If Not IsNothing(cboCountry.SelectedItem) Then cm4.Parameters.AddWithValue("@SQstrCountryTelCode", cboCountry.SelectedItem) Else cm4.Parameters.AddWithValue("@SQstrCountryTelCode", DBNull.Value)

            ' The DELETE runs after every SMS parameter is built, in the same order used for
            ' tblCoOpts.
            cm3.ExecuteNonQuery()
            cm4.ExecuteNonQuery()

            'Last Document IDs
            Dim cm5 As New SqlClient.SqlCommand("DELETE FROM tblLastIDs", mSystemVariables.cn, trans)
            ' Positional INSERT again: the placeholder order must match the tblLastIDs column
            ' order, not the order of the controls on the form.
            Dim cm6 As SqlClient.SqlCommand = _
                New SqlClient.SqlCommand("INSERT INTO tblLastIDs VALUES (@SQInv,@SQSO,@SQQuote,@SQPI,@SQPO,@SQRC," & _
                "@SQDP,@SQJE,@SQCN,@SQDN,@SQRQ,@SQQuSy,@SQGRV,@SQTk,@SQSH,@SQMS,@SQCR,@SQRFQ,@SQPS,@SQDA,@SQWO,@SQJB,@SQWP,@SQIWO,@SQPY,@SQCB,@SQPRO,@SQBM,@SQBMI,@SQInvSerAT,@SQInvTransRX,@SQProcJobsOX)", mSystemVariables.cn, trans)
            ' The table keeps the number before the one shown on the form: entering 1001 stores
            ' 1000. Setting SqlDbType after AddWithValue sends the Decimal from the control as
            ' BigInt. The same minus one and BigInt rule applies to every counter in this block.
            cm6.Parameters.AddWithValue("@SQInv", nudInvoices.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQSO", nudSalesOrders.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQQuote", nudQuotes.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQPI", nudPurchaseInvoices.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQPO", nudPurchaseOrders.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQRC", nudReceipts.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQDP", nudDepositSlip.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQJE", nudJournalJE.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQCN", nudCreditNotes.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQDN", nudDebitNotes.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQRQ", nudRequisition.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQQuSy", nudQuoteSys.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQGRV", nudGRV.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQTk", nudTK.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQSH", nudSH.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQMS", nudMS.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQCR", nudCreditRequest.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQRFQ", nudBulkRFQ.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQPS", nudProductionSchedule.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQDA", nudDeliveryAdvice.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQWO", nudMFWorkOrder.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQJB", nudMFJob.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQWP", nudMFWIP.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQIWO", nudInvWorkOrder.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQPY", nudPayments.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQCB", nudContractBilling.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQPRO", nudPurchaseReorder.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQBM", nudBM.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQBMI", nudBMImport.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQInvSerAT", nudInventoryServices.Value - 1).SqlDbType = SqlDbType.BigInt
            cm6.Parameters.AddWithValue("@SQInvTransRX", nudInventoryTransfers.Value - 1).SqlDbType = SqlDbType.BigInt
            ' A spin box showing 0 stores -1, and one showing 1 stores 0.
            cm6.Parameters.AddWithValue("@SQProcJobsOX", nudProcessJobs.Value - 1).SqlDbType = SqlDbType.BigInt
            ' All 32 counters are written as one row. Deleting first keeps tblLastIDs at that
            ' single row.
            cm5.ExecuteNonQuery()
            cm6.ExecuteNonQuery()

            'Optional Fields
            Dim cm7 As New SqlClient.SqlCommand("DELETE FROM tblOptFields", mSystemVariables.cn, trans)
            ' Unlike the earlier tables, this DELETE runs before the INSERT's parameters are
            ' built. A failure while building them still rolls the DELETE back, because it shares
            ' trans.
            cm7.ExecuteNonQuery()
            ' Positional INSERT into tblOptFields. The parameter names interleave groups, for
            ' example Pay7 to Pay12 after RecDoc12, and Rec13 to Rec18 at the end. They must
            ' follow the table's column order, so new fields go where their columns sit.
            Dim cm8 As SqlClient.SqlCommand = _
                New SqlClient.SqlCommand("INSERT INTO tblOptFields VALUES " & _
            "(@SQstrGL1,@SQstrGL2,@SQstrGL3,@SQstrGL4,@SQstrGL5,@SQstrGL6,@SQstrPay1,@SQstrPay2,@SQstrPay3,@SQstrPay4," & _
            "@SQstrPay5,@SQstrPay6,@SQstrRec1,@SQstrRec2,@SQstrRec3,@SQstrRec4,@SQstrRec5,@SQstrRec6,@SQstrInv1,@SQstrInv2,@SQstrInv3,@SQstrInv4,@SQstrInv5,@SQstrInv6," & _
            "@SQstrPayDoc1,@SQstrPayDoc2,@SQstrPayDoc3,@SQstrPayDoc4,@SQstrPayDoc5,@SQstrPayDoc6,@SQstrPayDoc7,@SQstrPayDoc8,@SQstrPayDoc9,@SQstrPayDoc10,@SQstrPayDoc11,@SQstrPayDoc12," & _
            "@SQstrRecDoc1,@SQstrRecDoc2,@SQstrRecDoc3,@SQstrRecDoc4,@SQstrRecDoc5,@SQstrRecDoc6,@SQstrRecDoc7,@SQstrRecDoc8,@SQstrRecDoc9,@SQstrRecDoc10,@SQstrRecDoc11," & _
            "@SQstrRecDoc12,@SQstrPay7,@SQstrPay8,@SQstrPay9,@SQstrPay10,@SQstrPay11,@SQstrPay12,@SQstrRec7,@SQstrRec8,@SQstrRec9,@SQstrRec10,@SQstrRec11,@SQstrRec12," & _
            "@SQstrPayLine1,@SQstrPayLine2,@SQstrPayLine3,@SQstrPayLine4,@SQstrPayLine5,@SQstrPayLine6,@SQstrPayLine7,@SQstrPayLine8,@SQstrPayLine9,@SQstrPayLine10,@SQstrPayLine11,@SQstrPayLine12," & _
            "@SQstrRecLine1,@SQstrRecLine2,@SQstrRecLine3,@SQstrRecLine4,@SQstrRecLine5,@SQstrRecLine6,@SQstrRecLine7,@SQstrRecLine8,@SQstrRecLine9,@SQstrRecLine10,@SQstrRecLine11,@SQstrRecLine12," & _
            "@SQstrProj1,@SQstrProj2,@SQstrProj3,@SQstrProj4,@SQstrProj5,@SQstrProj6,@SQstrProj7,@SQstrProj8,@SQstrProj9,@SQstrProj10,@SQstrProj11,@SQstrProj12,@SQstrRecDoc13,@SQstrRecDoc14," & _
            "@SQstrDelRoute1,@SQstrDelRoute2,@SQstrDelRoute3,@SQstrDelRoute4,@SQstrDelRoute5,@SQstrDelRoute6," & _
            "@SQstrDelVehicle1,@SQstrDelVehicle2,@SQstrDelVehicle3,@SQstrDelVehicle4,@SQstrDelVehicle5,@SQstrDelVehicle6," & _
            "@SQstrDelDriver1,@SQstrDelDriver2,@SQstrDelDriver3,@SQstrDelDriver4,@SQstrDelDriver5,@SQstrDelDriver6," & _
            "@SQbitGL1,@SQbitGL2,@SQbitGL3,@SQbitGL4,@SQbitGL5,@SQbitGL6,@SQbitPay1,@SQbitPay2,@SQbitPay3,@SQbitPay4,@SQbitPay5,@SQbitPay6," & _
            "@SQbitRec1,@SQbitRec2,@SQbitRec3,@SQbitRec4,@SQbitRec5,@SQbitRec6,@SQbitInv1,@SQbitInv2,@SQbitInv3,@SQbitInv4,@SQbitInv5,@SQbitInv6," & _
            "@SQbitPayDoc1,@SQbitPayDoc2,@SQbitPayDoc3,@SQbitPayDoc4,@SQbitPayDoc5,@SQbitPayDoc6,@SQbitPayDoc7,@SQbitPayDoc8,@SQbitPayDoc9,@SQbitPayDoc10,@SQbitPayDoc11,@SQbitPayDoc12," & _
            "@SQbitRecDoc1,@SQbitRecDoc2,@SQbitRecDoc3,@SQbitRecDoc4,@SQbitRecDoc5,@SQbitRecDoc6,@SQbitRecDoc7,@SQbitRecDoc8,@SQbitRecDoc9,@SQbitRecDoc10,@SQbitRecDoc11,@SQbitRecDoc12,@SQbitPay7,@SQbitPay8,@SQbitPay9,@SQbitPay10,@SQbitPay11,@SQbitPay12,@SQbitRec7,@SQbitRec8,@SQbitRec9,@SQbitRec10,@SQbitRec11,@SQbitRec12," & _
            "@SQbitPayLine1,@SQbitPayLine2,@SQbitPayLine3,@SQbitPayLine4,@SQbitPayLine5,@SQbitPayLine6,@SQbitPayLine7,@SQbitPayLine8,@SQbitPayLine9,@SQbitPayLine10,@SQbitPayLine11,@SQbitPayLine12,@SQbitRecLine1,@SQbitRecLine2,@SQbitRecLine3,@SQbitRecLine4,@SQbitRecLine5,@SQbitRecLine6,@SQbitRecLine7,@SQbitRecLine8,@SQbitRecLine9,@SQbitRecLine10,@SQbitRecLine11,@SQbitRecLine12," & _
            "@SQbitProj1,@SQbitProj2,@SQbitProj3,@SQbitProj4,@SQbitProj5,@SQbitProj6,@SQbitProj7,@SQbitProj8,@SQbitProj9,@SQbitProj10,@SQbitProj11,@SQbitProj12,@SQbitRecDoc13,@SQbitRecDoc14," & _
            "@SQbitDelRoute1,@SQbitDelRoute2,@SQbitDelRoute3,@SQbitDelRoute4,@SQbitDelRoute5,@SQbitDelRoute6," & _
            "@SQbitDelVehicle1,@SQbitDelVehicle2,@SQbitDelVehicle3,@SQbitDelVehicle4,@SQbitDelVehicle5,@SQbitDelVehicle6," & _
            "@SQbitDelDriver1,@SQbitDelDriver2,@SQbitDelDriver3,@SQbitDelDriver4,@SQbitDelDriver5,@SQbitDelDriver6," & _
            " @SQstrFA1, @SQstrFA2, @SQstrFA3, @SQstrFA4, @SQstrFA5, @SQstrFA6, @SQstrFA7, @SQstrFA8, @SQstrFA9, @SQstrFA10, @SQstrFA11, @SQstrFA12," & _
            " @SQbitFA1, @SQbitFA2, @SQbitFA3, @SQbitFA4, @SQbitFA5, @SQbitFA6, @SQbitFA7, @SQbitFA8, @SQbitFA9, @SQbitFA10, @SQbitFA11, @SQbitFA12," & _
            "@SQstrDelMethod1,@SQstrDelMethod2,@SQstrDelMethod3,@SQstrDelMethod4,@SQstrDelMethod5,@SQstrDelMethod6," & _
            "@SQbitDelMethod1,@SQbitDelMethod2,@SQbitDelMethod3,@SQbitDelMethod4,@SQbitDelMethod5,@SQbitDelMethod6,@SQstrRec13,@SQstrRec14,@SQstrRec15,@SQstrRec16,@SQbitRec13,@SQbitRec14,@SQbitRec15,@SQbitRec16,@SQstrRec17,@SQstrRec18,@SQbitRec17,@SQbitRec18)", mSystemVariables.cn, trans)
            ' SqlDbType is set to NVarChar after AddWithValue, which fixes the type explicitly for
            ' every text field in this table. The flags below get Bit the same way.
            cm8.Parameters.AddWithValue("@SQstrGL1", txtGL1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrGL2", txtGL2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrGL3", txtGL3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrGL4", txtGL4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrGL5", txtGL5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrGL6", txtGL6.Text).SqlDbType = SqlDbType.NVarChar
            ' Payable captions 1 to 6 come here. Captions 7 to 12 are added later, in the same
            ' order as their placeholders.
            cm8.Parameters.AddWithValue("@SQstrPay1", txtPay1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay2", txtPay2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay3", txtPay3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay4", txtPay4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay5", txtPay5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay6", txtPay6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec1", txtRec1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec2", txtRec2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec3", txtRec3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec4", txtRec4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec5", txtRec5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec6", txtRec6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrInv1", txtInv1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrInv2", txtInv2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrInv3", txtInv3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrInv4", txtInv4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrInv5", txtInv5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrInv6", txtInv6.Text).SqlDbType = SqlDbType.NVarChar
            ' Twelve payable document captions come from the txtDocPay boxes, then twelve
            ' receivable ones. Receivable captions 13 and 14 come after the project fields.
            cm8.Parameters.AddWithValue("@SQstrPayDoc1", txtDocPay1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc2", txtDocPay2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc3", txtDocPay3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc4", txtDocPay4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc5", txtDocPay5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc6", txtDocPay6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc7", txtDocPay7.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc8", txtDocPay8.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc9", txtDocPay9.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc10", txtDocPay10.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc11", txtDocPay11.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayDoc12", txtDocPay12.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc1", txtDocRec1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc2", txtDocRec2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc3", txtDocRec3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc4", txtDocRec4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc5", txtDocRec5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc6", txtDocRec6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc7", txtDocRec7.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc8", txtDocRec8.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc9", txtDocRec9.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc10", txtDocRec10.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc11", txtDocRec11.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc12", txtDocRec12.Text).SqlDbType = SqlDbType.NVarChar
            ' Payable and receivable captions 7 to 12 sit after RecDoc12 in the column order, and
            ' they are added here to follow it.
            cm8.Parameters.AddWithValue("@SQstrPay7", txtPay7.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay8", txtPay8.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay9", txtPay9.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay10", txtPay10.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay11", txtPay11.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPay12", txtPay12.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec7", txtRec7.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec8", txtRec8.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec9", txtRec9.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec10", txtRec10.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec11", txtRec11.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec12", txtRec12.Text).SqlDbType = SqlDbType.NVarChar
            ' The twelve payable and twelve receivable line captions are always saved empty here.
            ' Their flags further down are always False.
            cm8.Parameters.AddWithValue("@SQstrPayLine1", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine2", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine3", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine4", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine5", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine6", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine7", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine8", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine9", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine10", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine11", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrPayLine12", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine1", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine2", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine3", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine4", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine5", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine6", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine7", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine8", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine9", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine10", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine11", "").SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecLine12", "").SqlDbType = SqlDbType.NVarChar
            ' Twelve project captions come here, then the two extra receivable document captions.
            cm8.Parameters.AddWithValue("@SQstrProj1", txtProj1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj2", txtProj2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj3", txtProj3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj4", txtProj4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj5", txtProj5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj6", txtProj6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj7", txtProj7.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj8", txtProj8.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj9", txtProj9.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj10", txtProj10.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj11", txtProj11.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrProj12", txtProj12.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc13", txtDocRec13.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRecDoc14", txtDocRec14.Text).SqlDbType = SqlDbType.NVarChar
            ' Delivery route, vehicle and driver captions follow, six of each.
            cm8.Parameters.AddWithValue("@SQstrDelRoute1", txtDelRoute1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelRoute2", txtDelRoute2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelRoute3", txtDelRoute3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelRoute4", txtDelRoute4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelRoute5", txtDelRoute5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelRoute6", txtDelRoute6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelVehicle1", txtDelVehicle1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelVehicle2", txtDelVehicle2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelVehicle3", txtDelVehicle3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelVehicle4", txtDelVehicle4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelVehicle5", txtDelVehicle5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelVehicle6", txtDelVehicle6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelDriver1", txtDelDriver1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelDriver2", txtDelDriver2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelDriver3", txtDelDriver3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelDriver4", txtDelDriver4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelDriver5", txtDelDriver5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelDriver6", txtDelDriver6.Text).SqlDbType = SqlDbType.NVarChar

            ' Each flag matches the caption with the same suffix above. The flag groups are added
            ' in the same order as their placeholders.
            cm8.Parameters.AddWithValue("@SQbitGL1", chkGL1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitGL2", chkGL2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitGL3", chkGL3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitGL4", chkGL4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitGL5", chkGL5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitGL6", chkGL6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay1", chkPay1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay2", chkPay2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay3", chkPay3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay4", chkPay4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay5", chkPay5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay6", chkPay6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec1", chkRec1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec2", chkRec2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec3", chkRec3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec4", chkRec4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec5", chkRec5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec6", chkRec6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitInv1", chkInv1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitInv2", chkInv2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitInv3", chkInv3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitInv4", chkInv4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitInv5", chkInv5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitInv6", chkInv6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc1", chkDocPay1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc2", chkDocPay2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc3", chkDocPay3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc4", chkDocPay4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc5", chkDocPay5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc6", chkDocPay6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc7", chkDocPay7.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc8", chkDocPay8.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc9", chkDocPay9.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc10", chkDocPay10.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc11", chkDocPay11.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayDoc12", chkDocPay12.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc1", chkDocRec1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc2", chkDocRec2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc3", chkDocRec3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc4", chkDocRec4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc5", chkDocRec5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc6", chkDocRec6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc7", chkDocRec7.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc8", chkDocRec8.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc9", chkDocRec9.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc10", chkDocRec10.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc11", chkDocRec11.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc12", chkDocRec12.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay7", chkPay7.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay8", chkPay8.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay9", chkPay9.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay10", chkPay10.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay11", chkPay11.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPay12", chkPay12.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec7", chkRec7.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec8", chkRec8.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec9", chkRec9.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec10", chkRec10.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec11", chkRec11.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec12", chkRec12.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine1", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine2", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine3", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine4", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine5", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine6", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine7", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine8", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine9", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine10", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine11", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitPayLine12", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine1", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine2", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine3", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine4", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine5", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine6", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine7", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine8", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine9", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine10", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine11", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecLine12", False).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj1", chkProj1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj2", chkProj2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj3", chkProj3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj4", chkProj4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj5", chkProj5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj6", chkProj6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj7", chkProj7.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj8", chkProj8.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj9", chkProj9.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj10", chkProj10.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj11", chkProj11.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitProj12", chkProj12.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc13", chkDocRec13.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRecDoc14", chkDocRec14.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelRoute1", chkDelRoute1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelRoute2", chkDelRoute2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelRoute3", chkDelRoute3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelRoute4", chkDelRoute4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelRoute5", chkDelRoute5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelRoute6", chkDelRoute6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelVehicle1", chkDelVehicle1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelVehicle2", chkDelVehicle2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelVehicle3", chkDelVehicle3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelVehicle4", chkDelVehicle4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelVehicle5", chkDelVehicle5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelVehicle6", chkDelVehicle6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelDriver1", chkDelDriver1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelDriver2", chkDelDriver2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelDriver3", chkDelDriver3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelDriver4", chkDelDriver4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelDriver5", chkDelDriver5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelDriver6", chkDelDriver6.Checked).SqlDbType = SqlDbType.Bit

            ' Twelve captions with FA suffixes come here, followed by their twelve flags.
            cm8.Parameters.AddWithValue("@SQstrFA1", txtFA1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA2", txtFA2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA3", txtFA3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA4", txtFA4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA5", txtFA5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA6", txtFA6.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA7", txtFA7.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA8", txtFA8.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA9", txtFA9.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA10", txtFA10.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA11", txtFA11.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrFA12", txtFA12.Text).SqlDbType = SqlDbType.NVarChar

            cm8.Parameters.AddWithValue("@SQbitFA1", chkFA1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA2", chkFA2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA3", chkFA3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA4", chkFA4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA5", chkFA5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA6", chkFA6.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA7", chkFA7.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA8", chkFA8.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA9", chkFA9.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA10", chkFA10.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA11", chkFA11.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitFA12", chkFA12.Checked).SqlDbType = SqlDbType.Bit

            ' Six delivery method captions come here, then their flags.
            cm8.Parameters.AddWithValue("@SQstrDelMethod1", txtDelMethod1.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelMethod2", txtDelMethod2.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelMethod3", txtDelMethod3.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelMethod4", txtDelMethod4.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelMethod5", txtDelMethod5.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrDelMethod6", txtDelMethod6.Text).SqlDbType = SqlDbType.NVarChar

            cm8.Parameters.AddWithValue("@SQbitDelMethod1", chkDelMethod1.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelMethod2", chkDelMethod2.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelMethod3", chkDelMethod3.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelMethod4", chkDelMethod4.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelMethod5", chkDelMethod5.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitDelMethod6", chkDelMethod6.Checked).SqlDbType = SqlDbType.Bit

            ' Receivable captions 13 to 18 are all added as strings first and as flags after,
            ' while the INSERT interleaves them. Name binding keeps each value in its column.
            cm8.Parameters.AddWithValue("@SQstrRec13", txtRec13.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec14", txtRec14.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec15", txtRec15.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec16", txtRec16.Text).SqlDbType = SqlDbType.NVarChar

            cm8.Parameters.AddWithValue("@SQstrRec17", txtRec17.Text).SqlDbType = SqlDbType.NVarChar
            cm8.Parameters.AddWithValue("@SQstrRec18", txtRec18.Text).SqlDbType = SqlDbType.NVarChar

            cm8.Parameters.AddWithValue("@SQbitRec13", chkRec13.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec14", chkRec14.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec15", chkRec15.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec16", chkRec16.Checked).SqlDbType = SqlDbType.Bit

            cm8.Parameters.AddWithValue("@SQbitRec17", chkRec17.Checked).SqlDbType = SqlDbType.Bit
            cm8.Parameters.AddWithValue("@SQbitRec18", chkRec18.Checked).SqlDbType = SqlDbType.Bit

            ' One row is inserted into tblOptFields, whose DELETE already ran earlier in the same
            ' transaction.
            cm8.ExecuteNonQuery()

            'POS Options
            Dim cm9 As New SqlClient.SqlCommand("DELETE FROM tblPOSOpts", mSystemVariables.cn, trans)
            ' POS options follow the same delete-then-insert pattern. The DELETE command runs only
            ' after all parameters are added.
            Dim cm10 As SqlClient.SqlCommand = _
                New SqlClient.SqlCommand("INSERT INTO tblPOSOpts VALUES (@SQbitDisablePOS," & _
                "@SQbitAllowDisc,@SQbitAllowAcctSales,@SQbitAllowReturns,@SQbitAllowVoids,@SQintPOSPrcOpts,@SQbitCashMode," & _
                    "@SQstrCustName,@SQBitWarn,@SQWarnVal,@SQbitReq,@SQReqVal,@SQbitAllowCheque," & _
                    "@SQbitAllowCC,@SQbitAllowGC,@SQbitAutoPrint,@SQbitEmbeddedEnabled,@SQstrEmbFlag,@SQintEmbBarSt," & _
                    "@SQintEmbBarEnd,@SQintEmbType,@SQintEmbQtySt,@SQintEmbQtyEnd,@SQintEmbQtyDec,@SQintEmbPriceSt," & _
                    "@SQintEmbPriceEnd,@SQintEmbPriceDec,@SQbitDCRounding,@SQdecDCRounding,@SQintRefReq,@SQintProcessingMode,@SQintCNReasonReq,@SQbitReturnsRequireInvoice," & _
                    "@SQbitTouchscreenPOS,@SQbitPOSAIBC,@SQstrPosPriceList,@SQbitUsePosPriceList," & _
                    "@SQbitActivateERPIntegration,@SQbitERPAR,@SQbitERPPOS,@SQstrERPSystem,@SQstrERPURL,@SQstrERPUser,@SQstrERPPassword,@SQdteLastUpdatedSynchTime,@SQintNumberOfHoursFromLastSynch)", _
                mSystemVariables.cn, trans)
            ' Stored negated, matching the POS check at the top: a checked box saves bitDisablePOS
            ' as False.
            cm10.Parameters.AddWithValue("@SQbitDisablePOS", Not chkDisablePOS.Checked)
            ' Discounts, account sales, returns and voids are saved as checkbox states whether POS
            ' is on or off.
            cm10.Parameters.AddWithValue("@SQbitAllowDisc", chkPOSAllowDiscounts.Checked)
            cm10.Parameters.AddWithValue("@SQbitAllowAcctSales", chkPOSAllowAcctSales.Checked)
            cm10.Parameters.AddWithValue("@SQbitAllowReturns", chkPOSAllowReturns.Checked)
            cm10.Parameters.AddWithValue("@SQbitAllowVoids", chkPOSAllowVoids.Checked)
            ' There are four price-change options and no Else. If none is checked,
            ' @SQintPOSPrcOpts is unsupplied.
            If optPOSNoPrcChange.Checked Then
                cm10.Parameters.AddWithValue("@SQintPOSPrcOpts", mEntEnums.PL_POSPriceOpts.No_price_change)
            ElseIf optPOSReqMgr.Checked Then
                cm10.Parameters.AddWithValue("@SQintPOSPrcOpts", mEntEnums.PL_POSPriceOpts.Manager_required)
            ElseIf optPOSReqAdmin.Checked Then
                cm10.Parameters.AddWithValue("@SQintPOSPrcOpts", mEntEnums.PL_POSPriceOpts.Administrator_Auth)
            ElseIf optPOSUseItemDef.Checked Then
                cm10.Parameters.AddWithValue("@SQintPOSPrcOpts", mEntEnums.PL_POSPriceOpts.Use_item_definition)
            End If
            ' This is True only for cash sales. Mixed mode saves False here and is told apart by
            ' the processing mode saved below.
            cm10.Parameters.AddWithValue("@SQbitCashMode", optPOSCashSales.Checked)
            ' This mirrors the validation above: the name is kept only for cash or mixed mode with
            ' POS on. In every other case NULL is stored.
            If (optPOSCashSales.Checked = True Or optPOSMixedMode.Checked = True) And chkDisablePOS.Checked = True Then
                cm10.Parameters.AddWithValue("@SQstrCustName", txtCustName.Text)
            Else
                cm10.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
            End If
            ' The drop warning and requirement flags and amounts are saved as shown. Their
            ' comparison ran only when both were ticked and POS was on.
            cm10.Parameters.AddWithValue("@SQBitWarn", chkPOSDropWarn.Checked)
            cm10.Parameters.AddWithValue("@SQWarnVal", nudPOSWarn.Value)
            cm10.Parameters.AddWithValue("@SQbitReq", chkPOSDropReq.Checked)
            cm10.Parameters.AddWithValue("@SQReqVal", nudPOSReq.Value)
            cm10.Parameters.AddWithValue("@SQbitAllowCheque", chkPOSAllowChequeSales.Checked)
            cm10.Parameters.AddWithValue("@SQbitAllowCC", chkPOSAllowCreditCardSales.Checked)
            cm10.Parameters.AddWithValue("@SQbitAllowGC", chkPOSAllowGiftCouponSales.Checked)
            cm10.Parameters.AddWithValue("@SQbitAutoPrint", chkAutoPrint.Checked)
            ' Embedded barcode settings are saved even when embedding is off. Convert.ToInt32
            ' turns each position into a whole number, rounding ties to even.
            cm10.Parameters.AddWithValue("@SQbitEmbeddedEnabled", chkPOSEEnabled.Checked)
            cm10.Parameters.AddWithValue("@SQstrEmbFlag", txtPOSEFlag.Text)
            cm10.Parameters.AddWithValue("@SQintEmbBarSt", Convert.ToInt32(nudPOSEBarStart.Value))
            cm10.Parameters.AddWithValue("@SQintEmbBarEnd", Convert.ToInt32(nudPOSEBarEnd.Value))
            ' There are three embedding types and no Else. If none is checked, @SQintEmbType is
            ' unsupplied.
            If optPOSEBoth.Checked Then
                cm10.Parameters.AddWithValue("@SQintEmbType", mEntEnums.PL_POSEmbeddingType.Both)
            ElseIf optPOSEPriceOnly.Checked Then
                cm10.Parameters.AddWithValue("@SQintEmbType", mEntEnums.PL_POSEmbeddingType.PriceOnly)
            ElseIf optPOSEQuantityOnly.Checked Then
                cm10.Parameters.AddWithValue("@SQintEmbType", mEntEnums.PL_POSEmbeddingType.QuantityOnly)
            End If
            cm10.Parameters.AddWithValue("@SQintEmbQtySt", Convert.ToInt32(nudPOSEQtyStart.Value))
            cm10.Parameters.AddWithValue("@SQintEmbQtyEnd", Convert.ToInt32(nudPOSEQtyEnd.Value))
            ' The quantity and price decimals are saved as whole numbers through Convert.ToInt32,
            ' even for the type that is not embedded.
            cm10.Parameters.AddWithValue("@SQintEmbQtyDec", Convert.ToInt32(nudPOSEQtyDecimals.Value))
            cm10.Parameters.AddWithValue("@SQintEmbPriceSt", Convert.ToInt32(nudPOSEPriceStart.Value))
            cm10.Parameters.AddWithValue("@SQintEmbPriceEnd", Convert.ToInt32(nudPOSEPriceEnd.Value))
            cm10.Parameters.AddWithValue("@SQintEmbPriceDec", Convert.ToInt32(nudPOSEPriceDecimals.Value))
            ' The rounding flag goes in here, while its amount is worked out further down from the
            ' combo.
            cm10.Parameters.AddWithValue("@SQbitDCRounding", chkPOSDCRounding.Checked)

            ' The reference requirement has No, Yes and Mandatory members in mEntEnums.
            If optPOSRefDisable.Checked Then
                cm10.Parameters.AddWithValue("@SQintRefReq", mEntEnums.PL_POSReferenceReq.No)
            ElseIf optPOSRefEnable.Checked Then
                cm10.Parameters.AddWithValue("@SQintRefReq", mEntEnums.PL_POSReferenceReq.Yes)
            ElseIf optPOSRefMandatory.Checked Then
                cm10.Parameters.AddWithValue("@SQintRefReq", mEntEnums.PL_POSReferenceReq.Mandatory)
            End If

            If optPOSCashSales.Checked Then
                ' The name lacks the leading @. SqlClient adds the prefix when sending, so the
                ' value still binds to the @SQintProcessingMode placeholder.
                cm10.Parameters.AddWithValue("SQintProcessingMode", mEntEnums.PL_POSProcessingMode.CashSales)
            ElseIf optPOSCustAcct.Checked Then
                cm10.Parameters.AddWithValue("SQintProcessingMode", mEntEnums.PL_POSProcessingMode.CustomerAccounts)
            ElseIf optPOSMixedMode.Checked Then
                cm10.Parameters.AddWithValue("SQintProcessingMode", mEntEnums.PL_POSProcessingMode.MixedMode)
            End If

            ' Rounding stays 0 unless the box is ticked and an entry is selected. CDec parses the
            ' text with the current culture, so the list entries must use that culture's decimal
            ' separator.
            Dim decDCRounding As Decimal
            decDCRounding = 0
            If chkPOSDCRounding.Checked = True Then
                If cboPOSDCRounding.SelectedIndex >= 0 Then
                    If cboPOSDCRounding.SelectedIndex >= 0 Then
                        ' CDec throws InvalidCastException on text that is not a number, which
                        ' rolls back the whole settings transaction. For example, 0.05 under a
                        ' culture that uses a dot becomes 0.05.
                        decDCRounding = CDec(cboPOSDCRounding.Text)
                    End If
                End If
            End If
            ' The amount is saved as a Decimal and is 0 whenever rounding is unticked.
            cm10.Parameters.AddWithValue("@SQdecDCRounding", decDCRounding)

            ' The POS credit note reason group reuses PL_CreditNoteReasonReq, with its Block
            ' option mapped to Xerror.
            If optPOSCNBlankAllow.Checked = True Then
                cm10.Parameters.AddWithValue("@SQintCNReasonReq", mEnums.PL_CreditNoteReasonReq.Allow)          'mCNReasonReq
            ElseIf optPOSCNBlankWarn.Checked = True Then
                cm10.Parameters.AddWithValue("@SQintCNReasonReq", mEnums.PL_CreditNoteReasonReq.Warning)        'mCNReasonReq
            ElseIf optPOSCNBlankBlock.Checked = True Then
                cm10.Parameters.AddWithValue("@SQintCNReasonReq", mEnums.PL_CreditNoteReasonReq.Xerror)         'mCNReasonReq
            End If
            cm10.Parameters.AddWithValue("@SQbitReturnsRequireInvoice", chkPOSReturnRequiresInvoice.Checked)            'mblnReturnsRequireInvPOS
            cm10.Parameters.AddWithValue("@SQbittouchscreenPOS", chkPOSTouchscreen.Checked)                   'mPOSTouchscreen
            cm10.Parameters.AddWithValue("@SQbitPOSAIBC", chkPOSAIBC.Checked)                                 'mPOSAllowItemByBarcode
            ' The combo's displayed text is saved, so any leftover text is stored even with the
            ' POS pricelist option unticked.
            cm10.Parameters.AddWithValue("@SQstrPosPriceList", cboPosPricelist.Text)                          'mstrPOSPricelist
            ' This is saved with the pricelist text above. Validation required a selection only
            ' when POS and this option were both on.
            cm10.Parameters.AddWithValue("@SQbitUsePosPriceList", chkUsePosPricelist.Checked)                 'mPOSUsePOSPricelist
            ' The integration flag decides which branch below supplies the eight ERP parameters.
            cm10.Parameters.AddWithValue("@SQbitActivateERPIntegration", chkActivateERPIntegration.Checked)    'mblnActivateERPIntegration
            ' With ERP integration off, its fields are blanked and the hours are saved as 0. The
            ' last sync time is still passed through as a Date. With integration on, that time is
            ' sent as text in "yyyy-MM-dd HH:mm:ss" form, which keeps whole seconds only.
            If chkActivateERPIntegration.Checked = False Then
                ' Integer 0 is sent here where the other branch sends the checkbox Booleans.
                cm10.Parameters.AddWithValue("@SQbitERPAR", 0)                                                         'mblnERPAR
                cm10.Parameters.AddWithValue("@SQbitERPPOS", 0)                                                        'mblnERPPOS
                cm10.Parameters.AddWithValue("@SQstrERPSystem", "")                                                    'mstrERPSystem
                cm10.Parameters.AddWithValue("@SQstrERPURL", "")                                                       'mstrERPURL
                cm10.Parameters.AddWithValue("@SQstrERPUser", "")                                                      'mstrERPUser
                cm10.Parameters.AddWithValue("@SQstrERPPassword", "")                                                  'mstrERPPassword     
                cm10.Parameters.AddWithValue("@SQdteLastUpdatedSynchTime", dteLastUpdatedSynchTime)                'mdteLastUpdatedSynchTime
                cm10.Parameters.AddWithValue("@SQintNumberOfHoursFromLastSynch", 0)                                    'mintNumberOfHoursFromLastSynch
            Else
                cm10.Parameters.AddWithValue("@SQbitERPAR", chkERPAR.Checked)                                         'mblnERPAR
                cm10.Parameters.AddWithValue("@SQbitERPPOS", chkERPPOS.Checked)                                        'mblnERPPOS
                ' SelectedItem goes in as an object. Validation above ensured a system is chosen
                ' whenever this branch runs.
                cm10.Parameters.AddWithValue("@SQstrERPSystem", cboERPSystem.SelectedItem)                             'mstrERPSystem
                cm10.Parameters.AddWithValue("@SQstrERPURL", txtERPUrl.Text)                                           'mstrERPURL
                cm10.Parameters.AddWithValue("@SQstrERPUser", txtERPAcconuntNo.Text)                                   'mstrERPUser
                cm10.Parameters.AddWithValue("@SQstrERPPassword", txtERPPassword.Text)                                 'mstrERPPassword 
                cm10.Parameters.AddWithValue("@SQdteLastUpdatedSynchTime", dteLastUpdatedSynchTime.ToString("yyyy-MM-dd HH:mm:ss"))                'mdteLastUpdatedSynchTime
                ' The hours come from a spin box as a Decimal.
                cm10.Parameters.AddWithValue("@SQintNumberOfHoursFromLastSynch", nudHoursFromLastSynch.Value)          'mintNumberOfHoursFromLastSynch
            End If
            cm9.ExecuteNonQuery()
            ' If this insert fails, the POS DELETE before it is undone, along with every earlier
            ' table written under trans.
            cm10.ExecuteNonQuery()

            'Denominations
            Dim cm11 As New SqlClient.SqlCommand("DELETE FROM tblDepositSlipsD", mSystemVariables.cn, trans)
            ' All denominations are replaced with the list view's rows. Each row's text must
            ' convert with CDec, and each row needs a second column for the name.
            cm11.ExecuteNonQuery()
            ' Each list row produces one INSERT with its own command. An empty list leaves
            ' tblDepositSlipsD empty after the DELETE.
            For Each itmD As ListViewItem In lvwDenominations.Items
                Dim cm12 As SqlClient.SqlCommand = _
                    New SqlClient.SqlCommand("INSERT INTO tblDepositSlipsD (decDemon,txtDenomName) VALUES (@SQdecDemon,@SQtxtDenomName)", _
                    mSystemVariables.cn, trans)
                ' CDec parses the row text with the current culture, so 50 becomes 50. Text that
                ' is not a number throws and rolls back the whole transaction.
                cm12.Parameters.AddWithValue("@SQdecDemon", CDec(itmD.Text))
                cm12.Parameters.AddWithValue("@SQtxtDenomName", itmD.SubItems(1).Text)
                cm12.ExecuteNonQuery()
            Next

            'Naming options.
            Dim cm13 As New SqlClient.SqlCommand("DELETE FROM tblCoOptsN", mSystemVariables.cn, trans)
            ' The naming row is cleared before its parameters are built, as with tblOptFields.
            cm13.ExecuteNonQuery()
            ' Positional INSERT into tblCoOptsN. The placeholder order must match its columns, and
            ' GetDate() stamps the save time.
            Dim cm14 As SqlClient.SqlCommand = _
                New SqlClient.SqlCommand("INSERT INTO tblCoOptsN VALUES " & _
                    "(@SQstrStateProv,@SQstrPostal,@SQstrBusinessNo,@SQstrCheque," & _
                    "@SQstrCustomers,@SQstrVendors,@SQstrRecord,@SQstrOpen,@SQstrVendInv," & _
                    "@SQstrVoucher,@SQstrDepreciationMethod1,@SQstrDepreciationMethod2,@SQstrDepreciationMethod3,@SQstrDepreciationMethod4,@SQstrDepreciationMethod5," & _
                    "@SQbitStateProvMandatory,@SQbitPostalMandatory,@SQbitBusinessNoMandatory," & _
                    " @SQstrContact,@SQstrContact2, @SQstrBuyoutCostEdit, @SQstrUnitCost," & _
                    " @SQstrAssetLocationLabel1, @SQstrAssetLocationLabel2, @SQstrAssetLocationLabel3,@SQstrRptProfitLossAfterTaxLabel,@SQstrRptProfitLossBeforeTaxLabel,@SQstrRptGrossProfitLabel,@SQstrRptOperatingProfitLabel,@SQstrCityProv,@SQbitCityProvMandatory,@SQstrBuyer,GetDate())", _
                    mSystemVariables.cn, trans)
            ' The naming labels are saved exactly as typed, with no trimming.
            cm14.Parameters.AddWithValue("@SQstrStateProv", txtNameState.Text)
            cm14.Parameters.AddWithValue("@SQstrPostal", txtNamePostal.Text)
            cm14.Parameters.AddWithValue("@SQstrBusinessNo", txtNameBusiness.Text)
            ' The new cheque label is also carried into three other tables right after this
            ' insert.
            cm14.Parameters.AddWithValue("@SQstrCheque", txtNameCheque.Text)
            cm14.Parameters.AddWithValue("@SQstrCustomers", txtNameCustomers.Text)
            cm14.Parameters.AddWithValue("@SQstrVendors", txtNameVendors.Text)
            cm14.Parameters.AddWithValue("@SQstrRecord", txtNameRecord.Text)
            cm14.Parameters.AddWithValue("@SQstrOpen", txtNameOpen.Text)
            cm14.Parameters.AddWithValue("@SQstrVendInv", txtNameVendInv.Text)
            cm14.Parameters.AddWithValue("@SQstrVoucher", txtNameVoucher.Text)
            cm14.Parameters.AddWithValue("@SQstrDepreciationMethod1", txtNameDepMethod1.Text)
            cm14.Parameters.AddWithValue("@SQstrDepreciationMethod2", txtNameDepMethod2.Text)
            cm14.Parameters.AddWithValue("@SQstrDepreciationMethod3", txtNameDepMethod3.Text)
            cm14.Parameters.AddWithValue("@SQstrDepreciationMethod4", txtNameDepMethod4.Text)
            cm14.Parameters.AddWithValue("@SQstrDepreciationMethod5", txtNameDepMethod5.Text)
            ' These are the mandatory flags for the state, postal and business number fields. The
            ' city flag is added further down.
            cm14.Parameters.AddWithValue("@SQbitStateProvMandatory", chkStateProvMandatory.Checked)
            cm14.Parameters.AddWithValue("@SQbitPostalMandatory", chkPostalMandatory.Checked)
            cm14.Parameters.AddWithValue("@SQbitBusinessNoMandatory", chkBusinessNoMandatory.Checked)
            cm14.Parameters.AddWithValue("@SQstrContact", txtContact.Text)
            cm14.Parameters.AddWithValue("@SQstrContact2", txtContact2.Text)
            cm14.Parameters.AddWithValue("@SQstrBuyoutCostEdit", txtBuyoutCostEdit.Text)
            cm14.Parameters.AddWithValue("@SQstrUnitCost", txtUnitCost.Text)
            cm14.Parameters.AddWithValue("@SQstrAssetLocationLabel1", txtAssetLocationLabel1.Text)
            cm14.Parameters.AddWithValue("@SQstrAssetLocationLabel2", txtAssetLocationLabel2.Text)
            cm14.Parameters.AddWithValue("@SQstrAssetLocationLabel3", txtAssetLocationLabel3.Text)
            cm14.Parameters.AddWithValue("@SQstrRptProfitLossAfterTaxLabel", txtProfitLossAfterTaxLabel.Text)'mRptProfitLossAfterTaxLabel
            cm14.Parameters.AddWithValue("@SQstrRptProfitLossBeforeTaxLabel", txtProfitLossBeforeTaxLabel.Text)'mRptProfitLossBeforeTaxLabel
            cm14.Parameters.AddWithValue("@SQstrRptGrossProfitLabel", txtGrossProfitLabel.Text)'mRptGrossProfitLabel
            cm14.Parameters.AddWithValue("@SQstrRptOperatingProfitLabel", txtOperatingProfitLabel.Text)'mRptOperatingProfitLabel
            ' The city label and its mandatory flag sit near the end of the column order, after
            ' the report labels.
            cm14.Parameters.AddWithValue("@SQstrCityProv", txtNameCity.Text)
            cm14.Parameters.AddWithValue("@SQbitCityProvMandatory", chkCityProvMandatory.Checked)
            ' This is the last named parameter before the GetDate() stamp that closes the VALUES
            ' list.
            cm14.Parameters.AddWithValue("@SQstrBuyer", txtNameBuyer.Text) 'VUL-1068
            cm14.ExecuteNonQuery()

            'Update Var_Sales_Pay_Via.
            Dim cm15 As New SqlClient.SqlCommand("UPDATE tblUsersSets SET strSetting = @SQstrSetting WHERE strKey = 'm_SalesPayVia' AND strSetting = @SQstrSettingOld", _
                mSystemVariables.cn, trans)
            ' The rename matches rows whose setting still equals PL_NameCheque. This method never
            ' assigns that global, so it holds the label loaded before the save. Renaming Cheque
            ' to Check turns every m_SalesPayVia setting of Cheque into Check.
            cm15.Parameters.AddWithValue("@SQstrSetting", txtNameCheque.Text)
            cm15.Parameters.AddWithValue("@SQstrSettingOld", mSystemVariables.PL_NameCheque)
            ' If the label did not change, the UPDATE rewrites the same values. If no rows match,
            ' no error is raised.
            cm15.ExecuteNonQuery()
            'Update the tblTenderTypes
            Dim cm16 As New SqlClient.SqlCommand("UPDATE tblTenderTypes SET strName = @SQstrName, strDescription = @SQstrDescription WHERE strName = @SQstrNameOld", _
                mSystemVariables.cn, trans)
            cm16.Parameters.AddWithValue("@SQstrName", txtNameCheque.Text)
            ' The description is always the new label followed by " Payment". For a label of
            ' Cheque it becomes "Cheque Payment".
            cm16.Parameters.AddWithValue("@SQstrDescription", $"{txtNameCheque.Text} Payment")
            ' Tender types are matched by the old label only, so only rows carrying that label are
            ' renamed and described.
            cm16.Parameters.AddWithValue("@SQstrNameOld", mSystemVariables.PL_NameCheque)
            cm16.ExecuteNonQuery()
            'Update the tblSalesRE.
            Dim cm17 As New SqlClient.SqlCommand("UPDATE tblSalesRE SET strPaidBy = @SQstrName WHERE strPaidBy = @SQstrNameOld", _
                mSystemVariables.cn, trans)
            ' Every sales receipt row paid by the old label is relabelled, whatever its date.
            cm17.Parameters.AddWithValue("@SQstrName", txtNameCheque.Text)
            cm17.Parameters.AddWithValue("@SQstrNameOld", mSystemVariables.PL_NameCheque)
            cm17.ExecuteNonQuery()


            '
            '  Optional Line Fields
            '
            Dim cmd57 As New SqlClient.SqlCommand("DELETE FROM tblOptLineFields", mSystemVariables.cn, trans)
            Dim cmd571 As SqlClient.SqlCommand
            ' All line field definitions for every module are removed, then rebuilt below from the
            ' three grids.
            cmd57.ExecuteNonQuery()

            ' AP Lines
            cmd571 = New SqlClient.SqlCommand("INSERT INTO tblOptLineFields " & _
                                             "VALUES (@SQintModule, @SQstrField, @SQstrCaption, @SQbitMandatory, @SQintType)", _
                                             mSystemVariables.cn, trans)

            ' Row 0 is the grid's header, so data rows start at 1. Columns 0, 1, 2 and 4 hold the
            ' field, caption, mandatory flag and type. Column 3 is not saved.
            For I = 1 To flxDocOptFieldsAP.Rows.Count - 1
                ' One command serves every AP row, so its parameters are cleared first each time.
                cmd571.Parameters.Clear()
                ' The module value is an mEntEnums member sent as its integer. It separates AP
                ' rows from AR and project rows in the shared table.
                cmd571.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_DocLineOptModule.Accounts_Payable)     ' Module
                cmd571.Parameters.AddWithValue("@SQstrField", CStr(flxDocOptFieldsAP.Item(I, 0)))
                cmd571.Parameters.AddWithValue("@SQstrCaption", CStr(flxDocOptFieldsAP.Item(I, 1)))
                ' CBool and CInt turn an empty cell (Nothing) into False and 0.
                cmd571.Parameters.AddWithValue("@SQbitMandatory", CBool(flxDocOptFieldsAP.Item(I, 2)))
                cmd571.Parameters.AddWithValue("@SQintType", CInt(flxDocOptFieldsAP.Item(I, 4)))

                cmd571.ExecuteNonQuery()

                ' User data, e.g. value list.
                '
                Dim cmd572 As New SqlClient.SqlCommand("INSERT INTO tblOptLineFieldLists " & _
                                                      "VALUES (@SQintModule, @SQstrField, @SQstrValue)", _
                                                      mSystemVariables.cn, trans)
                Dim lstI As List(Of String)

                ' A row's UserData, when set, is a List(Of String) of allowed values. Each value
                ' becomes one tblOptLineFieldLists row keyed by module and field name. Rows
                ' without UserData add no values.
                If flxDocOptFieldsAP.Rows(I).UserData IsNot Nothing Then
                    ' UserData is an Object. Assigning it to List(Of String) relies on implicit
                    ' conversion and throws InvalidCastException, rolling back, if it holds
                    ' another type.
                    lstI = flxDocOptFieldsAP.Rows(I).UserData

                    For Each iStr As String In lstI
                        cmd572.Parameters.Clear()
                        cmd572.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_DocLineOptModule.Accounts_Payable)     ' Module
                        ' The field name from column 0 ties each value to the definition row
                        ' inserted just above.
                        cmd572.Parameters.AddWithValue("@SQstrField", CStr(flxDocOptFieldsAP.Item(I, 0)))
                        cmd572.Parameters.AddWithValue("@SQstrValue", iStr)

                        cmd572.ExecuteNonQuery()
                    Next
                End If
            Next

            '   AR Lines
            Dim cmd58 As New SqlClient.SqlCommand("INSERT INTO tblOptLineFields " & _
                                              "VALUES (@SQintModule, @SQstrField, @SQstrCaption, @SQbitMandatory, @SQintType)", _
                                              mSystemVariables.cn, trans)

            ' AR rows use the same column layout as AP, with the Accounts_Receivable module value.
            For I = 1 To flxDocOptFieldsAR.Rows.Count - 1
                cmd58.Parameters.Clear()
                cmd58.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_DocLineOptModule.Accounts_Receivable)      ' Module
                cmd58.Parameters.AddWithValue("@SQstrField", CStr(flxDocOptFieldsAR.Item(I, 0)))
                cmd58.Parameters.AddWithValue("@SQstrCaption", CStr(flxDocOptFieldsAR.Item(I, 1)))
                cmd58.Parameters.AddWithValue("@SQbitMandatory", CBool(flxDocOptFieldsAR.Item(I, 2)))
                cmd58.Parameters.AddWithValue("@SQintType", CInt(flxDocOptFieldsAR.Item(I, 4)))

                cmd58.ExecuteNonQuery()

                ' User data, e.g. value list.
                '
                Dim cmd581 As New SqlClient.SqlCommand("INSERT INTO tblOptLineFieldLists " & _
                                                      "VALUES (@SQintModule, @SQstrField, @SQstrValue)", _
                                                      mSystemVariables.cn, trans)
                Dim lstI As List(Of String)

                ' Rows without a value list add nothing to tblOptLineFieldLists.
                If flxDocOptFieldsAR.Rows(I).UserData IsNot Nothing Then
                    lstI = flxDocOptFieldsAR.Rows(I).UserData

                    For Each iStr As String In lstI
                        cmd581.Parameters.Clear()
                        cmd581.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_DocLineOptModule.Accounts_Receivable)      ' Module
                        cmd581.Parameters.AddWithValue("@SQstrField", CStr(flxDocOptFieldsAR.Item(I, 0)))
                        cmd581.Parameters.AddWithValue("@SQstrValue", iStr)

                        cmd581.ExecuteNonQuery()
                    Next
                End If
            Next

            'Project Optional Fields
            Dim cmdPrj582 As New SqlClient.SqlCommand("INSERT INTO tblOptLineFields " & _
                                              "VALUES (@SQintModule, @SQstrField, @SQstrCaption, @SQbitMandatory, @SQintType)", _
                                              mSystemVariables.cn, trans)

            ' Project fields use the same layout with the Projects module, and the loop variable
            ' here is l.
            For l = 1 To flxPrjChkFields.Rows.Count - 1
                cmdPrj582.Parameters.Clear()
                cmdPrj582.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_DocLineOptModule.Projects)      ' Module
                cmdPrj582.Parameters.AddWithValue("@SQstrField", CStr(flxPrjChkFields.Item(l, 0)))
                cmdPrj582.Parameters.AddWithValue("@SQstrCaption", CStr(flxPrjChkFields.Item(l, 1)))
                cmdPrj582.Parameters.AddWithValue("@SQbitMandatory", CBool(flxPrjChkFields.Item(l, 2)))
                cmdPrj582.Parameters.AddWithValue("@SQintType", CInt(flxPrjChkFields.Item(l, 4)))

                cmdPrj582.ExecuteNonQuery()

                ' User data, e.g. value list.
                '
                Dim cmdPrj5821 As New SqlClient.SqlCommand("INSERT INTO tblOptLineFieldLists " & _
                                                      "VALUES (@SQintModule, @SQstrField, @SQstrValue)", _
                                                      mSystemVariables.cn, trans)
                Dim lstIPrj As List(Of String)

                If flxPrjChkFields.Rows(l).UserData IsNot Nothing Then
                    lstIPrj = flxPrjChkFields.Rows(l).UserData

                    For Each iStrj As String In lstIPrj
                        cmdPrj5821.Parameters.Clear()
                        cmdPrj5821.Parameters.AddWithValue("@SQintModule", mEntEnums.PL_DocLineOptModule.Projects)      ' Module
                        cmdPrj5821.Parameters.AddWithValue("@SQstrField", CStr(flxPrjChkFields.Item(l, 0)))
                        cmdPrj5821.Parameters.AddWithValue("@SQstrValue", iStrj)

                        cmdPrj5821.ExecuteNonQuery()
                    Next
                End If
            Next


            '
            'Naming Conventions

            Try
                ' Loop through each row sequence in the list
                For Each i As Integer In lstRowCount

                    ' Test if the Custom Label has been filled in, if it has then it takes its self and it trims off any white space
                    'If the Custom Label is blank, then it takes the Default Label
                    If CStr(flxNamingConventions.Item(i, 3)) IsNot Nothing And CStr(flxNamingConventions.Item(i, 3)) <> "" Then
                        ' Whatever is saved is written back into the grid first. A non-blank
                        ' custom label is trimmed. A blank one falls back to the default label
                        ' from column 2, so strCustomLabel is never stored blank by this loop.
                        flxNamingConventions.Item(i, 3) = Trim(CStr(flxNamingConventions.Item(i, 3)))
                    Else
                        flxNamingConventions.Item(i, 3) = CStr(flxNamingConventions.Item(i, 2))
                    End If

                    ' beginning of SQL statement

                    Dim cmd55 As New SqlClient.SqlCommand("UPDATE tblAccountClass SET strCustomLabel = @SQstrCustomLabel " & _
                                                          "WHERE intAcctTypeID = (SELECT intAcctTypeID FROM tblAccountType WHERE strAcctType = @SQstrAcctType) " & _
                                                          "AND strDefaultLabel = @SQstrDefaultLabel", _
                                                          mSystemVariables.cn, trans)
                    'Using a parametrized QURYSTRING to eliminate SQL injection. 
                    cmd55.Parameters.Clear()
                    ' The row is matched on the account type name from column 1, through
                    ' tblAccountType, and on the default label from column 2. A grid row with no
                    ' match updates nothing and raises no error.
                    cmd55.Parameters.AddWithValue("@SQstrAcctType", CStr(flxNamingConventions.Item(i, 1)))
                    ' The parameters are added in a different order from the SQL text, which works
                    ' because they bind by name.
                    cmd55.Parameters.AddWithValue("@SQstrDefaultLabel", CStr(flxNamingConventions.Item(i, 2)))
                    cmd55.Parameters.AddWithValue("@SQstrCustomLabel", CStr(flxNamingConventions.Item(i, 3)))
                    ' A grid row that matches several tblAccountClass records updates all of them.
                    cmd55.ExecuteNonQuery()
                Next
            Catch ex As Exception
                ' An error in the naming loop is shown here but does not end the save. The bag
                ' sizes are still written and the transaction still commits.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try

            '
            '  Bag sizes
            '
            Dim cmdBagInsert As New SqlClient.SqlCommand("INSERT INTO tblOptBagSize " & _
                                              "(strBagSize) " & _
                                              "VALUES (@SQstrBagSize)", _
                                              mSystemVariables.cn, trans)
            ' Two commands are reused across all bag size rows. Each row clears the chosen
            ' command's parameters before adding its own.
            Dim cmdBagUpdate As New SqlClient.SqlCommand("UPDATE tblOptBagSize " & _
                                              "SET strBagSize = @SQstrBagSize " & _
                                              "WHERE lngID = @SQlngID", _
                                              mSystemVariables.cn, trans)
            ' A row with an empty size in column 1 is skipped. A row with an ID in column 0
            ' updates that record; a row without one is inserted as new. Nothing is deleted here,
            ' so a row removed from the grid keeps its record in tblOptBagSize.
            For I = 1 To flxBagSizes.Rows.Count - 1
                ' CStr of an empty cell gives Nothing or an empty string. Both count as empty
                ' here, so the row is skipped.
                If Not String.IsNullOrEmpty(CStr(flxBagSizes.Item(I, 1))) Then
                    If Not String.IsNullOrEmpty(CStr(flxBagSizes.Item(I, 0))) Then
                        ' ID exists -> update.
                        cmdBagUpdate.Parameters.Clear()
                        cmdBagUpdate.Parameters.AddWithValue("@SQstrBagSize", CStr(flxBagSizes.Item(I, 1)))
                        ' The ID is passed as the text held in column 0 of the grid.
                        cmdBagUpdate.Parameters.AddWithValue("@SQlngID", CStr(flxBagSizes.Item(I, 0)))

                        cmdBagUpdate.ExecuteNonQuery()
                    Else
                        ' New row.
                        cmdBagInsert.Parameters.Clear()
                        cmdBagInsert.Parameters.AddWithValue("@SQstrBagSize", CStr(flxBagSizes.Item(I, 1)))

                        ' This method does not write the new record's ID back into the grid.
                        cmdBagInsert.ExecuteNonQuery()
                    End If

                End If

            Next

            ' This commits every table written since BeginTransaction, including the naming labels
            ' even if that loop reported an error.
            trans.Commit()
        Catch ex As Exception
            ' The rollback is wrapped so that a failure while rolling back does not replace the
            ' original error, which is the one shown below.
            Try
                If trans IsNot Nothing Then
                    ' Rollback undoes every DELETE, INSERT and UPDATE since BeginTransaction,
                    ' including the cheque label renames and the naming labels.
                    trans.Rollback()
                End If
            Catch exx As Exception
            End Try

            ' The original exception is shown, and False tells the caller that nothing from this
            ' phase was committed.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                ' This runs after both commit and rollback, so the shared connection is closed on
                ' every path through this phase.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exx As Exception
            End Try
        End Try

        ' Reached only after trans.Commit has succeeded.
        Return True
    End Function

End Class
End Namespace
