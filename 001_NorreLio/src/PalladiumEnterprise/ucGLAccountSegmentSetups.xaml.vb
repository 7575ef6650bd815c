' Edits the list of codes allowed for one general-ledger account-number segment in a DevExpress
' grid and, for segment 1, the account type, class and group each code implies. Open records the
' segment's length, format and name, caches all segment rows and loads the class labels. It then
' either shows one segment or a combo of configured segment names whose selection reloads the
' grid. Row objects carry both labels and numeric ids: GetGLSegmentSetup turns ids into labels,
' and SetAccTypeAndClassAndGroupForGLSegmentSetup turns labels back into ids before Ok or account
' creation. Segment-1 saves run in transactions on the shared connection cn and also update
' matching existing accounts.
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Controls
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class ucGLAccountSegmentSetups
    ''' <summary>
    ''' Within this class it is only used as the owner passed to mSystemVariables.ErrorDialog.Show
    ''' for every error reported.
    ''' </summary>
    Dim parentForm As Form = New Form
    Dim dal As DAL
    ''' <summary>
    ''' Read by the caller after the dialog closes. btnOk_Click sets it True once validation passes
    ''' and btnCancel_Click sets it False; btnCreateNewAccounts_Click does not change it.
    ''' </summary>
    Public Result As Boolean = False
    ''' <summary>
    ''' State of the segment being edited. Open sets all four from its arguments, and in combo mode
    ''' GetSegmentDetails overwrites them from the format row. RefreshForm, the validators and the
    ''' save paths read them. A segmentId of 1 turns on the class, group and account-range rules.
    ''' </summary>
    Dim segmentId As Integer
    Dim segmentLength As Integer
    Dim segmentFormat As Integer
    Dim segmentName As String
    ''' <summary>
    ''' Passed to clCommonFunctions in btnCreateNewAccounts_Click; its bitIsUsed is read there after
    ''' those calls.
    ''' </summary>
    Dim objGLSegmentFormatSetup As New GLSegmentFormatSetup
    ''' <summary>
    ''' Class labels per account type, filled by LoadListDataDB in table row order. A label's
    ''' position is its class id minus that type's starting EnumAccountClass value, so this order
    ''' must agree with the ids stored on the segment rows.
    ''' </summary>
    Dim lstAssets As New List(Of String)
    Dim lstLiab As New List(Of String)
    Dim lstEquit As New List(Of String)
    Dim lstRev As New List(Of String)
    Dim lstExp As New List(Of String)
    ''' <summary>
    ''' Two group labels. Position plus one is the stored intGroupCode, so index 0 ("Full Account
    ''' (G)") is group 1 and index 1 is group 2.
    ''' </summary>
    Dim lstAccountGroup As New List(Of String)
    Dim dicAccoutTypeList As New Dictionary(Of Integer, String)
    Dim dicAccoutClassList As New Dictionary(Of Integer, String)
    Dim lstGLSegmentSetup As New GLSegmentSetupList
    ''' <summary>
    ''' Snapshot of every segment row, taken in Open. SetAccountClassAndType,
    ''' SetCreateNewAccountButtonVisibility and the type and class filters search this in memory, so
    ''' they see the data as it was at Open, not later saves.
    ''' </summary>
    Public lstGLSegmentSetupAllData As New BindingList(Of GLSegmentSetup)


    ''' <summary>
    ''' Runs once, before the first instance is used. It sets the static EditorLocalizer.Active,
    ''' which changes the text used by every DevExpress editor in the process, not just this grid's.
    ''' </summary>
    Shared Sub New()
        EditorLocalizer.Active = New CustomTextEditSettingLocalizer
    End Sub

    ''' <summary>
    ''' Backing data for cboAccountType. GetAccountTypeList replaces the dictionary and then
    ''' reassigns ItemsSource; assigning a new dictionary through this property alone does not
    ''' update the combo.
    ''' </summary>
    Public Property AccoutTypeList() As Dictionary(Of Integer, String)
        Get
            Return dicAccoutTypeList
        End Get

        Set(ByVal value As Dictionary(Of Integer, String))
            dicAccoutTypeList = value
        End Set

    End Property

    Public Property AccoutClassList() As Dictionary(Of Integer, String)
        Get
            Return dicAccoutClassList
        End Get

        Set(ByVal value As Dictionary(Of Integer, String))
            dicAccoutClassList = value
        End Set

    End Property

    ''' <summary>
    ''' Runs from the Loaded handler. If any segment-1 row in the cache lacks a class, type or
    ''' group, the missing values are derived from the code through clAcctLegend, with the group set
    ''' to a full account. Every segment-1 row that has a code and description is then re-saved,
    ''' including the complete ones. Each row gets its own transaction, so a failing row is rolled
    ''' back and reported while the others still commit. When all rows are already complete, nothing
    ''' is written.
    ''' </summary>
    Private Sub SetAccountClassAndType()

        Dim Seg1 As clAcctLegend = New clAcctLegend()

        Dim objGLSegmentSetup = New GLSegmentSetup()
        objGLSegmentSetup.intSegmentId = 1
        ' GLSegmentSetup_Search_InList filters the cached lstGLSegmentSetupAllData, not the
        ' database, so this relies on Open having filled the cache first. With an empty cache no
        ' rows are found and the method does nothing.
        Dim lstGLSegmentSetup As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search_InList(objGLSegmentSetup, lstGLSegmentSetupAllData)

        Dim isClassExists As Boolean = False
        ' This loop only detects incompleteness: isClassExists becomes True if at least one row
        ' has any of the three ids set to Nothing.
        For Each objList As GLSegmentSetup In lstGLSegmentSetup
            If objList.intAccClass IsNot Nothing AndAlso objList.intAccType IsNot Nothing AndAlso objList.intGroupCode IsNot Nothing Then
                Continue For
            Else
                isClassExists = True
            End If
        Next

        If isClassExists = True Then
            For Each objList As GLSegmentSetup In lstGLSegmentSetup
                ' Rows that already have all three ids keep them; only incomplete rows are
                ' derived.
                If objList.intAccClass IsNot Nothing AndAlso objList.intAccType IsNot Nothing AndAlso objList.intGroupCode IsNot Nothing Then
                    Continue For
                End If

                ' The type tests run in a fixed order and the first match wins. A derived row
                ' always gets the type's base class, which is position 0 of that type's label list
                ' in GetGLSegmentSetup. A code that no legend range accepts keeps its missing ids.
                If Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Assets) Then
                    objList.intAccClass = EnumAccountClass.Assets
                    objList.intAccType = EnumAcctTypes.Assets
                    objList.intGroupCode = EnumAccountGroup.FullAccount
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Liabilities) Then
                    objList.intAccClass = EnumAccountClass.Liability
                    objList.intAccType = EnumAcctTypes.Liabilities
                    objList.intGroupCode = EnumAccountGroup.FullAccount
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Equity) Then
                    objList.intAccClass = EnumAccountClass.Equity
                    objList.intAccType = EnumAcctTypes.Equity
                    objList.intGroupCode = EnumAccountGroup.FullAccount
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Revenue) Then
                    objList.intAccClass = EnumAccountClass.Revenue
                    objList.intAccType = EnumAcctTypes.Revenue
                    objList.intGroupCode = EnumAccountGroup.FullAccount
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Expense) Then
                    objList.intAccClass = EnumAccountClass.Expense
                    objList.intAccType = EnumAcctTypes.Expense
                    objList.intGroupCode = EnumAccountGroup.FullAccount
                End If
            Next

            ' Write-back pass. Rows without both a code and a description are skipped.
            For Each objList As GLSegmentSetup In lstGLSegmentSetup
                If Not String.IsNullOrEmpty(objList.strCode) AndAlso Not String.IsNullOrEmpty(objList.strDescription) Then
                    Dim myTransaction As SqlClient.SqlTransaction = Nothing
                    Try
                        ' cn is the shared connection. It is opened here if needed and closed in
                        ' Finally after each row, so every row opens and closes it once.
                        If Not cn.State = ConnectionState.Open Then
                            cn.Open()
                        End If
                        ' The segment row and the account updates share this transaction. Either
                        ' both are kept, or on any exception both are undone.
                        myTransaction = cn.BeginTransaction()

                        Dim objGLSegmentSetup1 As New GLSegmentSetup()
                        objGLSegmentSetup1.intSegmentSetupId = objList.intSegmentSetupId
                        objGLSegmentSetup1.intSegmentId = 1
                        objGLSegmentSetup1.strCode = objList.strCode
                        objGLSegmentSetup1.strDescription = objList.strDescription
                        objGLSegmentSetup1.bitIsPrimary = False
                        objGLSegmentSetup1.intAccType = objList.intAccType
                        objGLSegmentSetup1.intAccClass = objList.intAccClass
                        objGLSegmentSetup1.intGroupCode = objList.intGroupCode

                        ' intSegmentSetupId is copied from the cached row, so the save is keyed to
                        ' the same record id that the cache holds.
                        dal.GLSegmentSetup_Save(objGLSegmentSetup1, cn, myTransaction)

                        '##Update Account for old data
                        Dim lstAllAccount As BindingList(Of Account) = dal.Accounts_SelectAll(cn, myTransaction)
                        ' Uses clCommonFunctions to find the accounts whose number contains this
                        ' code, so that they can take the row's group, type and class.
                        If lstAllAccount IsNot Nothing And lstAllAccount.Count > 0 Then
                            Dim lstAccount As List(Of Account) = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, objList.strCode, lstAllAccount, cn, myTransaction)
                            If objGLSegmentSetup.bitClassEdit Then
                                If lstAccount IsNot Nothing And lstAccount.Count > 0 Then
                                    lstAccount = clCommonFunctions.GetAllAccountsFromAccountNumberClass(objGLSegmentSetup.intAccClass.Value, lstAccount)
                                End If

                                If lstAccount IsNot Nothing And lstAccount.Count > 0 Then
                                    Dim answer As MessageBoxResult = MessageBox.Show("Would you like to Update the Account Class for All Accounts that contain segment (" + objGLSegmentSetup.strCode + ")?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question)
                                    If (answer = MessageBoxResult.No) Then
                                        ' Answering No jumps to the Commit label. The segment row
                                        ' saved above is kept, but no account is changed.
                                        GoTo 1112
                                    End If
                                End If
                            End If

                            ' .Value is taken on all three ids, and each account is updated inside
                            ' the same transaction as the segment row.
                            For Each objAccount As Account In lstAccount
                                dal.Accounts_UpdateGroupCodeTypeClass(objAccount.intGLNumber, objList.intGroupCode.Value, objList.intAccType.Value, objList.intAccClass.Value, cn, myTransaction)
                            Next
                        End If

1112:                   myTransaction.Commit()
                    Catch ex As Exception
                        ' myTransaction is still Nothing if cn.Open or BeginTransaction failed, so
                        ' a rollback is only attempted once a transaction exists.
                        If myTransaction IsNot Nothing Then
                            myTransaction.Rollback()
                        End If

                        mSystemVariables.ErrorDialog.Show(ex, parentForm)
                    Finally
                        If Not cn.State = ConnectionState.Closed Then
                            cn.Close()
                        End If
                    End Try
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the grid for one segment: a fresh DAL, the segment name label, the rows read from
    ''' the database, and an input mask for the code column built from segmentLength and
    ''' segmentFormat. Callers must set segmentLength, segmentFormat and segmentName before calling
    ''' it. An error is reported, and the steps after the failing one are not applied.
    ''' </summary>
    Private Sub RefreshForm(ByVal intSegmentId As Integer)

        dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        tblSegmentName.Text = segmentName

        Try
            Dim objGLSegmentSetup = New GLSegmentSetup()
            objGLSegmentSetup.intSegmentId = intSegmentId

            ' Reads from the database through GLSegmentSetup_Search_Binding rather than the cached
            ' snapshot, so the grid shows the current stored rows.
            Dim lstGLSegmentSetupList As GLSegmentSetupList = dal.GLSegmentSetup_Search_Binding(objGLSegmentSetup)
            ' Only segment-1 rows have class and group labels that must be filled in before
            ' binding.
            If segmentId = 1 Then
                GetGLSegmentSetup(lstGLSegmentSetupList)
            End If

            dgItems.ItemsSource = lstGLSegmentSetupList

            Dim textEditSettings As New DevExpress.Xpf.Editors.Settings.TextEditSettings With {
                    .MaskUseAsDisplayFormat = True,
                    .MaxLength = segmentLength,
                    .MaskIgnoreBlank = False
                }
            ' Format 0 allows letters, 1 letters and digits, and 2 digits only. Any other value
            ' leaves the mask unset, so only MaxLength applies. Simple masks repeat one
            ' placeholder per character, so a length of 4 gives "llll" or "aaaa". The minimum
            ' length is enforced separately in colCode_Validate.
            Select Case segmentFormat
                Case 0 'Alphabet only
                    textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Simple
                    textEditSettings.Mask = New String("l", segmentLength)
                Case 1 'AlphaNumeber
                    textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Simple
                    textEditSettings.Mask = New String("a", segmentLength)
                Case 2 ''Only Number
                    textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Numeric
                    If intSegmentId = 1 Then
                        ' Segment 1 uses a numeric mask, for example "####" for length 4. This
                        ' matches TableView_ValidateRow, which converts a segment-1 code to
                        ' Integer for its range check.
                        textEditSettings.Mask = New String("#", segmentLength)
                    Else
                        ' Other digit-only segments use a regular expression that demands exactly
                        ' segmentLength digits, for example "[0-9]{3}" for length 3, so a code
                        ' such as 007 stays three characters of text.
                        textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.RegEx
                        textEditSettings.Mask = "[0-9]{" & segmentLength & "}"
                    End If

            End Select

            ' A new settings object replaces the code column's editor on every refresh, so a mask
            ' from the previously selected segment does not carry over.
            dgItems.Columns("strCode").EditSettings = textEditSettings

            ' Segment 1 shows the class and group columns and narrows the code and description
            ' columns to make room. Other segments hide those two columns and widen the remaining
            ' two.
            If segmentId = 1 Then
                dgItems.Columns("strCode").Width = 150
                dgItems.Columns("strDescription").Width = 165
                dgItems.Columns("strAccountClass").Width = 120
                dgItems.Columns("strAccountGroup").Width = 105

                dgItems.Columns("strAccountClass").Visible = True
                dgItems.Columns("strAccountGroup").Visible = True
            Else
                dgItems.Columns("strCode").Width = 230
                dgItems.Columns("strDescription").Width = 310

                dgItems.Columns("strAccountClass").Visible = False
                dgItems.Columns("strAccountGroup").Visible = False
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Turns the stored ids of each segment-1 row into display labels. It resets bitClassEdit, so
    ''' only rows validated after loading ask about account updates when saved. Rows with no type
    ''' get a type, plus that type's first class, derived from the code. The group label is filled
    ''' only for group codes 1 and 2.
    ''' </summary>
    Private Sub GetGLSegmentSetup(ByVal lstGLSegmentSetups As BindingList(Of GLSegmentSetup))
        Dim Seg1 As clAcctLegend = New clAcctLegend()

        For Each objList As GLSegmentSetup In lstGLSegmentSetups
            objList.bitClassEdit = False
            ' intAccClass minus the type's starting EnumAccountClass value is the index into that
            ' type's label list. For example, a liability row with class
            ' EnumAccountClass.Liability + 2 reads lstLiab(2), the third label loaded for
            ' Liability. Asset class ids are used as the index directly.
            Select Case objList.intAccType
                Case 1
                    objList.strAccountClass = lstAssets(objList.intAccClass)
                Case 2
                    objList.strAccountClass = lstLiab(objList.intAccClass - EnumAccountClass.Liability)
                Case 3
                    objList.strAccountClass = lstEquit(objList.intAccClass - EnumAccountClass.Equity)
                Case 4
                    objList.strAccountClass = lstRev(objList.intAccClass - EnumAccountClass.Revenue)
                Case 5
                    objList.strAccountClass = lstExp(objList.intAccClass - EnumAccountClass.Expense)
                Case Else

                    ' No type is stored, so the first type whose clAcctLegend range accepts the
                    ' code wins. FindIndex of element 0 returns 0 on a non-empty list, so the row
                    ' gets that type's first label and a class id equal to the type's starting
                    ' value. A code that matches no type keeps an empty type and class.
                    If Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Assets) Then
                        Dim intIndex As Integer = lstAssets.FindIndex(Function(a) a = lstAssets(0))
                        objList.strAccountClass = lstAssets(0)
                        objList.intAccClass = intIndex
                        objList.intAccType = 1
                    ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Liabilities) Then
                        Dim intIndex As Integer = lstLiab.FindIndex(Function(a) a = lstLiab(0))
                        objList.strAccountClass = lstLiab(0)
                        objList.intAccClass = intIndex + EnumAccountClass.Liability
                        objList.intAccType = 2
                    ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Equity) Then
                        Dim intIndex As Integer = lstEquit.FindIndex(Function(a) a = lstEquit(0))
                        objList.strAccountClass = lstEquit(0)
                        objList.intAccClass = intIndex + EnumAccountClass.Equity
                        objList.intAccType = 3
                    ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Revenue) Then
                        Dim intIndex As Integer = lstRev.FindIndex(Function(a) a = lstRev(0))
                        objList.strAccountClass = lstRev(0)
                        objList.intAccClass = intIndex + EnumAccountClass.Revenue
                        objList.intAccType = 4
                    ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Expense) Then
                        Dim intIndex As Integer = lstExp.FindIndex(Function(a) a = lstExp(0))
                        objList.strAccountClass = lstExp(0)
                        objList.intAccClass = intIndex + EnumAccountClass.Expense
                        objList.intAccType = 5
                    End If
            End Select

            ' Group code 1 or 2 maps to lstAccountGroup(0) or lstAccountGroup(1). Any other value,
            ' including Nothing, leaves strAccountGroup unchanged.
            Select Case objList.intGroupCode
                Case 1
                    objList.strAccountGroup = lstAccountGroup(objList.intGroupCode - 1)
                Case 2
                    objList.strAccountGroup = lstAccountGroup(objList.intGroupCode - 1)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Reverse of GetGLSegmentSetup, run before Ok and before account creation. For segment 1 the
    ''' chosen labels become ids; for other segments all three ids are cleared. The type is
    ''' re-derived from the code, so a code edited into another type's range gets the new type, and
    ''' its class is looked up in that type's list.
    ''' </summary>
    Private Sub SetAccTypeAndClassAndGroupForGLSegmentSetup(ByVal lstGLSegmentSetups As BindingList(Of GLSegmentSetup))
        Dim Seg1 As clAcctLegend = New clAcctLegend()
        For Each objList As GLSegmentSetup In lstGLSegmentSetups

            If segmentId = 1 Then
                If Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Assets) Then
                    ' If the label is not in the type's list, FindIndex gives -1, so the stored
                    ' class id is one below the type's starting value (-1 for assets).
                    Dim intIndex As Integer = lstAssets.FindIndex(Function(a) a = objList.strAccountClass)
                    objList.intAccClass = intIndex
                    objList.intAccType = 1
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Liabilities) Then
                    Dim intIndex As Integer = lstLiab.FindIndex(Function(a) a = objList.strAccountClass)
                    objList.intAccClass = intIndex + EnumAccountClass.Liability
                    objList.intAccType = 2
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Equity) Then
                    Dim intIndex As Integer = lstEquit.FindIndex(Function(a) a = objList.strAccountClass)
                    objList.intAccClass = intIndex + EnumAccountClass.Equity
                    objList.intAccType = 3
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Revenue) Then
                    Dim intIndex As Integer = lstRev.FindIndex(Function(a) a = objList.strAccountClass)
                    objList.intAccClass = intIndex + EnumAccountClass.Revenue
                    objList.intAccType = 4
                ElseIf Seg1.IsCorrectAccount(objList.strCode, EnumAcctTypes.Expense) Then
                    Dim intIndex As Integer = lstExp.FindIndex(Function(a) a = objList.strAccountClass)
                    objList.intAccClass = intIndex + EnumAccountClass.Expense
                    objList.intAccType = 5
                End If

                ' The group id is the label's position plus one: "Full Account (G)" becomes 1,
                ' "Sub Account (A)" becomes 2, and an unknown label becomes 0.
                Dim intIndexAcc As Integer = lstAccountGroup.FindIndex(Function(a) a = objList.strAccountGroup)
                objList.intGroupCode = intIndexAcc + 1
            Else
                ' Class, type and group apply only to segment 1, so rows of other segments always
                ' carry them as Nothing.
                objList.intAccClass = Nothing
                objList.intAccType = Nothing
                objList.intGroupCode = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sorts the label table from dal.LoadListData into the five lists by its strAcctType text,
    ''' keeping row order. That order decides each label's index and therefore its class id. Rows
    ''' with any other type text are ignored. The two group labels are fixed.
    ''' </summary>
    Private Sub LoadListDataDB()
        Dim dt As DataTable = dal.LoadListData

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt(i).Item("strAcctType") = "Assets" Then
                    lstAssets.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Liability" Then
                    lstLiab.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Equity" Then
                    lstEquit.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Revenue" Then
                    lstRev.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Expense" Then
                    lstExp.Add(dt(i).Item("strCustomLabel"))
                End If
            Next
        End If

        lstAccountGroup.Add("Full Account (G)")
        lstAccountGroup.Add("Sub Account (A)")
    End Sub

    Private Sub LoadListData()
        lstAssets.Add("Asset")
        lstAssets.Add("Cash")
        lstAssets.Add("Bank")
        lstAssets.Add("Accounts Receivable")
        lstAssets.Add("Allowance for Bad Debts")
        lstAssets.Add("Inventory")
        lstAssets.Add("Investments")
        lstAssets.Add("Fixed Asset")
        lstAssets.Add("Accum. Amort. & Depreciation")
        lstAssets.Add("Other Asset")

        lstLiab.Add("Liability")
        lstLiab.Add("Cash")
        lstLiab.Add("Credit Card")
        lstLiab.Add("Accounts Payable")
        lstLiab.Add("Other Payable")
        lstLiab.Add("Sales Tax Payable")
        lstLiab.Add("Payroll Tax Payable")
        lstLiab.Add("Employee Deductions Payable")
        lstLiab.Add("Income Tax Payable")
        lstLiab.Add("Short Term Debt")
        lstLiab.Add("Long Term Debt")

        lstEquit.Add("Equity")
        lstEquit.Add("Cash")
        lstEquit.Add("Owner/Partner Contributions")
        lstEquit.Add("Owner/Partner Withdrawls")
        lstEquit.Add("Share Capital")
        lstEquit.Add("Dividends")
        lstEquit.Add("Retained Earnings")
        lstEquit.Add("Current Earnings")

        lstRev.Add("Revenue (GP)")
        lstRev.Add("Operating Revenue (GP)")
        lstRev.Add("Non-Operating Revenue")
        lstRev.Add("Other Revenue")
        lstRev.Add("Gain")

        lstExp.Add("Expense")
        lstExp.Add("Cost of Goods Sold (GP)")
        lstExp.Add("Operating Expense (GP)")
        lstExp.Add("General & Admin Expense")
        lstExp.Add("Amort. / Depreciation Expense")
        lstExp.Add("Bad Debt Expense")
        lstExp.Add("Employee Benefits")
        lstExp.Add("Payroll Expense")
        lstExp.Add("Interest Expense")
        lstExp.Add("Income Tax Expense")
        lstExp.Add("Non-Operating Expense")
        lstExp.Add("Loss")

        lstAccountGroup.Add("Full Account (G)")
        lstAccountGroup.Add("Sub Account (A)")
    End Sub

    ''' <summary>
    ''' Fills the row's own class drop-down with the label list of the type its code falls in,
    ''' testing types in the same order as elsewhere. It also clears the row's group list, so
    ''' LoadAccountTypeItems must run after it. A code outside every type's range leaves the class
    ''' list empty.
    ''' </summary>
    Private Sub LoadAccountClassItems(ByVal person As GLSegmentSetup)
        Dim Seg1 As clAcctLegend = New clAcctLegend()

        person.strAccountClasses.Clear()
        person.strAccountGroups.Clear()

        If Seg1.IsCorrectAccount(person.strCode, EnumAcctTypes.Assets) Then
            For Each classItem As String In lstAssets
                person.strAccountClasses.Add(classItem)
            Next
        ElseIf Seg1.IsCorrectAccount(person.strCode, EnumAcctTypes.Liabilities) Then
            For Each classItem As String In lstLiab
                person.strAccountClasses.Add(classItem)
            Next
        ElseIf Seg1.IsCorrectAccount(person.strCode, EnumAcctTypes.Equity) Then
            For Each classItem As String In lstEquit
                person.strAccountClasses.Add(classItem)
            Next
        ElseIf Seg1.IsCorrectAccount(person.strCode, EnumAcctTypes.Revenue) Then
            For Each classItem As String In lstRev
                person.strAccountClasses.Add(classItem)
            Next
        ElseIf Seg1.IsCorrectAccount(person.strCode, EnumAcctTypes.Expense) Then
            For Each classItem As String In lstExp
                person.strAccountClasses.Add(classItem)
            Next
        End If
    End Sub

    Private Sub LoadAccountTypeItems(ByVal person As GLSegmentSetup)
        For Each classItem As String In lstAccountGroup
            person.strAccountGroups.Add(classItem)
        Next
    End Sub

    ''' <summary>
    ''' Returns True when a row is missing its class or group, after telling the user which code is
    ''' affected; callers stop on True. Only the first problem found is reported. An empty list
    ''' returns False.
    ''' </summary>
    Private Function ValidationForAccClassAndGroupForSeg1(ByVal lstGLSegmentSetups As BindingList(Of GLSegmentSetup)) As Boolean
        For Each objList As GLSegmentSetup In lstGLSegmentSetups
            If String.IsNullOrEmpty(objList.strAccountClass) Then
                MessageBox.Show("Please select Account Class for " & objList.strCode & " Code", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                Return True
            End If

            If String.IsNullOrEmpty(objList.strAccountGroup) Then
                MessageBox.Show("Please select Account Group for " & objList.strCode & " Code", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Entry point, called before the dialog is shown. Passing all four arguments as negative or
    ''' blank, for example Open(-1, -1, -1, ""), switches to choosing a segment from a combo. Any
    ''' other combination edits that one segment. The cached rows and class labels are loaded in
    ''' both modes.
    ''' </summary>
    Public Sub Open(ByVal intSegmentId As Integer, ByVal intSegmentLength As Integer, ByVal intSegmentFromat As Integer, ByVal strSegmentName As String)

        dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        Try
            segmentId = intSegmentId
            segmentLength = intSegmentLength
            segmentFormat = intSegmentFromat
            segmentName = strSegmentName
            ' The Loaded handler and the type and class filters later read this snapshot.
            lstGLSegmentSetupAllData = GetGLSegmentSetupAll()
            LoadListDataDB()

            ' All four arguments must be invalid for combo mode. A call with only some of them
            ' negative still takes the single-segment branch.
            If intSegmentId < 0 AndAlso String.IsNullOrWhiteSpace(strSegmentName) AndAlso intSegmentLength < 0 AndAlso intSegmentFromat < 0 Then
                FillSegmentNamesCombobox()

                cboSegmentNames.Visibility = Visibility.Visible
                tblSegmentName.Visibility = Visibility.Collapsed
            Else
                cboSegmentNames.Visibility = Visibility.Collapsed
                tblSegmentName.Visibility = Visibility.Visible

                cboSegmentNames.Items.Clear()

                SegmentRelatedControlsSettings(intSegmentId)
                RefreshForm(intSegmentId)

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a name for each of the up to ten segments defined on the first format row, in segment
    ''' order. A segment is listed only if it has a non-blank name, a format of 0 or more and a
    ''' length above 0. An empty format table leaves the combo empty.
    ''' </summary>
    Private Sub FillSegmentNamesCombobox()
        Try
            dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            Dim lstSegmentFormat As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll

            If lstSegmentFormat.Count > 0 Then
                Dim objSegmentFormat As GLSegmentFormatSetup
                objSegmentFormat = lstSegmentFormat.Item(0)

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg1Name) AndAlso objSegmentFormat.intSeg1Format >= 0 AndAlso objSegmentFormat.intSeg1Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg1Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg2Name) AndAlso objSegmentFormat.intSeg2Format >= 0 AndAlso objSegmentFormat.intSeg2Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg2Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg3Name) AndAlso objSegmentFormat.intSeg3Format >= 0 AndAlso objSegmentFormat.intSeg3Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg3Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg4Name) AndAlso objSegmentFormat.intSeg4Format >= 0 AndAlso objSegmentFormat.intSeg4Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg4Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg5Name) AndAlso objSegmentFormat.intSeg5Format >= 0 AndAlso objSegmentFormat.intSeg5Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg5Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg6Name) AndAlso objSegmentFormat.intSeg6Format >= 0 AndAlso objSegmentFormat.intSeg6Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg6Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg7Name) AndAlso objSegmentFormat.intSeg7Format >= 0 AndAlso objSegmentFormat.intSeg7Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg7Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg8Name) AndAlso objSegmentFormat.intSeg8Format >= 0 AndAlso objSegmentFormat.intSeg8Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg8Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg9Name) AndAlso objSegmentFormat.intSeg9Format >= 0 AndAlso objSegmentFormat.intSeg9Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg9Name)
                End If

                If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg10Name) AndAlso objSegmentFormat.intSeg10Format >= 0 AndAlso objSegmentFormat.intSeg10Length > 0 Then
                    cboSegmentNames.Items.Add(objSegmentFormat.strSeg10Name)
                End If

                If cboSegmentNames.Items.Count > 0 Then
                    cboSegmentNames.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the length, format and name of the chosen segment from the first format row. Once a
    ''' format row exists, segmentId is always set. When the segment fails the same validity test
    ''' the combo uses, the other three fields keep the values they held before. Ids outside 1 to 10
    ''' change nothing else.
    ''' </summary>
    Private Sub GetSegmentDetails(ByVal selectedSegmentId As Integer)
        Try
            Dim lstSegmentFormat As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll

            If lstSegmentFormat.Count > 0 Then
                Dim objSegmentFormat As GLSegmentFormatSetup
                objSegmentFormat = lstSegmentFormat.Item(0)

                segmentId = selectedSegmentId

                Select Case selectedSegmentId
                    Case 1
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg1Name) AndAlso objSegmentFormat.intSeg1Format >= 0 AndAlso objSegmentFormat.intSeg1Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg1Length
                            segmentFormat = objSegmentFormat.intSeg1Format
                            segmentName = objSegmentFormat.strSeg1Name
                        End If
                    Case 2
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg2Name) AndAlso objSegmentFormat.intSeg2Format >= 0 AndAlso objSegmentFormat.intSeg2Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg2Length
                            segmentFormat = objSegmentFormat.intSeg2Format
                            segmentName = objSegmentFormat.strSeg2Name
                        End If
                    Case 3
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg3Name) AndAlso objSegmentFormat.intSeg3Format >= 0 AndAlso objSegmentFormat.intSeg3Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg3Length
                            segmentFormat = objSegmentFormat.intSeg3Format
                            segmentName = objSegmentFormat.strSeg3Name
                        End If
                    Case 4
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg4Name) AndAlso objSegmentFormat.intSeg4Format >= 0 AndAlso objSegmentFormat.intSeg4Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg4Length
                            segmentFormat = objSegmentFormat.intSeg4Format
                            segmentName = objSegmentFormat.strSeg4Name
                        End If
                    Case 5
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg5Name) AndAlso objSegmentFormat.intSeg5Format >= 0 AndAlso objSegmentFormat.intSeg5Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg5Length
                            segmentFormat = objSegmentFormat.intSeg5Format
                            segmentName = objSegmentFormat.strSeg5Name
                        End If
                    Case 6
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg6Name) AndAlso objSegmentFormat.intSeg6Format >= 0 AndAlso objSegmentFormat.intSeg6Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg6Length
                            segmentFormat = objSegmentFormat.intSeg6Format
                            segmentName = objSegmentFormat.strSeg6Name
                        End If
                    Case 7
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg7Name) AndAlso objSegmentFormat.intSeg7Format >= 0 AndAlso objSegmentFormat.intSeg7Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg7Length
                            segmentFormat = objSegmentFormat.intSeg7Format
                            segmentName = objSegmentFormat.strSeg7Name
                        End If
                    Case 8
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg8Name) AndAlso objSegmentFormat.intSeg8Format >= 0 AndAlso objSegmentFormat.intSeg8Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg8Length
                            segmentFormat = objSegmentFormat.intSeg8Format
                            segmentName = objSegmentFormat.strSeg8Name
                        End If
                    Case 9
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg9Name) AndAlso objSegmentFormat.intSeg9Format >= 0 AndAlso objSegmentFormat.intSeg9Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg9Length
                            segmentFormat = objSegmentFormat.intSeg9Format
                            segmentName = objSegmentFormat.strSeg9Name
                        End If
                    Case 10
                        If Not String.IsNullOrWhiteSpace(objSegmentFormat.strSeg10Name) AndAlso objSegmentFormat.intSeg10Format >= 0 AndAlso objSegmentFormat.intSeg10Length > 0 Then
                            segmentLength = objSegmentFormat.intSeg10Length
                            segmentFormat = objSegmentFormat.intSeg10Format
                            segmentName = objSegmentFormat.strSeg10Name
                        End If
                End Select
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboAccountType with a "--Select--" entry under key 0, followed by each distinct type
    ''' id and name from the account legend. A legend type with id 0 would collide with the
    ''' placeholder key, so Add would throw and the error would be shown.
    ''' </summary>
    Private Sub GetAccountTypeList()

        Try
            AccoutTypeList = New Dictionary(Of Integer, String)
            AccoutTypeList.Add(0, "--Select--")

            If dal Is Nothing Then
                dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Dim dt As DataTable = dal.GetAccountLegend

            ' ToTable(True, ...) keeps one row per distinct pair of type name and type id.
            dt = dt.DefaultView.ToTable(True, "strAcctType", "intAcctTypeID")

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    AccoutTypeList.Add(row("intAcctTypeID"), row("strAcctType"))
                Next
            End If
            ' Clearing the selection before swapping ItemsSource, and then choosing index 0,
            ' leaves the placeholder selected.
            cboAccountType.SelectedIndex = -1
            cboAccountType.ItemsSource = AccoutTypeList
            cboAccountType.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds cboAccountClass from the label table: key -1 for "--Select--", then each class id
    ''' and label whose type id equals accountType. With accountType 0 only the placeholder is
    ''' listed. A repeated class id makes Add throw; this method has no Try, so the exception
    ''' reaches the caller's handler.
    ''' </summary>
    Private Sub GetAccountClassListDB(ByVal accountType As Integer)
        AccoutClassList = New Dictionary(Of Integer, String)

        Dim dt As DataTable = dal.LoadListData
        AccoutClassList.Add(-1, "--Select--")

        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If dt(i).Item("intAcctTypeID") = accountType Then
                    AccoutClassList.Add(dt(i).Item("intAcctClassID"), dt(i).Item("strCustomLabel"))
                End If
            Next
        End If
        cboAccountClass.SelectedIndex = -1
        cboAccountClass.ItemsSource = AccoutClassList
        cboAccountClass.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Hard-coded variant of the class list, keyed by EnumAccountClass, for types 1 to 5. Type 0
    ''' gives only the placeholder, and any other value gives an empty dictionary.
    ''' </summary>
    Private Sub GetAccountClassList(ByVal accountType As Integer)
        Try
            AccoutClassList = New Dictionary(Of Integer, String)

            Select Case accountType
                Case 1
                    AccoutClassList.Add(-1, "--Select--")
                    AccoutClassList.Add(EnumAccountClass.Assets, "Asset")
                    AccoutClassList.Add(EnumAccountClass.CashAsset, "Cash")
                    AccoutClassList.Add(EnumAccountClass.Bank, "Bank")
                    AccoutClassList.Add(EnumAccountClass.AccountReceiveable, "Accounts Receivable")
                    AccoutClassList.Add(EnumAccountClass.AllowDoubtDebts, "Allowance for Bad Debts")
                    AccoutClassList.Add(EnumAccountClass.Inventory, "Inventory")
                    AccoutClassList.Add(EnumAccountClass.Investment, "Investments")
                    AccoutClassList.Add(EnumAccountClass.FixedAsset, "Fixed Asset")
                    AccoutClassList.Add(EnumAccountClass.AccumDeprec, "Accum. Amort. & Depreciation")
                    AccoutClassList.Add(EnumAccountClass.OtherAsset, "Other Asset")
                Case 2
                    AccoutClassList.Add(-1, "--Select--")
                    AccoutClassList.Add(EnumAccountClass.Liability, "Liability")
                    AccoutClassList.Add(EnumAccountClass.CashLiability, "Cash")
                    AccoutClassList.Add(EnumAccountClass.CreditCard, "Credit Card")
                    AccoutClassList.Add(EnumAccountClass.AccountPayable, "Accounts Payable")
                    AccoutClassList.Add(EnumAccountClass.OtherPayable, "Other Payable")
                    AccoutClassList.Add(EnumAccountClass.SalesTaxPay, "Sales Tax Payable")
                    AccoutClassList.Add(EnumAccountClass.PayrollTaxPay, "Payroll Tax Payable")
                    AccoutClassList.Add(EnumAccountClass.EmployeeDeductPay, "Employee Deductions Payable")
                    AccoutClassList.Add(EnumAccountClass.IncomeTaxPay, "Income Tax Payable")
                    AccoutClassList.Add(EnumAccountClass.ShortTermdebt, "Short Term Debt")
                    AccoutClassList.Add(EnumAccountClass.LongTermdebt, "Long Term Debt")
                Case 3
                    AccoutClassList.Add(-1, "--Select--")
                    AccoutClassList.Add(EnumAccountClass.Equity, "Equity")
                    AccoutClassList.Add(EnumAccountClass.CashEquity, "Cash")
                    AccoutClassList.Add(EnumAccountClass.Contributions, "Owner/Partner Contributions")
                    AccoutClassList.Add(EnumAccountClass.Withdrawals, "Owner/Partner Withdrawls")
                    AccoutClassList.Add(EnumAccountClass.ShareCapital, "Share Capital")
                    AccoutClassList.Add(EnumAccountClass.Dividends, "Dividends")
                    AccoutClassList.Add(EnumAccountClass.RetainedEarnings, "Retained Earnings")
                    AccoutClassList.Add(EnumAccountClass.CurrentEarnings, "Current Earnings")
                Case 4
                    AccoutClassList.Add(-1, "--Select--")
                    AccoutClassList.Add(EnumAccountClass.Revenue, "Revenue (GP)")
                    AccoutClassList.Add(EnumAccountClass.OperatingRevenue, "Operating Revenue (GP)")
                    AccoutClassList.Add(EnumAccountClass.NonOperaRevenue, "Non-Operating Revenue")
                    AccoutClassList.Add(EnumAccountClass.OtherRevenue, "Other Revenue")
                    AccoutClassList.Add(EnumAccountClass.Gain, "Gain")
                Case 5
                    AccoutClassList.Add(-1, "--Select--")
                    AccoutClassList.Add(EnumAccountClass.Expense, "Expense")
                    AccoutClassList.Add(EnumAccountClass.COGS, "Cost of Goods Sold (GP)")
                    AccoutClassList.Add(EnumAccountClass.OperatingExpense, "Operating Expense (GP)")
                    AccoutClassList.Add(EnumAccountClass.SGEXP, "General & Admin Expense")
                    AccoutClassList.Add(EnumAccountClass.AmortDepec, "Amort. / Depreciation Expense")
                    AccoutClassList.Add(EnumAccountClass.BadDebtExpense, "Bad Debt Expense")
                    AccoutClassList.Add(EnumAccountClass.EmployeeBenefits, "Employee Benefits")
                    AccoutClassList.Add(EnumAccountClass.PayrollExpense, "Payroll Expense")
                    AccoutClassList.Add(EnumAccountClass.InterestExpense, "Interest Expense")
                    AccoutClassList.Add(EnumAccountClass.IncomeTaxExpense, "Income Tax Expense")
                    AccoutClassList.Add(EnumAccountClass.NonOpeExpense, "Non-Operating Expense")
                    AccoutClassList.Add(EnumAccountClass.Loss, "Loss")
                Case 0
                    AccoutClassList.Add(-1, "--Select--")
            End Select

            cboAccountClass.ItemsSource = AccoutClassList
            cboAccountClass.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Segment 1 gets the type and class filter panel, filled through GetAccountTypeList, and a
    ''' shorter grid to leave room for it. Other segments hide the panel and use the taller grid.
    ''' </summary>
    Private Sub SegmentRelatedControlsSettings(ByVal intSegmentId As Integer)
        If intSegmentId = 1 Then
            GetAccountTypeList()
            spAccountFilter.Visibility = Visibility.Visible
            dgItems.Height = 198
        Else
            spAccountFilter.Visibility = Visibility.Collapsed
            dgItems.Height = 225
        End If
    End Sub

    Private Function GetGLSegmentSetupAll() As BindingList(Of GLSegmentSetup)
        Return dal.GLSegmentSetup_All()
    End Function

    ''' <summary>
    ''' Rows for the current segment, taken from the snapshot, with segment-1 labels filled in. The
    ''' type and class filters use this, so rows saved after Open do not appear in their results.
    ''' </summary>
    Private Function GetSegmentSetupList_FromList() As BindingList(Of GLSegmentSetup)
        Dim objGLSegmentSetup = New GLSegmentSetup()
        objGLSegmentSetup.intSegmentId = segmentId

        Dim lstGLSegmentSetupList As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search_InList(objGLSegmentSetup, lstGLSegmentSetupAllData)
        If segmentId = 1 Then
            GetGLSegmentSetup(lstGLSegmentSetupList)
        End If

        Return lstGLSegmentSetupList
    End Function

    ''' <summary>
    ''' Same result as GetSegmentSetupList_FromList, but queried from the database on every call;
    ''' the text search uses it. After reporting an error it returns Nothing, and the caller's For
    ''' Each then fails into the caller's own handler.
    ''' </summary>
    Private Function GetSegmentSetupList() As BindingList(Of GLSegmentSetup)
        Try
            Dim objGLSegmentSetup = New GLSegmentSetup()
            objGLSegmentSetup.intSegmentId = segmentId

            Dim lstGLSegmentSetupList As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(objGLSegmentSetup)
            If segmentId = 1 Then
                GetGLSegmentSetup(lstGLSegmentSetupList)
            End If

            Return lstGLSegmentSetupList
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs two-step account creation. ucGLAccountBuilderFromSegment starts from the focused row's
    ''' code, and its form is then passed to ucGLAccountCreateFromSegment. Only if both return
    ''' Result True are the rows of the second form's dgAccountNumbers written as new accounts,
    ''' followed by their last-year and per-year history records. Any exception stops the loop, so
    ''' accounts saved before it stay saved.
    ''' </summary>
    Private Sub CreateNewAccounts(ByVal totalSegments As Integer)

        Try
            ' The code of the focused grid row. The builder dialog receives it as its starting
            ' code.
            Dim strSegmentCode As String = dgItems.GetFocusedRowCellValue("strCode")

100:        Dim form = New ucGLAccountBuilderFromSegment()
            form.Open(segmentId, segmentLength, segmentFormat, segmentName, totalSegments, strSegmentCode)
            form.ShowDialog()
            If form.Result = True Then
                Dim form1 = New ucGLAccountCreateFromSegment()
                form1.Open(segmentId, segmentLength, segmentFormat, segmentName, form, totalSegments)
                form1.ShowDialog()
                If form1.Result = True Then
                    For Each objAccount As Account In form1.dgAccountNumbers.ItemsSource
                        Dim objAccountNew As New Account()
                        objAccountNew.intGLNumber = objAccount.intGLNumber
                        objAccountNew.strDesc = objAccount.strDesc
                        objAccountNew.intAccType = objAccount.intAccType
                        objAccountNew.intGroupCode = objAccount.intGroupCode
                        objAccountNew.intAccClass = objAccount.intAccClass
                        objAccountNew.bitInactive = False
                        ' Bank and cash-asset classes are flagged as bank accounts; every other
                        ' class is not.
                        If (objAccount.intAccClass = EnumAccountClass.Bank Or objAccount.intAccClass = EnumAccountClass.CashAsset) Then
                            objAccountNew.bitBank = True
                        Else
                            objAccountNew.bitBank = False
                        End If

                        objAccountNew.bitRecon = objAccount.bitRecon
                        objAccountNew.bitBudget = objAccount.bitBudget
                        objAccountNew.strField1 = objAccount.strField1
                        objAccountNew.strField2 = objAccount.strField2
                        objAccountNew.strField3 = objAccount.strField3
                        objAccountNew.strField4 = objAccount.strField4
                        objAccountNew.strField5 = objAccount.strField5
                        objAccountNew.strField6 = objAccount.strField6

                        ' Cheque number and currency are kept only for full or sub accounts in the
                        ' bank, cash-asset, cash-liability or credit-card classes. For example, a
                        ' full-account credit card keeps both values, while a full-account
                        ' inventory account, or any account in another group, gets cheque number 1
                        ' and the home currency.
                        If (objAccount.intGroupCode = EnumAccountGroup.FullAccount Or objAccount.intGroupCode = EnumAccountGroup.SubAccount) Then
                            objAccountNew.bitAllowCenters = objAccount.bitAllowCenters
                            If (objAccount.intAccClass = EnumAccountClass.Bank Or objAccount.intAccClass = EnumAccountClass.CashAsset) Then
                                objAccountNew.intCheqNumber = objAccount.intCheqNumber
                                objAccountNew.strCurrency = objAccount.strCurrency
                            ElseIf (objAccount.intAccClass = EnumAccountClass.CashLiability Or objAccount.intAccClass = EnumAccountClass.CreditCard) Then
                                objAccountNew.intCheqNumber = objAccount.intCheqNumber
                                objAccountNew.strCurrency = objAccount.strCurrency
                            Else
                                objAccountNew.intCheqNumber = 1
                                objAccountNew.strCurrency = mSystemVariables.PL_HomeCurrencyCode
                            End If
                        Else
                            objAccountNew.bitAllowCenters = False
                            objAccountNew.intCheqNumber = 1
                            objAccountNew.strCurrency = mSystemVariables.PL_HomeCurrencyCode
                        End If

                        ' New accounts always start with zero home and foreign balances for this
                        ' year and last year, and with every link flag cleared.
                        objAccountNew.decOpenBalance = 0.0
                        objAccountNew.decBalance = 0.0
                        objAccountNew.decLYOpenBalance = 0.0
                        objAccountNew.decLYEndBalance = 0.0
                        objAccountNew.bitInventory = False
                        objAccountNew.bitUsed = False
                        objAccountNew.bitUsedLY = False
                        objAccountNew.bitLinkREarnings = False
                        objAccountNew.bitLinkCEarnings = False
                        objAccountNew.bitLinkAP = False
                        objAccountNew.bitLinkPurDisc = False
                        objAccountNew.bitLinkAR = False
                        objAccountNew.bitLinkSalesDisc = False
                        objAccountNew.bitLinkAssCosts = False
                        objAccountNew.bitLinkAdjWriteOff = False
                        objAccountNew.bitIsLinkedAccount = False
                        objAccountNew.bitDefBank = False
                        objAccountNew.bitLinkDeposit = False
                        objAccountNew.bitLinkPrePay = False
                        objAccountNew.bitLinkExc = False
                        objAccountNew.decOpenBalanceF = 0.0
                        objAccountNew.decBalanceF = 0.0
                        objAccountNew.decLYOpenBalanceF = 0.0
                        objAccountNew.decLYEndBalanceF = 0.0
                        objAccountNew.bitLinkGRV = False
                        objAccountNew.bitLinkAddCost = False
                        objAccountNew.bitLinkDelAdvice = False
                        objAccountNew.bitLinkWIP = False
                        objAccountNew.bitLinkManStandardCost = False
                        ' These checks run before Account_Save, so an account that fails them is
                        ' not stored. The exception ends the loop: later accounts are not
                        ' created and the success message is not shown.
                        If objAccount.bitRecon = True Then
                            Select Case objAccount.intAccType
                                Case EnumAcctTypes.Assets, EnumAcctTypes.Liabilities
                                Case Else
                                    Throw New ArgumentException("Only Asset and Liability Accounts can be set for reconciliation.")
                            End Select
                        End If

                        If objAccount.bitBudget = True Then
                            Select Case objAccount.intAccType
                                Case EnumAcctTypes.Revenue, EnumAcctTypes.Expense
                                Case Else
                                    Throw New ArgumentException("Only Revenue and Expense Accounts can be set for budgeting.")
                            End Select
                        End If
                        dal.Account_Save(objAccountNew)

                        ' The last-year record is created only when none exists yet for this
                        ' account number, so a number that already has one does not get a second.
                        If dal.GetAccountsLYCount(objAccount.intGLNumber) = 0 Then
                            dal.AccountsLYFromAccounts_Add(objAccount.intGLNumber)
                        End If

                        'for all years associated set counters
                        Dim yearId As ArrayList = dal.AcctHist_SelectAllYearId()
                        ' Same check for each year returned by AcctHist_SelectAllYearId: a history
                        ' record is added for every year that lacks one for this number. If no
                        ' years are listed, no history rows are added.
                        For i As Integer = 0 To yearId.Count - 1
                            If dal.GetAccountsHistCount(objAccount.intGLNumber, yearId(i)) = 0 Then
                                dal.AccountsHistFromAccounts_Add(objAccount.intGLNumber, yearId(i))
                            End If
                        Next
                    Next
                    ' Shown once, after the loop. If any account throws, the catch below reports
                    ' the error instead and this message is not shown.
                    MessageBox.Show("Accounts created successfully.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                End If
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try

    End Sub

    ''' <summary>
    ''' dal is created before SetAccountClassAndType because that method uses it directly without a
    ''' Nothing check. SetCreateNewAccountButtonVisibility then decides whether btnCreateNewAccounts
    ''' is shown.
    ''' </summary>
    Private Sub UserControl_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        SetAccountClassAndType()
        SetCreateNewAccountButtonVisibility()
    End Sub

    ''' <summary>
    ''' Writes every grid row that has both a code and a description to the given segment. Each
    ''' row's record id is first looked up by segment and code, so a row without an id can still
    ''' target an existing record when exactly one match exists. Segment-1 rows use a transaction on
    ''' cn that also updates the accounts built on the code; other segments save with a plain DAL
    ''' call.
    ''' </summary>
    Private Sub SaveSegmentData(ByVal intSegmentId As Integer)

        Dim objGLSegmentSetup As GLSegmentSetup

        Try
            For Each objGLSegmentSetup In dgItems.ItemsSource
                If Not String.IsNullOrEmpty(objGLSegmentSetup.strCode) AndAlso Not String.IsNullOrEmpty(objGLSegmentSetup.strDescription) Then
                    Dim objGLSegmentSetupNew = New GLSegmentSetup()
                    objGLSegmentSetupNew.strCode = objGLSegmentSetup.strCode
                    objGLSegmentSetupNew.intSegmentId = intSegmentId

                    If intSegmentId = 1 Then

                        Dim myTransaction As SqlClient.SqlTransaction = Nothing
                        Try
                            If Not cn.State = ConnectionState.Open Then
                                cn.Open()
                            End If
                            myTransaction = cn.BeginTransaction()

                            Dim lstGLSegmentSetups As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(objGLSegmentSetupNew, cn, myTransaction)
                            ' With zero matches, or with several, the row keeps its own
                            ' intSegmentSetupId.
                            If lstGLSegmentSetups IsNot Nothing And lstGLSegmentSetups.Count = 1 Then
                                objGLSegmentSetup.intSegmentSetupId = lstGLSegmentSetups.Item(0).intSegmentSetupId
                            End If

                            Dim objGLSegmentSetup1 As New GLSegmentSetup()
                            objGLSegmentSetup1.intSegmentSetupId = objGLSegmentSetup.intSegmentSetupId
                            objGLSegmentSetup1.intSegmentId = intSegmentId
                            objGLSegmentSetup1.strCode = objGLSegmentSetup.strCode
                            objGLSegmentSetup1.strDescription = objGLSegmentSetup.strDescription
                            objGLSegmentSetup1.bitIsPrimary = False
                            objGLSegmentSetup1.intAccType = objGLSegmentSetup.intAccType
                            objGLSegmentSetup1.intAccClass = objGLSegmentSetup.intAccClass
                            objGLSegmentSetup1.intGroupCode = objGLSegmentSetup.intGroupCode

                            dal.GLSegmentSetup_Save(objGLSegmentSetup1, cn, myTransaction)

                            '##Update Account for old data
                            Dim lstAllAccount As BindingList(Of Account) = dal.Accounts_SelectAll(cn, myTransaction)
                            If lstAllAccount IsNot Nothing And lstAllAccount.Count > 0 Then
                                Dim lstAccount As List(Of Account) = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, objGLSegmentSetup.strCode, lstAllAccount, cn, myTransaction)
                                ' bitClassEdit is set by TableView_ValidateRow, so only rows
                                ' validated since loading ask before their accounts are updated.
                                ' Answering No jumps to the commit and keeps just the segment row.
                                If objGLSegmentSetup.bitClassEdit Then
                                    If lstAccount IsNot Nothing And lstAccount.Count > 0 Then
                                        lstAccount = clCommonFunctions.GetAllAccountsFromAccountNumberClass(objGLSegmentSetup.intAccClass.Value, lstAccount)
                                    End If

                                    If lstAccount IsNot Nothing And lstAccount.Count > 0 Then
                                        Dim answer As MessageBoxResult = MessageBox.Show("Would you like to Update the Account Class for All Accounts that contain segment (" + objGLSegmentSetup.strCode + ")?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question)
                                        If (answer = MessageBoxResult.No) Then
                                            GoTo 1112
                                        End If
                                    End If
                                End If

                                For Each objAccount As Account In lstAccount
                                    dal.Accounts_UpdateGroupCodeTypeClass(objAccount.intGLNumber, objGLSegmentSetup.intGroupCode.Value, objGLSegmentSetup.intAccType.Value, objGLSegmentSetup.intAccClass.Value, cn, myTransaction)
                                Next
                            End If

1112:                       myTransaction.Commit()
                        Catch ex As Exception
                            If myTransaction IsNot Nothing Then
                                myTransaction.Rollback()
                            End If

                            mSystemVariables.ErrorDialog.Show(ex, parentForm)
                        Finally
                            If Not cn.State = ConnectionState.Closed Then
                                cn.Close()
                            End If
                        End Try
                    Else
                        ' Other segments use the same lookup and save, without a transaction or
                        ' account updates. Their class, type and group are Nothing after
                        ' SetAccTypeAndClassAndGroupForGLSegmentSetup.
                        Dim lstGLSegmentSetups As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(objGLSegmentSetupNew)
                        If lstGLSegmentSetups IsNot Nothing And lstGLSegmentSetups.Count = 1 Then
                            objGLSegmentSetup.intSegmentSetupId = lstGLSegmentSetups.Item(0).intSegmentSetupId
                        End If

                        Dim objGLSegmentSetup1 As New GLSegmentSetup()
                        objGLSegmentSetup1.intSegmentSetupId = objGLSegmentSetup.intSegmentSetupId
                        objGLSegmentSetup1.intSegmentId = intSegmentId
                        objGLSegmentSetup1.strCode = objGLSegmentSetup.strCode
                        objGLSegmentSetup1.strDescription = objGLSegmentSetup.strDescription
                        objGLSegmentSetup1.bitIsPrimary = False
                        objGLSegmentSetup1.intAccType = objGLSegmentSetup.intAccType
                        objGLSegmentSetup1.intAccClass = objGLSegmentSetup.intAccClass
                        objGLSegmentSetup1.intGroupCode = objGLSegmentSetup.intGroupCode

                        dal.GLSegmentSetup_Save(objGLSegmentSetup1)
                    End If
                End If
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try

    End Sub

    ''' <summary>
    ''' Shows btnCreateNewAccounts only when every segment in use has at least one stored code and
    ''' the format row's bitIsUsed is True. For example, with three segments in use and codes cached
    ''' only for segments 1 and 3, intSetupDone is 2 rather than 3, so the button is hidden. The
    ''' counts come from the Open snapshot.
    ''' </summary>
    Private Sub SetCreateNewAccountButtonVisibility()

        If dal Is Nothing Then
            dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        End If

        Try
            Dim objGLSegmentFormat As New GLSegmentFormatSetup
            Dim intTotalSegmentsUsed As Integer = 0
            clCommonFunctions.GetTotalSegmentCounts(dal, objGLSegmentFormat, intTotalSegmentsUsed)

            Dim intSetupDone As Integer = 0

            For i As Integer = 1 To intTotalSegmentsUsed
                Dim objSetupTemp As New GLSegmentSetup()
                objSetupTemp.intSegmentId = i
                Dim lstGLSegmentSetup As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search_InList(objSetupTemp, lstGLSegmentSetupAllData)

                'First Get list of segments that have been completed
                If lstGLSegmentSetup IsNot Nothing And lstGLSegmentSetup.Count > 0 Then
                    intSetupDone = intSetupDone + 1
                End If
            Next

            'Hide Create New Accounts button if there are segments which have not yet been completed
            If intSetupDone = intTotalSegmentsUsed Then
                If objGLSegmentFormat.bitIsUsed = True Then
                    btnCreateNewAccounts.Visibility = Visibility.Visible
                Else
                    btnCreateNewAccounts.Visibility = Visibility.Collapsed
                End If
            Else
                btnCreateNewAccounts.Visibility = Visibility.Collapsed
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try

    End Sub

    ''' <summary>
    ''' Reports whether any account number has segmentCode at position segmentId after splitting on
    ''' "-". For example, "4000-10-200" splits into 4000, 10 and 200, so segment 2 with code "10"
    ''' matches. Numbers with fewer parts than segmentId are skipped. The comparison is exact and
    ''' case-sensitive, unlike the grid's duplicate check.
    ''' </summary>
    Private Function IsSegmentCodeUsedInAccount(ByVal segmentId As Integer, ByVal segmentCode As String)
        Try
            Dim bitHaveAccount As Boolean = False
            Dim lstAllAccount As BindingList(Of Account) = dal.Accounts_SelectAll
            For Each objAccount As Account In lstAllAccount
                Dim lstGLNumber = objAccount.intGLNumber.Split("-")
                If segmentId <= lstGLNumber.Count Then
                    If lstGLNumber(segmentId - 1) = segmentCode Then
                        bitHaveAccount = True
                        Exit For
                    End If
                    bitHaveAccount = False
                End If
            Next

            Return bitHaveAccount
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try

        ' After an error True is returned, so colCode_Validate refuses the rename.
        Return True
    End Function

    ''' <summary>
    ''' Validates the rows in the grid, turns their labels into ids, then saves the segment and
    ''' starts account creation, but only when the current segment's format details pass the check
    ''' below. Only the rows currently in ItemsSource are involved; after a search or filter, that
    ''' is the filtered list.
    ''' </summary>
    Private Sub btnCreateNewAccounts_Click(sender As Object, e As RoutedEventArgs) Handles btnCreateNewAccounts.Click
        If IsNothing(Me) = False Then
            If (CType(dgItems.ItemsSource, GLSegmentSetupList).Count <= 0) Then
                MessageBox.Show("Please insert at least one segment code and description in grid.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return
            End If

            If (segmentId = 1 AndAlso ValidationForAccClassAndGroupForSeg1(CType(dgItems.ItemsSource, GLSegmentSetupList))) Then
                Return
            End If

            ' Label-to-id conversion must follow validation, which needs every label filled, and
            ' precede saving, which writes the ids.
            SetAccTypeAndClassAndGroupForGLSegmentSetup(CType(dgItems.ItemsSource, GLSegmentSetupList))

            Dim totalSegments As Integer = 0
            clCommonFunctions.GetTotalSegmentCounts(dal, objGLSegmentFormatSetup, totalSegments)

            Dim strSegmentName As String = String.Empty
            Dim intSegmentLength As Integer = -1
            Dim intSegmentFormat As Integer = 0

            'Get Segment detail for current segment
            clCommonFunctions.GetSegmentFormatDetailsThroughSegmentId(dal, segmentId, objGLSegmentFormatSetup, strSegmentName, intSegmentLength, intSegmentFormat)

            ' The call's parameters run name, format, length, so intSegmentLength holds the format
            ' and intSegmentFormat the length. This requires a named segment, a format of 0 or
            ' more, a length above 0 and bitIsUsed on the format row. Anything else gets the
            ' conversion message.
            If Not String.IsNullOrWhiteSpace(strSegmentName) AndAlso intSegmentLength >= 0 AndAlso intSegmentFormat > 0 AndAlso objGLSegmentFormatSetup.bitIsUsed Then
                ' SaveSegmentData reports its own errors, so CreateNewAccounts still starts after
                ' a failed row save.
                SaveSegmentData(segmentId)
                CreateNewAccounts(totalSegments)
            Else
                MessageBox.Show("First Convert your Existing Accounts to the New Account Structure Before Adding New Accounts.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closes with Result True after the same checks used for account creation and after converting
    ''' labels to ids on the grid rows. Nothing is written to the database here; the grid rows carry
    ''' the derived ids.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        txtSearch.Text = String.Empty

        If IsNothing(Me) = False Then
            If (CType(dgItems.ItemsSource, GLSegmentSetupList).Count <= 0) Then
                MessageBox.Show("Please insert at least one segment code and description in grid.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Return
            End If

            If (segmentId = 1 AndAlso ValidationForAccClassAndGroupForSeg1(CType(dgItems.ItemsSource, GLSegmentSetupList))) Then
                Return
            End If

            SetAccTypeAndClassAndGroupForGLSegmentSetup(CType(dgItems.ItemsSource, GLSegmentSetupList))

            Result = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click
        If IsNothing(Me) = False Then
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected rows after one confirmation. Saved rows, those with an id above 0, are
    ''' removed from the database at once unless an account number uses the code in the row's
    ''' segment position; in that case the user is told and the row stays. Unsaved rows simply leave
    ''' the grid. Deleted rows are collected and removed from ItemsSource after the loop, so the
    ''' selection is not changed while it is being walked.
    ''' </summary>
    Private Sub mnuDelete_Click(sender As Object, e As RoutedEventArgs) Handles mnuDelete.Click
        If dgItems.SelectedItems.Count <> 0 Then
            Try
                Dim objList As GLSegmentSetupList = CType(dgItems.ItemsSource, GLSegmentSetupList)
                Dim objDeletedList As New GLSegmentSetupList

                If dgItems.SelectedItems.Count = 1 Then
                    If MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then
                        Return
                    End If
                Else
                    If MessageBox.Show("Are you sure you want to remove these " & dgItems.SelectedItems.Count & " items?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then
                        Return
                    End If
                End If
                ' Loaded once and reused for every selected row.
                Dim lstAllAccount As BindingList(Of Account) = dal.Accounts_SelectAll
                For Each objItem As GLSegmentSetup In dgItems.SelectedItems
                    If objItem.intSegmentSetupId IsNot Nothing AndAlso objItem.intSegmentSetupId > 0 Then
                        Dim bitHaveAccount As Boolean = False
                        For Each objAccount As Account In lstAllAccount
                            Dim lstGLNumber = objAccount.intGLNumber.Split("-")
                            ' Same split-on-"-" test as IsSegmentCodeUsedInAccount, but keyed by
                            ' the row's own intSegmentId. The length guard skips account numbers
                            ' with fewer parts.
                            If lstGLNumber.Length >= objItem.intSegmentId AndAlso CType(lstGLNumber(objItem.intSegmentId - 1), String) = CType(objItem.strCode, String) Then
                                bitHaveAccount = True
                                Exit For
                            End If
                        Next
                        If bitHaveAccount = True Then
                            MessageBox.Show("You cannot delete " + objItem.strCode + " as it is already in use.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                            Continue For
                        Else
                            dal.GLSegmentSetup_Delete(objItem.intSegmentSetupId)
                            objDeletedList.Add(objItem)
                        End If
                    Else
                        objDeletedList.Add(objItem)
                    End If
                Next

                For i As Integer = 0 To objDeletedList.Count - 1
                    objList.Remove(objDeletedList(i))
                Next
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks a code cell as it is entered. The code must be at least segmentLength characters and
    ''' must not match another row's code, ignoring case. When an existing code is being changed,
    ''' the old code must not appear in any account number for this segment. Each failure sets a
    ''' critical error message and stops the checks.
    ''' </summary>
    Private Sub colCode_Validate(sender As Object, e As GridCellValidationEventArgs)
        Dim objRow As GLSegmentSetup = TryCast(dgItems.GetRow(e.RowHandle), GLSegmentSetup)

        If e.Value IsNot Nothing Then
            Dim oldStrCode As String = CType(e.CellValue, String)
            Dim newStrCode As String = CType(e.Value, String)

            ''check for min length
            If (CType(e.Value, String)).Length < segmentLength Then
                e.IsValid = False
            Else
                ' Any accepted code clears the row's class label. Segment-1 row validation then
                ' requires a class to be picked again, from the list for the code's possibly new
                ' type.
                objRow.strAccountClass = String.Empty
                e.IsValid = True
            End If


            If (Not e.IsValid) Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "Code incomplete."
                Return
            End If

            ' Rows are compared by their position in the list, so the row being edited does not
            ' match itself. For example, "AB12" conflicts with an existing "ab12".
            For Each item As GLSegmentSetup In CType(dgItems.ItemsSource, GLSegmentSetupList)
                '' check for unique account number...
                If (item.strCode IsNot Nothing And newStrCode IsNot Nothing AndAlso item.strCode.ToLower() = newStrCode.ToLower()) AndAlso (CType(dgItems.ItemsSource, GLSegmentSetupList).IndexOf(item) <> CType(dgItems.ItemsSource, GLSegmentSetupList).IndexOf(CType(e.Row, GLSegmentSetup))) Then
                    e.IsValid = False
                    Exit For
                End If
            Next

            If (Not e.IsValid) Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "This Code Already Exists."
                Return
            End If

            ' A rename is refused when the previous code is in use, and also when the lookup
            ' itself failed, because IsSegmentCodeUsedInAccount returns True after an error. A new
            ' row has no old code and skips this check.
            If oldStrCode IsNot Nothing AndAlso oldStrCode <> newStrCode Then
                If IsSegmentCodeUsedInAccount(segmentId, oldStrCode) Then
                    e.IsValid = False
                Else
                    e.IsValid = True
                End If

                If (Not e.IsValid) Then
                    e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                    e.ErrorContent = "You cannot update " & oldStrCode & " as it is already in use."
                    Return
                End If

                'prevent from updating code if already in account.
            End If
        End If
    End Sub

    Private Sub colDescription_Validate(sender As Object, e As GridCellValidationEventArgs)
    End Sub

    ''' <summary>
    ''' Checks a whole row on commit. A code needs a description and must be unique, ignoring case.
    ''' For segment 1 the code must also lie within the account legend's overall number range, and a
    ''' class and a group must be chosen. A row that passes everything and has both a code and a
    ''' description is flagged bitEdit.
    ''' </summary>
    Private Sub TableView_ValidateRow(ByVal sender As Object, ByVal e As GridRowValidationEventArgs)
        Dim newStrCode As String = CType(e.Row, GLSegmentSetup).strCode
        Dim newStrDescription As String = CType(e.Row, GLSegmentSetup).strDescription
        Dim newStrAccountClass As String = CType(e.Row, GLSegmentSetup).strAccountClass
        Dim newStrAccountGroup As String = CType(e.Row, GLSegmentSetup).strAccountGroup

        ''Check validation of Code and Description When Code is Entered
        If Not String.IsNullOrWhiteSpace(newStrCode) Then
            e.IsValid = Not String.IsNullOrWhiteSpace(newStrDescription)
            If (Not e.IsValid) Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "The description cannot be blank. Please enter description."
                Return
            Else
                For Each item As GLSegmentSetup In CType(dgItems.ItemsSource, GLSegmentSetupList)
                    '' check for unique account number...
                    If (item.strCode IsNot Nothing And newStrCode IsNot Nothing AndAlso item.strCode.ToLower() = newStrCode.ToLower()) AndAlso (CType(dgItems.ItemsSource, GLSegmentSetupList).IndexOf(item) <> CType(dgItems.ItemsSource, GLSegmentSetupList).IndexOf(CType(e.Row, GLSegmentSetup))) Then
                        e.IsValid = False
                        Exit For
                    End If
                Next

                If (Not e.IsValid) Then
                    e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                    e.ErrorContent = "This Code Already Exists."
                    Return
                End If

                ' For segment 1 the range is read from tblAccountsLegend on each validation, using
                ' the shared cn. bitOpenedHere makes sure the connection is closed only if this
                ' handler opened it, so a connection that was already open stays open.
                If segmentId = 1 Then

                    Dim bitOpenedHere As Boolean = False
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                        bitOpenedHere = True
                    End If

                    Dim intMinTotal As Integer
                    Dim intMaxTotal As Integer
                    Try
                        Using myCmd As New SqlClient.SqlCommand("SELECT MIN(intGLNumberFrom) FROM tblAccountsLegend", cn)
                            Dim objValue1 As Object = myCmd.ExecuteScalar
                            intMinTotal = CType(objValue1, Integer)
                        End Using

                        Using myCmd1 As New SqlClient.SqlCommand("SELECT MAX(intGLNumberTo) FROM tblAccountsLegend", cn)
                            Dim objValue2 As Object = myCmd1.ExecuteScalar
                            intMaxTotal = CType(objValue2, Integer)
                        End Using
                    Finally
                        If bitOpenedHere Then
                            cn.Close()
                        End If
                    End Try

                    ' For example, if the lowest intGLNumberFrom were 1000 and the highest
                    ' intGLNumberTo 9999, code "0500" would convert to 500 and be rejected. A code
                    ' that is not a number makes CType throw.
                    If CType(newStrCode, Integer) < intMinTotal OrElse CType(newStrCode, Integer) > intMaxTotal Then
                        e.IsValid = False
                    End If

                    If (Not e.IsValid) Then
                        e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                        e.ErrorContent = "Main Account numbers must be between " & CType(intMinTotal, String) & " and " & CType(intMaxTotal, String) & "."
                        Return
                    End If
                End If
            End If
        End If

        ''Check validation of Code and Description When Description is Entered
        If Not String.IsNullOrWhiteSpace(newStrDescription) Then
            e.IsValid = Not String.IsNullOrWhiteSpace(newStrCode)
            If (Not e.IsValid) Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "The code cannot be blank. Please enter code."
                Return
            End If
        End If

        ''Check validation on Account Class and Group
        If segmentId = 1 Then
            ' For segment 1 the class and group checks run even on a row with neither a code nor a
            ' description. Passing the class check sets bitClassEdit, which later makes the save
            ' ask whether existing accounts should take the new class.
            e.IsValid = Not String.IsNullOrWhiteSpace(newStrAccountClass)
            If (Not e.IsValid) Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "The account class cannot be blank. Please select account class."
                Return
            Else
                CType(e.Row, GLSegmentSetup).bitClassEdit = True
            End If

            e.IsValid = Not String.IsNullOrWhiteSpace(newStrAccountGroup)
            If (Not e.IsValid) Then
                e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
                e.ErrorContent = "The account type cannot be blank. Please select account type."
                Return
            End If
        End If

        ' bitEdit is set only here, and only when both the code and the description are present;
        ' blank rows stay unflagged.
        If (e.IsValid) Then
            If (Not String.IsNullOrWhiteSpace(newStrCode)) Then
                If Not String.IsNullOrWhiteSpace(newStrDescription) Then
                    CType(e.Row, GLSegmentSetup).bitEdit = True
                End If
            End If
        End If

    End Sub

    Private Sub TableView_HiddenEditor(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.EditorEventArgs)
        'This event is only to enable updating the data for class and type combobox
        If segmentId = 1 AndAlso e.Column.FieldName <> "strCode" AndAlso e.Column.FieldName <> "strDescription" Then
            dgItems.View.CommitEditing()
        End If
    End Sub

    ''' <summary>
    ''' Before an editor opens on a segment-1 row, that row's own class and group drop-downs are
    ''' refilled, so the class choices follow the row's current code.
    ''' </summary>
    Private Sub TblView_OnShowingEditor(ByVal sender As Object, ByVal e As DevExpress.Xpf.Grid.ShowingEditorEventArgs)
        If segmentId = 1 Then
            Dim lookup As GLSegmentSetup = TryCast(dgItems.GetRow(e.RowHandle), GLSegmentSetup)
            If lookup IsNot Nothing Then
                ' Inside the outer check lookup is never Nothing, so this condition is always True
                ' and the lists are rebuilt every time an editor opens.
                If lookup IsNot Nothing OrElse lookup.strAccountClasses.Count = 0 Then
                    LoadAccountClassItems(lookup)
                    LoadAccountTypeItems(lookup)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the grid to the segment chosen in the combo, after resetting the filters and the
    ''' search text. Position i becomes segment i + 1. This matches the names
    ''' FillSegmentNamesCombobox added only when no earlier segment was skipped there.
    ''' GetSegmentDetails must set the length, format and name before RefreshForm builds the mask
    ''' and the label from them.
    ''' </summary>
    Private Sub cboSegmentNames_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            cboAccountType.ItemsSource = Nothing
            cboAccountClass.ItemsSource = Nothing
            txtSearch.Text = String.Empty

            ' -1 remains when nothing is selected. It is not segment 1, so the filter panel is
            ' hidden and the details lookup matches no case.
            Dim intSegmentId As Integer = -1
            Select Case cboSegmentNames.SelectedIndex
                Case 0
                    intSegmentId = 1
                Case 1
                    intSegmentId = 2
                Case 2
                    intSegmentId = 3
                Case 3
                    intSegmentId = 4
                Case 4
                    intSegmentId = 5
                Case 5
                    intSegmentId = 6
                Case 6
                    intSegmentId = 7
                Case 7
                    intSegmentId = 8
                Case 8
                    intSegmentId = 9
                Case 9
                    intSegmentId = 10
            End Select

            SegmentRelatedControlsSettings(intSegmentId)
            GetSegmentDetails(intSegmentId)
            RefreshForm(intSegmentId)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps rows whose code or description contains the trimmed search text, ignoring case. It
    ''' queries the database again through GetSegmentSetupList, so the result holds fresh row
    ''' objects, and rows typed into the grid but not saved are not carried over. A blank search
    ''' matches every row, because every string contains the empty string.
    ''' </summary>
    Private Sub txtSearch_EditValueChanged(sender As Object, e As EditValueChangedEventArgs)
        Try
            Dim lstGLSegmentSetupSearch As New GLSegmentSetupList

            If segmentId = 1 Then

                ' For segment 1 the type and class combos also narrow the search. A class key of
                ' -1, meaning the placeholder or nothing selected, matches any class.
                Dim intClassKey As Integer = -1
                If cboAccountClass.SelectedItem IsNot Nothing Then
                    Dim kvp As KeyValuePair(Of Integer, String) = cboAccountClass.SelectedItem
                    intClassKey = kvp.Key
                End If

                For Each objSegment As GLSegmentSetup In GetSegmentSetupList()
                    ' SelectedIndex is compared with intAccType directly, so position 1 means type
                    ' 1, and so on. This lines up with AccoutTypeList when the legend's type ids
                    ' after the 0 placeholder come back as 1, 2, 3 in that order.
                    If cboAccountType.SelectedIndex > 0 Then
                        If objSegment.intAccType = cboAccountType.SelectedIndex Then

                            If intClassKey >= 0 AndAlso objSegment.intAccClass = intClassKey AndAlso (objSegment.strCode.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) OrElse objSegment.strDescription.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower())) Then
                                lstGLSegmentSetupSearch.Add(objSegment)
                            ElseIf intClassKey < 0 AndAlso (objSegment.strCode.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) OrElse objSegment.strDescription.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower())) Then
                                lstGLSegmentSetupSearch.Add(objSegment)
                            End If
                        End If
                    Else
                        If (objSegment.strCode.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) OrElse objSegment.strDescription.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower())) Then
                            lstGLSegmentSetupSearch.Add(objSegment)
                        End If
                    End If
                Next
            Else

                For Each objSegment As GLSegmentSetup In GetSegmentSetupList()
                    If (objSegment.strCode.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower()) OrElse objSegment.strDescription.ToLower().Contains(Convert.ToString(e.NewValue).Trim().ToLower())) Then
                        lstGLSegmentSetupSearch.Add(objSegment)
                    End If
                Next
            End If

            ' Replacing ItemsSource changes which rows Ok, delete and account creation work on:
            ' from now on they use this filtered list.
            dgItems.ItemsSource = lstGLSegmentSetupSearch
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the cached rows by the chosen type; index 0, the placeholder, shows all rows. It
    ''' then rebuilds the class combo for that type from the label table, which leaves the class
    ''' placeholder selected.
    ''' </summary>
    Private Sub cboAccountType_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            txtSearch.Text = String.Empty

            Dim intSearchAccType As Integer = cboAccountType.SelectedIndex

            Dim lstGLSegmentSetupSearch As New GLSegmentSetupList
            If intSearchAccType > 0 Then
                For Each objSegment As GLSegmentSetup In GetSegmentSetupList_FromList()
                    If objSegment.intAccType = intSearchAccType Then
                        lstGLSegmentSetupSearch.Add(objSegment)
                    End If
                Next
            Else
                For Each objSegment As GLSegmentSetup In GetSegmentSetupList_FromList()
                    lstGLSegmentSetupSearch.Add(objSegment)
                Next
            End If

            dgItems.ItemsSource = lstGLSegmentSetupSearch

            'Refreshing the account class as per account type
            GetAccountClassListDB(intSearchAccType)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

    ''' <summary>
    ''' Filters the cached rows by class. When no item is selected, for example after SelectedIndex
    ''' is set to -1, it returns without changing the grid. The placeholder key -1 falls back to the
    ''' type filter, or to all rows when no type is chosen.
    ''' </summary>
    Private Sub cboAccountClass_SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Try
            txtSearch.Text = String.Empty

            Dim intSearchAccClass As Integer = -1

            If cboAccountClass.SelectedItem IsNot Nothing Then
                Dim kvp As KeyValuePair(Of Integer, String) = cboAccountClass.SelectedItem
                intSearchAccClass = kvp.Key
            Else
                Return
            End If

            If intSearchAccClass > -1 Then
                Dim lstGLSegmentSetupSearch As New GLSegmentSetupList

                For Each objSegment As GLSegmentSetup In GetSegmentSetupList_FromList()
                    If objSegment.intAccClass = intSearchAccClass Then
                        lstGLSegmentSetupSearch.Add(objSegment)
                    End If
                Next

                dgItems.ItemsSource = lstGLSegmentSetupSearch
            Else
                Dim lstGLSegmentSetupSearch As New GLSegmentSetupList
                If cboAccountType.SelectedIndex > 0 Then
                    For Each objSegment As GLSegmentSetup In GetSegmentSetupList_FromList()
                        If objSegment.intAccType = cboAccountType.SelectedIndex Then
                            lstGLSegmentSetupSearch.Add(objSegment)
                        End If
                    Next
                Else
                    For Each objSegment As GLSegmentSetup In GetSegmentSetupList_FromList()
                        lstGLSegmentSetupSearch.Add(objSegment)
                    Next
                End If

                dgItems.ItemsSource = lstGLSegmentSetupSearch
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm)
        End Try
    End Sub

End Class
End Namespace
