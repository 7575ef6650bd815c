' Runs a vendor payment entry form. On load it reads tender types, the next payment number,
' company options and withholding tax codes over the shared connection mSystemVariables.cn.
' Picking a payment method sets the reference and bank account, subject to account security, and
' then calls RefreshForm and LoadBankExchangeRate. RefreshForm rebuilds the grid of unsettled
' documents for the chosen vendor and sets the currency and exchange controls. Closing asks before
' discarding unposted amounts and deletes attachments filed under strTempGuid. Each method opens
' the shared connection itself and closes it in its Finally block.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Tax.modTxFunctions
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.BusinessService
Imports Palladium.DAL
Imports System.Collections.Generic
Imports System.Drawing.Imaging
Imports System.Linq
Imports Microsoft.Office.Interop
Imports DevExpress.Pdf
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraRichEdit.API.Native
Imports NorreLio.Palladium.Common.Email

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form


    Private Sub frmPayments_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '6 Nov 2010
        'Delete any temp files

        'If the user hasn't posted ensure that that they want to discard their transaction

        Try
            Dim I As Integer

            ' Only an unposted form is checked. The loop starts at 1 because row 0 is the grid's
            ' fixed header row.
            If blnPosted = False Then
                'Look for entries in flxPayments
                For I = 1 To (flxPayments.Rows.Count - 1)
                    ' Columns 10 and 11 are summed per row. For example, 0 and 25 give 25, which
                    ' is nonzero, so the user is asked. Any exception in this block reaches the
                    ' empty Catch, and the close then goes ahead without being cancelled.
                    If CDec(flxPayments.Item(I, 10)) + CDec(flxPayments.Item(I, 11)) <> 0 Then
                        ' Button2 is the default, so pressing Enter answers No. No sets e.Cancel,
                        ' which keeps the form open with its entries intact.
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            ' One confirmation covers the whole grid, so the remaining rows are
                            ' not scanned.
                            Exit For
                        End If
                    End If
                Next
            End If
            ' Both operands of And are Boolean, so both are evaluated. Attachment cleanup happens
            ' only while btnRecord is enabled and the form is not adjusting.
            Dim blnDeleteTemp As Boolean = btnRecord.Enabled And Not blnAdjusting
            If blnDeleteTemp = True Then
                'Delete attachments 
                Dim objDAL = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
                Dim oSearch As New Global.Palladium.DAL.Document
                ' Attachments added before posting are stored with the temporary GUID as their
                ' document number, so searching on it finds the ones added in this form session.
                oSearch.strDocumentNumber = strTempGuid
                Dim MyList = objDAL.Documents_Search(oSearch)
                For Each oDoc As Global.Palladium.DAL.Document In MyList
                    ' lngDocumentID is nullable, and .Value reads the stored ID for the delete
                    ' call.
                    objDAL.Documents_Delete(oDoc.lngDocumentID.Value)
                Next
            End If

        Catch
        End Try

    End Sub

    Private Sub frmPayments_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oTaxCodes = New clTaxCodes(PL_TaxType.Purchases, mSystemVariables.cn)

        ' The date picker range defaults to one month before the session date through the current
        ' year end.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        ' The menu text holds a #Rec# placeholder. When the record name starts with R, an
        ' ampersand is put in front so R becomes the access key, e.g. "Record" becomes "&Record".
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord))
        lblVend.Text = mSystemVariables.PL_NameVendors & ":"
        GroupBox1.Text = String.Format("{0} Detail", mSystemVariables.PL_NameVendors)

        ' Exchange controls start hidden. RefreshForm shows them only for a foreign-currency
        ' vendor or bank account.
        btnReverse.Enabled = False
        nudBankAmount.Enabled = False
        lblExchange.Visible = False
        nudExchange.Visible = False
        cmdExchange.Visible = False
        cboPaidBy.SelectedIndex = 0

        ' MinDate and MaxDate are set before Value, so the session date must lie inside the
        ' allowed range when it is assigned.
        Me.dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        Me.dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        Me.dtpDocDate.Value = mSysVariables.dteSessionDate

        mnuFileFormsSetup.Enabled = mSystemVariables.PL_oCurrentUser.CompanySetup

        ' A new GUID per form instance keys attachments until posting. FormClosing and
        ' btnNew_Click both rely on it, so it must be set before either runs.
        strTempGuid = Guid.NewGuid().ToString()
        cmdEnquiries.Enabled = False
        Dim resToolTip As New ToolTip()
        resToolTip.SetToolTip(cmdEnquiries, "Account Enquiries")

        Dim dpiX As Int32

        'Defaults and connection
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Clearing the list drops the selection made above. Only active, non-account tender
            ' types are listed, in display order, excluding Split Payment and CashGuard-integrated
            ' ones.
            cboPaidBy.Items.Clear()
            Dim cmdTT As New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND bitAccount = 0 AND strName <> 'Split Payment' AND ISNULL(bitCashGuardIntegration,0) = 0 ORDER BY intDisplayOrder, strName", mSystemVariables.cn)
            Using rdrTT As SqlDataReader = cmdTT.ExecuteReader
                While rdrTT.Read
                    cboPaidBy.Items.Add(CStr(rdrTT(0)))

                End While
                rdrTT.Close()
            End Using

            ' In cash book mode the bank account is fixed to the cash book account.
            ' cboPaidBy_SelectedIndexChanged exits early in that mode, so these values are not
            ' overwritten.
            If blnUsingCashBook Then
                txtAcct1.Text = intCBAccount
                txtDesc1.Text = strCBAcctDesc

            End If

            '''LAST DOC NUMBERS 
            Dim cmdLastNos As New SqlCommand("SELECT ISNULL(MAX(lngPYNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            ' MAX + 1 gives the next payment number, and ISNULL makes it 1 when no number is
            ' stored yet. RefreshForm reads it again the same way.
            Using rdrLastNos As SqlDataReader = cmdLastNos.ExecuteReader
                rdrLastNos.Read()
                lngNextPYNumber = rdrLastNos(0)
                rdrLastNos.Close()
            End Using

            Dim cmdConvert As New SqlCommand("SELECT bitAPPmtRequiresApprovals, bitWithholdingTaxAP,bitIsVendAttchEmailPassword FROM tblCoOpts", mSystemVariables.cn)
            Using rdrConvert As SqlDataReader = cmdConvert.ExecuteReader
                ' Only the first tblCoOpts row is read. Columns 0 and 1 are read by position and
                ' the attachment password flag by name.
                rdrConvert.Read()
                ' When payment approvals are required, RefreshForm exits at once and the grid is
                ' never filled.
                blnForchPmtApprovalConvert = rdrConvert(0)
                blnWithHoldTaxEnabled = rdrConvert(1)

                mSystemVariables.PL_IsVendAttchEmailPassword = rdrConvert("bitIsVendAttchEmailPassword")
                rdrConvert.Close()
            End Using
            ' Withholding controls need both the company option and the vendor flag. At load the
            ' vendor flag keeps its current value until RefreshForm reads the vendor.
            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor
            cmdChangeWT.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor

            ' Column 8 holds the computed withholding amount per row and stays hidden.
            flxPayments.Cols(8).Visible = False

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Both combos are filled in the same order so their indexes match. FindStringExact on
            ' the hidden combo gives the index used on the visible one.
            Dim sqlCommand As New SqlCommand("SELECT strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", mSystemVariables.cn)
            Using sqlReader As SqlDataReader = sqlCommand.ExecuteReader

                While sqlReader.Read()
                    cboWTTaxCode.Items.Add(CStr(sqlReader(0)))
                    cboWTTaxCodeHidden.Items.Add(CStr(sqlReader(0)))
                End While
                sqlReader.Close()
            End Using


        Catch ex As Exception
            ' A load error is shown without closing the form, and the remaining setup below still
            ' runs.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try


        ' Reselecting the first tender type after the reload raises SelectedIndexChanged, which
        ' fills the reference and bank account.
        If cboPaidBy.Items.Count > 0 Then cboPaidBy.SelectedIndex = 0
        txtSourceDoc.Text = GetNextDocNumber(0)

        Dim dpiY As Int32

        Using g As Graphics = Me.CreateGraphics()

            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125. For example, 120
        ' qualifies, while 96 and 144 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim Buttons As New List(Of String)
            Dim font As New FontResize
            FontResize.ChangeFontSize(Me, Buttons)
        End If


    End Sub

    Private Sub cboPaidBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPaidBy.SelectedIndexChanged
        '29 Dec 2010
        'If the selection is not an account then check whether Transaction Entry Account Security allows
        '1 Aug 2011 Refresh the form in the account default, to cover EFT by Vendor

        If blnPosted Then
            ' Once posted, changing the payment method leaves the posted values untouched.
            Exit Sub
        End If

        ' Cash book mode keeps the account set at load.
        If blnUsingCashBook = True Then
            Exit Sub
        End If

        Dim strAcctSQL As String = ""
        Dim strDefAcctDesc As String = ""

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Cash, Credit Card and EFT use the method name as the reference. A cheque gets the
            ' next cheque number appended. Any other method leaves the reference unchanged.
            Select Case cboPaidBy.Text
                Case "Cash", "Credit Card", "EFT"
                    'Reference is not an issue
                    txtReference.Text = cboPaidBy.Text

                Case mSystemVariables.PL_NameCheque
                    txtReference.Text = mSystemVariables.PL_NameCheque & " " & GetNextChequeNumber(Nothing)

            End Select

            ' Finds the GL account and description linked to the chosen tender type. If several
            ' rows match, the last one read wins. If none match, strAcctSQL stays empty.
            Dim cmdTT As New SqlCommand("SELECT tblTenderTypes.intGLNumber, tblAccounts.strDesc FROM tblTenderTypes INNER JOIN tblAccounts ON tblTenderTypes.intGLNumber = tblAccounts.intGLNumber WHERE tblTenderTypes.bitInActive = 0 AND bitAccount = 0 AND strName <> 'Split Payment' AND strName = @SQName", mSystemVariables.cn)
            cmdTT.Parameters.AddWithValue("@SQName", cboPaidBy.Text)
            Using rdrTT As SqlDataReader = cmdTT.ExecuteReader
                While rdrTT.Read
                    strAcctSQL = rdrTT(0)
                    strDefAcctDesc = rdrTT(1)
                End While
                rdrTT.Close()
            End Using

        Catch

        Finally
            ' Account selection sits in Finally, so it runs even when the lookup throws. With no
            ' linked account it falls back to the default bank account.
            If strAcctSQL.Length = 0 Then
                '26 Jan 2011 Not an account?? First - do we know who the vendor is?
                Dim oSec As New clAcctSecurity
                Dim oLCA As New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)

                'Use validation 
                If oSec.GLAccountAccess(oLCA.DefaultBank, mSystemVariables.PL_oCurrentUser.UserName) = True Then
                    txtAcct1.Text = oLCA.DefaultBank
                    txtDesc1.Text = oLCA.DefaultBankDESC
                Else
                    txtAcct1.Text = ""
                    txtDesc1.Text = ""

                End If
            Else
                'Use validation 
                Dim oSec As New clAcctSecurity
                Dim oLCA As New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)

                ' The tender type's own account goes through the same access check before it is
                ' used.
                If oSec.GLAccountAccess(strAcctSQL, mSystemVariables.PL_oCurrentUser.UserName) = True Then
                    txtAcct1.Text = strAcctSQL
                    txtDesc1.Text = strDefAcctDesc

                Else
                    txtAcct1.Text = ""
                    txtDesc1.Text = ""

                End If

            End If

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        ' The grid is rebuilt for the new bank account before the bank exchange rate is loaded.
        RefreshForm()
        LoadBankExchangeRate()

    End Sub

    Private Sub frmPayments_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' A form opened from the cash book is forced back to maximized on every resize, including
        ' a restore.
        If blnOpenViaCashBook Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Public Overloads Sub RefreshForm()
        'Fill the form out
        'so with GlNumber

        Dim blnUseOverseasExchangeRate As Boolean
        Dim strWHT As String

        ' A posted form or an approval-required company keeps the current grid. The method exits
        ' before clearing anything.
        If blnPosted = True Then
            Exit Sub
        End If

        If blnForchPmtApprovalConvert Then
            Exit Sub
        End If

        blnFromRecord = False

        ' Setting the count to 1 leaves only the header row, so previous documents are cleared
        ' even when no vendor is entered.
        flxPayments.Rows.Count = 1

        flxPayments.Select(0, 0)

        If Len(txtVendNumber.Text) = 0 Then
            Exit Sub
        End If

        'Look for the previous balances
        Dim cs As CellStyle

        ' Rows with transaction type 2 get this red "Deposits" style below.
        cs = flxPayments.Styles.Add("Deposits")
        cs.Font = New System.Drawing.Font(Me.Font, FontStyle.Regular)
        cs.ForeColor = Color.Red
        strWHT = ""
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Redraw is off while rows are added, and the Finally block turns it back on.
            flxPayments.Redraw = False

            Dim cmdVendorDetail As New SqlCommand("SELECT strCurrency, bitWithholdTax, strWithholdTaxCode FROM tblVendors WHERE strVendName = @SQVendName", mSystemVariables.cn)
            cmdVendorDetail.Parameters.AddWithValue("@SQVendName", txtVendNumber.Text)
            Using rdrVendorDetail As SqlDataReader = cmdVendorDetail.ExecuteReader

                ' If the vendor is not found, strVendCurrencyCode and the withholding flag keep
                ' their previous values.
                If rdrVendorDetail.HasRows Then
                    rdrVendorDetail.Read()
                    strVendCurrencyCode = rdrVendorDetail(0)
                    blnWithHoldTaxVendor = rdrVendorDetail(1)
                    If Not rdrVendorDetail.IsDBNull(2) Then
                        strWHT = rdrVendorDetail(2)
                    End If
                End If
                rdrVendorDetail.Close()
            End Using
            cboWTTaxCode.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor
            cmdChangeWT.Enabled = blnWithHoldTaxEnabled And blnWithHoldTaxVendor
            flxPayments.Cols(8).Visible = False
            ' The hidden combo holds the same codes in the same order, so its index selects the
            ' visible item. FindStringExact returns -1 for an unknown code, which clears the
            ' selection.
            If strWHT.Length > 0 Then cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strWHT)

            ' Grosses the payment up for withholding. For example, 95 at a 5% rate gives 95 / 0.95
            ' = 100. A 100% rate divides by zero, which is caught and shown as an error.
            decReceiptAmtWHT = nudPayAmt.Value / (1 - (nudWithholdTax.Value / 100))


            'Then select all the outstanding documents for that vendor prior to this or equal to this date
            If StrComp(strVendCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
                blnUseOverseasExchangeRate = True
                lblTotalAmt.Text = "Total (" & strVendCurrencyCode & "):"
                lblExchange.Visible = True
                lblExchange.Text = String.Format("{0} Exchange:", strVendCurrencyCode)
                nudExchange.Visible = True
                nudExchange.Enabled = True
                cmdExchange.Visible = True
                cmdExchange.Enabled = True
            Else
                blnUseOverseasExchangeRate = False
                lblExchange.Visible = False
                nudExchange.Visible = False
                nudExchange.Enabled = False
                cmdExchange.Visible = False
                cmdExchange.Enabled = False

                lblTotalAmt.Text = "Total:"
                ' In home-currency mode the vendor exchange rate is reset to 1.
                nudExchange.Value = 1

            End If

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Find the currency 
            Dim cmdCurrency As New SqlCommand("SELECT strCurrency FROM tblAccounts WHERE intGLNumber = @SQintGLNumber", mSystemVariables.cn)
            cmdCurrency.Parameters.AddWithValue("@SQintGLNumber", mSysFunctions.GetAccountNumber(txtAcct1.Text))

            strBankCurrencyCode = cmdCurrency.ExecuteScalar()

            If StrComp(strBankCurrencyCode, mSystemVariables.PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And mSystemVariables.PL_MulticurrencyEnabled Then
                lblBankExchange.Visible = True
                lblBankExchange.Text = String.Format("{0} Exchange:", strBankCurrencyCode)
                nudBankExchange.Visible = True
                cmdBankExchange.Visible = True

            Else
                lblBankExchange.Visible = False
                nudBankExchange.Visible = False
                cmdBankExchange.Visible = False
                nudBankExchange.Value = 1

            End If

            ' This comparison is case-sensitive. With matching currencies, the bank amount copies
            ' the payment amount and the bank rate copies the vendor rate. Otherwise bank amount =
            ' pay × vendor rate ÷ bank rate, e.g. 100 × 1.2 ÷ 0.8 = 150.
            If String.Compare(strVendCurrencyCode, strBankCurrencyCode) = 0 Then
                nudBankAmount.Enabled = False
                nudBankAmount.Value = nudPayAmt.Value
                nudBankExchange.Enabled = False
                nudBankExchange.Value = nudExchange.Value

            Else
                nudBankExchange.Enabled = True
                nudBankAmount.Value = (nudPayAmt.Value * nudExchange.Value) / nudBankExchange.Value

            End If

            ' Selects unsettled vendor documents with non-reversed detail lines, dated up to the
            ' last second of the month of the document date. Credits show their journal document
            ' ID and others their invoice document ID. Detail sums give the outstanding amount,
            ' and VAT defaults to 0 when no invoice document joins.
            Dim cmdOutstandingTrans As New SqlCommand("SELECT tblVendTrans.strInvDepNumber, CASE WHEN tblVendTrans.intTransType = @SQintTransType THEN ISNULL(tblVendTrans.strJEDocID, '') ELSE ISNULL(tblVendTrans.strInvPDocID, '') END, tblVendTrans.dteJournalDate, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTrans.decInvAmountF, SUM(tblVendTransDT.decAmount), SUM(tblVendTransDT.decAmountF), tblVendTrans.intTransType, tblVendTrans.decDiscAvail, tblVendTrans.decDiscAvailF, tblVendTrans.dteDiscExpires, tblVendTrans.lngVendTrID,  ISNULL(tblInvoiceDocP.decVAT,0), ISNULL(tblInvoiceDocP.decVATF,0) " & _
                                                            "FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                                            "LEFT JOIN tblInvoiceDocP ON tblVendTrans.strInvPDocID = tblInvoiceDocP.strInvPDocID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0 AND tblVendTrans.bitSettled = 0 AND tblVendTrans.dteJournalDate <= (SELECT DATEADD(s, - 1, DATEADD(mm, DATEDIFF(m, 0, @SQJournalDate) + 1, 0))) " & _
                                                            "GROUP BY tblVendTrans.lngVendTrID, tblVendTrans.strInvDepNumber, tblVendTrans.dteJournalDate, CASE WHEN tblVendTrans.intTransType = @SQintTransType THEN ISNULL(tblVendTrans.strJEDocID, '') ELSE ISNULL(tblVendTrans.strInvPDocID, '') END, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTrans.decInvAmountF, tblVendTrans.intTransType, tblVendTrans.decDiscAvail, tblVendTrans.decDiscAvailF, tblVendTrans.dteDiscExpires, tblInvoiceDocP.decVAT, tblInvoiceDocP.decVATF " & _
                                                            "ORDER BY tblVendTrans.intTransType,tblVendTrans.strInvDepNumber", mSystemVariables.cn)
            cmdOutstandingTrans.Parameters.AddWithValue("@SQVendor", txtVendNumber.Text)
            cmdOutstandingTrans.Parameters.AddWithValue("@SQintTransType", PL_VendTransType.Credit)
            cmdOutstandingTrans.Parameters.AddWithValue("@SQJournalDate", dtpDocDate.Value)
            Using rdrOutstandingTrans As SqlDataReader = cmdOutstandingTrans.ExecuteReader
                While rdrOutstandingTrans.Read
                    Dim flxPaymentsRow As Row = flxPayments.Rows.Add()
                    flxPaymentsRow(0) = CStr(rdrOutstandingTrans(0))
                    If Not rdrOutstandingTrans.IsDBNull(1) Then
                        flxPaymentsRow(1) = CStr(rdrOutstandingTrans(1))
                    Else
                        flxPaymentsRow(1) = ""
                    End If
                    flxPaymentsRow(2) = CDate(rdrOutstandingTrans(2))
                    flxPaymentsRow(3) = CStr(rdrOutstandingTrans(3))

                    'Currency will be true if there is a document currency for the Vendor
                    If blnUseOverseasExchangeRate = False Then
                        flxPaymentsRow(4) = CDec(rdrOutstandingTrans(4)) - CDec(rdrOutstandingTrans(13))
                        flxPaymentsRow(5) = CDec(rdrOutstandingTrans(4))
                        flxPaymentsRow(14) = 0D
                        If Not CDec(rdrOutstandingTrans(4)) = 0 Then
                            ' Outstanding is pro-rated to the net amount. For example, invoice
                            ' 115, VAT 15 and outstanding 57.50 give 100 × 0.5 = 50, and 5%
                            ' withholding on that is 2.50. A zero invoice amount skips the
                            ' division.
                            flxPaymentsRow(6) = (CDec(rdrOutstandingTrans(4)) - CDec(rdrOutstandingTrans(13))) * (CDec(rdrOutstandingTrans(6)) / CDec(rdrOutstandingTrans(4)))
                            flxPaymentsRow(8) = (nudWithholdTax.Value / 100) * ((CDec(rdrOutstandingTrans(4)) - CDec(rdrOutstandingTrans(13))) * (CDec(rdrOutstandingTrans(6)) / CDec(rdrOutstandingTrans(4))))
                        Else
                            flxPaymentsRow(6) = 0D
                            flxPaymentsRow(8) = 0D
                        End If

                        flxPaymentsRow(7) = CDec(rdrOutstandingTrans(6))
                        flxPaymentsRow(15) = 0D

                    Else
                        ' Foreign mode applies the same formulas to the foreign amounts. Home
                        ' amounts go to columns 14 and 15.
                        flxPaymentsRow(4) = CDec(rdrOutstandingTrans(5)) - CDec(rdrOutstandingTrans(14))
                        flxPaymentsRow(5) = CDec(rdrOutstandingTrans(5))
                        flxPaymentsRow(14) = CDec(rdrOutstandingTrans(4))
                        If Not CDec(rdrOutstandingTrans(5)) = 0 Then
                            flxPaymentsRow(6) = (CDec(rdrOutstandingTrans(5)) - CDec(rdrOutstandingTrans(14))) * (CDec(rdrOutstandingTrans(7)) / CDec(rdrOutstandingTrans(5)))
                            flxPaymentsRow(8) = (nudWithholdTax.Value / 100) * ((CDec(rdrOutstandingTrans(5)) - CDec(rdrOutstandingTrans(14))) * (CDec(rdrOutstandingTrans(7)) / CDec(rdrOutstandingTrans(5))))
                        Else
                            flxPaymentsRow(6) = 0D
                            flxPaymentsRow(8) = 0D
                        End If
                        flxPaymentsRow(7) = CDec(rdrOutstandingTrans(7))
                        flxPaymentsRow(15) = CDec(rdrOutstandingTrans(6))

                    End If
                    flxPaymentsRow(13) = CInt(rdrOutstandingTrans(8))
                    'Amount to Pay - defaults to outstanding (flxpayments.row((flxpayments.rowcount-1)))

                    If Not blnUseOverseasExchangeRate Then
                        ' Discount is offered only while its expiry date is on or after the
                        ' document date. Otherwise it is 0.
                        If CDate(rdrOutstandingTrans(11)) >= dtpDocDate.Value Then
                            flxPaymentsRow(9) = CDec(rdrOutstandingTrans(9))
                            flxPaymentsRow(16) = 0D
                        Else
                            flxPaymentsRow(9) = 0D
                            flxPaymentsRow(16) = 0D
                        End If

                        ' Auto-match fills the amount column with the full outstanding amount.
                        If blnAutoMatchClick Then    '29 DEC 2010 No auto-match option
                            ' Auto-match fills column 11 with the outstanding amount, as in
                            ' column 7.
                            flxPaymentsRow(11) = CDec(rdrOutstandingTrans(6))
                        End If

                    Else
                        If CDate(rdrOutstandingTrans(11)) >= dtpDocDate.Value Then
                            flxPaymentsRow(9) = CDec(rdrOutstandingTrans(10))
                            flxPaymentsRow(16) = CDec(rdrOutstandingTrans(9))
                        Else
                            flxPaymentsRow(9) = 0D
                            flxPaymentsRow(16) = 0D

                        End If
                        ' In foreign mode auto-match uses the foreign outstanding amount.
                        If blnAutoMatchClick Then    '29 DEC 2010 No auto-match option
                            flxPaymentsRow(11) = CDec(rdrOutstandingTrans(7))
                        End If
                    End If

                    ' Keeps the transaction ID on the row so the row can be tied back to its
                    ' document.
                    flxPaymentsRow(12) = CLng(rdrOutstandingTrans(12))

                    ' Columns 17 to 19 start at zero for every row.
                    flxPaymentsRow(17) = 0D
                    flxPaymentsRow(18) = 0D
                    flxPaymentsRow(19) = 0D

                    If CInt(rdrOutstandingTrans(8)) = 2 Then
                        flxPaymentsRow.Style = cs
                    End If

                End While
                rdrOutstandingTrans.Close()
            End Using

            '''LAST DOC NUMBERS 
            Dim cmdLastNos As New SqlCommand("SELECT ISNULL(MAX(lngPYNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            ' The next payment number is reread as at load, since it may have changed.
            Using rdrLastNos As SqlDataReader = cmdLastNos.ExecuteReader
                rdrLastNos.Read()
                lngNextPYNumber = rdrLastNos(0)
                rdrLastNos.Close()
            End Using

            txtSourceDoc.Text = GetNextDocNumber(0)

            ' Refreshes the cheque number in the reference, as the selection handler also does.
            If cboPaidBy.Text = mSystemVariables.PL_NameCheque Then
                'gets called twice
                txtReference.Text = mSystemVariables.PL_NameCheque & " " & GetNextChequeNumber(Nothing)
            End If

        Catch ex As Exception
            ' Exit Sub in a Catch still runs Finally, but it skips the withholding code reselect
            ' below.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            flxPayments.Redraw = True
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Repeats the withholding code selection after the grid is filled, using the same
        ' hidden-combo index lookup.
        If strWHT.Length > 0 Then cboWTTaxCode.SelectedIndex = cboWTTaxCodeHidden.FindStringExact(strWHT)

    End Sub


    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        'Call Initialiser for form definitions
        If Not ClearForm(False) Then Exit Sub
        ' Updates the attachment button for files filed under strTempGuid. The vendor lookup is
        ' then opened by simulating its click.
        Global.Palladium.Controls.General.SetExistingFiles(strTempGuid, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        cmdVendLookup.PerformClick()

    End Sub

End Class
End Namespace
