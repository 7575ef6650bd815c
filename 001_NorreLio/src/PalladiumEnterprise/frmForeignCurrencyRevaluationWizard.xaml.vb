' Builds a grid of customer (AR), vendor (AP) or bank/GL accounts and computes a revaluation
' amount for each one as new rate × foreign amount − local amount. On load, Window_Loaded sets a
' default date, binds a one-row ObservableCollection to the grid, fills the default exchange
' account and reads company options. After the user types or picks an account, ButtonRemove_Click
' opens the matching picker, writes the picks into rows, and hands each row to Customer, Vendor or
' Bank. Those fetch balances through GetGridData and then call LoadExchangeRate for the latest
' stored rate. Editing the rate column runs through CellValueChanged into CalcRevaluation.
' lstGridAccount, lstDeleteRows and several flags carry state between these steps.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.ObjectModel
Imports C1.C1Excel
Imports Palladium.Controls
Imports Palladium.DAL
Imports System.ComponentModel
Imports Palladium.BusinessService.Service
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The caller reads the public members btnClicked, blnCancelClicked, TestList and lstDeleteRows
''' after the window is shown. ButtonOK_Click only hides the window, so the grid and text boxes keep
''' their values for that caller.
''' </summary>
Public Class frmForeignCurrencyRevaluationWizard

    ''' <summary>
    ''' Global Variable.
    ''' </summary>
    ''' <remarks></remarks>
#Region "Global Variable"

    ''' <summary>
    ''' Data access object built in the constructor from the current connection string. GetGridData
    ''' uses it for the balance queries. LoadExchangeRate and FetchCompanyData use the shared
    ''' mSystemVariables.cn connection instead.
    ''' </summary>
    Private dal As Global.Palladium.DAL.DAL
    Private lstAccountsType As New List(Of Integer)
    Private strAccountsType As String
    ''' <summary>
    ''' Set to True in the constructor and passed to every customer, vendor and account picker
    ''' opened from the grid.
    ''' </summary>
    Private isForeignCurrencyRevaluation As Boolean = False
    ''' <summary>
    ''' True only while InitializeComponent runs. Checkbox Checked events raised by loading the XAML
    ''' therefore skip rewriting grid rows that are not bound yet.
    ''' </summary>
    Private isFirstRun As Boolean = False
    Private oLinkedAccounts As clLinkedAccounts
    Private oLinkedAccountsLY As clLinkedAccounts
    ''' <summary>
    ''' The collection bound as the grid's ItemsSource. LoadEmptyGrid replaces it with a new
    ''' one-item collection, which drops all earlier rows.
    ''' </summary>
    Public Property TestList As ObservableCollection(Of TestObjectRevaluation)
    ''' <summary>
    ''' Module code of the row being looked up: "AR", "AP" or "GL". It chooses the picker and the
    ''' loader, and GetGridData receives it as its first argument.
    ''' </summary>
    Private strAutoSearch As String
    ''' <summary>
    ''' Set by SetDefaultRevaluationDate and RevaluationDateValidation. ButtonRemove_Click does
    ''' nothing while it is False, and ButtonOK_Click needs it True.
    ''' </summary>
    Private IsDateSelected As Boolean = False
    Private IsCommented As Boolean = False
    ''' <summary>
    ''' Filled from company options by FetchCompanyData. Of this group, only blnAllowLinkedJE is
    ''' read in this class, where it chooses the account kind for GL lookups.
    ''' </summary>
    Private blnAutoCenters As Boolean = False
    Private blnCenterAllocPerc As Boolean = False
    Private blnAutoProjects As Boolean = False
    Private blnCenterCalledByAuto As Boolean = False
    Private blnAllowLinkedJE As Boolean = False
    ''' <summary>
    ''' Set to "Ok" or "Cancel" by the two buttons so the caller can tell how the dialog ended.
    ''' </summary>
    Public btnClicked As String
    ''' <summary>
    ''' Account numbers already loaded into the grid. Customer, Vendor and Bank add to it. Clearing,
    ''' deleting and re-looking-up rows remove from it. Each picker receives it.
    ''' </summary>
    Private lstGridAccount As New List(Of String)
    ''' <summary>
    ''' When True, Window_Loaded skips building the empty grid, the default exchange account and the
    ''' company options.
    ''' </summary>
    Private IsForeignCurrencyReRevaluated As Boolean
    Private frmJounralEntry As frmJournalEntry
    ''' <summary>
    ''' Set by Window_Closed. Cancel and closing the window set it; OK only hides the window, so it
    ''' stays False on that path.
    ''' </summary>
    Public blnCancelClicked As Boolean = False
    ''' <summary>
    ''' Both flags hold the outcome of the last ClearForm prompt: True on Yes, False on No. The
    ''' checkbox PreviewMouseLeftButtonDown handlers read them.
    ''' </summary>
    Private blnCheckedChanged As Boolean = False
    ''' <summary>
    ''' Last table returned by GetGridData. Customer, Vendor and Bank each overwrite it before
    ''' walking its rows.
    ''' </summary>
    Private dtTable1 As DataTable
    ''' <summary>
    ''' Selection mode reported by the last picker. Any of these set means several accounts may have
    ''' been written into new rows, so every unloaded row is looked up, not just the focused one.
    ''' </summary>
    Private blnSelectAll As Boolean = False
    Private blnCalculateRevaluationDone As Boolean = False
    Private defaultAcct As String = ""
    Private defaultDesc As String = ""
    Private strComment As String = ""
    Private blnReturnClear As Boolean = False
    Private blnMultiSelect As Boolean = False
    Private blnCheckBoxSelect As Boolean = False
    ''' <summary>
    ''' Marks a rate edit committed with Enter or Tab while other rows share the row's currency.
    ''' Only then does CellValueChanged offer to apply the rate to those rows.
    ''' </summary>
    Private blnROEChanged As Boolean = False
    ''' <summary>
    ''' Row handles whose lookup returned nothing or only zero balances. ButtonRemove_Click deletes
    ''' them, highest handle first, then clears the list.
    ''' </summary>
    Public lstDeleteRows As New List(Of Integer)
    ''' <summary>
    ''' Set by ClearForm so SetDefaultRevaluationDate re-applies the default date even though the
    ''' picker then holds a value.
    ''' </summary>
    Private blnSetDefaultRevaluationDate As Boolean = False
    ''' <summary>
    ''' Result of CheckIfAnyRowEmptyAvailable. It is True when some row still has no account number,
    ''' so no extra blank row is needed.
    ''' </summary>
    Private blnEmptyRowAvailable As Boolean = False
    ''' <summary>
    ''' Set by PreviewKeyDown just before it commits a rate edit. CellValueChanging consumes it and
    ''' turns it into blnROEChanged.
    ''' </summary>
    Private blnTableviewPreviewKeydownCommit As Boolean = False

#End Region

    ''' <summary>
    ''' sub-routine for initializing Global Variable.
    ''' </summary>
    ''' <param name="IsReRevaluated"></param>
    ''' <remarks></remarks>
#Region "Subroutine Declaration"

    ''' <summary>
    ''' The flags are set before InitializeComponent because XAML loading can raise checkbox events
    ''' that read isFirstRun. The DAL is created first so later handlers can rely on it.
    ''' </summary>
    Public Sub New(Optional IsReRevaluated As Boolean = False, Optional Comment As String = "")
        isForeignCurrencyRevaluation = True
        isFirstRun = True
        strComment = Comment
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        isFirstRun = False
        IsForeignCurrencyReRevaluated = IsReRevaluated
    End Sub
#End Region

    ''' <summary>
    ''' Setup order matters here. The date goes first, because lookups require IsDateSelected. The
    ''' grid row comes next, so row 0 exists before it is tagged. Company options come before any
    ''' lookup can run.
    ''' </summary>
    Private Sub Window_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

        SetDefaultRevaluationDate()
        ' A comment passed to the constructor pre-fills the comment box. With the default "" the
        ' box stays empty.
        If strComment IsNot Nothing And strComment <> "" Then
            txtComment.Text = strComment
        End If

        If Not IsForeignCurrencyReRevaluated Then
            LoadEmptyGrid()
            If Not IsForeignCurrencyReRevaluated Then
                Try
                    ' Linked accounts are read for the start of the current year. Their currency
                    ' exchange account becomes the default account. It is also kept in defaultAcct
                    ' and defaultDesc so ClearForm can restore it.
                    oLinkedAccounts = New clLinkedAccounts(NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan, Nothing)
                    Try
                        defaultAcct = oLinkedAccounts.CurrencyExchange
                        defaultDesc = oLinkedAccounts.CurrencyExchangeDESC
                        txtAcct.Text = oLinkedAccounts.CurrencyExchange
                        txtDesc.Text = oLinkedAccounts.CurrencyExchangeDESC
                    Catch ex As NorreLio.Palladium.Common.Settings.LinkedAccountsNotSetupException
                    Catch ex As Exception
                        Throw ex
                    End Try
                Catch ex As NorreLio.Palladium.Common.Settings.LinkedAccountsNotSetupException
                Catch ex As NorreLio.Palladium.Common.Settings.DateOutOfRangeException

                Catch ex As Exception
                End Try

                ' Must run before any GL lookup because blnAllowLinkedJE, which it sets, chooses
                ' the picker kind.
                FetchCompanyData()

                ' Tags the single empty row with the module of the first checked box, tested in
                ' the order customer, vendor, bank.
                If chkCustomerAccounts.IsChecked.GetValueOrDefault Then
                    dgForeignCurrencyRevaluation.SetCellValue(0, dgForeignCurrencyRevaluation.Columns("strModule"), "AR")
                ElseIf chkVendorAccounts.IsChecked.GetValueOrDefault Then
                    dgForeignCurrencyRevaluation.SetCellValue(0, dgForeignCurrencyRevaluation.Columns("strModule"), "AP")
                ElseIf chkBankAccounts.IsChecked.GetValueOrDefault Then
                    dgForeignCurrencyRevaluation.SetCellValue(0, dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks the account for the account and description text boxes above the grid. The account
    ''' kind follows the checked box: Revenue for customers, Expense for vendors, Bank for bank
    ''' accounts.
    ''' </summary>
    Private Sub cmdLookup_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim f As frmAccountPicker

        Try
            ' A revaluation date before the current year began passes True as the picker's second
            ' argument; any later date passes False.
            If dtpRevaluationDate.DateTime < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                If chkCustomerAccounts.IsChecked.GetValueOrDefault Then
                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.Revenue, True, False, "All Currencies",
                                          "", Nothing, System.DateTime.MinValue,
                                          False, "", Nothing, False)

                ElseIf chkVendorAccounts.IsChecked.GetValueOrDefault Then
                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, True, False, "All Currencies",
                                              "", Nothing, System.DateTime.MinValue,
                                              False, "", Nothing, False)

                ElseIf chkBankAccounts.IsChecked.GetValueOrDefault Then
                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, True, False, "All Currencies",
                                              "", Nothing, System.DateTime.MinValue,
                                              False, "", Nothing, False)
                End If
            Else
                If chkCustomerAccounts.IsChecked.GetValueOrDefault Then
                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.Revenue, False, False, "All Currencies",
                                             "", Nothing, System.DateTime.MinValue,
                                             False, "", Nothing, False)
                ElseIf chkVendorAccounts.IsChecked.GetValueOrDefault Then
                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, False, "All Currencies",
                                             "", Nothing, System.DateTime.MinValue,
                                             False, "", Nothing, False)
                ElseIf chkBankAccounts.IsChecked.GetValueOrDefault Then
                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, False, "All Currencies",
                                             "", Nothing, System.DateTime.MinValue,
                                             False, "", Nothing, False)
                End If
            End If

            ' A cancelled picker leaves both text boxes unchanged.
            If f.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            txtAcct.Text = f.strPickedAcctDeptString
            txtDesc.Text = f.strPickedAccountDesc
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub


    ''' <summary>
    ''' Runs the account lookup for the focused grid row. PreviewKeyDown calls it when Enter or Tab
    ''' is pressed on a typed account. It opens a picker by module, writes the picks into rows,
    ''' loads balances and rates, drops rows without data and keeps one blank row at the end.
    ''' </summary>
    Private Sub ButtonRemove_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Dim Blank As Boolean
        Try
            If IsDateSelected = False Then
                Exit Sub
            Else
                ' A row flagged blnIsInserted is cleared at the end instead of being looked up.
                Blank = CBool(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("blnIsInserted")))
                ' For a row already fully loaded, this blanks its data and frees its account in
                ' lstGridAccount. The account number read next is then empty, so the picker opens
                ' with an empty search box.
                CheckIfAlreadyInsertedBefore(tableView1.FocusedRowHandle, CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))
                strAutoSearch = CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule")))
                ' Starts at the focused row and moves to each appended row. It is passed to Bank
                ' as its first argument.
                Dim intFR As Integer = tableView1.FocusedRowHandle
                If Not Blank Then
                    tableView1.CloseEditor()
                    Dim strAccNumber As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")))
                    strAutoSearch = CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule")))
                    If IsDateSelected = True AndAlso (strAccNumber IsNot Nothing Or strAutoSearch IsNot Nothing) Then

                        If strAutoSearch = "AR" Then
                            Dim f As frmCustomerPickerNew
                            ' The customer picker gets the home currency, the revaluation date and
                            ' the accounts already in the grid. Its search box is pre-filled with
                            ' the typed account number.
                            f = New frmCustomerPickerNew(True, "", False, "", mSystemVariables.PL_HomeCurrencyCode, dtpRevaluationDate.DateTime, isForeignCurrencyRevaluation, lstGridAccount)
                            f.txtSearch.Text = strAccNumber
                            If f.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                                Exit Sub
                            End If
                            blnSelectAll = f.blnSelectAll
                            blnMultiSelect = f.IsMultiSelect
                            blnCheckBoxSelect = f.blnCheckBoxSelect
                            ' For multi-picks, the dictionary values are account numbers and the
                            ' keys are descriptions. The first pick fills the focused row. Each
                            ' later pick is written into a newly appended row that takes the
                            ' focus. Example: three picks fill the focused row and then two new
                            ' rows, and no row is added after the last pick.
                            If f.blnSelectAll = True Or f.IsMultiSelect = True Or blnCheckBoxSelect = True Then
                                For i = 0 To f.listCustNamePicked.Count - 1
                                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), f.listCustNamePicked.Values.ElementAtOrDefault(i))
                                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), f.listCustNamePicked.Keys.ElementAtOrDefault(i))
                                    If i <> f.listCustNamePicked.Count - 1 Then
                                        tableView1.AddNewRow()
                                        ' The added row is appended as the last row of the grid.
                                        ' intFR follows the last filled row.
                                        tableView1.FocusedRowHandle = dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                        intFR = tableView1.FocusedRowHandle
                                        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "AR")
                                    End If
                                Next
                            Else
                                ' Single pick: only the focused row receives the account number
                                ' and name.
                                blnSelectAll = False
                                dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), f.strCustNumberPicked)
                                dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), f.strCustNamePicked)
                            End If

                        ElseIf strAutoSearch = "AP" Then
                            Dim f As frmVendorPickerNew
                            ' Same as the customer case, with the picker's argument order for
                            ' vendors.
                            f = New frmVendorPickerNew(True, "", "", dtpRevaluationDate.DateTime, isForeignCurrencyRevaluation, mSystemVariables.PL_HomeCurrencyCode, lstGridAccount)
                            f.txtSearch.Text = strAccNumber
                            If f.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                                Exit Sub
                            End If
                            blnSelectAll = f.blnSelectAll
                            blnMultiSelect = f.IsMultiSelect
                            blnCheckBoxSelect = f.blnCheckBoxSelect
                            If f.blnSelectAll = True Or f.IsMultiSelect = True Or blnCheckBoxSelect = True Then
                                For i = 0 To f.listVendNamePicked.Count - 1
                                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), f.listVendNamePicked.Values.ElementAtOrDefault(i))
                                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), f.listVendNamePicked.Keys.ElementAtOrDefault(i))
                                    If i <> f.listVendNamePicked.Count - 1 Then
                                        tableView1.AddNewRow()
                                        tableView1.FocusedRowHandle = dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                        intFR = tableView1.FocusedRowHandle
                                        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "AP")
                                    End If
                                Next
                            Else
                                blnSelectAll = False
                                dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), f.strVendNumberPicked)
                                dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), f.strVendNamePicked)
                            End If

                        ElseIf strAutoSearch = "GL" Then

                            Dim f As frmAccountPicker
                            ' Four picker variants. A date before the current year began passes
                            ' True as the second argument. blnAllowLinkedJE False restricts the
                            ' picker to AllGLEntry accounts; otherwise it uses All.
                            If dtpRevaluationDate.DateTime < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                                If blnAllowLinkedJE = False Then
                                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntry, True, True, "",
                                                                 "", Nothing, dtpRevaluationDate.DateTime, isForeignCurrencyRevaluation,
                                                                 mSystemVariables.PL_HomeCurrencyCode, lstGridAccount, False)
                                Else
                                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.All, True, True, "",
                                                                 "", Nothing, dtpRevaluationDate.DateTime, isForeignCurrencyRevaluation,
                                                                 mSystemVariables.PL_HomeCurrencyCode, lstGridAccount, False)
                                End If
                            Else
                                If blnAllowLinkedJE = False Then
                                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntry, False, True, "",
                                                                 "", Nothing, dtpRevaluationDate.DateTime, isForeignCurrencyRevaluation,
                                                                 mSystemVariables.PL_HomeCurrencyCode, lstGridAccount, False)
                                Else
                                    f = New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, True, "",
                                                                 "", Nothing, dtpRevaluationDate.DateTime, isForeignCurrencyRevaluation,
                                                                 mSystemVariables.PL_HomeCurrencyCode, lstGridAccount, False)
                                End If
                            End If


                            f.txtSearch.Text = strAccNumber
                            If f.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                                Exit Sub
                            End If
                            blnSelectAll = f.blnSelectAll
                            blnCheckBoxSelect = f.blnCheckBoxSelect
                            ' Unlike the customer and vendor branches, IsMultiSelect is not
                            ' consulted for GL picks.
                            If f.blnSelectAll = True Or blnCheckBoxSelect Then
                                For i = 0 To f.listAccountsNamePicked.Count - 1
                                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), f.listAccountsNamePicked.Values.ElementAtOrDefault(i))
                                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), f.listAccountsNamePicked.Keys.ElementAtOrDefault(i))
                                    If i <> f.listAccountsNamePicked.Count - 1 Then
                                        tableView1.AddNewRow()
                                        tableView1.FocusedRowHandle = dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                        intFR = tableView1.FocusedRowHandle
                                        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
                                    End If
                                Next
                            Else
                                blnSelectAll = False
                                dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), f.strPickedAcctDeptString)
                                dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), f.strPickedAccountDesc)
                            End If
                        End If

                        If strAutoSearch = "AR" Then
                            ' Balances load only when the focused row ended up with an account. A
                            ' blank result, or a cancelled picker (which exits earlier), leaves
                            ' the grid as it is.
                            If dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> Nothing And dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> "" Then
                                If blnSelectAll = True Or blnMultiSelect = True Or blnCheckBoxSelect = True Then
                                    ' Every visible row without a currency code is looked up,
                                    ' which includes the rows just appended. Rows already loaded
                                    ' have a currency and are skipped.
                                    For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                        If CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) Is Nothing Or CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) = "" Then
                                            Customer(i)
                                        End If
                                    Next
                                    If lstDeleteRows.Count > 0 Then
                                        ' Deleting from the highest handle down keeps the
                                        ' remaining handles valid. Example: queued rows 2 and 5
                                        ' delete 5 first, since deleting 2 first would shift the
                                        ' old row 5 to 4.
                                        For Each intDelRow As Integer In lstDeleteRows.Distinct().OrderByDescending(Function(x) x).ToList()
                                            tableView1.DeleteRow(intDelRow)
                                        Next
                                        lstDeleteRows.Clear()
                                    End If
                                Else
                                    ' Single pick: only the focused row is loaded.
                                    Customer(tableView1.FocusedRowHandle)
                                End If
                            End If
                        ElseIf strAutoSearch = "AP" Then
                            If dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> Nothing And dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> "" Then
                                If blnSelectAll = True Or blnMultiSelect = True Or blnCheckBoxSelect = True Then
                                    For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                        If CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) Is Nothing Or CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) = "" Then
                                            Vendor(i)
                                        End If
                                    Next
                                    If lstDeleteRows.Count > 0 Then
                                        For Each intDelRow As Integer In lstDeleteRows.Distinct().OrderByDescending(Function(x) x).ToList()
                                            tableView1.DeleteRow(intDelRow)
                                        Next
                                        lstDeleteRows.Clear()
                                    End If
                                Else
                                    Vendor(tableView1.FocusedRowHandle)
                                End If
                            End If
                        ElseIf strAutoSearch = "GL" Then
                            If dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> Nothing And dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> "" Then
                                If blnSelectAll = True Or blnCheckBoxSelect = True Then
                                    For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                        If CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) Is Nothing Or CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) = "" Then
                                            ' Bank receives the last appended row as its first
                                            ' argument and the row to load as its second.
                                            Bank(intFR, i)
                                        End If
                                    Next
                                    If lstDeleteRows.Count > 0 Then
                                        For Each intDelRow As Integer In lstDeleteRows.Distinct().OrderByDescending(Function(x) x).ToList()
                                            tableView1.DeleteRow(intDelRow)
                                        Next
                                        lstDeleteRows.Clear()
                                    End If
                                Else
                                    Bank(intFR, tableView1.FocusedRowHandle)
                                End If
                            End If
                        End If

                        ' After loading, focus moves to the rate column so the user can override
                        ' the rate.
                        tableView1.FocusedColumn = dgForeignCurrencyRevaluation.Columns.Item("strREO")
                        ' A new row is added only when no row still lacks an account number. The
                        ' grid therefore keeps one blank row for the next entry and never gains a
                        ' second one.
                        CheckIfAnyRowEmptyAvailable(tableView1.FocusedRowHandle)
                        If blnEmptyRowAvailable = False Then
                            tableView1.AddNewRow()
                        End If

                        ' Tags the focused row with the module of the checked box so the next
                        ' lookup on it opens the right picker.
                        If chkCustomerAccounts.IsChecked.GetValueOrDefault Then
                            dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "AR")
                        ElseIf chkVendorAccounts.IsChecked.GetValueOrDefault Then
                            dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "AP")
                        ElseIf chkBankAccounts.IsChecked.GetValueOrDefault Then

                            dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
                        End If

                        tableView1.FocusedColumn = dgForeignCurrencyRevaluation.Columns.Item("strAccountNumber")
                    End If
                ElseIf Blank And (String.IsNullOrWhiteSpace(strAutoSearch) Or Not String.IsNullOrWhiteSpace(strAutoSearch)) Then
                    ClearFocusedRow()
                End If
            End If

            ' Re-enables typing in the account column, which EnableOrDisableColumns may have left
            ' read-only.
            If tableView1.FocusedColumn.FieldName = "strAccountNumber" Then
                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
            End If

        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    ''' <summary>
    ''' Switching to customers empties lstGridAccount and retags every row "AR". During
    ''' InitializeComponent the retagging is skipped because the grid is not bound yet.
    ''' </summary>
    Private Sub chkCustomerAccounts_Checked_1(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        lstGridAccount.Clear()
        If isFirstRun = False Then
            For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strModule"), "AR")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Retags every visible row "AP". Unlike the customer handler, it leaves lstGridAccount as it
    ''' is.
    ''' </summary>
    Private Sub chkVendorAccounts_Checked_1(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
            dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strModule"), "AP")
        Next
    End Sub

    ''' <summary>
    ''' Retags every visible row "GL", leaving lstGridAccount as it is.
    ''' </summary>
    Private Sub chkBankAccounts_Checked_1(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
            dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
        Next
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        btnClicked = "Cancel"
        ' Close also raises Window_Closed, which sets blnCancelClicked.
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Both checks run, so a missing date and a missing comment each show their own message.
        RevaluationDateValidation()
        If IsDateSelected = True And IsCommented = True Then
            btnClicked = "Ok"
            ' Hide keeps the window object and its grid alive for the caller, and Window_Closed
            ' does not run on this path.
            Me.Hide()
        End If
    End Sub

    Private Sub insertRowItem_ItemClick(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        ' Only acts when the context menu was opened on a row. The new row is inserted at the
        ' position of the row under the menu, or at the end for a row without a list index, and
        ' tagged with the checked module.
        Dim info As DevExpress.Xpf.Grid.GridCellMenuInfo = TryCast(DirectCast(Me.tableView1.GridMenu, DevExpress.Xpf.Grid.DataControlPopupMenu).MenuInfo, DevExpress.Xpf.Grid.GridCellMenuInfo)
        If info IsNot Nothing AndAlso info.Row IsNot Nothing Then
            ' The bound ObservableCollection is changed directly, so the grid shows the new item
            ' without rebuilding rows.
            Dim list = DirectCast(dgForeignCurrencyRevaluation.ItemsSource, ObservableCollection(Of TestObjectRevaluation))
            Dim c As New TestObjectRevaluation()
            If chkCustomerAccounts.IsChecked.GetValueOrDefault Then
                c.strModule = "AR"
            ElseIf chkVendorAccounts.IsChecked.GetValueOrDefault Then
                c.strModule = "AP"
            ElseIf chkBankAccounts.IsChecked.GetValueOrDefault Then
                c.strModule = "GL"
            End If
            Dim listIndex As Integer = dgForeignCurrencyRevaluation.GetListIndexByRowHandle(info.Row.RowHandle.Value)
            If listIndex < 0 OrElse listIndex > list.Count Then listIndex = list.Count
            list.Insert(listIndex, c)
            dgForeignCurrencyRevaluation.ItemsSource = list
        End If
    End Sub

    ''' <summary>
    ''' Deletes the row under the context menu and frees its account in lstGridAccount so pickers
    ''' offer it again.
    ''' </summary>
    Private Sub deleteRowItem_ItemClick_1(sender As Object, e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        Dim info As DevExpress.Xpf.Grid.GridCellMenuInfo = TryCast(DirectCast(Me.tableView1.GridMenu, DevExpress.Xpf.Grid.DataControlPopupMenu).MenuInfo, DevExpress.Xpf.Grid.GridCellMenuInfo)
        If info IsNot Nothing AndAlso info.Row IsNot Nothing Then
            If lstGridAccount.Contains(CStr(dgForeignCurrencyRevaluation.GetCellValue(info.Row.RowHandle.Value, dgForeignCurrencyRevaluation.Columns("strAccountNumber")))) Then
                lstGridAccount.Remove(CStr(dgForeignCurrencyRevaluation.GetCellValue(info.Row.RowHandle.Value, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))
            End If
            tableView1.DeleteRow(info.Row.RowHandle.Value)

            ' If the last row was deleted, one fresh row tagged with the checked module is added
            ' so there is always a row to type into.
            If dgForeignCurrencyRevaluation.VisibleRowCount = 0 Then
                tableView1.AddNewRow()
                tableView1.FocusedRowHandle = dgForeignCurrencyRevaluation.VisibleRowCount - 1
                If chkCustomerAccounts.IsChecked.GetValueOrDefault Then
                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "AR")
                ElseIf chkVendorAccounts.IsChecked.GetValueOrDefault Then
                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "AP")
                ElseIf chkBankAccounts.IsChecked.GetValueOrDefault Then
                    dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
                End If
            End If

        End If
    End Sub

    Private Sub chkVendorAccounts_Unchecked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub chkCustomerAccounts_Unchecked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub chkBankAccounts_Unchecked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)

    End Sub

    Private Sub Window_Closed(sender As Object, e As EventArgs)
        ' Runs on any close, by Cancel or the window frame, but not after OK, which only hides.
        blnCancelClicked = True
    End Sub

    ''' <summary>
    ''' Runs before the click toggles the box. And binds tighter than Or here, so the test reads
    ''' (rows exist And the focused account is not Nothing) Or the focused account is non-empty.
    ''' ClearForm then asks before discarding any entered accounts.
    ''' </summary>
    Private Sub chkCustomerAccounts_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        If dgForeignCurrencyRevaluation.VisibleRowCount > 0 And CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) IsNot Nothing Or CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) <> "" Then
            ClearForm(ForceClear:=True, ClearCustNumber:=True)
        End If
        ' Only after the user agreed to discard: the box is set checked and the new blank grid is
        ' tagged "AR". On No, nothing here changes.
        If blnReturnClear = True Then
            If blnCheckedChanged = True Then
                chkCustomerAccounts.IsChecked = True
            Else
                chkCustomerAccounts.IsChecked = False
            End If
            For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strModule"), "AR")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the customer handler, for vendors and module "AP".
    ''' </summary>
    Private Sub chkVendorAccounts_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        If dgForeignCurrencyRevaluation.VisibleRowCount > 0 And CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) IsNot Nothing Or CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) <> "" Then
            ClearForm(ForceClear:=True, ClearCustNumber:=True)
        End If
        If blnReturnClear = True Then
            If blnCheckedChanged = True Then
                chkVendorAccounts.IsChecked = True
            Else
                chkVendorAccounts.IsChecked = False
            End If
            For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strModule"), "AP")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the customer handler, for bank accounts and module "GL".
    ''' </summary>
    Private Sub chkBankAccounts_PreviewMouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
        If dgForeignCurrencyRevaluation.VisibleRowCount > 0 And CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) IsNot Nothing Or CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) <> "" Then
            ClearForm(ForceClear:=True, ClearCustNumber:=True)
        End If
        If blnReturnClear = True Then
            If blnCheckedChanged = True Then
                chkBankAccounts.IsChecked = True
            Else
                chkBankAccounts.IsChecked = False
            End If
            For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strModule"), "GL")
            Next
        End If
    End Sub

    Private Sub NumericTextBoxInput(ByVal sender As Object, ByVal e As System.Windows.Input.TextCompositionEventArgs)
        ' Accepts input made of digits with at most one decimal point. A second "." is refused
        ' when the box already holds one. For example, "." typed into "12.5" is rejected.
        If New Text.RegularExpressions.Regex("^[0-9]*(?:\.[0-9]*)?$").IsMatch(e.Text) AndAlso Not (e.Text = "." AndAlso CType(sender, System.Windows.Controls.TextBox).Text.Contains(e.Text)) Then
            e.Handled = False
        Else
            ' Setting Handled stops the typed text from reaching the box.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets blnEmptyRowAvailable when any visible row has no account number. CStr of a missing
    ''' value compares equal to "" here, so rows whose account is Nothing also count. The intRow
    ''' argument is not read.
    ''' </summary>
    Private Sub CheckIfAnyRowEmptyAvailable(intRow As Integer)
        blnEmptyRowAvailable = False
        For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
            If CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) = "" Then
                blnEmptyRowAvailable = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Frees strAcctNumber in lstGridAccount when the row has an account. It then blanks the row's
    ''' data only if the currency, description and revaluation amount are all present, which means
    ''' the row was loaded before. Module and reference are left as they are.
    ''' </summary>
    Private Sub CheckIfAlreadyInsertedBefore(intRow As Integer, strAcctNumber As String)
        If CStr(dgForeignCurrencyRevaluation.GetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) <> "" Then

            If lstGridAccount.Contains(strAcctNumber) Then
                lstGridAccount.Remove(strAcctNumber)
            End If
            Dim strCurrencyCodeValue As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strCurrencyCode")))
            Dim strAccountDescriptionValue As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strAccountDescription")))
            Dim strRevaluationAmountValue As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strRevaluationAmount")))

            If strCurrencyCodeValue <> "" And strAccountDescriptionValue <> "" And strRevaluationAmountValue <> "" Then
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strForeignAmount"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strCurrentROE"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strLocalAmount"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strREO"), "")
                dgForeignCurrencyRevaluation.SetCellValue(intRow, dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"), "")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Limits the date picker to the allowed range and picks a default date when none is set, or
    ''' when ClearForm forces it.
    ''' </summary>
    Private Sub SetDefaultRevaluationDate()
        Try
            IsDateSelected = False
            dtpRevaluationDate.MinValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteEarliestAllowed
            dtpRevaluationDate.MaxValue = NorreLio.Palladium.Common.Settings.mSysVariables.dteMaximumAllowed

            If dtpRevaluationDate Is Nothing OrElse dtpRevaluationDate.EditValue Is Nothing OrElse dtpRevaluationDate.DateTime = Date.MinValue Or blnSetDefaultRevaluationDate Then
                ' The session date is used while it is before the current year end; otherwise the
                ' year end is used. Example: a session date after the year end gives the year-end
                ' date. The two branches cover every ordering, so a date is always set here.
                If NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds Then
                    dtpRevaluationDate.DateTime = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
                    IsDateSelected = True
                ElseIf NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds <= NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate Then
                    dtpRevaluationDate.DateTime = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
                    IsDateSelected = True
                End If

            ElseIf Not String.IsNullOrEmpty(CStr(dtpRevaluationDate.DateTime)) Then
                IsDateSelected = True
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the balance rows for one account. The first argument is the module code and the
    ''' second the account number. Only Bank passes FinancialYearCurrent. After an error the dialog
    ''' is shown and the function returns Nothing.
    ''' </summary>
    Private Function GetGridData(strinvToFind As String, strAccountFor As String, strRevaluationDate As Date, strHomeCurrency As String, Optional FinancialYearCurrent As Boolean = False) As DataTable
        Try
            Dim dt As New DataTable
            ' The time of day is replaced with 23:59:59, so entries posted earlier on the
            ' revaluation date fall inside the range.
            dt = dal.GetForeignRevaluationDetails(strinvToFind, strAccountFor, CDate(Convert.ToDateTime(strRevaluationDate.ToString).ToString("yyyy-MM-dd 23:59:59")), strHomeCurrency, FinancialYearCurrent)
            Return dt
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Function

    ''' <summary>
    ''' Sets IsDateSelected and IsCommented for ButtonOK_Click and moves focus to the first field
    ''' that failed.
    ''' </summary>
    Private Sub RevaluationDateValidation()
        Try
            If dtpRevaluationDate.EditValue Is Nothing OrElse dtpRevaluationDate.DateTime = Date.MinValue Then
                IsDateSelected = False
                System.Windows.MessageBox.Show("Please select Revaluation Date ", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                dtpRevaluationDate.Focus()
            Else
                IsDateSelected = True
            End If

            ' An empty comment blocks OK even when the date is valid.
            If txtComment.Text = "" Or txtComment.Text Is Nothing Then
                IsCommented = False
                System.Windows.MessageBox.Show("Please Enter a Comment.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                txtComment.Focus()
            Else
                IsCommented = True
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the grid read-only except in two places. The account column is always editable. The
    ''' rate column is editable only once its row has an account. Runs on every change of focused
    ''' row or column.
    ''' </summary>
    Private Sub EnableOrDisableColumns()

        If tableView1.FocusedColumn.FieldName = "strREO" Then
            If String.IsNullOrWhiteSpace(CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber")))) Then
                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
            Else

                tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
            End If
        ElseIf tableView1.FocusedColumn.FieldName = "strAccountNumber" Then
            tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
        Else
            tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False

        End If

    End Sub

    ''' <summary>
    ''' Loads customer balances for the account in the given row and writes them into the bound item
    ''' at that index. Rows with no result or only zero balances are queued in lstDeleteRows.
    ''' </summary>
    Private Sub Customer(FocusedRow As Integer)
        Try
            dtTable1 = GetGridData(strAutoSearch, CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))), dtpRevaluationDate.DateTime, mSystemVariables.PL_HomeCurrencyCode)
            If dtTable1.Rows.Count > 0 Then
                ' Each returned row writes into the same grid row, so with several results the
                ' last non-zero one remains. A zero-balance result still queues the row even if
                ' another result filled it.
                For i = 0 To dtTable1.Rows.Count - 1
                    ' Both amounts must be zero to reject. Example: local 0 and foreign 100 is
                    ' kept.
                    If CDec(dtTable1.Rows(i).Item("LocalAmount")) = 0.0 And CDec(dtTable1.Rows(i).Item("ForeignAmount")) = 0.0 Then
                        System.Windows.MessageBox.Show("Local Value Or Foreign Value should be greater than 0 to revaluate foreign currency.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)

                        lstDeleteRows.Add(FocusedRow)
                    Else
                        ' The account is recorded once, so pickers can exclude it on later
                        ' lookups.
                        If lstGridAccount.Contains(CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber")))) = False Then
                            lstGridAccount.Add(CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))
                        End If
                        ' Writes go to the bound items rather than through SetCellValue. The row
                        ' handle is used as the list index.
                        Dim list = DirectCast(dgForeignCurrencyRevaluation.ItemsSource, ObservableCollection(Of TestObjectRevaluation))
                        list.Item(FocusedRow).strAccountDescription = CStr(dtTable1.Rows(i).Item("strAccountDescription"))
                        list.Item(FocusedRow).strCurrencyCode = CStr(dtTable1.Rows(i).Item("strCurrencyCode"))
                        list.Item(FocusedRow).strForeignAmount = CDec(dtTable1.Rows(i).Item("ForeignAmount"))
                        list.Item(FocusedRow).strCurrentROE = CDec(dtTable1.Rows(i).Item("CurrentROE"))
                        list.Item(FocusedRow).strLocalAmount = CDec(dtTable1.Rows(i).Item("LocalAmount"))
                        ' The stored REO and revaluation amount are provisional. LoadExchangeRate
                        ' below replaces both when a stored exchange rate exists for the currency.
                        list.Item(FocusedRow).strREO = CStr(dtTable1.Rows(i).Item("REO"))
                        list.Item(FocusedRow).strRevaluationAmount = CDec(dtTable1.Rows(i).Item("RevaluationAmount"))
                        ' For customers the reference comes from strInvDocID.
                        If dtTable1.Rows(i).Item("strInvDocID") = "" Then
                            list.Item(FocusedRow).strReference = ""
                        Else
                            list.Item(FocusedRow).strReference = CStr(dtTable1.Rows(i).Item("strInvDocID"))

                        End If
                        LoadExchangeRate(FocusedRow, CStr(dtTable1.Rows(i).Item("strCurrencyCode")))
                    End If
                Next
            Else
                lstDeleteRows.Add(FocusedRow)
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Customer for vendor accounts. The only difference is that the reference is read
    ''' from strInvPDocID.
    ''' </summary>
    Private Sub Vendor(FocusedRow As Integer)
        Try

            dtTable1 = GetGridData(strAutoSearch, CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))), dtpRevaluationDate.DateTime, mSystemVariables.PL_HomeCurrencyCode)
            If dtTable1.Rows.Count > 0 Then
                For i = 0 To dtTable1.Rows.Count - 1
                    If CDec(dtTable1.Rows(i).Item("LocalAmount")) = 0.0 And CDec(dtTable1.Rows(i).Item("ForeignAmount")) = 0.0 Then
                        System.Windows.MessageBox.Show("Local Value Or Foreign Value should be greater than 0 to revaluate foreign currency.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                        lstDeleteRows.Add(FocusedRow)
                    Else
                        If lstGridAccount.Contains(CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber")))) = False Then
                            lstGridAccount.Add(CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))
                        End If
                        Dim list = DirectCast(dgForeignCurrencyRevaluation.ItemsSource, ObservableCollection(Of TestObjectRevaluation))
                        list.Item(FocusedRow).strAccountDescription = CStr(dtTable1.Rows(i).Item("strAccountDescription"))
                        list.Item(FocusedRow).strCurrencyCode = CStr(dtTable1.Rows(i).Item("strCurrencyCode"))
                        list.Item(FocusedRow).strForeignAmount = CDec(dtTable1.Rows(i).Item("ForeignAmount"))
                        list.Item(FocusedRow).strCurrentROE = CDec(dtTable1.Rows(i).Item("CurrentROE"))
                        list.Item(FocusedRow).strLocalAmount = CDec(dtTable1.Rows(i).Item("LocalAmount"))
                        list.Item(FocusedRow).strREO = CStr(dtTable1.Rows(i).Item("REO"))
                        list.Item(FocusedRow).strRevaluationAmount = CDec(dtTable1.Rows(i).Item("RevaluationAmount"))
                        If dtTable1.Rows(i).Item("strInvPDocID") = "" Then
                            list.Item(FocusedRow).strReference = ""
                        Else
                            list.Item(FocusedRow).strReference = CStr(dtTable1.Rows(i).Item("strInvPDocID"))
                        End If
                        LoadExchangeRate(FocusedRow, CStr(dtTable1.Rows(i).Item("strCurrencyCode")))
                    End If
                Next
            Else
                lstDeleteRows.Add(FocusedRow)
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Customer for bank/GL accounts. The description comes from strDesc and the
    ''' reference from strSource. The first argument is not read.
    ''' </summary>
    Private Sub Bank(RowNumber As Integer, FocusedRow As Integer)

        Try
            ' A revaluation date before the current year began asks for the non-current financial
            ' year; any later date asks for the current one.
            If dtpRevaluationDate.DateTime < NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                dtTable1 = GetGridData(strAutoSearch, CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))), dtpRevaluationDate.DateTime, mSystemVariables.PL_HomeCurrencyCode, FinancialYearCurrent:=False)
            Else
                dtTable1 = GetGridData(strAutoSearch, CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))), dtpRevaluationDate.DateTime, mSystemVariables.PL_HomeCurrencyCode, FinancialYearCurrent:=True)
            End If
            If dtTable1.Rows.Count > 0 Then
                For i = 0 To dtTable1.Rows.Count - 1
                    If CDec(dtTable1.Rows(i).Item("LocalAmount")) = 0.0 And CDec(dtTable1.Rows(i).Item("ForeignAmount")) = 0.0 Then
                        System.Windows.MessageBox.Show("Local Value Or Foreign Value should be greater than 0 to revaluate foreign currency.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                        lstDeleteRows.Add(FocusedRow)
                    Else
                        If lstGridAccount.Contains(CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber")))) = False Then
                            lstGridAccount.Add(CStr(dgForeignCurrencyRevaluation.GetCellValue(FocusedRow, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))
                        End If
                        Dim list = DirectCast(dgForeignCurrencyRevaluation.ItemsSource, ObservableCollection(Of TestObjectRevaluation))
                        list.Item(FocusedRow).strAccountDescription = CStr(dtTable1.Rows(i).Item("strDesc"))
                        list.Item(FocusedRow).strCurrencyCode = CStr(dtTable1.Rows(i).Item("strCurrencyCode"))
                        list.Item(FocusedRow).strForeignAmount = CDec(dtTable1.Rows(i).Item("ForeignAmount"))
                        list.Item(FocusedRow).strCurrentROE = CDec(dtTable1.Rows(i).Item("CurrentROE"))
                        list.Item(FocusedRow).strLocalAmount = CDec(dtTable1.Rows(i).Item("LocalAmount"))
                        list.Item(FocusedRow).strREO = CStr(dtTable1.Rows(i).Item("REO"))
                        list.Item(FocusedRow).strRevaluationAmount = CDec(dtTable1.Rows(i).Item("RevaluationAmount"))

                        If dtTable1.Rows(i).Item("strSource") = "" Then
                            list.Item(FocusedRow).strReference = ""
                        Else
                            list.Item(FocusedRow).strReference = CStr(dtTable1.Rows(i).Item("strSource"))
                        End If
                        LoadExchangeRate(FocusedRow, CStr(dtTable1.Rows(i).Item("strCurrencyCode")))
                    End If
                Next
            Else
                lstDeleteRows.Add(FocusedRow)
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks every cell of the focused row, including its module, and resets blnIsInserted,
    ''' matching the state TableView_InitNewRow gives a new row.
    ''' </summary>
    Private Sub ClearFocusedRow()
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strModule"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strReference"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strForeignAmount"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strCurrentROE"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strLocalAmount"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strREO"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"), "")
        dgForeignCurrencyRevaluation.SetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("blnIsInserted"), False)
    End Sub

    ''' <summary>
    ''' Prompts once, at the first row that holds an account. No returns at once and leaves the grid
    ''' and fields untouched. Yes resets the comment, the date and the default account. Without any
    ''' account in the grid there is no prompt. In every case but No, the account list is emptied
    ''' and the grid rebuilt with one blank row. Callers in this class ignore the return value and
    ''' read blnReturnClear instead.
    ''' </summary>
    Public Function ClearForm(ForceClear As Boolean, Optional ClearCustNumber As Boolean = True) As Boolean
        Try
            Dim list = DirectCast(dgForeignCurrencyRevaluation.ItemsSource, ObservableCollection(Of TestObjectRevaluation))
            If list IsNot Nothing Then
                For i = 0 To list.Count - 1
                    If Not String.IsNullOrWhiteSpace(list.Item(i).strAccountNumber) Then
                        If System.Windows.MessageBox.Show("Are you sure you want to discard this transaction?", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question, System.Windows.MessageBoxResult.OK) = System.Windows.MessageBoxResult.No Then
                            blnCheckedChanged = False
                            blnReturnClear = False
                            Return False
                        Else
                            blnSetDefaultRevaluationDate = True
                            blnReturnClear = True
                            blnCheckedChanged = True
                            txtComment.Text = ""
                            ' The date is cleared first so SetDefaultRevaluationDate, with
                            ' blnSetDefaultRevaluationDate set, picks the default date again.
                            dtpRevaluationDate.DateTime = Date.MinValue

                            txtAcct.Text = defaultAcct
                            txtDesc.Text = defaultDesc
                            txtReference.Text = ""
                            SetDefaultRevaluationDate()
                            Exit For
                        End If
                    End If
                Next
            End If

            isFirstRun = False
            lstGridAccount.Clear()
            LoadEmptyGrid()
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Function

    ''' <summary>
    ''' Looks up the stored rate for the currency on the latest date on or before the revaluation
    ''' date. Example: with rates stored on two earlier dates and one later date, the nearer earlier
    ''' rate is used. When no rate exists, the row is left unchanged.
    ''' </summary>
    Public Sub LoadExchangeRate(RowNumber As Integer, strCustCurrencyCode As String)
        Try
            ' Uses the shared connection, opening it if needed. The Finally block closes it again
            ' whatever state it was in before.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim sqlCom As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", mSystemVariables.cn)
            sqlCom.Parameters.AddWithValue("@SQCurrency", strCustCurrencyCode)
            sqlCom.Parameters.AddWithValue("@SQTransDate", dtpRevaluationDate.DateTime)

            Using sqrdReader As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(sqlCom)
                If sqrdReader.HasRows = True Then
                    sqrdReader.Read()
                    dgForeignCurrencyRevaluation.SetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strREO"), CDec(sqrdReader.Item(0)))
                    ' Revaluation = rate × foreign amount − local amount. Example: rate 1.25,
                    ' foreign 1000 and local 1200 give 1250 − 1200 = 50.
                    dgForeignCurrencyRevaluation.SetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"), CDec(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strREO"))) * CDec(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strForeignAmount"))) - CDec(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strLocalAmount"))))
                End If
                sqrdReader.Close()
            End Using
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        Finally
            Try
                If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads the company option flags. If several rows exist the last one wins. Errors are ignored,
    ''' so the flags keep their False defaults. The return value carries nothing; the results are
    ''' the flags.
    ''' </summary>
    Public Function FetchCompanyData() As Object

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            Dim FetchCompanyCom As New SqlCommand("SELECT bitPCJournal, bitJELinked, bitProjJournal, bitPCAllocPerc FROM tblCoOpts", mSystemVariables.cn)
            Using FetchCompanyDR As SqlDataReader = FetchCompanyCom.ExecuteReader
                While FetchCompanyDR.Read
                    blnAutoCenters = FetchCompanyDR.Item(0)
                    blnAllowLinkedJE = FetchCompanyDR.Item(1)
                    blnAutoProjects = FetchCompanyDR.Item(2)
                    blnCenterAllocPerc = FetchCompanyDR.Item(3)
                End While
            End Using
        Catch ex As Exception
        Finally
            Try
                If (mSystemVariables.cn.State <> ConnectionState.Closed) Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Replaces the grid's data with a new collection holding one blank item. This discards every
    ''' earlier row and all of its values.
    ''' </summary>
    Public Sub LoadEmptyGrid()
        TestList = New ObservableCollection(Of TestObjectRevaluation)
        Dim c As New TestObjectRevaluation()
        TestList.Add(c)
        dgForeignCurrencyRevaluation.ItemsSource = TestList
    End Sub

    ''' <summary>
    ''' Recomputes the revaluation amount of one row after its rate changes. It acts only when the
    ''' row has an account and strFieldName is "strREO". frate holds the foreign amount and lrate
    ''' the local amount.
    ''' </summary>
    Public Sub CalcRevaluation(RowNumber As Integer, txtREO As String, strFieldName As String, ByRef sender As Object)

        Dim frate As New Decimal(0)
        Dim lrate As New Decimal(0)
        Dim rate As New Decimal(0)
        Dim REO As New Decimal(0)


        If CStr(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))) IsNot Nothing And (Not String.IsNullOrWhiteSpace(CStr(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))) Then
            If strFieldName = "strREO" Then
                If Not String.IsNullOrWhiteSpace(txtREO) Then
                    ' A negative typed rate is ignored and REO stays 0.
                    If CDec(txtREO) >= 0 Then
                        REO = CDec(txtREO)
                    End If
                Else
                    ' A blank rate is reloaded from the stored rates. If none is found, the cell
                    ' is set to 0 so later reads see a number.
                    LoadExchangeRate(RowNumber, CStr(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))))
                    txtREO = CStr(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strREO")))
                    If Not String.IsNullOrWhiteSpace(txtREO) Then
                        If CDec(txtREO) >= 0 Then
                            REO = CDec(txtREO)
                        End If
                    Else
                        dgForeignCurrencyRevaluation.SetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strREO"), 0)
                        REO = 0
                    End If
                End If
                Dim strFA As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strForeignAmount")))

                If Not String.IsNullOrWhiteSpace(strFA) Then
                    frate = CDec(strFA)
                Else
                    ' A missing foreign or local amount is written back as 0 and taken as 0 in the
                    ' formula.
                    dgForeignCurrencyRevaluation.SetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strForeignAmount"), 0D)
                End If
                Dim strLA As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strLocalAmount")))
                If Not String.IsNullOrWhiteSpace(strLA) Then
                    lrate = CDec(strLA)
                Else
                    dgForeignCurrencyRevaluation.SetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strLocalAmount"), 0D)
                End If

                Try

                    If RowNumber >= 0 Then
                        ' sender must be the TableView. The pending edit is committed before the
                        ' amount is written, so the typed rate is not lost.
                        Dim dataView As DevExpress.Xpf.Grid.TableView = DirectCast(sender, DevExpress.Xpf.Grid.TableView)
                        dataView.CommitEditing()
                        ' Example: rate 1.10, foreign 500 and local 520 give 550 − 520 = 30.
                        rate = (REO * frate) - lrate
                        dgForeignCurrencyRevaluation.SetCellValue(RowNumber, dgForeignCurrencyRevaluation.Columns("strRevaluationAmount"), rate)
                    End If
                Catch ex As Exception
                    Dim par As New Form
                    mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    mSystemVariables.ErrorDialog.Show(ex, par, False)
                End Try
            End If

        End If
    End Sub

    Private Sub tableView1_CellValueChanging_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        ' Turns the flag set by PreviewKeyDown into blnROEChanged and commits the edit.
        ' CellValueChanged then sees the change and may prompt.
        If blnTableviewPreviewKeydownCommit = True Then
            blnTableviewPreviewKeydownCommit = False
            blnROEChanged = True

            Dim dataView As DevExpress.Xpf.Grid.TableView = DirectCast(sender, DevExpress.Xpf.Grid.TableView)
            dataView.CommitEditing()
        End If
    End Sub

    ''' <summary>
    ''' Handles edits only in the rate column. With more than one account row and a
    ''' keyboard-committed rate change, it asks whether to apply the rate to every row of the same
    ''' currency. Otherwise only the edited row is recalculated.
    ''' </summary>
    Private Sub tableView1_CellValueChanged_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)

        Dim dataView As DevExpress.Xpf.Grid.TableView = DirectCast(sender, DevExpress.Xpf.Grid.TableView)
        dataView.CommitEditing()

        Try
            Dim intFR As Integer = tableView1.FocusedRowHandle
            Dim strField As String = e.Column.FieldName
            Dim strREOValue As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(intFR, dgForeignCurrencyRevaluation.Columns("strREO")))

            If e.Column.FieldName = "strREO" Then

                Dim Count As Integer = 0
                ' Counts rows with an account number. The prompt is only considered when at least
                ' two exist.
                For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                    If dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strAccountNumber")) <> "" Then
                        Count = Count + 1
                    End If
                Next
                If dgForeignCurrencyRevaluation.VisibleRowCount > 1 And Count > 1 Then

                    If strREOValue IsNot Nothing And strREOValue <> "" Then
                        If CDec(strREOValue) >= 0 Then
                            Dim REO As Decimal = CDec(strREOValue)
                        End If
                    Else
                        ' A cleared rate cell stops here without recalculating.
                        Exit Sub
                    End If
                    Dim strCurrencycode As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(intFR, dgForeignCurrencyRevaluation.Columns("strCurrencyCode")))

                    Dim msg = "You have changed the Rate for " & strCurrencycode & ", Do you want to apply this to all "
                    Dim strModuleColumn As String = CStr(dgForeignCurrencyRevaluation.GetCellValue(intFR, dgForeignCurrencyRevaluation.Columns("strModule")))
                    If strModuleColumn = "AR" Then
                        msg = msg & "Customers"
                    ElseIf strModuleColumn = "AP" Then
                        msg = msg & "Vendors"
                    ElseIf strModuleColumn = "GL" Then
                        msg = msg & "Bank Accounts"
                    End If

                    msg = msg & " with the Same Currency?"
                    ' Only a rate committed with Enter or Tab, while another row shares the
                    ' currency, raises the prompt. Other edits recalculate just this row.
                    If blnROEChanged = True Then
                        If System.Windows.MessageBox.Show(msg, System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question, System.Windows.MessageBoxResult.OK) = System.Windows.MessageBoxResult.No Then
                            CalcRevaluation(intFR, strREOValue, strField, sender)
                        Else
                            ' Yes copies the rate to every row with a rate and the same currency,
                            ' then recalculates each one. Example: rows EUR, EUR, USD with a new
                            ' EUR rate of 1.2 update both EUR rows and leave USD alone.
                            For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                                If CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strREO"))) IsNot Nothing And CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strREO"))) <> "" And CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) = strCurrencycode Then
                                    ' The handler is detached while rates are written so those
                                    ' SetCellValue calls do not re-enter this method. It is
                                    ' reattached after the loop.
                                    RemoveHandler tableView1.CellValueChanged, AddressOf tableView1_CellValueChanged_1
                                    dgForeignCurrencyRevaluation.SetCellValue(i, dgForeignCurrencyRevaluation.Columns("strREO"), strREOValue)
                                    If CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) = strCurrencycode Then
                                        CalcRevaluation(i, strREOValue, strField, sender)
                                    End If

                                End If
                            Next
                            dataView.CommitEditing()
                            AddHandler tableView1.CellValueChanged, AddressOf tableView1_CellValueChanged_1
                        End If
                        ' Both flags are reset so the next rate edit does not prompt unless
                        ' PreviewKeyDown flags it again.
                        blnTableviewPreviewKeydownCommit = False
                        blnROEChanged = False
                    Else
                        CalcRevaluation(intFR, strREOValue, strField, sender)
                    End If
                Else
                    CalcRevaluation(intFR, strREOValue, strField, sender)
                End If
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    Private Sub TableView_InvalidRowException(sender As Object, e As DevExpress.Xpf.Grid.InvalidRowExceptionEventArgs)
        ' For the row handle matched here, the validation message asks for an account and sets the
        ' caption.
        If e.RowHandle = -2147483647 Then
            e.ErrorText = "Please enter the Account. "
            e.WindowCaption = "Input Error"
        End If
    End Sub

    ''' <summary>
    ''' Every new row starts with blank cells and blnIsInserted False, so a lookup on it is treated
    ''' as a new lookup and not as a clear.
    ''' </summary>
    Private Sub TableView_InitNewRow(sender As Object, e As DevExpress.Xpf.Grid.InitNewRowEventArgs)
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strModule", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strAccountNumber", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strAccountDescription", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strCurrencyCode", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strReference", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strForeignAmount", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strCurrentROE", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strLocalAmount", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strREO", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "strRevaluationAmount", "")
        dgForeignCurrencyRevaluation.SetCellValue(e.RowHandle, "blnIsInserted", False)
    End Sub

    Private Sub TableView_ShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs)
        Try

            Dim idx = e.RowHandle

        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    Private Sub TableView_ShownEditor(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.EditorEventArgs)
        Try
            ' For the row handle tested here, the editor raises a value-changed event with equal
            ' old and new values. It then reloads its value from the grid cell.
            If tableView1.FocusedRowHandle = -2147483647 Then
                e.Editor.RaiseEvent(New DevExpress.Xpf.Editors.EditValueChangedEventArgs(e.Editor.EditValue, e.Editor.EditValue))
                e.Editor.EditValue = dgForeignCurrencyRevaluation.GetCellValue(e.RowHandle, e.Column)
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    ''' <summary>
    ''' Delete and Enter/Tab drive the grid. Delete resets a single remaining row. Enter/Tab either
    ''' commits a loaded row's value or starts a lookup for a typed account.
    ''' </summary>
    Private Sub tableView1_PreviewKeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.KeyEventArgs)

        Try
            If tableView1.FocusedColumn.FieldName <> "strAccountNumber" Then
                ' Delete outside the account column: with only one row, its account is freed and
                ' the row replaced by a blank one. With more rows, the layout is refreshed and no
                ' row is removed.
                If e.Key = Key.Delete Then
                    If dgForeignCurrencyRevaluation.VisibleRowCount = 1 Then
                        lstGridAccount.Remove(CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountNumber"))))
                        tableView1.DeleteRow(tableView1.FocusedRowHandle)
                        tableView1.AddNewRow()
                    Else
                        tableView1.UpdateLayout()
                    End If
                End If

            End If

            If e.Key = Key.Enter Or e.Key = Key.Tab Then
                ' Enter and Tab only act in the account and rate columns.
                If tableView1.FocusedColumn.FieldName <> "strAccountNumber" And tableView1.FocusedColumn.FieldName <> "strREO" Then Exit Sub

                ' A blank string compares equal to Nothing here, so this branch needs both the
                ' current cell and the description to hold text, meaning the row is already
                ' loaded.
                If dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, tableView1.FocusedColumn) <> Nothing And
                     dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription")) <> Nothing Then
                    SendKeys.Send("{TAB}")
                    Dim intFoundCount As Integer = 0
                    For i = 0 To dgForeignCurrencyRevaluation.VisibleRowCount - 1
                        ' Counts other rows with the same currency. Any match flags the coming
                        ' commit so CellValueChanged offers to apply the rate to them.
                        If i <> tableView1.FocusedRowHandle AndAlso
                            CStr(dgForeignCurrencyRevaluation.GetCellValue(i, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) = CStr(dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strCurrencyCode"))) Then
                            intFoundCount = intFoundCount + 1
                        End If
                    Next
                    If intFoundCount > 0 Then
                        blnTableviewPreviewKeydownCommit = True
                        blnROEChanged = True
                    End If
                    tableView1.CommitEditing()

                Else
                    ' The typed value is committed first so the lookup reads it from the grid.
                    If e.Key = Key.Tab Or e.Key = Key.Enter Then
                        tableView1.CommitEditing()

                        If dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, tableView1.FocusedColumn) = "" And
                            dgForeignCurrencyRevaluation.GetCellValue(tableView1.FocusedRowHandle, dgForeignCurrencyRevaluation.Columns("strAccountDescription")) = "" Then
                            Exit Sub
                        Else
                            ' A typed account without a description starts the lookup for the
                            ' focused row.
                            ButtonRemove_Click(Nothing, Nothing)
                        End If

                    End If

                End If
            End If
        Catch ex As Exception
            Dim par As New Form
            mSystemVariables.ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            mSystemVariables.ErrorDialog.Show(ex, par, False)
        End Try
    End Sub

    Private Sub tableView1_FocusedRowChanged(sender As Object, e As DevExpress.Xpf.Grid.FocusedRowChangedEventArgs)
        ' Re-applies the editability rules for the newly focused row.
        EnableOrDisableColumns()

    End Sub

    Private Sub tableView1_HiddenEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs)

    End Sub

    Private Sub tableView1_FocusedColumnChanged(sender As Object, e As DevExpress.Xpf.Grid.FocusedColumnChangedEventArgs)

        ' Re-applies the editability rules for the newly focused column.
        EnableOrDisableColumns()
    End Sub

    Private Sub dtpRevaluationDate_EditValueChanged(sender As Object, e As DevExpress.Xpf.Editors.EditValueChangedEventArgs)

    End Sub

    Private Sub dtpRevaluationDate_TextInput(sender As Object, e As TextCompositionEventArgs) Handles dtpRevaluationDate.TextInput

    End Sub

    Private Sub tableView1_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles tableView1.Loaded

    End Sub
End Class
End Namespace
