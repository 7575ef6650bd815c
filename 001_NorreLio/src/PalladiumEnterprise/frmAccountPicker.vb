' Lets the user pick a GL account, and where shown a department, from a list that RefreshForm
' loads once through AccountPickerService and DoSearch then filters in memory. The constructor
' only stores the caller's options. Load decides whether departments are visible and runs the
' first query. Selecting an account reloads its departments. OK applies the department rule,
' stores the two picked values and closes with OK; Cancel leaves them as they were.
Imports Palladium.BusinessService.ControlPanel
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Modal picker of a GL account (and, where the account is kept by departments, one of its
''' departments). The caller names the kind of account it wants; after OK, strPickedAcctDeptString
''' holds the account ("4000", or "4000/3" with department 3) and strPickedAccountDesc its
''' description. The lists come from the company's current or last year accounts.
''' </summary>
Public Class frmAccountPicker

    ''' <summary>The kinds of account the callers ask for.</summary>
    Public Enum AcctToFind
        ''' <summary>
        ''' All has no Case of its own in RefreshForm and reaches the Case Else, which loads every
        ''' account. Each other member has its own Case.
        ''' </summary>
        All
        Asset
        Liability
        Revenue
        Expense
        RevenueAndExpense
        Bank
        BankTransfer
        Payments
        Receipts
        AllGLEntry
        AllGLEntryNoBank
        AllAcctsNoBank
        AssetLiabilityNoBank
        VAT
        ServiceSets
        LandedCost
    End Enum

    ''' <summary>
    ''' Both start empty, so a caller that reads them after Cancel gets "".
    ''' </summary>
    Private m_PickedAcctDeptString As String = ""
    Private m_PickedAccountDesc As String = ""
    ' Read-only properties: callers read them with and without parentheses.
    Friend ReadOnly Property strPickedAcctDeptString As String
        Get
            Return m_PickedAcctDeptString
        End Get
    End Property
    Friend ReadOnly Property strPickedAccountDesc As String
        Get
            Return m_PickedAccountDesc
        End Get
    End Property
    Friend blnCheckBoxSelect As Boolean

    ''' <summary>
    ''' Fixed by the constructor and read by RefreshForm, lvwDepartments' visibility and OK's
    ''' department check. A refresh therefore always repeats the same query with the same settings.
    ''' </summary>
    Private ReadOnly atfToFind As AcctToFind
    Private ReadOnly blnShowLastYear As Boolean
    Private ReadOnly blnShowDepartments As Boolean
    Private ReadOnly strShowForeignCurrency As String
    Private ReadOnly DepartmentReq As mEnums.PL_DepartmentReq
    ''' <summary>
    ''' The optional parameter defaults to Nothing, which for Date is Date.MinValue. RefreshForm
    ''' turns that value into a null revaluation date.
    ''' </summary>
    Private ReadOnly dteRevaluation As Date
    Private ReadOnly blnForeignCurrencyRevaluation As Boolean
    Private ReadOnly strForeignCustsOnlyCurrency As String
    ''' <summary>
    ''' May be Nothing; RefreshForm treats Nothing and an empty list alike, as no grid accounts.
    ''' </summary>
    Private ReadOnly lstGridAccounts As List(Of String)
    ''' <summary>
    ''' The full result of the last query. DoSearch filters this copy, so typing a new search does
    ''' not query again.
    ''' </summary>
    Private lstAccounts As New List(Of AccountPickerDisplayEntity)

    ''' <summary>
    ''' InitializeComponent must run first so txtSearch exists before SearchString is put in it. No
    ''' data is read here; the first query runs in Load.
    ''' </summary>
    Public Sub New(ByVal ToFind As AcctToFind, Optional ByVal ShowLastYear As Boolean = False, Optional ByVal ShowDepartments As Boolean = False, Optional ByVal ShowForeignCurrency As String = "",
                   Optional ByVal SearchString As String = "", Optional ByVal DepartmentRequired As mEnums.PL_DepartmentReq = mEnums.PL_DepartmentReq.None, Optional ByVal RevaluationDate As Date = Nothing,
                   Optional ByVal ForeignCurrencyRevaluation As Boolean = False, Optional ByVal ForeignCustsOnlyCurrency As String = "", Optional ByVal GridAccounts As List(Of String) = Nothing,
                   Optional ByVal CheckBoxSelect As Boolean = False)
        InitializeComponent()
        atfToFind = ToFind
        blnShowLastYear = ShowLastYear
        blnShowDepartments = ShowDepartments
        strShowForeignCurrency = ShowForeignCurrency
        DepartmentReq = DepartmentRequired
        dteRevaluation = RevaluationDate
        blnForeignCurrencyRevaluation = ForeignCurrencyRevaluation
        strForeignCustsOnlyCurrency = ForeignCustsOnlyCurrency
        lstGridAccounts = GridAccounts
        blnCheckBoxSelect = CheckBoxSelect
        txtSearch.Text = SearchString
    End Sub

    Private Sub frmAccountPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shown when the caller asks for departments or sets any department rule. The department
        ' fetch and OK's rule check both depend on this visibility.
        lvwDepartments.Visible = blnShowDepartments OrElse DepartmentReq <> mEnums.PL_DepartmentReq.None
        RefreshForm()
    End Sub

    ''' <summary>Reads the accounts of the kind asked for and shows those the search text matches.</summary>
    Friend Sub RefreshForm()
        Dim svc As New AccountPickerService()
        ' An exact, case-sensitive match on this text asks for accounts in every currency.
        Dim blnAllCurrencies As Boolean = (strShowForeignCurrency = "All Currencies")
        Dim strHome As String = If(mSystemVariables.PL_HomeCurrencyCode, "")
        Dim strCurrency As String = strHome
        ' Currency precedence: the revaluation currency first, then the caller's
        ' ShowForeignCurrency, then the home currency. For example, with no revaluation and
        ' ShowForeignCurrency "USD", strCurrency is "USD". With "All Currencies", strCurrency is
        ' that text, and blnAllCurrencies is True as well.
        If blnForeignCurrencyRevaluation Then
            strCurrency = If(strForeignCustsOnlyCurrency, "")
        ElseIf Len(strShowForeignCurrency) > 0 Then
            strCurrency = strShowForeignCurrency
        End If
        Dim strUser As String = If(mSystemVariables.PL_oCurrentUser Is Nothing, "", mSystemVariables.PL_oCurrentUser.UserName)
        Dim blnGrid As Boolean = lstGridAccounts IsNot Nothing AndAlso lstGridAccounts.Count > 0
        ' Each account is wrapped in single quotes with its own quotes doubled, then joined with "
        ' ," and closed with ")". For example, {"4000", "O'B"} gives "'4000' ,'O''B')" with no
        ' opening bracket.
        Dim strGrid As String = If(blnGrid, String.Join(" ,", lstGridAccounts.Select(Function(a) "'" & If(a, "").Replace("'", "''") & "'")) & ")", "")
        ' Date.MinValue, the unset value, becomes a null Date?. Any other date is passed as given.
        Dim dteReval As Date? = If(dteRevaluation = Date.MinValue, CType(Nothing, Date?), dteRevaluation)
        Dim LY As Boolean = blnShowLastYear
        Dim list As IEnumerable(Of AccountPickerDisplayEntity)
        ' Each kind calls its last-year or current-year method, depending on blnShowLastYear. Only
        ' Revenue, Expense, Bank, AllGLEntry and the Case Else pass the revaluation flag, grid
        ' accounts and revaluation date; the other kinds ignore those options.
        Select Case atfToFind
            Case AcctToFind.Asset
                list = If(LY, svc.GetAssetAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetAssetAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.Liability
                list = If(LY, svc.GetLiabilityAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetLiabilityAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.Revenue
                list = If(LY, svc.GetRevenueAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval), svc.GetRevenueAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval))
            Case AcctToFind.Expense
                list = If(LY, svc.GetExpenseAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval), svc.GetExpenseAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval))
            Case AcctToFind.RevenueAndExpense
                list = If(LY, svc.GetRevenueExpenseAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetRevenueExpenseAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.Bank
                list = If(LY, svc.GetBankAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval), svc.GetBankAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval))
            Case AcctToFind.BankTransfer
                list = If(LY, svc.GetBankTransferAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetBankTransferAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.Payments
                list = If(LY, svc.GetPaymentAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetPaymentAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.Receipts
                list = If(LY, svc.GetReceiptsAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetReceiptsAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.AllGLEntry
                list = If(LY, svc.GetAllGLEntryAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval), svc.GetAllGLEntryAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval))
            Case AcctToFind.AllGLEntryNoBank
                list = If(LY, svc.GetAllGLEntryNoBankAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetAllGLEntryNoBankAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.AllAcctsNoBank
                list = If(LY, svc.GetAllAcctsNoBankAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetAllAcctsNoBankAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.AssetLiabilityNoBank
                list = If(LY, svc.GetAssetLiabilityNoBankAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetAssetLiabilityNoBankAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.VAT
                list = If(LY, svc.GetVATAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetVATAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.ServiceSets
                list = If(LY, svc.GetServiceSetsAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetServiceSetsAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case AcctToFind.LandedCost
                list = If(LY, svc.GetLandedCostAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome), svc.GetLandedCostAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome))
            Case Else
                list = If(LY, svc.GetAllAccountsLY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval), svc.GetAllAccountsCY(True, blnAllCurrencies, strUser, strCurrency, strHome, blnForeignCurrencyRevaluation, blnGrid, strGrid, dteReval))
        End Select
        ' Stores the result as a list so DoSearch can run over it again and again.
        lstAccounts = list.ToList()
        DoSearch()
    End Sub

    ''' <summary>
    ''' Shows the accounts whose number or description contains the trimmed search text, ignoring
    ''' case. Empty text shows them all. BeginUpdate and EndUpdate keep the list from redrawing on
    ''' each added row.
    ''' </summary>
    Private Sub DoSearch()
        Dim strFind As String = Trim(txtSearch.Text)
        lvwAccounts.BeginUpdate()
        lvwAccounts.Items.Clear()
        For Each a As AccountPickerDisplayEntity In lstAccounts
            If strFind.Length = 0 OrElse InStr(a.GLNumber, strFind, CompareMethod.Text) > 0 OrElse InStr(a.Description, strFind, CompareMethod.Text) > 0 Then
                lvwAccounts.Items.Add(a.GLNumber).SubItems.Add(a.Description)
            End If
        Next
        lvwAccounts.EndUpdate()
        ' Selecting the first row raises SelectedIndexChanged, so its departments load without a
        ' click.
        If lvwAccounts.Items.Count > 0 Then lvwAccounts.Items(0).Selected = True
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        ' Cleared before the checks, so a hidden department list or an empty selection leaves no
        ' departments from the previous account.
        lvwDepartments.Items.Clear()
        If Not lvwDepartments.Visible OrElse lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        ' Asks the service for the departments of the selected account number on each selection
        ' change. The results are not cached.
        For Each d As DepartmentDisplayEntity In New AccountPickerService().GetDepartmentFromAccount(lvwAccounts.SelectedItems(0).Text)
            lvwDepartments.Items.Add(d.Department).SubItems.Add(d.Description)
        Next
    End Sub

    Private Sub lvwAccounts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.DoubleClick
        ' Goes through OK's click, so a double-click gets the same selection and department
        ' checks.
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        Dim strAccount As String = lvwAccounts.SelectedItems(0).Text
        Dim intDept As Integer = 0
        If lvwDepartments.SelectedItems.Count > 0 Then
            ' A chosen department's text is converted to an integer. With none chosen, intDept
            ' stays 0.
            intDept = CInt(lvwDepartments.SelectedItems(0).Text)
        ElseIf lvwDepartments.Items.Count > 0 Then
            ' The caller's department rule: a warning lets the user go on without one, a stop does not.
            If DepartmentReq = mEnums.PL_DepartmentReq.Required Then
                MsgBox("Please select a department for this account.", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            ElseIf DepartmentReq = mEnums.PL_DepartmentReq.Warning Then
                If MsgBox("No department is selected for this account. Continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName) <> MsgBoxResult.Yes Then Exit Sub
            End If
        End If
        ' Stores the account, combined with the department, as the value callers read from
        ' strPickedAcctDeptString.
        m_PickedAcctDeptString = GetAccountNumberForDisplay(strAccount, intDept)
        ' The description is taken from the selected row's second column, the one DoSearch filled.
        m_PickedAccountDesc = lvwAccounts.SelectedItems(0).SubItems(1).Text
        ' Shown modally, the dialog closes on its result.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Does not touch the picked fields, so they keep whatever they already held, which is empty
    ''' unless an earlier OK set them.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
