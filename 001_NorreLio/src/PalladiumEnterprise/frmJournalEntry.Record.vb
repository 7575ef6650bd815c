' Records a journal entry from the flxEntries grid, or keeps it as an entry waiting for approval.
' Load opens the shared connection cn to fill the tax code lists and both currency boxes, then
' clears the form or, when blnLoadApproverDoc is set, switches to approval mode and loads that
' pending entry. flxEntries_AfterEdit checks each account as it is typed, keeps a line's debit and
' credit exclusive and refreshes the totals. FileRecord posts every line in one SqlTransaction on
' cn, calling SaveApplied and SaveOpenItem for vendor and customer lines so their ledger rows
' commit or roll back with the journal; SaveRecordApproval writes the pending copy instead. Load,
' AfterEdit, FileRecord and SaveRecordApproval each open cn only when it is closed and close it in
' a Finally.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmJournalEntry

    ' flxEntries' columns: 1 module (GL, AP, AR), 2 account, 3 its description, 4 reference,
    ' 5 line comment, 6 applied document, 7 formula, 8 debit, 9 credit, 10 currency, 11 rate,
    ' 12 home amount, 13 contra account, 14 tax code, 15 amount excluding tax, 16 tax, 18 tax
    ' object, 19 tax journal (WindowType), 20 amount including tax, 21 contra description,
    ' 24 revaluation currency, 26 documents, 27 verified.
    Private Const tcMODULE As Integer = 1
    ''' <summary>
    ''' Names for flxEntries column indexes; tcTAX (16) and tcBASEAMOUNT (15) are the ones
    ''' FileRecord reads, for a taxed line's tax and its amount before tax.
    ''' </summary>
    Private Const tcVENUMBER As Integer = 2
    Private Const tcREFERENCE As Integer = 4
    Private Const tcMEMO As Integer = 5
    Private Const tcCURRENCYCOLUMN As Integer = 10
    Private Const tcTOTALAMOUNT As Integer = 12
    Private Const tcGLNUMBER As Integer = 13
    Private Const tcBASEAMOUNT As Integer = 15
    Private Const tcTAX As Integer = 16
    ''' <summary>
    ''' Column 21 receives the contra account's description when AfterEdit looks up column 13.
    ''' </summary>
    Private Const tcGLDESC As Integer = 21
    Private Const tcTEMPCURRENCY As Integer = 24

    ''' <summary>
    ''' Column indexes that FileRecord and SaveRecordApproval read by name. GLNumber is column 2,
    ''' which holds a GL account on GL lines but a vendor or customer name on AP and AR lines;
    ''' TransNumber is the reference column and Narration the line comment.
    ''' </summary>
    Private Enum MainTotalColumns
        TransType = 1
        GLNumber = 2
        TransNumber = 4
        Narration = 5
        Debit = 8
        Credit = 9
    End Enum

    ''' <summary>The journal a line's tax code comes from (column 19; 0 is none).</summary>
    Private Enum WindowType
        ''' <summary>
        ''' FileRecord stores this value as the line's intTaxType, writing 0 when column 19 is
        ''' empty.
        ''' </summary>
        Purchases = 1
        Sales = 2
    End Enum

    Private strAutoSearch As String = ""
    ''' <summary>
    ''' Reset to False after every grid edit, in flxEntries_AfterEdit's Finally, whether or not the
    ''' edit failed.
    ''' </summary>
    Private blnAcctDialogUsed As Boolean
    ''' <summary>
    ''' True when any tblCoOpts row has bitJELinked set: the MAX of the bits cast to int is 1 then,
    ''' and ISNULL turns an empty table into 0.
    ''' </summary>
    Private blnAllowLinkedJE As Boolean
    Private blnIsReRevaluatedForeignCurrency As Boolean
    ''' <summary>
    ''' Created in Load on the current company's connection string, separately from cn.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    ' Set by FrmPODocsAwaitingApproval: the form opens on that pending entry for its approver.
    Public blnLoadApproverDoc As Boolean
    ''' <summary>
    ''' Load is the only place that reads these two fields, so both must be set before the form is
    ''' first shown; this number goes to LoadApprovalDoc.
    ''' </summary>
    Public strApproverDocNumber As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmJournalEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Grid events are attached here with AddHandler rather than a Handles clause, so they are
        ' wired when the form loads; flxApprovers gets its own handlers for the approval list.
        AddHandler flxEntries.BeforeEdit, AddressOf flxEntries_BeforeEdit
        AddHandler flxEntries.AfterEdit, AddressOf flxEntries_AfterEdit
        AddHandler flxEntries.CellButtonClick, AddressOf flxEntries_CellButtonClick
        AddHandler flxEntries.MouseEnterCell, AddressOf flxEntries_MouseEnterCell
        AddHandler flxEntries.AfterSort, AddressOf flxEntries_AfterSort
        AddHandler flxEntries.RowColChange, AddressOf flxEntries_RowColChange
        AddHandler flxApprovers.CellButtonClick, AddressOf flxApprovers_CellButtonClick
        AddHandler flxApprovers.MouseEnterCell, AddressOf flxApprovers_MouseEnterCell
        AddHandler flxApprovers.MouseLeaveCell, AddressOf flxApprovers_MouseLeaveCell
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = mSystemVariables.PL_NameRecord
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Try
            ' Opened only when closed, because the Finally below closes it whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()
            oTaxCodesSales = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)
            oTaxCodesPurchases = New clTaxCodes(modTxFunctions.PL_TaxType.Purchases, cn)
            oCustomerExemptions = New clTaxExemptions()
            oVendorExemptions = New clTaxExemptions()
            blnAllowLinkedJE = CBool(New SqlCommand("SELECT ISNULL(MAX(CAST(bitJELinked AS int)), 0) FROM tblCoOpts", cn).ExecuteScalar())
            ' Both boxes are filled from one reader in the same order, so an index in one names
            ' the same currency in the other; cboCurrency_SelectedIndexChanged depends on this.
            Using dr As SqlDataReader = New SqlCommand("SELECT strCurrency FROM tblCurrency ORDER BY strCurrency", cn).ExecuteReader
                While dr.Read
                    cboCurrencyCodes.Items.Add(CStr(dr(0)))
                    cboCurrency.Items.Add(CStr(dr(0)))
                End While
            End Using
            ' The home currency is appended to both boxes when tblCurrency lacks it, so the
            ' selection below finds it; FindStringExact ignores case.
            If cboCurrencyCodes.FindStringExact(PL_HomeCurrencyCode) < 0 Then
                cboCurrencyCodes.Items.Add(PL_HomeCurrencyCode)
                cboCurrency.Items.Add(PL_HomeCurrencyCode)
            End If
            cboCurrencyCodes.SelectedIndex = cboCurrencyCodes.FindStringExact(PL_HomeCurrencyCode)
            ' Setting cboCurrency raises its SelectedIndexChanged, which sets the exchange
            ' controls and the rate for the chosen currency.
            cboCurrency.SelectedIndex = cboCurrencyCodes.SelectedIndex
        Catch ex As Exception
            ' A failure is shown but the form still opens, with whatever lists were filled before
            ' it.
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
        dtpDate.Value = mSysVariables.dteSessionDate
        ' The form is cleared and dated before an approval document is loaded over it.
        ClearForm(True, True)
        ValidateGridAddNewIfNeeded()
        If blnLoadApproverDoc Then
            ' As frmSales in approval mode: only the approval controls stay on the toolbar.
            For Each item As ToolStripItem In ToolStrip1.Items
                item.Visible = False
            Next
            MenuStrip1.Visible = False
            btnApprove.Visible = True
            btnDecline.Visible = True
            btnFiles.Alignment = ToolStripItemAlignment.Right
            btnFiles.Visible = True
            cboApprovers.Visible = True
            lblApprovers.Visible = True
            ' The approver list is shown but cannot be changed in approval mode.
            cboApprovers.Enabled = False
            LoadApprovalDoc(strApproverDocNumber)
        End If
    End Sub

    ''' <summary>Keeps the two currency boxes together and takes the rate of the chosen one.</summary>
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged
        ' Copying the index works only because Load filled both boxes in the same order.
        cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
        ' Foreign only when multicurrency is on and the currency differs from home, compared
        ' without case; FileRecord repeats the same test.
        Dim blnForeign As Boolean = PL_MulticurrencyEnabled AndAlso StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
        lblExchange.Visible = blnForeign
        nudExchange.Visible = blnForeign
        cmdExchange.Visible = blnForeign
        ' FileRecord posts a non-foreign entry at 1 whatever this box shows.
        If blnForeign Then LoadExchangeRate() Else nudExchange.Value = 1
    End Sub

    Private Sub LoadExchangeRate()
        ' The value from LoadExchangeRateAPAR must fall within nudExchange's Minimum and Maximum,
        ' or the assignment throws.
        nudExchange.Value = LoadExchangeRateAPAR(cboCurrencyCodes.Text)
    End Sub

    ''' <summary>
    ''' An account typed or picked on a line: a GL account (with its department, "4000/2") is
    ''' looked up for its description, a vendor or customer by name; an unknown one is cleared. A
    ''' debit clears the line's credit and a credit its debit. Totals follow every edit.
    ''' </summary>
    Private Sub flxEntries_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs)
        Try
            ' Columns 1, 2, 13, 8 and 9 have rules here; an edit in any other column only gets the
            ' zero defaults and the totals below.
            Select Case e.Col
                Case 1
                    ' Changing the module clears the account and its description, because each
                    ' module looks its account up in a different table.
                    flxEntries(e.Row, 2) = Nothing
                    flxEntries(e.Row, 3) = Nothing
                Case 2, 13
                    Dim strAcct As String = CStr(flxEntries(e.Row, e.Col))
                    ' Clearing an account clears the description beside it: column 3 for the
                    ' line's account, 21 for the contra.
                    If String.IsNullOrWhiteSpace(strAcct) Then
                        flxEntries(e.Row, If(e.Col = 2, 3, 21)) = Nothing
                    Else
                        Dim cmd As SqlCommand
                        ' The contra column is always a GL account; the account column is GL when
                        ' the module text contains GL, a vendor for AP, and a customer for
                        ' anything else.
                        If e.Col = 13 OrElse CStr(flxEntries(e.Row, 1)).Contains("GL") Then
                            ' The department filter is added only for a nonzero department, so a
                            ' plain account number matches on tblAccounts alone; @SQDept is
                            ' supplied either way and goes unused without the filter.
                            cmd = New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQAcct" &
                                                 If(GetDepartmentNumber(strAcct) = 0, "", " AND intGLNumber IN (SELECT intGLNumber FROM tblAccountsDept WHERE intDept = @SQDept)"), cn)
                            cmd.Parameters.AddWithValue("@SQAcct", GetAccountNumber(strAcct))
                            cmd.Parameters.AddWithValue("@SQDept", GetDepartmentNumber(strAcct))
                        ElseIf CStr(flxEntries(e.Row, 1)) = "AP" Then
                            ' Vendors and customers match by exact name, and the name itself comes
                            ' back as the description.
                            cmd = New SqlCommand("SELECT strVendName FROM tblVendors WHERE strVendName = @SQAcct", cn)
                            cmd.Parameters.AddWithValue("@SQAcct", strAcct)
                        Else
                            cmd = New SqlCommand("SELECT strCustName FROM tblCustomers WHERE strCustName = @SQAcct", cn)
                            cmd.Parameters.AddWithValue("@SQAcct", strAcct)
                        End If
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' ExecuteScalar returns Nothing when no row matches, which is how an
                        ' unknown account is detected.
                        Dim objDesc As Object = cmd.ExecuteScalar()
                        cn.Close()
                        If objDesc Is Nothing Then
                            flxEntries(e.Row, e.Col) = Nothing
                            ' The cell is cleared before throwing so the row keeps no unchecked
                            ' account; the Catch below shows the message, and the totals still
                            ' run.
                            Throw New AccountNotFoundException("Account " & strAcct & " was not found.")
                        End If
                        flxEntries(e.Row, If(e.Col = 2, 3, 21)) = CStr(objDesc)
                        If e.Col = 13 Then lblGLContraInfo.Text = CStr(objDesc)
                    End If
                Case 8
                    ' A line stays one-sided: entering a debit of 50 on a line with a credit of 20
                    ' sets the credit to 0. A zero debit leaves the credit as it is.
                    If CDec(flxEntries(e.Row, 8)) <> 0 Then flxEntries(e.Row, 9) = 0D
                Case 9
                    If CDec(flxEntries(e.Row, 9)) <> 0 Then flxEntries(e.Row, 8) = 0D
            End Select
            ' Blank amounts become 0, so every edited row holds numbers in both amount columns for
            ' FileRecord and the totals.
            If flxEntries(e.Row, 8) Is Nothing Then flxEntries(e.Row, 8) = 0D
            If flxEntries(e.Row, 9) Is Nothing Then flxEntries(e.Row, 9) = 0D
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            blnAcctDialogUsed = False
            cn.Close()
        End Try
        ' Totals and the trailing blank row are refreshed after every edit, including one that
        ' failed.
        CalcGLTotals()
        ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' Records the entry in one transaction under the next journal number (tblLastIDs.lngJENumber):
    ''' each GL line's account takes its debit or credit (a vendor's or customer's line the payables
    ''' or receivables account; it settles the documents it is applied to and the rest stands as its
    ''' open item), its contra account (column 13) the other
    ''' side (the amount before tax when the line has a tax code, the tax on the tax code's linked
    ''' account), in one journal through clGLEntry.uCommit, which refuses an entry whose debits and
    ''' credits differ; the document is kept in tblJournalEntryDoc/DT as LoadDocument reads it.
    ''' </summary>
    Private Sub FileRecord()
        ' Stays True unless the commit below succeeds, so callers can tell a failed record from a
        ' good one.
        blnFileRecordFailed = True
        Dim tr As SqlTransaction = Nothing
        Try
            ' An entry dated before dteEarliestAllowed is refused before any database work.
            If dtpDate.Value < mSysVariables.dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurs in a closed or historical period.")
            Dim blnForeign As Boolean = PL_MulticurrencyEnabled AndAlso StrComp(cboCurrencyCodes.Text, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            ' Each stored home amount below is the entry amount times this rate, rounded to 2
            ' places: 100.00 at 1.2345 gives 123.45.
            Dim decRate As Decimal = If(blnForeign, nudExchange.Value, 1D)
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Journal, ledger, document and attachment writes all share this transaction, so a
            ' failure at any step saves none of them.
            tr = cn.BeginTransaction

            ' The next journal number is MAX + 1 read inside the transaction, or 1 when tblLastIDs
            ' is empty.
            lngNextJENumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn, tr).ExecuteScalar())
            Dim strDocNumber As String = GetNextDocNumber()
            Dim cmdUsed As New SqlCommand("SELECT COUNT(*) FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", cn, tr)
            cmdUsed.Parameters.AddWithValue("@SQDocID", strDocNumber)
            ' GetNextDocNumber(1) is called again until the number is not used by a recorded
            ' entry.
            While CInt(cmdUsed.ExecuteScalar()) > 0
                strDocNumber = GetNextDocNumber(1)
                cmdUsed.Parameters("@SQDocID").Value = strDocNumber
            End While
            Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngJENumber = @SQNumber", cn, tr)
            cmdLastID.Parameters.AddWithValue("@SQNumber", lngNextJENumber)
            ' The UPDATE touches every counter row; when there is none, the row is created
            ' instead.
            If cmdLastID.ExecuteNonQuery() = 0 Then
                cmdLastID.CommandText = "INSERT INTO tblLastIDs (lngJENumber) VALUES (@SQNumber)"
                cmdLastID.ExecuteNonQuery()
            End If

            ' Supplies the payables and receivables control accounts for AP and AR lines.
            Dim la As New clLinkedAccounts(dtpDate.Value, tr)
            ' Takes the entry's currency and rate; each grid row adds its lines, and uCommit posts
            ' them all after the loop.
            Dim gl As New clGLEntry(tr, dtpDate.Value, cboCurrencyCodes.Text, decRate, True)
            gl.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            gl.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            gl.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            gl.CustVendGenInvID = "0"
            gl.EntryType = clGLEntry.JournalEntryType.aecjet_General
            gl.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            gl.Comment = txtComment.Text
            gl.Source = strDocNumber
            gl.IsReversed = chkReversing.Checked
            gl.ReverseDate = dtpReversingDate.Value

            ' Prepared once; its parameters are cleared and refilled for each line.
            Dim cmdLine As New SqlCommand("INSERT INTO tblJournalEntryDocDT (strJEDocID, intLineNo, intModule, strCuVeGeID, intGeDept, strCuVeGeDesc, strLineReference, strLineComment, decDebits, decCredits, intGLNumber, intDept, strDesc, intTaxType, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, imgTaxObj, strCurrency, decExchange, bitForeignAcct, decDebitsF, decCreditsF, strFormula, bitVerified) " &
                                          "VALUES (@SQDocID, @SQLine, @SQModule, @SQAcct, @SQDept, @SQDesc, @SQRef, @SQComment, @SQDebit, @SQCredit, @SQContra, @SQContraDept, @SQContraDesc, @SQTaxType, @SQExc, @SQTax, @SQInc, @SQTaxCode, @SQTaxObj, @SQCurrency, @SQRate, @SQForeign, @SQDebitF, @SQCreditF, @SQFormula, @SQVerified)", cn, tr)
            Dim intLine As Integer = 0
            ' Row 0 is the header; a row with no account, or with both amounts zero, is skipped
            ' and gets no line number.
            For i As Integer = 1 To flxEntries.Rows.Count - 1
                If String.IsNullOrWhiteSpace(CStr(flxEntries(i, MainTotalColumns.GLNumber))) Then Continue For
                Dim strModule As String = CStr(flxEntries(i, MainTotalColumns.TransType))
                Dim decDebit As Decimal = CDec(flxEntries(i, MainTotalColumns.Debit))
                Dim decCredit As Decimal = CDec(flxEntries(i, MainTotalColumns.Credit))
                If decDebit = 0 AndAlso decCredit = 0 Then Continue For
                ' A nonzero credit decides the side; AfterEdit keeps the other amount at 0, so a
                ' line normally has only one.
                Dim blnCredit As Boolean = decCredit <> 0
                Dim decAmount As Decimal = If(blnCredit, decCredit, decDebit)
                Dim strComment As String = If(CStr(flxEntries(i, MainTotalColumns.Narration)), "")
                Dim blnVerified As Boolean = CBool(If(flxEntries(i, 27), False))
                Dim strFormula As String = If(CStr(flxEntries(i, 7)), "")
                Dim strAcct As String = CStr(flxEntries(i, MainTotalColumns.GLNumber))
                If strModule.Contains("GL") Then
                    ' A GL account posts with its department; the foreign amount is passed only
                    ' for a foreign entry.
                    gl.AddEntry(GetAccountNumber(strAcct), Math.Round(decAmount * decRate, 2), blnCredit, strComment, GetDepartmentNumber(strAcct), If(blnForeign, decAmount, 0D), "", False, "", 0, False, blnVerified, strFormula)
                Else
                    ' A vendor's or customer's line posts to the payables or receivables control
                    ' account; what it applies to documents (column 6) settles them, and what is
                    ' left stands as the account's open item under this entry's number.
                    gl.AddEntry(If(strModule = "AP", la.AP, la.AR), Math.Round(decAmount * decRate, 2), blnCredit, strComment, 0, If(blnForeign, decAmount, 0D), "", False, "", 0, False, blnVerified, strFormula)
                    ' The open item's sign follows the balance: AP credit +, AP debit -, AR debit
                    ' +, AR credit -. An AP debit of 500 gives -500.
                    Dim decOpen As Decimal = If(blnCredit = (strModule = "AP"), 1D, -1D) * decAmount
                    ' SaveApplied returns its total with the same sign, so the applied part comes
                    ' off: the AP debit of 500 applied as 300 to an invoice returns -300, leaving
                    ' -200 open. intLine + 1 is the number this row gets below.
                    If TypeOf flxEntries.Rows(i).UserData Is clJEApplied Then decOpen -= SaveApplied(tr, strModule = "AP", strAcct, strDocNumber, intLine + 1, CType(flxEntries.Rows(i).UserData, clJEApplied), decRate, blnForeign)
                    ' A fully applied line leaves 0 and creates no open item.
                    If decOpen <> 0 Then SaveOpenItem(tr, strModule = "AP", strAcct, strDocNumber, decOpen, decRate, blnForeign)
                End If
                Dim strContra As String = CStr(flxEntries(i, 13))
                ' A line counts as taxed only when column 14 has a tax code and column 18 holds a
                ' clTaxLine.
                Dim blnTaxed As Boolean = Not String.IsNullOrEmpty(CStr(flxEntries(i, 14))) AndAlso TypeOf flxEntries(i, 18) Is clTaxLine
                If Not String.IsNullOrWhiteSpace(strContra) Then
                    ' The contra posts on the side opposite the line, taking the column-16 value
                    ' for a taxed line and the whole amount otherwise.
                    Dim decContra As Decimal = If(blnTaxed, CDec(flxEntries(i, tcTAX)), decAmount)
                    gl.AddEntry(GetAccountNumber(strContra), Math.Round(decContra * decRate, 2), Not blnCredit, strComment, GetDepartmentNumber(strContra), If(blnForeign, decContra, 0D), "", False, "", 0, False, blnVerified, strFormula)
                    ' The rest of the line amount goes to the linked account of the tax code's
                    ' first detail line, so contra and tax together equal the line amount; nothing
                    ' is posted when the rest is 0.
                    If blnTaxed AndAlso decAmount <> decContra Then
                        Dim strTaxAcct As String = CType(flxEntries(i, 18), clTaxLine).DetailLine(0).LinkedAccount
                        gl.AddEntry(GetAccountNumber(strTaxAcct), Math.Round((decAmount - decContra) * decRate, 2), Not blnCredit, strComment, GetDepartmentNumber(strTaxAcct), If(blnForeign, decAmount - decContra, 0D), "", False, "", 0, False, blnVerified, strFormula)
                    End If
                End If

                ' Lines are numbered from 1 in the order their rows are kept, matching the intLine
                ' + 1 passed to SaveApplied.
                intLine += 1
                cmdLine.Parameters.Clear()
                cmdLine.Parameters.AddWithValue("@SQDocID", strDocNumber)
                cmdLine.Parameters.AddWithValue("@SQLine", intLine)
                ' The module is stored as 1 for AP, 2 for AR and 0 otherwise; the account field
                ' holds the GL number for GL lines and the name for the others.
                cmdLine.Parameters.AddWithValue("@SQModule", If(strModule = "AP", 1, If(strModule = "AR", 2, 0)))
                cmdLine.Parameters.AddWithValue("@SQAcct", If(strModule.Contains("GL"), GetAccountNumber(strAcct), strAcct))
                cmdLine.Parameters.AddWithValue("@SQDept", If(strModule.Contains("GL") AndAlso GetDepartmentNumber(strAcct) <> 0, CObj(GetDepartmentNumber(strAcct)), DBNull.Value))
                cmdLine.Parameters.AddWithValue("@SQDesc", If(CStr(flxEntries(i, 3)), ""))
                cmdLine.Parameters.AddWithValue("@SQRef", If(CStr(flxEntries(i, MainTotalColumns.TransNumber)), ""))
                cmdLine.Parameters.AddWithValue("@SQComment", strComment)
                ' Stored debits and credits are home amounts; decDebitsF and decCreditsF keep the
                ' entry amounts only for a foreign entry.
                cmdLine.Parameters.AddWithValue("@SQDebit", Math.Round(decDebit * decRate, 2))
                cmdLine.Parameters.AddWithValue("@SQCredit", Math.Round(decCredit * decRate, 2))
                ' The contra fields are NULL when the line has no contra, and a department of 0 is
                ' stored as NULL.
                cmdLine.Parameters.AddWithValue("@SQContra", If(String.IsNullOrWhiteSpace(strContra), DBNull.Value, CObj(GetAccountNumber(strContra))))
                cmdLine.Parameters.AddWithValue("@SQContraDept", If(String.IsNullOrWhiteSpace(strContra) OrElse GetDepartmentNumber(strContra) = 0, DBNull.Value, CObj(GetDepartmentNumber(strContra))))
                cmdLine.Parameters.AddWithValue("@SQContraDesc", If(String.IsNullOrWhiteSpace(strContra), DBNull.Value, CObj(If(CStr(flxEntries(i, 21)), ""))))
                cmdLine.Parameters.AddWithValue("@SQTaxType", CInt(If(flxEntries(i, 19), 0)))
                ' The tax figures are 0, and the code and object NULL, unless the line is taxed.
                cmdLine.Parameters.AddWithValue("@SQExc", If(blnTaxed, CDec(flxEntries(i, tcBASEAMOUNT)), 0D))
                cmdLine.Parameters.AddWithValue("@SQTax", If(blnTaxed, CDec(flxEntries(i, tcTAX)), 0D))
                cmdLine.Parameters.AddWithValue("@SQInc", If(blnTaxed, CDec(flxEntries(i, 20)), 0D))
                cmdLine.Parameters.AddWithValue("@SQTaxCode", If(blnTaxed, CObj(CStr(flxEntries(i, 14))), DBNull.Value))
                ' The serialized tax object is sent as an Image parameter.
                cmdLine.Parameters.AddWithValue("@SQTaxObj", If(blnTaxed, CObj(TaxObjectSerialize(CType(flxEntries(i, 18), clTaxLine))), DBNull.Value)).SqlDbType = SqlDbType.Image
                cmdLine.Parameters.AddWithValue("@SQCurrency", If(blnForeign, cboCurrencyCodes.Text, PL_HomeCurrencyCode))
                cmdLine.Parameters.AddWithValue("@SQRate", decRate)
                cmdLine.Parameters.AddWithValue("@SQForeign", blnForeign)
                cmdLine.Parameters.AddWithValue("@SQDebitF", If(blnForeign, decDebit, 0D))
                cmdLine.Parameters.AddWithValue("@SQCreditF", If(blnForeign, decCredit, 0D))
                cmdLine.Parameters.AddWithValue("@SQFormula", strFormula)
                cmdLine.Parameters.AddWithValue("@SQVerified", blnVerified)
                cmdLine.ExecuteNonQuery()
            Next
            ' A document with no posting line is refused; the throw rolls back the journal number
            ' and all earlier writes.
            If intLine = 0 Then Throw New InvalidUserOperationException("No valid amounts were found to process.")
            ' Posted before the header is written, so that RETURNTransJournalNumber is known for
            ' lngJourID.
            gl.uCommit(True)

            Dim cmdDoc As New SqlCommand("INSERT INTO tblJournalEntryDoc (strJEDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strComment, strCurrency, decExchange, bitIstobeReversed, dteReverseDate, bitReversed) " &
                                         "VALUES (@SQDocID, @SQJourID, GETDATE(), @SQDate, @SQUser, @SQComment, @SQCurrency, @SQRate, @SQReverse, @SQReverseDate, 0)", cn, tr)
            cmdDoc.Parameters.AddWithValue("@SQDocID", strDocNumber)
            cmdDoc.Parameters.AddWithValue("@SQJourID", gl.RETURNTransJournalNumber)
            cmdDoc.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
            cmdDoc.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmdDoc.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdDoc.Parameters.AddWithValue("@SQCurrency", If(blnForeign, cboCurrencyCodes.Text, PL_HomeCurrencyCode))
            cmdDoc.Parameters.AddWithValue("@SQRate", decRate)
            cmdDoc.Parameters.AddWithValue("@SQReverse", chkReversing.Checked)
            cmdDoc.Parameters.AddWithValue("@SQReverseDate", If(chkReversing.Checked, CObj(dtpReversingDate.Value.Date), DBNull.Value))
            cmdDoc.ExecuteNonQuery()
            ' Files attached while the entry was unsaved are filed under strTempGuid and move to
            ' the document number in the same transaction.
            Dim cmdFiles As New SqlCommand("UPDATE tblDocuments SET strDocumentNumber = @SQDocID WHERE strDocumentNumber = @SQTempID", cn, tr)
            cmdFiles.Parameters.AddWithValue("@SQDocID", strDocNumber)
            cmdFiles.Parameters.AddWithValue("@SQTempID", If(strTempGuid, ""))
            cmdFiles.ExecuteNonQuery()
            tr.Commit()

            ' The form's state changes only after the commit, so a failed record leaves it as it
            ' was.
            lngJournalID = gl.RETURNTransJournalNumber
            txtDocNumber.Text = strDocNumber
            ' Files attached later are filed under the recorded document number.
            strTempGuid = strDocNumber
            blnFileRecordFailed = False
            LockDownAfterRecord()
        Catch ex As Exception
            Try
                ' A failed rollback is ignored so that the original error is the one shown.
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' A vendor's (blnVendor) or customer's open item from a journal line, as the form's
    ''' adjustment reads it back (tblVendTrans/tblCustTrans under strJEDocID, its amount in the
    ''' detail table, type Journal), and the account's balance due moved by it; decAmount is signed
    ''' as the balance moves (a vendor's credit, a customer's debit, raise it).
    ''' </summary>
    Private Sub SaveOpenItem(ByVal tr As SqlTransaction, ByVal blnVendor As Boolean, ByVal strName As String, ByVal strDocNumber As String, ByVal decAmount As Decimal, ByVal decRate As Decimal, ByVal blnForeign As Boolean)
        ' strP picks the vendor or customer table and column names, such as tblVendTrans and
        ' lngVendTrID.
        Dim strP As String = If(blnVendor, "Vend", "Cust")
        Dim decHome As Decimal = Math.Round(decAmount * decRate, 2)
        Dim decForeign As Decimal = If(blnForeign, decAmount, 0D)
        ' The new id is MAX + 1 read inside the caller's transaction.
        Dim lngTrID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lng" & strP & "TrID), 0) + 1 FROM tbl" & strP & "Trans", cn, tr).ExecuteScalar())
        ' strJEDocID holds this entry's document number, which SaveApplied's document id checks
        ' first, so a later entry can apply to this item under that number; the due date is the
        ' journal date.
        Dim cmd As New SqlCommand("INSERT INTO tbl" & strP & "Trans (lng" & strP & "TrID, str" & strP & "Name, dteSystemDate, dteJournalDate, strUserName, " & If(blnVendor, "strInvPDocID", "strInvDocID") & ", intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitDocReRated, decReRateCumltveValue, bitSettled, decDiscAvail, decDiscAvailF, dteDueDate, strJEDocID) " &
                                  "VALUES (@SQID, @SQName, GETDATE(), @SQDate, @SQUser, @SQDocID, 0, @SQAmount, @SQAmountF, @SQCurrency, @SQForeign, @SQRate, 0, 0, 0, 0, 0, @SQDate, @SQDocID)", cn, tr)
        cmd.Parameters.AddWithValue("@SQID", lngTrID)
        cmd.Parameters.AddWithValue("@SQName", strName)
        cmd.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
        cmd.Parameters.AddWithValue("@SQDocID", strDocNumber)
        cmd.Parameters.AddWithValue("@SQAmount", decHome)
        cmd.Parameters.AddWithValue("@SQAmountF", decForeign)
        cmd.Parameters.AddWithValue("@SQCurrency", If(blnForeign, cboCurrencyCodes.Text, PL_HomeCurrencyCode))
        cmd.Parameters.AddWithValue("@SQForeign", blnForeign)
        cmd.Parameters.AddWithValue("@SQRate", decRate)
        cmd.ExecuteNonQuery()
        ' The amount is also written as a detail row; SaveApplied settles an item once its detail
        ' rows sum to 0.
        cmd = New SqlCommand("INSERT INTO tbl" & strP & "TransDT (lng" & strP & "TrID, decAmount, decAmountF, dteJournalDate, intTransType, bitReversed, bitIsForeign) VALUES (@SQID, @SQAmount, @SQAmountF, @SQDate, 0, 0, @SQForeign)", cn, tr)
        cmd.Parameters.AddWithValue("@SQID", lngTrID)
        cmd.Parameters.AddWithValue("@SQAmount", decHome)
        cmd.Parameters.AddWithValue("@SQAmountF", decForeign)
        cmd.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQForeign", blnForeign)
        cmd.ExecuteNonQuery()
        ' The balance due moves by the home amount: a customer debit of 250 at rate 1 adds 250.
        cmd = New SqlCommand("UPDATE tbl" & If(blnVendor, "Vendors", "Customers") & " SET decBalDue = ISNULL(decBalDue, 0) + @SQAmount WHERE str" & strP & "Name = @SQName", cn, tr)
        cmd.Parameters.AddWithValue("@SQAmount", decHome)
        cmd.Parameters.AddWithValue("@SQName", strName)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Applies a vendor's or customer's line to the open documents picked for it (frmJournalEntryApply,
    ''' by the document id its list shows): each document moves by what is applied to it (a debit
    ''' lowers what is owed to a vendor and raises what a customer owes; a credit the other way) as a
    ''' movement of this entry (tblVendTransDT/tblCustTransDT), is settled once nothing is left on
    ''' it, and the account's balance moves with it; the application is kept in
    ''' tblJournalEntryDocDTApplied as LoadDocument reads it. Returns the total applied, signed as
    ''' the open item's amount.
    ''' </summary>
    Private Function SaveApplied(ByVal tr As SqlTransaction, ByVal blnVendor As Boolean, ByVal strName As String, ByVal strDocNumber As String, ByVal intLineNo As Integer, ByVal applied As clJEApplied, ByVal decRate As Decimal, ByVal blnForeign As Boolean) As Decimal
        Dim strP As String = If(blnVendor, "Vend", "Cust")
        ' The document id the apply list shows: the JE document number if set, else the invoice
        ' document id, then for customers the sales order number, else the transaction id as text.
        Dim strDocID As String = If(blnVendor, "CASE WHEN ISNULL(strJEDocID,'') = '' THEN CASE WHEN ISNULL(strInvPDocID,'') = '' THEN CAST(lngVendTrID AS nvarchar(50)) ELSE strInvPDocID END ELSE strJEDocID END",
                                    "CASE WHEN ISNULL(strJEDocID, '') = '' THEN CASE WHEN ISNULL(strInvDocID, '') = '' THEN CASE WHEN ISNULL(strSoNumber, '') = '' THEN CAST(lngCustTrID AS NVARCHAR(50)) ELSE strSoNumber END ELSE strInvDocID END ELSE strJEDocID END")
        Dim decTotal As Decimal = 0
        For Each a As clJEApply In applied
            ' Signed as the open item: a vendor debit of 300 gives -300, and a customer credit of
            ' 1000 gives -1000.
            Dim decMove As Decimal = If(blnVendor, a.Credit - a.Debit, a.Debit - a.Credit)
            ' A document with nothing applied is skipped and leaves no applied row.
            If decMove = 0 Then Continue For
            Dim decHome As Decimal = Math.Round(decMove * decRate, 2)
            ' Only unsettled items of this account match; if several share the id, ExecuteScalar
            ' takes the first row returned.
            Dim cmdFind As New SqlCommand("SELECT lng" & strP & "TrID FROM tbl" & strP & "Trans WHERE str" & strP & "Name = @SQName AND ISNULL(bitSettled, 0) = 0 AND " & strDocID & " = @SQDoc", cn, tr)
            cmdFind.Parameters.AddWithValue("@SQName", strName)
            cmdFind.Parameters.AddWithValue("@SQDoc", a.Document)
            Dim objID As Object = cmdFind.ExecuteScalar()
            ' The throw reaches FileRecord's Catch, which rolls back the whole record.
            If objID Is Nothing OrElse IsDBNull(objID) Then Throw New InvalidUserOperationException("The document " & a.Document & " of " & strName & " is no longer open.")
            Dim cmd As New SqlCommand("INSERT INTO tbl" & strP & "TransDT (lng" & strP & "TrID, decAmount, decAmountF, dteJournalDate, intTransType, bitReversed, bitIsForeign) VALUES (@SQID, @SQAmount, @SQAmountF, @SQDate, 0, 0, @SQForeign)", cn, tr)
            cmd.Parameters.AddWithValue("@SQID", CLng(objID))
            cmd.Parameters.AddWithValue("@SQAmount", decHome)
            cmd.Parameters.AddWithValue("@SQAmountF", If(blnForeign, decMove, 0D))
            cmd.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
            cmd.Parameters.AddWithValue("@SQForeign", blnForeign)
            cmd.ExecuteNonQuery()
            ' The item's balance is the sum of its non-reversed detail rows, this movement
            ' included: a customer invoice of 1000 and a credit of 1000 sum to 0.
            cmd = New SqlCommand("SELECT ISNULL(SUM(decAmount), 0) FROM tbl" & strP & "TransDT WHERE lng" & strP & "TrID = @SQID AND ISNULL(bitReversed, 0) = 0", cn, tr)
            cmd.Parameters.AddWithValue("@SQID", CLng(objID))
            ' A settled item no longer matches the lookup above, so it cannot be applied again.
            If CDec(cmd.ExecuteScalar()) = 0 Then
                cmd = New SqlCommand("UPDATE tbl" & strP & "Trans SET bitSettled = 1 WHERE lng" & strP & "TrID = @SQID", cn, tr)
                cmd.Parameters.AddWithValue("@SQID", CLng(objID))
                cmd.ExecuteNonQuery()
            End If
            cmd = New SqlCommand("UPDATE tbl" & If(blnVendor, "Vendors", "Customers") & " SET decBalDue = ISNULL(decBalDue, 0) + @SQAmount WHERE str" & strP & "Name = @SQName", cn, tr)
            cmd.Parameters.AddWithValue("@SQAmount", decHome)
            cmd.Parameters.AddWithValue("@SQName", strName)
            cmd.ExecuteNonQuery()
            cmd = New SqlCommand("INSERT INTO tblJournalEntryDocDTApplied (strCuVeID, strCuVeDesc, dteJournalDate, strSource, strReference, decDebits, decCredits, strCurrency, decExchange, bitIsForeign, decDebitsF, decCreditsF, strJEDocID, intLineNo) " &
                                 "VALUES (@SQID, @SQDesc, @SQDate, @SQSource, @SQRef, @SQDebit, @SQCredit, @SQCurrency, @SQRate, @SQForeign, @SQDebitF, @SQCreditF, @SQDocID, @SQLine)", cn, tr)
            ' a.CuVeNumber is stored when present, otherwise the line's account name.
            cmd.Parameters.AddWithValue("@SQID", If(a.CuVeNumber, strName))
            cmd.Parameters.AddWithValue("@SQDesc", If(a.CuVeName, ""))
            cmd.Parameters.AddWithValue("@SQDate", a.DocDate)
            cmd.Parameters.AddWithValue("@SQSource", a.Document)
            cmd.Parameters.AddWithValue("@SQRef", If(a.Reference, ""))
            ' Debit and credit are stored as home amounts rounded to 2 places; the F columns keep
            ' the entry amounts only for a foreign entry.
            cmd.Parameters.AddWithValue("@SQDebit", Math.Round(a.Debit * decRate, 2))
            cmd.Parameters.AddWithValue("@SQCredit", Math.Round(a.Credit * decRate, 2))
            cmd.Parameters.AddWithValue("@SQCurrency", If(blnForeign, cboCurrencyCodes.Text, PL_HomeCurrencyCode))
            cmd.Parameters.AddWithValue("@SQRate", decRate)
            cmd.Parameters.AddWithValue("@SQForeign", blnForeign)
            cmd.Parameters.AddWithValue("@SQDebitF", If(blnForeign, a.Debit, 0D))
            cmd.Parameters.AddWithValue("@SQCreditF", If(blnForeign, a.Credit, 0D))
            cmd.Parameters.AddWithValue("@SQDocID", strDocNumber)
            cmd.Parameters.AddWithValue("@SQLine", intLineNo)
            cmd.ExecuteNonQuery()
            ' The total is in the entry currency, not home, as decOpen in FileRecord is.
            decTotal += decMove
        Next
        Return decTotal
    End Function

    ''' <summary>
    ''' Keeps an entry that waits for approval under its approval number (the next one free for a
    ''' new entry) in tblJournalEntryDocApprovalPending/DT, in the order LoadApprovalDoc reads
    ''' them, and hands it to the approvers of its amount.
    ''' </summary>
    Private Sub SaveRecordApproval(ByVal strName As String, ByVal bitPosted As Boolean)
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tr = cn.BeginTransaction
            ' strREName is the number already loaded or saved; saving under it again keeps that
            ' number.
            If strName <> strREName Then
                ' tblLastIDs keeps no approval number: a new one is the next not yet pending.
                Dim cmdUsed As New SqlCommand("SELECT COUNT(*) FROM tblJournalEntryDocApprovalPending WHERE strJENo = @SQName", cn, tr)
                cmdUsed.Parameters.AddWithValue("@SQName", strName)
                While CInt(cmdUsed.ExecuteScalar()) > 0
                    strName = GetNextDocNumberApproval(1)
                    cmdUsed.Parameters("@SQName").Value = strName
                End While
            End If
            ' Deleting before inserting lets a second save replace the header and all lines rather
            ' than add to them.
            For Each strTable As String In {"tblJournalEntryDocApprovalPending", "tblJournalEntryDocApprovalPendingDT"}
                Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strJENo = @SQName", cn, tr)
                cmdDel.Parameters.AddWithValue("@SQName", strName)
                cmdDel.ExecuteNonQuery()
            Next
            Dim cmdDoc As New SqlCommand("INSERT INTO tblJournalEntryDocApprovalPending (bitPosted, strJENo, dteDateCreated, strUserName, dteJournalDate, strComment) VALUES (@SQPosted, @SQName, GETDATE(), @SQUser, @SQDate, @SQComment)", cn, tr)
            cmdDoc.Parameters.AddWithValue("@SQPosted", bitPosted)
            cmdDoc.Parameters.AddWithValue("@SQName", strName)
            ' A second save keeps the original user when strJEUserName is known; a new entry takes
            ' the current user.
            cmdDoc.Parameters.AddWithValue("@SQUser", If(strName = strREName AndAlso Not String.IsNullOrEmpty(strJEUserName), strJEUserName, mSystemVariables.PL_oCurrentUser.UserName))
            cmdDoc.Parameters.AddWithValue("@SQDate", dtpDate.Value.Date)
            cmdDoc.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdDoc.ExecuteNonQuery()
            Dim cmdLine As New SqlCommand("INSERT INTO tblJournalEntryDocApprovalPendingDT (strJENo, intModule, strCuVeGeID, intGeDept, strCuVeGeDesc, strLineReference, strLineComment, decDebits, decCredits, intGLNumber, intDept, strDesc, strCurrency, decExchange, bitForeignAcct, decDebitsF, decCreditsF, bitVerified, intLineNo) " &
                                          "VALUES (@SQName, @SQModule, @SQAcct, @SQDept, @SQDesc, @SQRef, @SQComment, @SQDebit, @SQCredit, @SQContra, @SQContraDept, @SQContraDesc, @SQCurrency, @SQRate, 0, 0, 0, @SQVerified, @SQLine)", cn, tr)
            Dim intLine As Integer = 0
            ' Unlike FileRecord, every row with an account is kept, zero amounts included, and the
            ' lines are numbered consecutively.
            For i As Integer = 1 To flxEntries.Rows.Count - 1
                If String.IsNullOrWhiteSpace(CStr(flxEntries(i, MainTotalColumns.GLNumber))) Then Continue For
                intLine += 1
                Dim strModule As String = CStr(flxEntries(i, MainTotalColumns.TransType))
                Dim strAcct As String = CStr(flxEntries(i, MainTotalColumns.GLNumber))
                Dim strContra As String = CStr(flxEntries(i, 13))
                cmdLine.Parameters.Clear()
                cmdLine.Parameters.AddWithValue("@SQName", strName)
                cmdLine.Parameters.AddWithValue("@SQModule", If(strModule = "AP", 1, If(strModule = "AR", 2, 0)))
                cmdLine.Parameters.AddWithValue("@SQAcct", If(strModule.Contains("GL"), GetAccountNumber(strAcct), strAcct))
                cmdLine.Parameters.AddWithValue("@SQDept", If(strModule.Contains("GL") AndAlso GetDepartmentNumber(strAcct) <> 0, CObj(GetDepartmentNumber(strAcct)), DBNull.Value))
                cmdLine.Parameters.AddWithValue("@SQDesc", If(CStr(flxEntries(i, 3)), ""))
                cmdLine.Parameters.AddWithValue("@SQRef", If(CStr(flxEntries(i, MainTotalColumns.TransNumber)), ""))
                cmdLine.Parameters.AddWithValue("@SQComment", If(CStr(flxEntries(i, MainTotalColumns.Narration)), ""))
                ' Amounts stay in the entry currency and the rate is stored as shown, neither
                ' converted nor rounded; the foreign columns are always 0.
                cmdLine.Parameters.AddWithValue("@SQDebit", CDec(flxEntries(i, MainTotalColumns.Debit)))
                cmdLine.Parameters.AddWithValue("@SQCredit", CDec(flxEntries(i, MainTotalColumns.Credit)))
                cmdLine.Parameters.AddWithValue("@SQContra", If(String.IsNullOrWhiteSpace(strContra), DBNull.Value, CObj(GetAccountNumber(strContra))))
                cmdLine.Parameters.AddWithValue("@SQContraDept", If(String.IsNullOrWhiteSpace(strContra) OrElse GetDepartmentNumber(strContra) = 0, DBNull.Value, CObj(GetDepartmentNumber(strContra))))
                cmdLine.Parameters.AddWithValue("@SQContraDesc", If(String.IsNullOrWhiteSpace(strContra), DBNull.Value, CObj(If(CStr(flxEntries(i, 21)), ""))))
                cmdLine.Parameters.AddWithValue("@SQCurrency", cboCurrencyCodes.Text)
                cmdLine.Parameters.AddWithValue("@SQRate", nudExchange.Value)
                cmdLine.Parameters.AddWithValue("@SQVerified", CBool(If(flxEntries(i, 27), False)))
                cmdLine.Parameters.AddWithValue("@SQLine", intLine)
                cmdLine.ExecuteNonQuery()
            Next
            tr.Commit()
            ' Set only after the commit, so saving this form again replaces the same pending
            ' entry.
            strREName = strName
            txtDocNumber.Text = strName
            ' Approvers are set after the commit, outside the transaction, so the pending entry
            ' stays saved if this call fails.
            InsertOrUpdateApprovers(strName, 0, True)
        Catch ex As Exception
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            cn.Close()
        End Try
    End Sub

End Class
End Namespace
