' Adds a vendor through a modal frmVendor dialog and saves it, with its related rows, in one SQL
' transaction. The click handler first prepares the dialog in three load blocks, each opening and
' closing the shared connection cn. These set the vendor-number entry style from company options,
' fill the lookup lists, select the defaults and call LoadDefaultAccounts. It then shows the
' dialog: Cancel ends the flow, and any other result saves. The save order is control-account
' balance checks (run before the transaction), then the vendor insert, exemptions, contact and
' file re-keying, history invoices, item-vendor rows, transfer journals, account link flags and
' the commit. The labels StartOver (after a Retry result) and StayOpen (after a failed save) loop
' back so another vendor can be entered, or the same entries retried.
#Region "  Imports  "

Imports NorreLio.Palladium.Common.Settings
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports System.Drawing.Drawing2D
Imports Palladium.Common.Helpers
Imports Palladium.Common.[Shared]

#End Region

Namespace NorreLio.PalladiumEnterprise

#Region "  Class frmVendors Part 3 of 6  "

    Partial Public Class frmVendors
        Inherits System.Windows.Forms.Form

#Region " Buttons "

        ''' <summary>
        ''' Throughout the save, the vendor key is txtVendorNumber's text when it is non-empty,
        ''' otherwise mtbVendorNumber's text. Every insert, update and lookup repeats this choice,
        ''' so both boxes must never hold conflicting values. Only one of them is visible for a
        ''' given company code convention.
        ''' </summary>
        Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Cleared before the StartOver label, so it is cleared once per click and not per
            ' loop. It is only filled at the very end, after a commit whose dialog result was not
            ' Retry. A cancel, a load error or an early exit therefore leaves it empty.
            VendorNameAdded = ""
' After a committed save whose result was Retry, GoTo StartOver lands here. It leaves the Using
' block, which disposes the previous dialog, and a fresh frmVendor is built and loaded for the
' next vendor.
StartOver:
99:
            ' The whole flow works on this one dialog instance. The load blocks fill its controls,
            ' the save reads them back, and the Using block disposes it on every exit, including
            ' Exit Sub and GoTo jumps.
            Using oNewVendor As New frmVendor(True)
            With oNewVendor
                ' These defaults apply to every new vendor: the first delivery method, all three
                ' invoice workflow options on, "Never" as the last update, and the session date as
                ' the trading-since date. The user can change them before saving.
                .cmdAddAnother.Visible = True
                .cboDelMethod.SelectedIndex = 0
                .chkInvWorkflowNew.Checked = True
                .chkInvWorkflowGRV.Checked = True
                .chkInvWorkflowPO.Checked = True
                .lblLastUpdated.Text = "Never"
                .dtpSince.Value = mSysVariables.dteSessionDate
                Dim codeConvention As mEntEnums.PL_AccountNumberCodeCon
                Dim strMask As String
                Dim intPayCodeConSeg1CharCount As Integer
                Dim intPayCodeConSeg2CharCount As Integer

                ' First load block. It reads the company's vendor-number code convention and
                ' segment settings from tblCoOpts, then picks either the free-text box or the
                ' masked box for the number. The save later reads whichever box holds text.
                Try
                    ' Check if the db connection is open and open it if it is not
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Dim cmd As New SqlCommand("SELECT intPayCodeConvention, intPayCodeConSeg1CharCount, strPayCodeConSeg1CharType, intPayCodeConSeg2CharCount, strPayCodeConSeg2CharType FROM tblCoOpts", cn)
                    Using dr = cmd.ExecuteReader()

                        ' Every row of tblCoOpts is processed, so with several rows the last one
                        ' decides. With none, neither number box has its visibility changed here.
                        While dr.Read()
                            ' The integer column is cast to the enum. A value that matches none of
                            ' the three cases leaves both boxes as the designer set them.
                            codeConvention = CType(dr(0), Integer)
                            Select Case codeConvention
                                Case mEntEnums.PL_AccountNumberCodeCon.OnesFieldAlphaNumberCode
                                    .txtVendorNumber.Visible = True
                                    .mtbVendorNumber.Visible = False
                                Case mEntEnums.PL_AccountNumberCodeCon.TwoFieldFixedLengthIdentifier
                                    .txtVendorNumber.Visible = False
                                    .mtbVendorNumber.Visible = True
                                    ' The mask is built character by character. The leading ">"
                                    ' upper-cases the input, each "L" requires a letter and each
                                    ' "0" requires a digit. For example, a segment 1 of 3
                                    ' characters of type "A" and a segment 2 of 4 characters of
                                    ' another type give ">LLL0000".
                                    strMask = ">"
                                    intPayCodeConSeg1CharCount = dr(1)
                                    ' The type column is re-read on each pass, so a whole segment
                                    ' is either all letters or all digits. A character count of
                                    ' zero adds nothing for that segment.
                                    For i = 1 To intPayCodeConSeg1CharCount
                                        If CStr(dr(2)) = "A" Then
                                            strMask = strMask & "L"
                                        Else
                                            strMask = strMask & "0"
                                        End If
                                    Next
                                    intPayCodeConSeg2CharCount = dr(3)
                                    For i = 1 To intPayCodeConSeg2CharCount
                                        If CStr(dr(4)) = "A" Then
                                            strMask = strMask & "L"
                                        Else
                                            strMask = strMask & "0"
                                        End If
                                    Next
                                    .mtbVendorNumber.Mask = strMask

                                ' In this convention the plain text box is shown but disabled, so
                                ' the user cannot type a number into it here.
                                Case mEntEnums.PL_AccountNumberCodeCon.GreaterThan3AlphaNumericCode
                                    .txtVendorNumber.Visible = True
                                    .txtVendorNumber.Enabled = False
                                    .mtbVendorNumber.Visible = False
                            End Select
                        End While
                        dr.Close()
                    End Using

                Catch ex As Exception
                    ' A load failure shows the error and leaves the Sub before the dialog is
                    ' shown. The Finally still closes cn, and the Using block disposes the dialog.
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    ' Errors raised while closing are swallowed, so a close failure can never
                    ' replace the exception already being handled.
                    Try
                        ' Just to make sure it gets closed no matter where we
                        ' exit the Sub
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        ' Do nothing
                    End Try
                End Try

                ' Second load block. It fills categories, tax codes, terms, currencies,
                ' departments, tender types and buyers on one open connection. A failure in any
                ' list aborts the whole click through the Catch below.
                Try
                    ' Check if the db connection is open and open it if it is not
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    'Fill Categories
                    Dim cm As New SqlCommand("SELECT strVendCategory FROM tblVendorCat WHERE bitInactive = 0 ORDER BY strVendCategory", cn)
                    Using dr = cm.ExecuteReader()

                        ' Only active categories are listed, in alphabetical order.
                        While dr.Read()
                            .cboCategory.Items.Add(CStr(dr(0)))
                        End While
                        dr.Close()
                    End Using
                    ' With exactly one category it is preselected. With more, nothing is selected
                    ' and an empty category text is saved as NULL.
                    If .cboCategory.Items.Count = 1 Then
                        .cboCategory.SelectedIndex = 0
                    End If
                    'Fill tax codes
                    Dim cm2 As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefVendors FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)
                    ' Four combos are filled in lockstep. cboTaxCode and cboWTTaxCode show "code -
                    ' description", while the hidden combos hold the bare code at the same index.
                    ' The save maps a selected index to the hidden item, so the four lists must
                    ' keep identical order and length.
                    Using dr = cm2.ExecuteReader()

                        While dr.Read()
                            With oNewVendor
                                Dim i = .cboTaxCode.Items.Add(CStr(dr(0)))
                                .cboTaxCodeHidden.Items.Add(CStr(dr(1)))
                                .cboWTTaxCode.Items.Add(CStr(dr(0)))
                                .cboWTTaxCodeHidden.Items.Add(CStr(dr(1)))
                                ' A row flagged bitDefVendors selects itself. If several are
                                ' flagged, the last one read wins.
                                If dr(2) Then
                                    .cboTaxCode.SelectedIndex = i
                                End If
                            End With
                        End While
                        dr.Close()
                    End Using
                    ' With no default flag, the first tax code is used when any exist. The
                    ' withholding combo gets no default, so it stays at -1 and is saved as NULL
                    ' unless the user picks a code.
                    If .cboTaxCode.SelectedIndex < 0 And .cboTaxCode.Items.Count > 0 Then .cboTaxCode.SelectedIndex = 0
                    'Fill terms
                    Dim cm3 As New SqlCommand("SELECT strTerm, bitDefVendors, bitCOD FROM tblTerms WHERE (intAllowedIn = 1 OR intAllowedIn = 2)", cn)
                    ' Only terms allowed in modes 1 or 2 are loaded. The row flagged bitDefVendors
                    ' becomes the selection, and the last flagged row wins.
                    Using dr As SqlDataReader = cm3.ExecuteReader
                        While dr.Read()
                            Dim x As Integer = .cboTerms.Items.Add(CStr(dr(0)))
                            If dr(1) Then
                                .cboTerms.SelectedIndex = x
                            End If
                            ' Save any C-O-D terms in the CODTermNames list
                            If dr(2) Then
                                ' Terms flagged bitCOD are also kept by name in the dialog's
                                ' lstCODTermNames list, separately from the combo items.
                                .lstCODTermNames.Add(dr(0))
                            End If
                        End While
                        dr.Close()
                    End Using
                    'Fill currencies
                    Dim cm4 As New SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
                    ' The combo shows currency names, and the parallel cboCurrencyCodes holds the
                    ' codes at the same indexes. The home currency row selects the same index in
                    ' both, and the save reads the code combo's text.
                    Using dr As SqlDataReader = cm4.ExecuteReader
                        While dr.Read()
                            Dim x As Integer = .cboCurrency.Items.Add(CStr(dr(1)))
                            .cboCurrencyCodes.Items.Add(CStr(dr(0)))
                            If dr(2) Then
                                .cboCurrency.SelectedIndex = x
                                .cboCurrencyCodes.SelectedIndex = x
                            End If
                        End While
                        dr.Close()
                    End Using
                    ' With multicurrency off the group is hidden, and the save stores
                    ' PL_HomeCurrencyCode whatever the combos hold.
                    If Not PL_MulticurrencyEnabled Then .gbxCurrency.Visible = False
                    'Fill departments
                    Dim cm5 As New SqlCommand("SELECT bitAPDefDept FROM tblCoOpts", cn)
                    Dim blnAssignDeptToUser As Boolean
                    ' The scalar is converted implicitly to Boolean. It only decides whether the
                    ' user's AP default department is preselected below.
                    blnAssignDeptToUser = cm5.ExecuteScalar
                    ' Index 0 is the "- None -" placeholder. Both the vendor save and the history
                    ' invoices store a NULL department when index 0 is selected or departments are
                    ' disabled.
                    .cboDepartment.Items.Add("- None -")
                    .cboDepartment.SelectedIndex = 0
                    Dim cm6 As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
                    Using dr As SqlDataReader = cm6.ExecuteReader
                        While dr.Read()
                            ' Items are built as "number description". The selection loop and the
                            ' save both depend on this text format, so it must not change.
                            .cboDepartment.Items.Add(CStr(dr(0)) & " " & CStr(dr(1)))
                        End While
                        dr.Close()
                    End Using
                    If Not PL_DepartmentsEnabled Then
                        .gbxDepartments.Visible = False
                    ElseIf blnAssignDeptToUser Then
                        ' The loop starts at 1 to skip the placeholder. CInt on the user's default
                        ' department throws if that value is not numeric, which aborts loading
                        ' through the Catch.
                        If PL_oCurrentUser.APDefaultDepartment.Length > 0 Then
                            For intIndex As Integer = 1 To .cboDepartment.Items.Count - 1
                                ' The department number is read from the item text up to the
                                ' first space, e.g. "1005 Sales" gives 1005. The loop does not stop
                                ' on a match, so the last match wins. The save reads the number
                                ' back the same way.
                                If CInt(Split(CStr(.cboDepartment.Items(intIndex)), " ")(0)) = CInt(PL_oCurrentUser.APDefaultDepartment) Then
                                    .cboDepartment.SelectedIndex = intIndex
                                End If
                            Next
                        End If
                        ' The tooltip is set whether or not a matching department was found.
                        .toolTip.SetToolTip(.gbxDepartments, "Default Department is Set to Assign by User")

                    End If
                    'Fill Tender Types
                    .cboTenderTypes.Items.Clear()
                    Dim strDefaultTenderType As String = ""
                    ' Inactive tender types and the one named 'Split Payment' are excluded. The
                    ' rows are ordered by display order, then by name.
                    Dim cm7 As New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND strName <> 'Split Payment' ORDER BY intDisplayOrder, strName", cn)
                    Using dr As SqlDataReader = cm7.ExecuteReader()
                        While dr.Read()
                            ' The tender type flagged bitAccount becomes the default. If several
                            ' are flagged, the last one read wins.
                            If dr(1) Then
                                strDefaultTenderType = dr(0)
                            End If
                            .cboTenderTypes.Items.Add(CStr(dr(0)))
                        End While
                        dr.Close()
                    End Using
                    ' FindStringExact returns -1 when no item has exactly that text, which leaves
                    ' no tender type selected.
                    If .cboTenderTypes.Items.Count > 0 Then .cboTenderTypes.SelectedIndex = .cboTenderTypes.FindStringExact(strDefaultTenderType)
                    Dim cm8 As New SqlCommand("SELECT bitInvPay FROM tblCoOpts", cn)
                    Using dr As SqlDataReader = cm8.ExecuteReader()
                        While dr.Read()
                            ' Each row of tblCoOpts overwrites the enabled state, so the last row
                            ' decides whether the tender type can be changed.
                            .cboTenderTypes.Enabled = dr.Item(0)
                        End While
                        dr.Close()
                    End Using
                    'Load buyers 
                    .cboBuyer.Items.Add("--None--")
                    Dim cmdLoadBuyers As New SqlCommand("SELECT strBuyerName FROM tblBuyers WHERE bitInactive = 0 ORDER BY strBuyerName", cn)
                    Using dr2 As SqlDataReader = cmdLoadBuyers.ExecuteReader
                        Do While dr2.Read
                            .cboBuyer.Items.Add(CStr(dr2.Item(0)))
                        Loop
                        dr2.Close()
                    End Using
                    .cboBuyer.SelectedIndex = 0

                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    Try
                        ' Just to make sure it gets closed no matter where we
                        ' exit the Sub
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        ' Do nothing
                    End Try
                End Try

                ' Third load block. It fills countries, selects the company's own country, and
                ' then loads default accounts into the dialog.
                Try
                    ' Check if the db connection is open and open it if it is not
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim strDefCountryCode As String = ""

                    ' ISNULL turns a missing company country into an empty string, so the
                    ' assignment below never meets DBNull. With no company row, the default code
                    ' stays empty.
                    Dim cmx2 As New SqlCommand("SELECT ISNULL(strCountryCode, '') FROM tblCompany", cn)
                    Using drx As SqlDataReader = cmx2.ExecuteReader
                        If drx.HasRows Then
                            drx.Read()
                            strDefCountryCode = drx(0)
                        End If
                        drx.Close()
                    End Using
                    Dim cmx As New SqlCommand("SELECT strDisplayName, strCountryCode FROM tblCountries ORDER BY strDisplayName", cn)
                    Using drx2 As SqlDataReader = cmx.ExecuteReader
                        ' intCount follows the Items.Add order, so it equals the index of the item
                        ' just added. The last country whose code matches the company code becomes
                        ' the selection.
                        Dim intCount As Integer = 0
                        While drx2.Read()
                            .cboCountry.Items.Add(CStr(drx2(0)))
                            If CStr(drx2(1)) = strDefCountryCode Then
                                .cboCountry.SelectedIndex = intCount
                            End If
                            intCount += 1
                        End While
                        drx2.Close()
                    End Using
                    ' LoadDefaultAccounts runs while cn is still open, after every lookup list has
                    ' been filled.
                    LoadDefaultAccounts(oNewVendor)

                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    Try
                        ' Just to make sure it gets closed no matter where we
                        ' exit the Sub
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        ' Do nothing
                    End Try
                End Try

                ' The history tab stays only when history is enabled, because its grid rows become
                ' opening invoices at save time. The trends and e-commerce tabs are always removed
                ' for a new vendor, and e-commerce is marked disabled.
                If Not PL_HistoryOn Then
                    .TabControl1.TabPages.Remove(.tpgHistory)
                End If
                .TabControl1.TabPages.Remove(.tpgTrends)
                .TabControl1.TabPages.Remove(.tpgECommerce)
                .chkDisableECommerce.Checked = True

                Dim guidTempNumber As String = Guid.NewGuid.ToString
                .guidTempNumber = guidTempNumber
                .oFileList = New List(Of clFile)

                Dim dial As DialogResult
' After a failed save, GoTo StayOpen lands here. The same dialog is shown again with the user's
' entries and the same GUID and file list, so the user can correct the entries and retry.
StayOpen:
100:
                ' Cancel refreshes open forms, reloads data in VPN mode and leaves. Every other
                ' result, including Retry, goes on to save.
                dial = .ShowDialog(Me)
                If dial = Windows.Forms.DialogResult.Cancel Then
                    mSystemVariables.MainForm.RefreshAllForms()

                    If mSysVariables.PL_VPNModeOn Then
                        'Redownload the data 
                        RefreshForm(True)
                    End If

                    Exit Sub
                End If
                ' It stays Nothing until BeginTransaction, so the Catch only rolls back once a
                ' transaction really exists.
                Dim trnNew As SqlTransaction = Nothing

                Try
                    ' Check if the db connection is open and open it if it is not
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' These are recomputed on every save attempt. dcBalDue and datDateDueAP
                    ' describe the amount and date of a possible AP transfer journal, and
                    ' blnJEAPWorked records whether that path was accepted. The PP variables do
                    ' the same for the prepayment account.
                    Dim dcBalDue As Decimal = 0
                    Dim datDateDueAP As Date
                    Dim blnJEAPWorked As Boolean : blnJEAPWorked = False
                    Dim dcBalDuePP As Decimal = 0
                    Dim datDateDuePP As Date
                    Dim blnJEPPWorked As Boolean : blnJEPPWorked = False
                    Dim strCurrentAcc As String : strCurrentAcc = String.Empty
                    Dim strCurrentPP As String : strCurrentPP = String.Empty
                    Dim blnJE As Boolean : blnJE = False
                    Dim cmdCheckAcc As New SqlCommand("SELECT bitAllowControlAccAP FROM tblCoOpts", cn)
                    ' When the company does not allow vendor-specific control accounts
                    ' (bitAllowControlAccAP false), no balance checks or journals run, and the
                    ' vendor gets the company's linked AP and prepayment accounts.
                    blnJE = cmdCheckAcc.ExecuteScalar

                    If blnJE Then
                        'Check to see if AP account changed
                        Try
                            ' The account typed in the dialog is compared with intOldAPAcc. Only a
                            ' difference triggers the balance lookup and the offer of a transfer
                            ' journal.
                            If mSysFunctions.GetAccountNumber(.txtAcctAPc.Text) <> intOldAPAcc Then
                                ' Check to see if the database connection is already open
                                Try
                                    ' Check if the db connection is open and open it if it is not
                                    If cn.State <> ConnectionState.Open Then
                                        cn.Open()
                                    End If

                                    ' The AP balance is the sum of non-reversed detail amounts on
                                    ' the vendor's transactions whose type is not 2. The
                                    ' prepayment query takes only type 2, so the two sums split
                                    ' the vendor's details between them. These queries run before
                                    ' the vendor row is inserted, so they only see rows already
                                    ' stored under this vendor name.
                                    Dim cmGetBal As New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) AS decBalDue FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID INNER JOIN tblVendors ON tblVendTrans.strVendName = tblVendors.strVendName WHERE(tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType <> 2) AND (tblVendors.strVendName = @SqlVendName)", cn)
                                    If .txtVendorNumber.Text <> "" Then
                                        cmGetBal.Parameters.AddWithValue("@SqlVendName", .txtVendorNumber.Text)
                                    Else
                                        cmGetBal.Parameters.AddWithValue("@SqlVendName", .mtbVendorNumber.Text)
                                    End If

                                    dcBalDue = cmGetBal.ExecuteScalar

                                    ' The journal date is the latest journal date posted to the AP
                                    ' GL number currently stored for this vendor name.
                                    Dim cmGetDate As New SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumberAP FROM tblVendors WHERE strVendName = @SQstrVendName)", cn)

                                    If .txtVendorNumber.Text <> "" Then
                                        cmGetDate.Parameters.AddWithValue("@SQstrVendName", .txtVendorNumber.Text)
                                    Else
                                        cmGetDate.Parameters.AddWithValue("@SQstrVendName", .mtbVendorNumber.Text)
                                    End If

                                    ' A failed date lookup is not fatal. A missing row, a NULL
                                    ' maximum or any error all fall back to the session date.
                                    Try
                                        Using drGetDate As SqlDataReader = cmGetDate.ExecuteReader
                                            If drGetDate.HasRows Then
                                                drGetDate.Read()

                                                If Not drGetDate.IsDBNull(0) Then
                                                    datDateDueAP = CDate(drGetDate(0))
                                                Else
                                                    datDateDueAP = mSysVariables.dteSessionDate
                                                End If
                                            Else
                                                datDateDueAP = mSysVariables.dteSessionDate
                                            End If
                                            drGetDate.Close()
                                        End Using
                                    Catch
                                        datDateDueAP = mSysVariables.dteSessionDate
                                    End Try

                                Catch ex As Exception
                                    ' A failure in the balance lookup shows the error and leaves
                                    ' the Sub. The transaction has not started yet, so nothing
                                    ' needs rolling back, and the outer Finally closes cn.
                                    blnJEAPWorked = False
                                    mSystemVariables.ErrorDialog.Show(ex, Me)
                                    Exit Sub
                                End Try


                                ' A non-zero balance asks the user to confirm the transfer
                                ' journal. Yes sets the flag. No zeroes the balance and clears the
                                ' flag, so no journal is posted later. A zero balance sets the
                                ' flag, but the journal step skips it because the amount is zero.
                                If dcBalDue <> 0 Then
                                    If MessageBox.Show("The AP account for this Vendor has been changed. To balance the general ledger a journal entry will be processed:" & vbNewLine & vbNewLine & "Debit:  " & intOldAPAcc & vbNewLine & "Credit:  " & .txtAcctAPc.Text & vbNewLine & "Amount:  " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(dcBalDue, mSystemVariables.PL_HomeCurrencyCode) & vbNewLine & "Date:  " & Format(datDateDueAP, "SHORT DATE") & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        blnJEAPWorked = True
                                    Else
                                        dcBalDue = 0
                                        blnJEAPWorked = False
                                    End If
                                Else
                                    blnJEAPWorked = True
                                End If
                            Else
                                ' An unchanged account leaves the flag false, which makes the code
                                ' below fetch the company's default AP account.
                                blnJEAPWorked = False
                            End If
                        Catch ex As Exception
                        End Try

                        Try
                            ' The same check is repeated for the prepayment account, compared with
                            ' intOldPrepay.
                            If mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text) <> intOldPrepay Then
                                'Could Add in if pre-payments in tenders they will have been paid already
                                Try
                                    ' Check if the db connection is open and open it if it is not
                                    If cn.State <> ConnectionState.Open Then
                                        cn.Open()
                                    End If

                                    ' Only type 2 details are summed here, the counterpart of the
                                    ' AP query above.
                                    Dim cmGetPPBal As New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) AS decBalDue FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID INNER JOIN tblVendors ON tblVendTrans.strVendName = tblVendors.strVendName WHERE(tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType = 2) AND (tblVendors.strVendName = @SqlVendName)", cn)
                                    If .txtVendorNumber.Text <> "" Then
                                        cmGetPPBal.Parameters.AddWithValue("@SqlVendName", .txtVendorNumber.Text)
                                    Else
                                        cmGetPPBal.Parameters.AddWithValue("@SqlVendName", .mtbVendorNumber.Text)
                                    End If
                                    dcBalDuePP = cmGetPPBal.ExecuteScalar

                                    ' The transfer date comes from the latest journal on the
                                    ' vendor's stored prepayment GL number, with the same
                                    ' session-date fallbacks as the AP date.
                                    Dim cmGetPPDate As New SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN( SELECT intGLNumberPrePay FROM tblVendors WHERE strVendName = @SqlVendName)", cn)
                                    If .txtVendorNumber.Text <> "" Then
                                        cmGetPPDate.Parameters.AddWithValue("@SqlVendName", .txtVendorNumber.Text)
                                    Else
                                        cmGetPPDate.Parameters.AddWithValue("@SqlVendName", .mtbVendorNumber.Text)
                                    End If

                                    Try
                                        Using drGetDatePP As SqlDataReader = cmGetPPDate.ExecuteReader
                                            If drGetDatePP.HasRows Then
                                                drGetDatePP.Read()

                                                If Not drGetDatePP.IsDBNull(0) Then
                                                    datDateDuePP = CDate(drGetDatePP(0))
                                                Else
                                                    datDateDuePP = mSysVariables.dteSessionDate
                                                End If
                                            Else
                                                datDateDuePP = mSysVariables.dteSessionDate
                                            End If
                                            drGetDatePP.Close()
                                        End Using
                                    Catch
                                        datDateDuePP = mSysVariables.dteSessionDate
                                    End Try

                                Catch ex As Exception
                                    ' As with AP, a lookup failure exits the Sub before any
                                    ' transaction exists.
                                    blnJEPPWorked = False
                                    mSystemVariables.ErrorDialog.Show(ex, Me)
                                    Exit Sub
                                End Try

                                ' A No answer zeroes the prepayment balance, so no prepayment
                                ' journal is posted.
                                If dcBalDuePP <> 0 Then
                                    If MessageBox.Show("The Prepayment account for this Vendor has been changed. To balance the general ledger a journal entry will be processed:" & vbNewLine & vbNewLine & "Debit:  " & intOldPrepay & vbNewLine & "Credit:  " & .txtAcctPrePayc.Text & vbNewLine & "Amount:  " & mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(dcBalDuePP, mSystemVariables.PL_HomeCurrencyCode) & vbNewLine & "Date:  " & Format(datDateDuePP, "SHORT DATE") & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                        blnJEPPWorked = True
                                    Else
                                        dcBalDuePP = 0
                                        blnJEPPWorked = False
                                    End If
                                Else
                                    blnJEPPWorked = True
                                End If
                            Else
                                blnJEPPWorked = False
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    ' Check if the db connection is open and open it if it is not
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' When the flag is false, the company account flagged bitLinkAP is read into
                    ' strCurrentAcc. The flag is false when control accounts are off, the account
                    ' is unchanged, or the user declined. If control accounts are off, the vendor
                    ' stores this account. If they are on, the IIf further down stores it only
                    ' when the typed account equals intOldAPAcc, and otherwise stores the typed
                    ' account.
                    If Not blnJEAPWorked Then
                        'check to see if we need default accounts
                        Dim cmFindAPAcc As New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkAP = 1", cn)
                        strCurrentAcc = cmFindAPAcc.ExecuteScalar
                        If Not (intOldAPAcc = strCurrentAcc) Then
                        End If
                    End If

                    ' Same fallback for the prepayment account, using the account flagged
                    ' bitLinkPrePay.
                    If Not blnJEPPWorked Then
                        'check to see if we need default accounts
                        Dim cmFindAPAcc As New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkPrePay = 1", cn)
                        strCurrentPP = cmFindAPAcc.ExecuteScalar
                        If Not (intOldPrepay = strCurrentPP) Then
                        End If
                    End If

                    ' Every command from here to the commit carries trnNew, including the bulk
                    ' copy and the journal objects. A failure anywhere below rolls back the
                    ' vendor, its related rows and the history invoices together.
                    trnNew = cn.BeginTransaction

                    'check for blank country
                    Dim strValidatedCountryCode As String = ""
                    ' The typed country is matched against code, full name or display name, and
                    ' the first match's code is kept. When nothing matches, the country text is
                    ' still saved as typed but the country code is stored as NULL.
                    If .cboCountry.Text.Length > 0 Then
                        Dim cmd_GetCountry As New SqlCommand("SELECT strCountryCode FROM tblCountries WHERE (strCountryCode = @SQstrDisplayName) OR (strCountryName = @SQstrDisplayName) OR (strDisplayName = @SQstrDisplayName)", cn, trnNew)
                        cmd_GetCountry.Parameters.AddWithValue("@SQstrDisplayName", .cboCountry.Text)
                        Using dr = cmd_GetCountry.ExecuteReader()
                            If dr.HasRows Then
                                dr.Read()
                                strValidatedCountryCode = dr.Item(0)
                            End If
                            dr.Close()
                        End Using
                    End If

                    ' The INSERT has no column list, so the parameters, the literal zeros,
                    ' GetDate() and NEWID() must line up exactly with tblVendors' column order.
                    ' Adding, removing or reordering a column in that table needs this statement
                    ' changed in step.
                    Dim cmdMain As New SqlCommand("INSERT INTO tblVendors VALUES (@SQVendName,@SQStreet1,@SQStreet2,@SQCity,@SQProv,@SQPostal,@SQPhone,@SQCell,@SQFax,@SQEmail,@SQVAT,@SQCk,0,0,0,@SQDelMethod,@SQInventory,@SQExpense,@SQExpAcct,@SQInactive,GetDate(),@SQstrContact,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrTaxCode,@SQSince,@SQNotes,NEWID(),@SQstrVendDesc,@SQstrCountry,@SQstrTerm,@SQintDept,@SQstrCurrency,0,0,0,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQstrField11,@SQstrField12,@SQstrVendCategory,@SQstrCountryCode,@SQstrTenderType,@SQdecTradeDiscPerc,@SQbitWithholdTax,@SQstrWithholdTaxCode,@SQbitInvWorkflowNew,@SQbitInvWorkflowGRV,@SQbitInvWorkflowPO,@SQstrWebsite,@SQstrBuyerName,@SQintGLNumberAP,@SQintGLNumberPrePay,@SQDocPassword)", cn, trnNew)
                    With oNewVendor
                        If .txtVendorNumber.Text <> "" Then
                            cmdMain.Parameters.AddWithValue("@SQVendName", .txtVendorNumber.Text)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQVendName", .mtbVendorNumber.Text)
                        End If
                        cmdMain.Parameters.AddWithValue("@SQStreet1", .TextBox2.Text)
                        cmdMain.Parameters.AddWithValue("@SQStreet2", .TextBox3.Text)
                        cmdMain.Parameters.AddWithValue("@SQCity", .txtCity.Text)
                        cmdMain.Parameters.AddWithValue("@SQProv", .cboProvince.Text)
                        cmdMain.Parameters.AddWithValue("@SQPostal", .txtPostal.Text)
                        cmdMain.Parameters.AddWithValue("@SQPhone", .txtPhone.Text)
                        cmdMain.Parameters.AddWithValue("@SQCell", .txtCell.Text)
                        cmdMain.Parameters.AddWithValue("@SQFax", .txtFax.Text)
                        cmdMain.Parameters.AddWithValue("@SQEmail", .txtEmail.Text)
                        cmdMain.Parameters.AddWithValue("@SQVAT", .TextBox10.Text)
                        cmdMain.Parameters.AddWithValue("@SQCk", .txtCoReg.Text)
                        ' The delivery method is stored as the combo index, so the order of the
                        ' combo's items defines the stored codes.
                        cmdMain.Parameters.AddWithValue("@SQDelMethod", .cboDelMethod.SelectedIndex)
                        cmdMain.Parameters.AddWithValue("@SQInventory", .optTypeInventory.Checked)
                        cmdMain.Parameters.AddWithValue("@SQExpense", .optTypeExpense.Checked)
                        ' An expense account is stored only for expense-type vendors. Other
                        ' vendors get NULL in that column.
                        If Not .optTypeExpense.Checked Then
                            cmdMain.Parameters.AddWithValue("@SQExpAcct", DBNull.Value)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQExpAcct", mSysFunctions.GetAccountNumber(.txtAcct1.Text))
                        End If
                        cmdMain.Parameters.AddWithValue("@SQInactive", .chkInactive.Checked)
                        cmdMain.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)

                        ' The selected display index is mapped to the hidden combo item at the
                        ' same index, so the bare tax code is stored, not the "code - description"
                        ' text. An index of -1 stores NULL.
                        If .cboTaxCode.SelectedIndex < 0 Then
                            cmdMain.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                        Else
                            Dim strTempTaxCode As String = .cboTaxCodeHidden.Items.Item(.cboTaxCode.SelectedIndex)
                            cmdMain.Parameters.AddWithValue("@SQstrTaxCode", strTempTaxCode)
                        End If

                        ' The trading-since date comes from the dialog; the row's creation time
                        ' comes from GetDate() on the server.
                        cmdMain.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                        cmdMain.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrVendDesc", .txtVendorName.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrCountry", .cboCountry.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrTerm", .cboTerms.Text)

                        ' The department is NULL when the placeholder is selected or departments
                        ' are disabled. Otherwise it is the number before the first space, parsed
                        ' the same way as in the default-department loop.
                        If oNewVendor.cboDepartment.SelectedIndex = 0 Or Not PL_DepartmentsEnabled Then
                            cmdMain.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQintDept", CInt(Split(oNewVendor.cboDepartment.Text, " ")(0)))
                        End If

                        ' The code combo, not the name combo, supplies the stored currency. It is
                        ' overridden with the home code whenever multicurrency is off.
                        If Not PL_MulticurrencyEnabled Then
                            cmdMain.Parameters.AddWithValue("@SQstrCurrency", PL_HomeCurrencyCode)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQstrCurrency", .cboCurrencyCodes.Text)
                        End If

                        cmdMain.Parameters.AddWithValue("@SQstrField7", .txtField7.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField8", .txtField8.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField9", .txtField9.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField10", .txtField10.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField11", .txtField11.Text)
                        cmdMain.Parameters.AddWithValue("@SQstrField12", .txtField12.Text)

                        ' An empty category text is stored as NULL rather than as an empty string.
                        If .cboCategory.Text.Length > 0 Then
                            cmdMain.Parameters.AddWithValue("@SQstrVendCategory", .cboCategory.Text)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQstrVendCategory", DBNull.Value)
                        End If
                        ' Only a code confirmed by the country lookup above is stored. Otherwise
                        ' the column is NULL.
                        If strValidatedCountryCode <> "" Then
                            cmdMain.Parameters.AddWithValue("@SQstrCountryCode", strValidatedCountryCode)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQstrCountryCode", DBNull.Value)
                        End If

                        ' The tender type is stored as the combo text, so an empty selection
                        ' stores an empty string.
                        cmdMain.Parameters.AddWithValue("@SQstrTenderType", .cboTenderTypes.Text)
                        cmdMain.Parameters.AddWithValue("@SQdecTradeDiscPerc", .nudTradeDiscPerc.Value)

                        cmdMain.Parameters.AddWithValue("@SQbitWithholdTax", .chkWithHoldTax.Checked)

                        ' The withholding tax code is resolved through its hidden combo, just like
                        ' the main tax code.
                        If .cboWTTaxCode.SelectedIndex < 0 Then
                            cmdMain.Parameters.AddWithValue("@SQstrWithholdTaxCode", DBNull.Value)
                        Else
                            Dim strTempTaxCode As String = .cboWTTaxCodeHidden.Items.Item(.cboWTTaxCode.SelectedIndex)
                            cmdMain.Parameters.AddWithValue("@SQstrWithholdTaxCode", strTempTaxCode)
                        End If

                        cmdMain.Parameters.AddWithValue("@SQbitInvWorkflowNew", .chkInvWorkflowNew.Checked)
                        cmdMain.Parameters.AddWithValue("@SQbitInvWorkflowGRV", .chkInvWorkflowGRV.Checked)
                        cmdMain.Parameters.AddWithValue("@SQbitInvWorkflowPO", .chkInvWorkflowPO.Checked)
                        cmdMain.Parameters.AddWithValue("@SQstrWebsite", .txtWebsite.Text)
                        ' IIf evaluates both branches, which is harmless here. Index 0
                        ' ("--None--") stores NULL, and any other index stores the selected buyer
                        ' name.
                        cmdMain.Parameters.AddWithValue("@SQstrBuyerName", IIf(.cboBuyer.SelectedIndex > 0, .cboBuyer.SelectedItem, DBNull.Value))

                        ' This is where the GL numbers chosen above are applied. Without control
                        ' accounts, the company defaults are always stored. With them, each
                        ' account keeps the default when the typed account equals the old one, and
                        ' otherwise the typed account text is stored.
                        If Not blnJE Then
                            cmdMain.Parameters.AddWithValue("@SQintGLNumberAP", strCurrentAcc)
                            cmdMain.Parameters.AddWithValue("@SQintGLNumberPrePay", strCurrentPP)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQintGLNumberAP", IIf(mSysFunctions.GetAccountNumber(.txtAcctAPc.Text) = intOldAPAcc, strCurrentAcc, .txtAcctAPc.Text))
                            cmdMain.Parameters.AddWithValue("@SQintGLNumberPrePay", IIf(mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text) = intOldPrepay, strCurrentPP, .txtAcctPrePayc.Text))
                        End If

                        ' A blank or whitespace-only document password stores NULL. Anything else
                        ' is stored encrypted through EncryptionHelper.EncryptString with
                        ' PL_EncryptKeyOwnership.
                        If String.IsNullOrWhiteSpace(oNewVendor.txtDocPassword.Text) Then
                            cmdMain.Parameters.AddWithValue("@SQDocPassword", DBNull.Value)
                        Else
                            cmdMain.Parameters.AddWithValue("@SQDocPassword", EncryptionHelper.EncryptString(oNewVendor.txtDocPassword.Text, SystemVariables.PL_EncryptKeyOwnership))
                        End If

                    End With
                    ' If this insert or any later statement fails, control goes to the Catch,
                    ' which rolls back and shows the dialog again.
                    cmdMain.ExecuteNonQuery()
                    'Add in tax data
                    Dim cmdExempt As New SqlCommand("INSERT INTO tblVendorEx VALUES (@SQstrVendName,@SQstrTaxName)", cn, trnNew)

                    ' One row is written per exemption. Parameters are cleared on each pass so the
                    ' reused command binds exactly one value per name.
                    For intIndex As Integer = 0 To .lstExempt.Items.Count - 1
                        cmdExempt.Parameters.Clear()
                        If .txtVendorNumber.Text <> "" Then
                            cmdExempt.Parameters.AddWithValue("@SQstrVendName", .txtVendorNumber.Text)
                        Else
                            cmdExempt.Parameters.AddWithValue("@SQstrVendName", .mtbVendorNumber.Text)
                        End If

                        cmdExempt.Parameters.AddWithValue("@SQstrTaxName", CStr(.lstExempt.Items(intIndex)))
                        cmdExempt.ExecuteNonQuery()
                    Next

                    Dim cmdExemptWT As New SqlCommand("INSERT INTO tblVendorExWT VALUES (@SQstrVendName,@SQstrTaxName)", cn, trnNew)

                    ' Withholding-tax exemptions follow the same pattern into tblVendorExWT.
                    For intIndex As Integer = 0 To .lstWTExempt.Items.Count - 1
                        cmdExemptWT.Parameters.Clear()
                        If .txtVendorNumber.Text <> "" Then
                            cmdExemptWT.Parameters.AddWithValue("@SQstrVendName", .txtVendorNumber.Text)
                        Else
                            cmdExemptWT.Parameters.AddWithValue("@SQstrVendName", .mtbVendorNumber.Text)
                        End If

                        cmdExemptWT.Parameters.AddWithValue("@SQstrTaxName", CStr(.lstWTExempt.Items(intIndex)))
                        cmdExemptWT.ExecuteNonQuery()
                    Next

                    ' Contacts stored under the temporary GUID are re-keyed to the real vendor
                    ' number inside the same transaction. If no contacts were stored under it, the
                    ' UPDATE affects no rows.
                    Dim cmd2 As New SqlCommand("UPDATE tblVendorContacts SET strVendName = @SQNewVend WHERE strVendName = @SQOldVend", cn, trnNew)
                    If .txtVendorNumber.Text <> "" Then
                        cmd2.Parameters.AddWithValue("@SQNewVend", .txtVendorNumber.Text)
                    Else
                        cmd2.Parameters.AddWithValue("@SQNewVend", .mtbVendorNumber.Text)
                    End If
                    cmd2.Parameters.AddWithValue("@SQOldVend", .guidTempNumber)
                    cmd2.ExecuteNonQuery()
                    'Replacing the vendor name on the attached files
                    For Each oFile As clFile In .oFileList
                        If .txtVendorNumber.Text <> "" Then
                            oFile.strVendName = .txtVendorNumber.Text
                        Else
                            oFile.strVendName = .mtbVendorNumber.Text
                        End If
                    Next

                    ' The converted table must contain columns with the clFile member names used
                    ' as source names in the mappings below. The bulk copy matches by those names.
                    Dim oDataTable As DataTable = ConvertToDataTable(Of clFile)(.oFileList)

                    ' The file rows, including their image data, are written inside trnNew, so
                    ' they are rolled back with the vendor on failure. The timeout is 900 seconds
                    ' instead of the default.
                    Using oBulkCopy As New SqlBulkCopy(mSystemVariables.cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, trnNew)
                        oBulkCopy.DestinationTableName = "tblVendorF"
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strVendName", "strVendName"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strFileName", "strFileName"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("dteModified", "dteModified"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strType", "strType"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("intSize", "intSize"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("strUserName", "strUserName"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("bitEnc", "bitEnc"))
                        oBulkCopy.ColumnMappings.Add(New SqlBulkCopyColumnMapping("imgFile", "imgFile"))
                        oBulkCopy.BulkCopyTimeout = 900
                        oBulkCopy.WriteToServer(oDataTable)
                    End Using

                    Dim strNewTenderTypeName As String
                    Dim coNewAccountCmd As SqlCommand
                    coNewAccountCmd = New SqlCommand("SELECT strName FROM tblTenderTypes WHERE bitAccount = 1", cn, trnNew)
                    ' The first tender type flagged bitAccount becomes the paid-by value on every
                    ' history invoice created below.
                    strNewTenderTypeName = coNewAccountCmd.ExecuteScalar
                    ' Each row in the history list becomes an opening invoice. The row text is the
                    ' vendor's invoice number, subitem 1 the date, subitem 2 the home amount and
                    ' subitem 3 the foreign amount. Each invoice gets its own document, vendor
                    ' transaction and transaction detail.
                    If mSystemVariables.PL_HistoryOn Then
                        For Each lvi As ListViewItem In .lvwHistory.Items
                            ' The next PI number is MAX+1 from tblLastIDs. It is written back at
                            ' the end of each pass inside the same transaction, so the next
                            ' history row gets the following number.
                            Dim cmdGetPINum As New SqlCommand("SELECT ISNULL(MAX(lngPINumber), 0) + 1 FROM tblLastIDs", cn, trnNew)
                            Dim lngPINum As Long
                            Using dr = cmdGetPINum.ExecuteReader()
                                dr.Read()
                                lngPINum = dr(0)
                                dr.Close()
                            End Using
                            Dim strInvPDocID As String = ""
                            Dim strPINum As String = ""
                            ' The number is padded with zeros to nine digits, and the user's PI
                            ' prefix is added when present. For example, 42 gives "PI-000000042",
                            ' and with prefix "AB" it gives "PI-AB-000000042". Numbers of nine or
                            ' more digits get no padding.
                            For i = 1 To 9 - Len(CStr(lngPINum))
                                strPINum &= "0"
                            Next
                            If Len(PL_oCurrentUser.PINumber) > 0 Then strPINum = PL_oCurrentUser.PINumber & "-" & strPINum
                            strInvPDocID = "PI-" & strPINum & lngPINum

                            ' CDate and CDec parse the list text with the current culture. A value
                            ' that does not parse throws and rolls back the whole save.
                            Dim dteInvoiceDate As Date = CDate(lvi.SubItems(1).Text)
                            Dim dcAmtSub As Decimal = CDec(lvi.SubItems(2).Text)
                            Dim dcAmtSubF As Decimal = 0
                            Dim blnInvoiceIsForeign As Boolean

                            ' An invoice is foreign when the vendor's currency code differs from
                            ' the home code, ignoring case. Only then is the foreign amount column
                            ' read.
                            If StrComp(.cboCurrencyCodes.Text, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
                                blnInvoiceIsForeign = False
                            Else
                                blnInvoiceIsForeign = True
                                dcAmtSubF = CDec(lvi.SubItems(3).Text)
                            End If

                            ' The invoice is inserted positionally, with literals filling the
                            ' columns that have no parameter. History invoices carry zero VAT, a
                            ' total equal to the subtotal, no journal ID, the history flag set,
                            ' the printed and emailed flags set, and the note "History
                            ' Transaction".
                            Dim cmdInvoiceDocs As New SqlCommand("INSERT INTO tblInvoiceDocP VALUES (@SQstrInvPDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrVendName,@SQstrShipTo,@SQstrVendInvNo,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromPO,@SQstrOrdPDocID,@SQstrSourceMOP,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount,@SQstrCurrency,@SQbitIsForeign,@SQdecSubTotalF,@SQdecVATF,@SQdecTotalF,@SQdecExchange,@SQstrTerm,@SQintDept,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQstrField11,@SQstrField12,@SQstrSubFormated,@SQstrVATFormatted,@SQstrTotFormatted,0,0,0,'',NULL,0,0,0,NULL,0,'','',@SQstrPaidBy,0,0,1,1,'')", cn, trnNew)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrInvPDocID", strInvPDocID)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQdteJournalDate", dteInvoiceDate)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQdteRequired", dteInvoiceDate)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)

                            If .txtVendorNumber.Text <> "" Then
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrVendName", .txtVendorNumber.Text)
                            Else
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrVendName", .mtbVendorNumber.Text)
                            End If

                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrShipTo", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrVendInvNo", lvi.Text)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQdecSubTotal", dcAmtSub)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQdecVAT", 0D)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQdecTotal", dcAmtSub)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQbitFromPO", False)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrOrdPDocID", DBNull.Value)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrSourceMOP", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQbitPrinted", True)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQbitEmailed", True)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQintPaidBy", 0)
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQintAccount", DBNull.Value)

                            ' Home-currency invoices store zero foreign amounts and an exchange
                            ' rate of exactly 1.
                            If Not blnInvoiceIsForeign Then
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQbitIsForeign", False)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecSubTotalF", 0D)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecVATF", 0D)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecTotalF", 0D)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecExchange", 1D)
                            Else
                                Dim dcTheExchangeRate As Decimal = 1
                                If dcAmtSubF <> 0 Then
                                    ' The rate is home amount per foreign unit, rounded to six
                                    ' places. Example: 1500.00 home for 100.00 foreign gives
                                    ' 15.000000. A zero foreign amount keeps the rate at 1.
                                    dcTheExchangeRate = Math.Round(dcAmtSub / dcAmtSubF, 6)
                                End If

                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrCurrency", .cboCurrencyCodes.Text)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQbitIsForeign", True)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecSubTotalF", dcAmtSubF)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecVATF", 0D)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecTotalF", dcAmtSubF)
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQdecExchange", dcTheExchangeRate)
                            End If
                            ' The terms name is stored as text. The same text is used below to
                            ' look up the due-date rules.
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrTerm", .cboTerms.Text)
                            If .cboDepartment.SelectedIndex = 0 Or Not PL_DepartmentsEnabled Then
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQintDept", DBNull.Value)
                            Else
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQintDept", CInt(Split(.cboDepartment.Text, " ")(0)))
                            End If
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField1", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField2", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField3", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField4", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField5", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField6", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField7", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField8", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField9", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField10", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField11", "")
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrField12", "")
                            ' The formatted strings show the home amount for home invoices and the
                            ' foreign amount for foreign invoices, both formatted with the
                            ' vendor's currency code.
                            If Not blnInvoiceIsForeign Then
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrSubFormated", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(dcAmtSub, .cboCurrencyCodes.Text))
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrVATFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0D, .cboCurrencyCodes.Text))
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrTotFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(dcAmtSub, .cboCurrencyCodes.Text))
                            Else

                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrSubFormated", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(dcAmtSubF, .cboCurrencyCodes.Text))
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrVATFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(0D, .cboCurrencyCodes.Text))
                                cmdInvoiceDocs.Parameters.AddWithValue("@SQstrTotFormatted", mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(dcAmtSubF, .cboCurrencyCodes.Text))
                            End If
                            cmdInvoiceDocs.Parameters.AddWithValue("@SQstrPaidBy", strNewTenderTypeName)
                            cmdInvoiceDocs.ExecuteNonQuery()

                            'Get the days to pay from the terms table
                            Dim intDue As Integer = 0
                            Dim dcDis As Decimal = 0
                            Dim intDisDays As Integer = 0
                            ' The terms row supplies net days, discount percentage and days, and
                            ' the enums that choose how discount and due dates are counted. The
                            ' columns are read by position, so the SELECT order must match the
                            ' assignments below.
                            Dim cmGetDaysDue As New SqlCommand("SELECT intNetDue, intNetCalcBy, decSettleDisc, intSettleDays, intSettleCalcBy, intStatCalculated, intTermType, intCalCalcBy FROM tblTerms WHERE strTerm = @SQTermName", cn, trnNew)
                            Dim eNetCalcBy As mEntEnums.PL_TermsNetCalculatedFrom
                            Dim ePayCalcSettleBy As mEntEnums.PL_TermsSettleCalculatedFrom
                            Dim ePayCalStatBy As mEntEnums.PL_TermsStatementDateIs
                            Dim ePayCalByTermType As mEntEnums.PL_TermType
                            Dim eCalendarNetCalculatedBy As mEntEnums.PL_TermsCalNetCalculatedBy

                            cmGetDaysDue.Parameters.AddWithValue("@SQTermName", .cboTerms.Text)
                            Using drGetDaysDue = cmGetDaysDue.ExecuteReader()

                                ' An unknown terms name throws InvalidUserOperationException. The
                                ' Catch rolls everything back and shows the dialog again.
                                If Not drGetDaysDue.HasRows Then
                                    Throw New InvalidUserOperationException("Payment terms not found. Please check it and try again.")
                                End If

                                drGetDaysDue.Read()
                                intDue = drGetDaysDue(0)
                                eNetCalcBy = drGetDaysDue(1)
                                dcDis = drGetDaysDue(2)
                                intDisDays = drGetDaysDue(3)
                                ePayCalcSettleBy = drGetDaysDue(4)
                                ePayCalStatBy = drGetDaysDue(5)
                                ePayCalByTermType = drGetDaysDue(6)
                                eCalendarNetCalculatedBy = drGetDaysDue(7)

                                drGetDaysDue.Close()

                            End Using

                            ' The discount is stored as a percentage and turned into a fraction
                            ' here. For example, 2.5 becomes 0.025.
                            dcDis = dcDis * 0.01

                            Dim lngInvoiceNumber As Long
                            ' The transaction ID is MAX+1 taken inside trnNew. This row's detail
                            ' record below uses the same ID.
                            Dim cmdGetTrNum As New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans", cn, trnNew)
                            lngInvoiceNumber = cmdGetTrNum.ExecuteScalar()

                            ' The INSERT into tblVendTrans is positional with no column list, so
                            ' the parameter order must follow that table's column order.
                            Dim cmdVendorTrans As New SqlCommand("INSERT INTO tblVendTrans VALUES (@SQlngVendTrID,@SQstrVendName,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrInvPDocID,@SQstrInvDepNumber,@SQstrPoNumber,@SQintTransType,@SQdecInvAmount,@SQdecInvAmountF,@SQstrCurrency,@SQbitIsForeign,@SQdecExchange,@SQbitDocReRated,@SQdteReRated,@SQdecReRateCumltveValue,@SQbitSettled,@SQdecDiscAvail,@SQdecDiscAvailF,@SQdteDiscExpires,@SQdteDueDate,@SQstrJEDocID)", cn, trnNew)
                            cmdVendorTrans.Parameters.AddWithValue("@SQlngVendTrID", lngInvoiceNumber)

                            If .txtVendorNumber.Text <> "" Then
                                cmdVendorTrans.Parameters.AddWithValue("@SQstrVendName", .txtVendorNumber.Text)
                            Else
                                cmdVendorTrans.Parameters.AddWithValue("@SQstrVendName", .mtbVendorNumber.Text)
                            End If

                            cmdVendorTrans.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                            cmdVendorTrans.Parameters.AddWithValue("@SQdteJournalDate", dteInvoiceDate)
                            cmdVendorTrans.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                            cmdVendorTrans.Parameters.AddWithValue("@SQstrInvPDocID", strInvPDocID)
                            cmdVendorTrans.Parameters.AddWithValue("@SQstrInvDepNumber", lvi.Text)
                            cmdVendorTrans.Parameters.AddWithValue("@SQstrPoNumber", "")
                            cmdVendorTrans.Parameters.AddWithValue("@SQintTransType", mEnums.PL_VendTransType.tlcVendTrInvoice)

                            cmdVendorTrans.Parameters.AddWithValue("@SQdecInvAmount", dcAmtSub)

                            If Not blnInvoiceIsForeign Then
                                'foreign currency fields
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecInvAmountF", 0D)
                                cmdVendorTrans.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                                cmdVendorTrans.Parameters.AddWithValue("@SQbitIsForeign", False)
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecExchange", 1D)
                            Else
                                ' The rate is computed again exactly as for the document, so the
                                ' document and the transaction carry the same exchange rate.
                                Dim dcTheExchangeRate As Decimal = 1
                                If dcAmtSubF <> 0 Then
                                    dcTheExchangeRate = Math.Round(dcAmtSub / dcAmtSubF, 6)
                                End If
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecInvAmountF", dcAmtSubF)

                                cmdVendorTrans.Parameters.AddWithValue("@SQstrCurrency", .cboCurrencyCodes.Text)
                                cmdVendorTrans.Parameters.AddWithValue("@SQbitIsForeign", True)
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecExchange", dcTheExchangeRate)
                            End If

                            cmdVendorTrans.Parameters.AddWithValue("@SQbitDocReRated", False)
                            cmdVendorTrans.Parameters.AddWithValue("@SQdteReRated", DBNull.Value)
                            cmdVendorTrans.Parameters.AddWithValue("@SQdecReRateCumltveValue", 0D)
                            cmdVendorTrans.Parameters.AddWithValue("@SQbitSettled", False)
                            Dim dcDiscAmount As Decimal
                            Dim dcDiscAmountF As Decimal

                            ' The available discount is the amount times the fraction, rounded to
                            ' two places. For example, 1000.00 × 0.025 = 25.00. Math.Round rounds
                            ' midpoints to even, so 0.125 becomes 0.12. For home invoices the
                            ' foreign discount is computed from a zero amount and stored as 0.
                            dcDiscAmount = dcAmtSub * dcDis
                            dcDiscAmount = Math.Round(dcDiscAmount, 2)
                            dcDiscAmountF = dcAmtSubF * dcDis
                            dcDiscAmountF = Math.Round(dcDiscAmountF, 2)
                            If Not blnInvoiceIsForeign Then
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecDiscAvail", dcDiscAmount)
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecDiscAvailF", 0D)
                            Else
                                'Foreign currency
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecDiscAvail", dcDiscAmount)
                                cmdVendorTrans.Parameters.AddWithValue("@SQdecDiscAvailF", dcDiscAmountF)
                            End If

                            'Set up discount expires
                            If ePayCalcSettleBy = mEntEnums.PL_TermsSettleCalculatedFrom.tlcCalcoDateInvReceive Then
                                ' Discount expiry counts the settlement days from the invoice date
                                ' in this case. Otherwise it counts them from the statement date
                                ' that GetStatementDate derives from the invoice date.
                                Dim datDiscExpires As Date = DateAdd(DateInterval.Day, intDisDays, dteInvoiceDate)
                                cmdVendorTrans.Parameters.AddWithValue("@SQdteDiscExpires", datDiscExpires)
                            Else
                                Dim datDiscExpires As Date = mSysFunctions.GetStatementDate(dteInvoiceDate, ePayCalStatBy)
                                datDiscExpires = DateAdd(DateInterval.Day, intDisDays, datDiscExpires)
                                cmdVendorTrans.Parameters.AddWithValue("@SQdteDiscExpires", datDiscExpires)
                            End If

                            ' Normal terms add the net days to either the invoice date or the
                            ' statement date. Any other term type picks a calendar month-end
                            ' instead.
                            If ePayCalByTermType = mEntEnums.PL_TermType.NormalTerm Then
                                If eNetCalcBy = mEntEnums.PL_TermsNetCalculatedFrom.tlcCalcoDateInvReceive Then
                                    Dim datDueExpires As Date = DateAdd(DateInterval.Day, intDue, dteInvoiceDate)
                                    cmdVendorTrans.Parameters.AddWithValue("@SQdteDueDate", datDueExpires)
                                Else
                                    Dim datDueExpires As Date = mSysFunctions.GetStatementDate(dteInvoiceDate, ePayCalStatBy)
                                    datDueExpires = DateAdd(DateInterval.Day, intDue, datDueExpires)
                                    cmdVendorTrans.Parameters.AddWithValue("@SQdteDueDate", datDueExpires)
                                End If

                            Else
                                Select Case eCalendarNetCalculatedBy
                                    Case mEntEnums.PL_TermsCalNetCalculatedBy.ThisMonth
                                        Dim datCalendarExpires As Date
                                        ' ThisMonth gives the last day of the invoice's own month.
                                        datCalendarExpires = New DateTime(dteInvoiceDate.Year, dteInvoiceDate.Month, DateTime.DaysInMonth(dteInvoiceDate.Year, dteInvoiceDate.Month))
                                        cmdVendorTrans.Parameters.AddWithValue("@SQdteDueDate", datCalendarExpires)
                                    Case mEntEnums.PL_TermsCalNetCalculatedBy.NextMonth
                                        Dim datCalendarExpires As Date
                                        datCalendarExpires = dteInvoiceDate
                                        ' DateAdd moves the date by whole months and clamps the
                                        ' day to fit. Rebuilding the date with DaysInMonth then
                                        ' gives the month-end of the following month.
                                        ' MonthAfterNext does the same two months ahead.
                                        datCalendarExpires = DateAdd(DateInterval.Month, 1, datCalendarExpires)
                                        datCalendarExpires = New DateTime(datCalendarExpires.Year, datCalendarExpires.Month, DateTime.DaysInMonth(datCalendarExpires.Year, datCalendarExpires.Month))
                                        cmdVendorTrans.Parameters.AddWithValue("@SQdteDueDate", datCalendarExpires)
                                    Case mEntEnums.PL_TermsCalNetCalculatedBy.MonthAfterNext
                                        Dim datCalendarExpires As Date
                                        datCalendarExpires = dteInvoiceDate
                                        datCalendarExpires = DateAdd(DateInterval.Month, 2, datCalendarExpires)
                                        datCalendarExpires = New DateTime(datCalendarExpires.Year, datCalendarExpires.Month, DateTime.DaysInMonth(datCalendarExpires.Year, datCalendarExpires.Month))
                                        cmdVendorTrans.Parameters.AddWithValue("@SQdteDueDate", datCalendarExpires)
                                End Select

                            End If

                            cmdVendorTrans.Parameters.AddWithValue("@SQstrJEDocID", DBNull.Value)
                            cmdVendorTrans.ExecuteNonQuery()

                            ' This detail row holds the full amount both as the amount and as the
                            ' amount owing at the time, and it is not reversed. The balance
                            ' queries earlier in this method and the recalculation below sum these
                            ' rows.
                            Dim cmdVTRDT As New SqlCommand("INSERT INTO tblVendTransDT (dteJournalDate,lngVendTrID,lngVendPayID,decAmount,intTransType,decAmtOwingAtTime,bitReversed,decAmountF,decAmtOwingAtTimeF,bitIsForeign) VALUES (@SQdteJournalDate,@SQlngVendTrID,@SQlngVendPayID,@SQdecAmount,@SQintTransType,@SQdecAmtOwingAtTime,@SQbitReversed,@SQdecAmountF,@SQdecAmtOwingAtTimeF,@SQbitIsForeign)", cn, trnNew)
                            cmdVTRDT.Parameters.AddWithValue("@SQdteJournalDate", dteInvoiceDate)
                            cmdVTRDT.Parameters.AddWithValue("@SQlngVendTrID", lngInvoiceNumber)
                            cmdVTRDT.Parameters.AddWithValue("@SQlngVendPayID", DBNull.Value)
                            cmdVTRDT.Parameters.AddWithValue("@SQdecAmount", dcAmtSub)
                            cmdVTRDT.Parameters.AddWithValue("@SQdecAmtOwingAtTime", dcAmtSub)

                            If Not blnInvoiceIsForeign Then
                                'foreign currency fields
                                cmdVTRDT.Parameters.AddWithValue("@SQdecAmountF", 0D)
                                cmdVTRDT.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", 0D)
                                cmdVTRDT.Parameters.AddWithValue("@SQbitIsForeign", False)
                            Else
                                cmdVTRDT.Parameters.AddWithValue("@SQdecAmountF", dcAmtSubF)
                                cmdVTRDT.Parameters.AddWithValue("@SQdecAmtOwingAtTimeF", dcAmtSubF)
                                cmdVTRDT.Parameters.AddWithValue("@SQbitIsForeign", True)
                            End If

                            cmdVTRDT.Parameters.AddWithValue("@SQintTransType", mEnums.PL_VendTransDTType.tlcVDInvoice)

                            cmdVTRDT.Parameters.AddWithValue("@SQbitReversed", False)
                            cmdVTRDT.ExecuteNonQuery()

                            ' The last-used PI number is stored back within the transaction, which
                            ' the next history row's MAX+1 lookup relies on.
                            Dim cmSetNumber As New SqlCommand("UPDATE tblLastIDs SET lngPINumber = @SQNum", cn, trnNew)
                            cmSetNumber.Parameters.AddWithValue("@SQNum", lngPINum)
                            cmSetNumber.ExecuteNonQuery()
                        Next
                        'update the ytd and balance due on vendor master when opening balance
                        Dim cmdReCalc As New SqlCommand("UPDATE tblVendors " & _
                                                             "SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                                             "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " & _
                                                             "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 " & _
                                                             "AND dteJournalDate >= @SQCurrentYrStarts), " & _
                                                             "decBalDueF = (SELECT ISNULL(SUM(tblVendTransDT.decAmountF),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                                             "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), " & _
                                                             "decYTDPurchF = (SELECT ISNULL(SUM(decTotalF),0) FROM tblInvoiceDocP " & _
                                                             "WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) " & _
                                                             "WHERE strVendName = @SQVendor", cn, trnNew)

                        ' After the history rows, the balance due is recomputed from every
                        ' non-reversed detail amount. Year-to-date purchases count only invoices
                        ' that are not history invoices, dated on or after dteCurrentYearBegan.
                        ' The opening invoices just added therefore raise the balance but not the
                        ' year-to-date figures. The foreign columns are computed the same way.
                        If .txtVendorNumber.Text <> "" Then
                            cmdReCalc.Parameters.AddWithValue("@SQVendor", .txtVendorNumber.Text)
                        Else
                            cmdReCalc.Parameters.AddWithValue("@SQVendor", .mtbVendorNumber.Text)
                        End If

                        cmdReCalc.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                        cmdReCalc.ExecuteNonQuery()
                    End If
                    ' Grid row 0 is the header, so the loop starts at 1. The columns used are 1
                    ' (part number), 3 (item code), 4 (description), 5 (warranty days), 6 (price),
                    ' 8 (local price), 9 (discount %), 10 (landed cost), 12 (preferred) and 13
                    ' (existing lngID). Each row gets a new command, so the one built here is
                    ' replaced inside the loop.
                    Dim cmdInsertVendItem As New SqlCommand("INSERT INTO tblInvVend (strPartNumber,strVendName,strItemCode,strItemDesc,intWarrantyDays,decPrice,bitPreferred,decDiscPerc,decLandedCostFactor,decLocalPrice,decOnHand,decAvail,bitOtherCmp) VALUES (@SQstrPartNumber,@SQstrVendName,@SQstrItemCode,@SQstrItemDesc,@SQintWarrantyDays,@SQdecPrice,@SQbitPreferred,@SQdecDiscPerc,@SQdecLandedCostFactor,@SQdecLocalPrice,0,0,0)", cn, trnNew)
                    For intIndex As Integer = 1 To (.flxItemVendors.Rows.Count - 1)

                        Dim cmdUpdatePref As SqlCommand
                        'If the current row is a PREFERRED Item, update the old prefereneces to be FALSE.
                        If .flxItemVendors.Item(intIndex, 12) Then
                            cmdUpdatePref = New SqlCommand("UPDATE tblInvVend SET bitPreferred = 0 WHERE strPartNumber = @SQstrPartNumber", cn, trnNew)
                            cmdUpdatePref.Parameters.AddWithValue("@SQstrPartNumber", CStr(.flxItemVendors.Item(intIndex, 1)))
                            cmdUpdatePref.ExecuteNonQuery()
                        End If

                        ' A zero lngID means a new link and is inserted. A non-zero lngID updates
                        ' that existing row by ID, including its vendor name.
                        If CInt(.flxItemVendors.Item(intIndex, 13)) = 0 Then
                            cmdInsertVendItem = New SqlCommand("INSERT INTO tblInvVend (strPartNumber,strVendName,strItemCode,strItemDesc,intWarrantyDays,decPrice,bitPreferred,decDiscPerc,decLandedCostFactor,decLocalPrice,decOnHand,decAvail,bitOtherCmp) VALUES (@SQstrPartNumber,@SQstrVendName,@SQstrItemCode,@SQstrItemDesc,@SQintWarrantyDays,@SQdecPrice,@SQbitPreferred,@SQdecDiscPerc,@SQdecLandedCostFactor,@SQdecLocalPrice,0,0,0)", cn, trnNew)
                        Else
                            'The item code is now part of the bindingsource.dataview and some times the bindingsourceposition.current below failed
                            'so we have used the item code.
                            cmdInsertVendItem = New SqlCommand("UPDATE tblInvVend SET strPartNumber = @SQstrPartNumber, strVendName = @SQstrVendName, strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc, intWarrantyDays = @SQintWarrantyDays, decPrice = @SQdecPrice, bitPreferred = @SQbitPreferred, decDiscPerc = @SQdecDiscPerc, decLocalPrice = @SQdecLocalPrice, decLandedCostFactor = @SQdecLandedCostFactor WHERE lngID = @SQlngID", cn, trnNew)
                            cmdInsertVendItem.Parameters.AddWithValue("@SQlngID", CInt(.flxItemVendors.Item(intIndex, 13)))
                        End If
                        cmdInsertVendItem.Parameters.AddWithValue("@SQstrPartNumber", CStr(.flxItemVendors.Item(intIndex, 1)))
                        If .txtVendorNumber.Text <> "" Then
                            cmdInsertVendItem.Parameters.AddWithValue("@SQstrVendName", .txtVendorNumber.Text)
                        Else
                            cmdInsertVendItem.Parameters.AddWithValue("@SQstrVendName", .mtbVendorNumber.Text)
                        End If
                        cmdInsertVendItem.Parameters.AddWithValue("@SQstrItemCode", CStr(.flxItemVendors.Item(intIndex, 3)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQstrItemDesc", CStr(.flxItemVendors.Item(intIndex, 4)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQintWarrantyDays", CInt(.flxItemVendors.Item(intIndex, 5)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQdecPrice", CDec(.flxItemVendors.Item(intIndex, 6)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQdecLocalPrice", CDec(.flxItemVendors.Item(intIndex, 8)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQdecDiscPerc", CDec(.flxItemVendors.Item(intIndex, 9)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQbitPreferred", CBool(.flxItemVendors.Item(intIndex, 12)))
                        cmdInsertVendItem.Parameters.AddWithValue("@SQdecLandedCostFactor", CDec(.flxItemVendors.Item(intIndex, 10)))
                        cmdInsertVendItem.ExecuteNonQuery()
                        ' Each linked part's inventory record has its last-updated time set to the
                        ' server time.
                        Dim cmdSetInvLastUpdated As New SqlCommand("UPDATE tblInv SET dteLastUpdated = GetDate() WHERE strPartNumber = @SQstrPartNumber", cn, trnNew)
                        cmdSetInvLastUpdated.Parameters.AddWithValue("@SQstrPartNumber", CStr(.flxItemVendors.Item(intIndex, 1)))
                        cmdSetInvLastUpdated.ExecuteNonQuery()
                    Next intIndex
                    ' Journals and account link flags are handled only when the company allows
                    ' vendor-specific control accounts.
                    If blnJE Then
                        If Not (mSysFunctions.GetAccountNumber(.txtAcctAPc.Text) = intOldAPAcc) Then
                            ' A journal is posted only when the AP account changed, a non-zero
                            ' balance exists, and the user accepted the message. A declined
                            ' message has already zeroed dcBalDue, so both tests exclude it.
                            If Not (dcBalDue = 0) And blnJEAPWorked Then
                                'Create a JE
                                '1. Create JE instance. The journal date must be set, this is
                                ' used to lookup the period.
                                Dim JE As New clGLEntry(trnNew, datDateDueAP, mSystemVariables.PL_HomeCurrencyCode, 1, False)
                                '2. Set the JE header data. 
                                JE.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                                JE.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                                JE.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                                JE.CustVendGenInvID = "0"
                                JE.EntryType = clGLEntry.JournalEntryType.aecjet_General
                                JE.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                                If .txtVendorNumber.Text <> "" Then
                                    JE.Comment = "Vendor AP Account Change: " & .txtVendorNumber.Text
                                Else
                                    JE.Comment = "Vendor AP Account Change: " & .mtbVendorNumber.Text
                                End If
                                JE.Source = "Vendors"

                                If .txtVendorNumber.Text <> "" Then
                                    ' The amount is always positive, and only the flag order
                                    ' flips. A positive balance of 500 puts 500 on the new account
                                    ' with True and 500 on the old account with False. A balance
                                    ' of -500 puts 500 on the old account with True and on the new
                                    ' account with False.
                                    JE.AddEntry(IIf(dcBalDue < 0, intOldAPAcc, mSysFunctions.GetAccountNumber(.txtAcctAPc.Text)), _
                                    IIf(dcBalDue < 0, dcBalDue * -1, dcBalDue), True, "Vendor AP Account Change: " & .txtVendorNumber.Text, _
                                    0)
                                    JE.AddEntry(IIf(dcBalDue < 0, mSysFunctions.GetAccountNumber(.txtAcctAPc.Text), intOldAPAcc), _
                                    IIf(dcBalDue < 0, dcBalDue * -1, dcBalDue), _
                                    False, "Vendor AP Account Change: " & .txtVendorNumber.Text, _
                                    0)
                                Else
                                    JE.AddEntry(IIf(dcBalDue < 0, intOldAPAcc, mSysFunctions.GetAccountNumber(.txtAcctAPc.Text)), _
                                    IIf(dcBalDue < 0, dcBalDue * -1, dcBalDue), True, "Vendor AP Account Change: " & .mtbVendorNumber.Text, _
                                    0)
                                    JE.AddEntry(IIf(dcBalDue < 0, mSysFunctions.GetAccountNumber(.txtAcctAPc.Text), intOldAPAcc), _
                                    IIf(dcBalDue < 0, dcBalDue * -1, dcBalDue), _
                                    False, "Vendor AP Account Change: " & .mtbVendorNumber.Text, _
                                    0)
                                End If

                                ' The journal object was constructed with trnNew and is committed
                                ' here, before the outer transaction commits.
                                JE.uCommit(False, False)

                            End If
                        End If
                        If Not (mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text) = intOldPrepay) Then
                            ' The prepayment journal follows the same conditions: the account
                            ' changed, a non-zero balance, and the user accepted.
                            If Not (dcBalDuePP = 0) And blnJEPPWorked Then
                                'Create a JE
                                '1. Create JE instance. The journal date must be set, this is
                                ' used to lookup the period.
                                Dim JE As New clGLEntry(trnNew, datDateDuePP, mSystemVariables.PL_HomeCurrencyCode, 1, False)
                                '2. Set the JE header data. 
                                JE.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                                JE.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                                JE.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                                JE.CustVendGenInvID = "0"
                                JE.EntryType = clGLEntry.JournalEntryType.aecjet_General
                                JE.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                                If .txtVendorNumber.Text <> "" Then
                                    JE.Comment = "Vendor Prepayment Account Change: " & .txtVendorNumber.Text
                                Else
                                    JE.Comment = "Vendor Prepayment Account Change: " & .mtbVendorNumber.Text
                                End If
                                JE.Source = "Vendors"
                                '3. Create the JE entries and add to the JE instance. This can
                                '   be done any time BEFORE uCommit.
                                If dcBalDuePP < 0 Then
                                    If .txtVendorNumber.Text <> "" Then
                                        JE.AddEntry(intOldPrepay, dcBalDuePP * -1, True, _
                                    "Vendor Prepayment Account Change: " & .txtVendorNumber.Text)
                                        JE.AddEntry(mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text), dcBalDuePP * -1, _
                                        False, "Vendor Prepayment Account Change: " & .txtVendorNumber.Text)
                                    Else
                                        JE.AddEntry(intOldPrepay, dcBalDuePP * -1, True, _
                                    "Vendor Prepayment Account Change: " & .mtbVendorNumber.Text)
                                        JE.AddEntry(mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text), dcBalDuePP * -1, _
                                        False, "Vendor Prepayment Account Change: " & .mtbVendorNumber.Text)
                                    End If

                                Else
                                    If .txtVendorNumber.Text <> "" Then
                                        JE.AddEntry(intOldPrepay, dcBalDuePP, False, _
                                    "Vendor Prepayment Account Change: " & .txtVendorNumber.Text)
                                        JE.AddEntry(mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text), dcBalDuePP, _
                                        True, "Vendor Prepayment Account Change: " & .txtVendorNumber.Text)
                                    Else
                                        JE.AddEntry(intOldPrepay, dcBalDuePP, False, _
                                    "Vendor Prepayment Account Change: " & .mtbVendorNumber.Text)
                                        JE.AddEntry(mSysFunctions.GetAccountNumber(.txtAcctPrePayc.Text), dcBalDuePP, _
                                        True, "Vendor Prepayment Account Change: " & .mtbVendorNumber.Text)
                                    End If
                                End If
                                JE.uCommit(False, False)

                            End If
                        End If
                        ' GetCountOfVendorsByAccount returns counts for the AP and prepayment
                        ' accounts, and it is given trnNew. Accounts with a count above zero get
                        ' their vendor-master link flag set. The extra condition on the current
                        ' flag makes the UPDATE affect nothing when the flag is already set.
                        Dim linkcount As Tuple(Of Integer, Integer) = GetCountOfVendorsByAccount(.txtAcctAPc.Text, .txtAcctPrePayc.Text, trnNew)
                        If linkcount.Item1 > 0 Then
                            Dim cmdUpdateAccountvendMaster As New SqlCommand("UPDATE tblAccounts SET bitLinkAPVendMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkAPVendMast = 0", cn, trnNew)
                            cmdUpdateAccountvendMaster.Parameters.AddWithValue("@SqlAccountNumber", .txtAcctAPc.Text)
                            cmdUpdateAccountvendMaster.ExecuteNonQuery()
                        End If
                        If linkcount.Item2 > 0 Then
                            Dim cmdUpdateAccountvendMaster As New SqlCommand("UPDATE tblAccounts SET bitLinkPrepayVendMast = 1 WHERE intGLNumber = @SqlAccountNumber AND bitLinkPrepayVendMast = 0", cn, trnNew)
                            cmdUpdateAccountvendMaster.Parameters.AddWithValue("@SqlAccountNumber", .txtAcctPrePayc.Text)
                            cmdUpdateAccountvendMaster.ExecuteNonQuery()
                        End If
                        ' The old accounts lose their link flag only when their count is zero.
                        ' When the accounts did not change, old and new are the same, so a flag
                        ' set just above is not cleared here.
                        linkcount = GetCountOfVendorsByAccount(intOldAPAcc, intOldPrepay, trnNew)
                        If linkcount.Item1 = 0 Then
                            Dim cmdUpdateAccountvendMaster As New SqlCommand("UPDATE tblAccounts SET bitLinkAPVendMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkAPVendMast = 1", cn, trnNew)
                            cmdUpdateAccountvendMaster.Parameters.AddWithValue("@SqlAccountNumber", intOldAPAcc)
                            cmdUpdateAccountvendMaster.ExecuteNonQuery()
                        End If
                        If linkcount.Item2 = 0 Then
                            Dim cmdUpdateAccountvendMaster As New SqlCommand("UPDATE tblAccounts SET bitLinkPrepayVendMast = 0 WHERE intGLNumber = @SqlAccountNumber AND bitLinkPrepayVendMast = 1", cn, trnNew)
                            cmdUpdateAccountvendMaster.Parameters.AddWithValue("@SqlAccountNumber", intOldPrepay)
                            cmdUpdateAccountvendMaster.ExecuteNonQuery()
                        End If
                    End If
                    ' Everything from the vendor insert through the journals becomes permanent
                    ' only here.
                    trnNew.Commit()
                    ' A Retry result jumps back to build a fresh dialog for another vendor. This
                    ' skips the form refresh and VendorNameAdded, and the Finally closes cn before
                    ' the jump.
                    If dial = System.Windows.Forms.DialogResult.Retry Then
                        GoTo StartOver
                    End If

                    ' Open forms are refreshed only after a commit whose result was not Retry. In
                    ' VPN mode the data is also downloaded again.
                    mSystemVariables.MainForm.RefreshAllForms()
                    If mSysVariables.PL_VPNModeOn Then
                        'Redownload the data 
                        RefreshForm(True)
                    End If

                    ' This is the dialog's vendor name text, which is saved as strVendDesc, not
                    ' the vendor number used as the key.
                    VendorNameAdded = .txtVendorName.Text
                Catch ex As Exception
                    ' Rollback errors are swallowed so that the original exception is the one
                    ' reported. GoTo StayOpen then shows the same dialog again, and the next OK
                    ' repeats every check from the start.
                    Try
                        If trnNew IsNot Nothing Then
                            trnNew.Rollback()
                        End If
                    Catch
                    End Try

                    mSystemVariables.ErrorDialog.Show(ex, Me)
                    GoTo StayOpen
                Finally
                    ' This Finally also runs before the GoTo jumps, so each save attempt starts
                    ' with cn closed and reopens it itself.
                    Try
                        ' Just to make sure it gets closed no matter where we
                        ' exit the Sub
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        ' Do nothing
                    End Try
                End Try
            End With
            End Using

        End Sub

#End Region   'End of Buttons

    End Class

#End Region

End Namespace
