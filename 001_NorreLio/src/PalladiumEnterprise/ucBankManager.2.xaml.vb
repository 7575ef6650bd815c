' When the control loads, it opens the shared connection `cn`, finds the Windows Forms form that
' hosts it, builds tax-code and exemption holders, reads company options and fills the withholding
' tax-code lists. It then calls `RefreshForm` and `NewProcessing`. `New_Executed` resets the
' exchange, total and posting displays, then forces `NewProcessing` to assign a new document
' number. `NewProcessing` calls `SetItemSources` unless a number was reserved with `UpdateLastID`.
' `SetItemSources` rebinds the setup and allocation grids and loads currencies, tender types and
' the default bank. Each block opens `cn` if needed and closes it after.
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Forms.Integration
Imports System.Windows.Controls
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports System.ComponentModel
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.RouteTo

Imports NorreLio.Palladium.Common.Accounts

Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager

    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' The empty `Catch` swallows any failure here, so the remaining load steps are skipped without
    ''' a message.
    ''' </summary>
    Private Sub ucUserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles ucUserControl.Loaded

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' This walks from the WPF visual to its `HwndSource`, then to the hosting
            ' `ElementHost`, then to that host's parent `Form`. `parentForm` is left unchanged
            ' when any link in that chain is missing.
            Dim HwndSourceParent = TryCast(PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)
            If HwndSourceParent IsNot Nothing Then
                Dim childControl = TryCast(System.Windows.Forms.Control.FromChildHandle(HwndSourceParent.Handle), ElementHost)
                If childControl IsNot Nothing Then parentForm = TryCast(childControl.Parent, System.Windows.Forms.Form)
            End If

            ' The `#Rec#` placeholder in the button header is replaced with `PL_NameRecord`, and
            ' the menu item reuses the finished header.
            Me.btnRecord.Header = Me.btnRecord.Header.ToString.Replace("#Rec#", PL_NameRecord)
            Me.mnuFileRecord.Header = Me.btnRecord.Header

            Me.oTaxCodesReceipts = New clTaxCodes(modTxFunctions.PL_TaxType.Receipts, cn)
            Me.oTaxCodesPayments = New clTaxCodes(modTxFunctions.PL_TaxType.Payments, cn)

            Me.oGLExemptions = New clTaxExemptions()
            Me.oCustomerExemptions = New clTaxExemptions()
            Me.oVendorExemptions = New clTaxExemptions()

            ' Only the first row is read. The withholding flag is taken by ordinal 1 and the
            ' attachment password flag by name, so column 0 is fetched but never used.
            Dim cmd As New SqlClient.SqlCommand("SELECT bitAPPmtRequiresApprovals, bitWithholdingTaxAP,bitIsVendAttchEmailPassword FROM tblCoOpts", cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                rdr.Read()
                blnWithHoldTaxEnabled = CBool(rdr.Item(1))
                PL_IsVendAttchEmailPassword = CBool(rdr.Item("bitIsVendAttchEmailPassword"))
                rdr.Close()
            End Using

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Codes allowed in journal types 0 or 2 are added to the visible and hidden combos in
            ' the same order, so an index means the same code in both.
            Dim cmd1 As New SqlClient.SqlCommand("SELECT strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)
            Using rdr As SqlDataReader = cmd1.ExecuteReader()
                While rdr.Read = True
                    Me.cboWTTaxCode.Items.Add(CStr(rdr(0)))
                    Me.cboWTTaxCodeHidden.Items.Add(CStr(rdr(0)))
                End While
                rdr.Close()
            End Using

            RefreshForm()
            If cn.State <> ConnectionState.Closed Then cn.Close()

        Catch

        End Try
        ' This runs even when the load block failed, with default arguments: no document ID update
        ' and no forced new number.
        NewProcessing()

    End Sub

    Private Sub New_Executed(sender As Object, e As ExecutedRoutedEventArgs)

        ' When `StartNewTransaction` returns False, nothing on the form is reset.
        If StartNewTransaction() = False Then Exit Sub

        ' Clearing this flag lets `NewProcessing` draw a fresh document number.
        Me.blnIsUpdatedDocNumber = False
        Me.txtComment1.Text = ""
        Me.lblCustExchange.Label = "Exchange:"
        Me.lblCustExchange.Visibility = Windows.Visibility.Hidden
        Me.nudCustExchange.Visibility = Windows.Visibility.Hidden
        Me.cmdCustExchange.Visibility = Windows.Visibility.Hidden

        ' Setting the minimum and maximum both to 1 pins the exchange value at 1.
        Me.nudCustExchange.MinValue = 1
        Me.nudCustExchange.MaxValue = 1
        Me.nudCustExchange.Value = 1

        lblTotalAmt.Label = "Total:"
        tbPosted.Text = "0"
        tbNotPosted.Text = "0"
        btnRecord.IsEnabled = True

        NewProcessing(, True)

    End Sub

    Public Sub NewProcessing(Optional UpdateLastID As Boolean = False, Optional ForceNew As Boolean = False, _
                             Optional Trans As SqlTransaction = Nothing, Optional IsStmtImporting As Boolean = False)

        ' A number is drawn when the grid shows zero rows or more than one row, or when `ForceNew`
        ' is set, and only if none is already reserved. For example, with one visible row and
        ' `ForceNew` False the current number is kept, but `CheckRecorded` still runs.
        If (gcBankManager.VisibleRowCount > 1 Or gcBankManager.VisibleRowCount = 0 Or ForceNew = True) AndAlso Me.blnIsUpdatedDocNumber = False Then
            txtSourceDoc.Text = GetNextDocNumber(UpdateLastID, Trans)
            ' A "0" result retries with the same `UpdateLastID` and transaction, but `ForceNew`
            ' reverts to False. The retry therefore draws again only if the row-count test holds;
            ' the outer call then continues to set the date.
            If txtSourceDoc.Text = "0" Then
                NewProcessing(UpdateLastID, , Trans)
            End If

            ' During a statement import, the date already placed in the picker is kept.
            If IsStmtImporting = False Then
                dtpDocDate.DateTime = mSysVariables.dteSessionDate
            End If
            dtpDocDate.MinValue = mSysVariables.dteEarliestAllowed
            dtpDocDate.MaxValue = mSysVariables.dteMaximumAllowed
            dtpDocDate.AllowDefaultButton = True

            ' Reserving the number blocks further draws until `New_Executed` clears the flag. In
            ' that case the grids are not rebound.
            If UpdateLastID Then
                Me.blnIsUpdatedDocNumber = True
            Else
                SetItemSources()
            End If

            nudWithholdTaxAmt.IsReadOnly = False
            cmdChangeWT.IsEnabled = False
            cboWTTaxCode.IsEnabled = False
            nudWithholdTaxAmt.IsEnabled = False

        End If
        CheckRecorded()

    End Sub

    ''' <summary>
    ''' The allocation grid gets an empty list, filtered to rows with an empty parent account name
    ''' and `DTID` '0'. A single `BMSetup` row (ID 1) is built from the picker date plus four
    ''' account types and two document types.
    ''' </summary>
    Public Sub SetItemSources()

        Dim oLine As New BMAllocations
        Dim lLine As New BindingList(Of BMAllocations)
        gcAllocations.ItemsSource = lLine
        gcAllocations.FilterString = "[ParentAccountName] = '' AND [DTID] = '0'"

        Dim oSetup As New BMSetup

        oSetup.ID = 1
        oSetup.Date = dtpDocDate.DateTime
        oSetup.strAccountTypes.Add(PL_NameCustomer)
        oSetup.strAccountTypes.Add(PL_NameVendors)
        oSetup.strAccountTypes.Add("Bank Transfer")
        oSetup.strAccountTypes.Add("General Ledger")
        oSetup.strDocumentTypes.Add("Receipt")
        oSetup.strDocumentTypes.Add("Payment")

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT bitCenterBM, bitJELinked, bitProjBM, bitPCAllocPerc, intGLRPJDepartmentReq FROM tblCoOpts", cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                ' Every row is read, so if several exist the last one's values win.
                While rdr.Read()
                    blnAutoCenters = CBool(rdr.Item(0))
                    blnAllowLinkedJE = CBool(rdr.Item(1))
                    blnAutoProjects = CBool(rdr.Item(2))
                    blnCenterAllocPerc = CBool(rdr.Item(3))
                    GLRPJDeptRequired = CType(CInt(rdr.Item(4)), Settings.mEnums.PL_DepartmentReq)
                End While
            End Using

            Dim cmd6 As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Using rdr As SqlDataReader = cmd6.ExecuteReader()
                ' The reader advances once, so only the first currency by name reaches
                ' `Currencies`.
                If rdr.HasRows() Then
                    rdr.Read()
                    oSetup.Currencies.Add(CStr(rdr.Item(0)))
                End If
                rdr.Close()
            End Using


            Me.cboPaidBy.Items.Clear()
            ' Only active, non-account tenders other than 'Split Payment' are listed, in display
            ' order then by name; index 0 selects the first of them.
            Dim cmdTenders As New SqlClient.SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND bitAccount = 0 AND strName <> 'Split Payment' ORDER BY intDisplayOrder, strName", cn)
            Using rdr As SqlDataReader = cmdTenders.ExecuteReader
                While rdr.Read
                    Me.cboPaidBy.Items.Add(CStr(rdr.Item(0)))
                End While
                rdr.Close()
            End Using

            Me.cboPaidBy.SelectedIndex = 0

        Catch ex As Exception
            ErrorDialog.Show(ex, My.Forms.frmBankManager, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Dim lSetup As New BindingList(Of BMSetup)
        lSetup.Add(oSetup)
        gcBankManager.ItemsSource = lSetup
        ' The currency combo shares the `Currencies` list of the single setup row.
        cboCurrency.ItemsSource = lSetup(0).Currencies
        Dim oAccess As New clAcctSecurity

        Dim oLinkedAccts As New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
        ' The default bank and its currency are filled in only when the current user has GL access
        ' to that account; otherwise both fields are blanked.
        If oAccess.GLAccountAccess(oLinkedAccts.DefaultBank, PL_oCurrentUser.UserName) = True Then
            txtAcct1.Text = oLinkedAccts.DefaultBank
            txtBankDesc.Text = oLinkedAccts.DefaultBankDESC
            GetAccountCurrency(Me.txtAcct1.Text)
        Else
            txtAcct1.Text = ""
            txtBankDesc.Text = ""
        End If

    End Sub

End Class

End Namespace
