#Region "Imports"

Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.DAL
Imports System.ComponentModel
Imports System.Data.SqlClient

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

    Private Sub frmAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '*** Establish DAL connection ***
        dal = New DAL(mSysVariables.PL_CurrentConnectionString)

        mskAccountNumber.Focus()

        ' The caption uses the configured name for cheques.
        lblCheque.Text = "Next " & mSystemVariables.PL_NameCheque & " Number:"

        '*** Set the account class and type of the account number segments that have none ***
        SetAccountClassAndType()

        '*** Load account number segment to format setup table and put the value into the object ***
        Dim lstSegmentFormatSetup As List(Of GLSegmentFormatSetup)
        ' Only the first record is used. With no record the designer mask stays in place.
        lstSegmentFormatSetup = dal.GLSegmentFormatSetup_SelectAll() '*** Will contain a single record ***
        If lstSegmentFormatSetup.Count > 0 Then
            Dim objGLSegmentFormatSetup As GLSegmentFormatSetup
            objGLSegmentFormatSetup = lstSegmentFormatSetup(0)
            objSegmentFormatSetup = objGLSegmentFormatSetup
            'RemoveHandler
            RemoveHandler Me.mskAccountNumber.TextChanged, AddressOf Me.mskAccountNumber_TextChanged
            ' The TextChanged handler is removed while the mask is assigned and added back
            ' afterwards, so setting the mask does not run the account-number handler before the
            ' form has finished loading.
            mskAccountNumber.Mask = objSegmentFormatSetup.strGLAccountSegment
            'AddHandler
            AddHandler Me.mskAccountNumber.TextChanged, AddressOf Me.mskAccountNumber_TextChanged
        End If

        ' The Catch shows any error from the caption read or the legend fill. The form still
        ' opens with whatever was filled before the error.
        ' The Finally closes the shared connection either way.
        Try
            '*** May have to Deselect these items in the load sequence of the Search Form ***
            dicMandatoryFields = New Dictionary(Of String, Boolean)

            '*** Open connection ***
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' The column order is a contract with the loop below: columns 0 to 5 are the field
            ' captions and columns 6 to 11 are their mandatory flags, so caption n is read with
            ' R.Item(n) and its flag with R.Item(n + 6).
            Dim cmd As New SqlCommand("SELECT strGL1, strGL2, strGL3, strGL4, strGL5, strGL6, bitGL1, bitGL2, bitGL3, bitGL4, bitGL5, bitGL6 FROM tblOptFields", mSystemVariables.cn)
            Using R As SqlDataReader = cmd.ExecuteReader

                ' A second row would add the same txtField keys again, and Dictionary.Add throws
                ' on a repeated key. Control would then jump to the Catch below before the legend
                ' is filled.
                While R.Read
                    ' A field gets its caption and a mandatory entry only when its caption is not
                    ' empty. Fields with an empty or NULL caption keep the designer label and have
                    ' no key in dicMandatoryFields.
                    If Len(Convert.ToString(R.Item(0))) > 0 Then
                        '*** Label on form ***
                        Me.lblField1.Text = CStr(R.Item(0)) & ":"

                        'a required field -- mandatory entry
                        dicMandatoryFields.Add("txtField1", CBool(R.Item(6)))

                        If CBool(R.Item(6)) = True Then
                            infoProvider.SetError(txtField1, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(Convert.ToString(R.Item(1))) > 0 Then
                        Me.lblField2.Text = CStr(R.Item(1)) & ":"

                        'a required field -- mandatory entry
                        dicMandatoryFields.Add("txtField2", CBool(R.Item(7)))

                        If CBool(R.Item(7)) = True Then
                            infoProvider.SetError(txtField2, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(Convert.ToString(R.Item(2))) > 0 Then
                        Me.lblField3.Text = CStr(R.Item(2)) & ":"

                        'a required field -- mandatory entry
                        dicMandatoryFields.Add("txtField3", CBool(R.Item(8)))

                        If CBool(R.Item(8)) = True Then
                            infoProvider.SetError(txtField3, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(Convert.ToString(R.Item(3))) > 0 Then
                        Me.lblField4.Text = CStr(R.Item(3)) & ":"

                        'a required field -- mandatory entry
                        dicMandatoryFields.Add("txtField4", CBool(R.Item(9)))

                        If CBool(R.Item(9)) = True Then
                            infoProvider.SetError(txtField4, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(Convert.ToString(R.Item(4))) > 0 Then
                        Me.lblField5.Text = CStr(R.Item(4)) & ":"

                        'a required field -- mandatory entry
                        dicMandatoryFields.Add("txtField5", CBool(R.Item(10)))

                        If CBool(R.Item(10)) = True Then
                            infoProvider.SetError(txtField5, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If

                    If Len(Convert.ToString(R.Item(5))) > 0 Then
                        Me.lblField6.Text = CStr(R.Item(5)) & ":"

                        'a required field -- mandatory entry
                        dicMandatoryFields.Add("txtField6", CBool(R.Item(11)))

                        If CBool(R.Item(11)) = True Then
                            infoProvider.SetError(txtField6, frmMandatoryFields.strMandatoryMessage)
                        End If
                    End If
                End While

                R.Close()
            End Using

            ' The legend is cleared before it is filled, so loading again does not duplicate rows.
            Me.lvwLegend.Items.Clear()

            'create a new object of the clAcctLegend
            Dim objAcctLegend As New clAcctLegend(False, Nothing)
            Dim li As ListViewItem

            For iCount As Integer = 0 To objAcctLegend.Count - 1

                'CHANGED FOR RANGES
                '*** Populate the Account Legend listview control ***
                li = Me.lvwLegend.Items.Add(objAcctLegend.Item(iCount).GLNumberFrom) 'Account number From
                ' The second column shows the whole range as "from - to".
                li.SubItems.Add(objAcctLegend.Item(iCount).GLNumberFrom & " - " & objAcctLegend.Item(iCount).GLNumberTo) ' To Accoutn number
                li.SubItems.Add(mSysFunctions.AccountLegend(objAcctLegend.Item(iCount).AccType)) 'Account description
            Next

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me.ParentForm, False)
        Finally

            Try
                ' ConnectionState.Closed is 0, so any non-zero state counts as True here, and the
                ' connection is closed whenever it is not already closed.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        Try

            ' The twelve budget captions start at the month the current fiscal year began and wrap
            ' past December. A year beginning in April gives April for lblBudget1 and March for
            ' lblBudget12.
            lblBudget1.Text = MonthName(mSysVariables.dteCurrentYearBegan.Month, False) & ":"
            lblBudget2.Text = MonthName(DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget3.Text = MonthName(DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget4.Text = MonthName(DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget5.Text = MonthName(DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget6.Text = MonthName(DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget7.Text = MonthName(DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget8.Text = MonthName(DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget9.Text = MonthName(DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget10.Text = MonthName(DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget11.Text = MonthName(DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan).Month, False) & ":"
            lblBudget12.Text = MonthName(DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan).Month, False) & ":"

        Catch
            'Dates for April to Monthname error 
        End Try

        '*** This tab was made public since the Edit Account command button needs
        '*** to make this tab visible
        '************************************************************************
        If Me.TabControl1.TabPages.Contains(tpgFiles) Then
            ' The Files tab is loaded with the account number shown at load time.
            intAcctNumberInDB = Me.mskAccountNumber.Text
            RefreshFiles()
        End If

        Dim R1 As Integer
        Dim G1 As Integer
        Using graphics = Me.CreateGraphics()
            R1 = graphics.DpiX
            G1 = graphics.DpiY
        End Using
        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example 120 triggers it, while 96 and 144 do not.
        If 100 < R1 And R1 < 125 Then
            Dim KeepFonts As New List(Of String)
            Dim f As New FontResize
            ' KeepFonts is passed empty, so no control is listed as exempt from the resize.
            f.ChangeFontSize(Me, KeepFonts)
        End If
    End Sub

    ''' <summary>
    ''' Fills the five class combos from the list data by the exact strAcctType text. Rows with any
    ''' other type are ignored. The combos are cleared first, so calling this again does not
    ''' duplicate items.
    ''' </summary>
    Private Sub LoadAccountClasses()

        Me.cboClassAsset.Items.Clear()
        Me.cboClassLiab.Items.Clear()
        Me.cboClassEquit.Items.Clear()
        Me.cboClassRev.Items.Clear()
        Me.cboClassExp.Items.Clear()

        '*** Establish DAL connection ***
        '*******************************
        If dal Is Nothing Then
            ' The DAL is created here when it does not exist yet, because this may run before Load
            ' has created it.
            dal = New DAL(mSysVariables.PL_CurrentConnectionString)
        End If

        Dim dt As DataTable
        dt = dal.LoadListData
        If dt.Rows.Count > 0 Then
            For i As Integer = 0 To dt.Rows.Count - 1
                '*** Retrieve the information for each item in the ListData table
                If dt(i).Item("strAcctType") = "Assets" Then
                    cboClassAsset.Items.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Liability" Then
                    cboClassLiab.Items.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Equity" Then
                    cboClassEquit.Items.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Revenue" Then
                    cboClassRev.Items.Add(dt(i).Item("strCustomLabel"))
                ElseIf dt(i).Item("strAcctType") = "Expense" Then
                    cboClassExp.Items.Add(dt(i).Item("strCustomLabel"))
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Gives each account-number segment that lacks a class, type or group code the defaults of its
    ''' legend type. It then saves every described segment and pushes the values to the accounts
    ''' that contain the segment.
    ''' </summary>
    Private Sub SetAccountClassAndType()

        Dim objAcctLegend As New clAcctLegend(False, Nothing)

        Dim objGLSegmentSetup As New GLSegmentSetup
        objGLSegmentSetup.intSegmentId = 1

        Dim lstSegmentSetup As BindingList(Of GLSegmentSetup)
        lstSegmentSetup = dal.GLSegmentSetup_Search(objGLSegmentSetup)

        ' This first pass only finds out whether any segment lacks a class, type or group code.
        ' When every segment is complete, nothing is saved and no prompt is shown.
        Dim bContinue As Boolean = False
        For Each objGLSegmentSetup In lstSegmentSetup
            If objGLSegmentSetup.intAccClass.HasValue = True AndAlso
                objGLSegmentSetup.intAccType.HasValue = True AndAlso objGLSegmentSetup.intGroupCode.HasValue = True Then
                '*** Continue ***
            Else
                bContinue = True
            End If
        Next


        If bContinue = True Then
            For Each objGLSegmentSetup In lstSegmentSetup
                If objGLSegmentSetup.intAccClass.HasValue = True AndAlso
                    objGLSegmentSetup.intAccType.HasValue = True AndAlso objGLSegmentSetup.intGroupCode.HasValue = True Then
                    '*** Continue ***
                Else
                    '*** Account Class and Type not set ***
                    If objAcctLegend.IsCorrectAccount(objGLSegmentSetup.strCode, 1) Then
                        ' The legend index that matches the code becomes the account type (1 to
                        ' 5), paired with a fixed class for that type and group code 1. A code
                        ' that fits no legend range keeps null values.
                        objGLSegmentSetup.intAccClass = 0
                        objGLSegmentSetup.intAccType = 1
                        objGLSegmentSetup.intGroupCode = 1
                    ElseIf objAcctLegend.IsCorrectAccount(objGLSegmentSetup.strCode, 2) Then
                        objGLSegmentSetup.intAccClass = 10
                        objGLSegmentSetup.intAccType = 2
                        objGLSegmentSetup.intGroupCode = 1
                    ElseIf objAcctLegend.IsCorrectAccount(objGLSegmentSetup.strCode, 3) Then
                        objGLSegmentSetup.intAccClass = 21
                        objGLSegmentSetup.intAccType = 3
                        objGLSegmentSetup.intGroupCode = 1
                    ElseIf objAcctLegend.IsCorrectAccount(objGLSegmentSetup.strCode, 4) Then
                        objGLSegmentSetup.intAccClass = 29
                        objGLSegmentSetup.intAccType = 4
                        objGLSegmentSetup.intGroupCode = 1
                    ElseIf objAcctLegend.IsCorrectAccount(objGLSegmentSetup.strCode, 5) Then
                        objGLSegmentSetup.intAccClass = 34
                        objGLSegmentSetup.intAccType = 5
                        objGLSegmentSetup.intGroupCode = 1
                    End If
                End If
            Next

            '*** GL Account Numbers ***
            For Each objGLSegmentSetup In lstSegmentSetup
                '*** Save the segment if it has a code and a description ***
                If Not String.IsNullOrEmpty(objGLSegmentSetup.strCode) AndAlso
                  Not String.IsNullOrEmpty(objGLSegmentSetup.strDescription) Then
                    ' Each segment with a code and a description is saved and its accounts are
                    ' updated in its own transaction, on a connection that is opened and closed
                    ' per segment. A failure rolls back only that segment.
                    Dim trnResult As SqlTransaction = Nothing
                    Try

                        '*** Open connection ***
                        '*************************
                        If mSystemVariables.cn.State <> ConnectionState.Open Then
                            mSystemVariables.cn.Open()
                        End If

                        '*** Initialize transaction ***
                        '*********************************
                        trnResult = mSystemVariables.cn.BeginTransaction

                        Dim objGLSegmentSetup_Save As New GLSegmentSetup

                        objGLSegmentSetup_Save.intSegmentSetupId = objGLSegmentSetup.intSegmentSetupId
                        objGLSegmentSetup_Save.intSegmentId = 1
                        objGLSegmentSetup_Save.strCode = objGLSegmentSetup.strCode
                        objGLSegmentSetup_Save.strDescription = objGLSegmentSetup.strDescription
                        ' The saved copy is always written with bitIsPrimary False and segment id
                        ' 1, whatever the loaded row held.
                        objGLSegmentSetup_Save.bitIsPrimary = False

                        objGLSegmentSetup_Save.intAccType = objGLSegmentSetup.intAccType
                        objGLSegmentSetup_Save.intAccClass = objGLSegmentSetup.intAccClass
                        objGLSegmentSetup_Save.intGroupCode = objGLSegmentSetup.intGroupCode

                        dal.GLSegmentSetup_Save(objGLSegmentSetup_Save, mSystemVariables.cn, trnResult)

                        Dim lstAccount As BindingList(Of Account) = dal.Accounts_SelectAll(mSystemVariables.cn, trnResult)
                        If lstAccount IsNot Nothing And lstAccount.Count > 0 Then

                            Dim lstAccount_segment_code As List(Of Account)
                            lstAccount_segment_code = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, objGLSegmentSetup.strCode, lstAccount, mSystemVariables.cn, trnResult)

                            ' The prompt and the narrowing by class happen only when bitClassEdit
                            ' is set. Without it, every account that contains the segment code is
                            ' updated with no question asked.
                            If objGLSegmentSetup.bitClassEdit = True Then
                                If lstAccount_segment_code IsNot Nothing And lstAccount_segment_code.Count > 0 Then
                                    lstAccount_segment_code = clCommonFunctions.GetAllAccountsFromAccountNumberClass(objGLSegmentSetup.intAccClass.Value, lstAccount_segment_code)
                                End If
                                If lstAccount_segment_code IsNot Nothing And lstAccount_segment_code.Count > 0 Then
                                    '*** Would you like to update? No then check the next one in the list. Yes then update
                                    If MessageBox.Show("Would you like to Update the Account Class for All Accounts that contain segment (" & objGLSegmentSetup.strCode & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                                        ' Answering No skips only the account updates. Skip1 still
                                        ' commits, so the segment row saved above is kept.
                                        GoTo Skip1
                                    End If
                                End If
                            End If

                            For Each objAccount In lstAccount_segment_code
                                ' Value throws when the segment still has no group, type or class.
                                ' The Catch then rolls back this segment's save and shows the
                                ' error, and the loop goes on to the next segment.
                                dal.Accounts_UpdateGroupCodeTypeClass(objAccount.intGLNumber, objGLSegmentSetup.intGroupCode.Value, objGLSegmentSetup.intAccType.Value, objGLSegmentSetup.intAccClass.Value, mSystemVariables.cn, trnResult)
                            Next

                        End If
Skip1:
1112:
                        '*** Commit the database transactions ***
                        '******************************************
                        trnResult.Commit()

                    Catch ex As Exception
                        '*** Rollback the current transaction ***
                        '******************************************
                        If trnResult IsNot Nothing Then
                            trnResult.Rollback()
                        End If
                        mSystemVariables.ErrorDialog.Show(ex, Me.ParentForm, False)
                    Finally
                        '*** Close the Connection ***
                        '******************************
                        If mSystemVariables.cn.State Then
                            mSystemVariables.cn.Close()
                        End If

                    End Try
                End If
            Next

        End If


    End Sub
    ''' <summary>
    ''' Sets which controls are visible and enabled from the chosen option and the account number.
    ''' Sub and full accounts get the class combo of their legend type, and every other option gets
    ''' the header layout.
    ''' </summary>
    Private Sub SetupForm()

        'Code used to control the CBO fields of a the form when the account number changes
        cboClassAsset.Visible = False
        cboClassEquit.Visible = False
        cboClassExp.Visible = False
        cboClassLiab.Visible = False
        cboClassRev.Visible = False

        'new method for the account legend
        If Me.optSubAcct.Checked = True Or Me.optFull.Checked = True Then

            '*** Set the settings for this to default values ***
            '*****************************************************
            Me.chkAllowProfitCenters.Enabled = True
            Me.lblOpenBalance.Enabled = mSystemVariables.PL_HistoryOn
            Me.lblOpenBalance.Text = "Opening Balance in (" & mSystemVariables.PL_HomeCurrencyCode & "):"

            Me.nudOpenBalanceHome.Enabled = mSystemVariables.PL_HistoryOn

            'Code used for the status check box
            Me.chkInactive.Enabled = True

            Me.pnlRecon.Visible = True
            Me.pnlBudget.Visible = True
            Me.pnlOptFieldsDisable.Visible = False
            Me.pnlOptFieldsDisable.SendToBack()
            Me.pnlSecurityDisable.Visible = False
            Me.pnlSecurityDisable.SendToBack()

            'Code used to select the account class for a sub account number
            Me.lblAccountClass.Visible = True

            'Code used to allow the addition of a department to the account
            Me.lvwDepartments.Visible = True
            Me.lblDepartments.Visible = True

            'Hide the Warning Label
            Me.Label17.Visible = False

            'Create new variable for new method for Account Legend
            Dim _acctLegend As New clAcctLegend(False, Nothing)

            'variables for CHANGED FOR COMPANY RANGES
            Dim _compAccountFrom As clAccountLegend
            _compAccountFrom = _acctLegend.Item(2)

            'variables for CHANGED FOR COMPANY RANGES
            Dim segValue As Integer
            segValue = 0

            '''Edited the If statement below in order to accomodate the allow blanks check box on yearend.
            '''Added the 'AndAlso"Me.mskAccountNumber.Text.trim <> "-""

            If (Not String.IsNullOrEmpty(Me.mskAccountNumber.Text) And Me.mskAccountNumber.Text.Trim <> "-") Then

                If (Me.mskAccountNumber.Text.Contains("-")) Then
                    ' Only the first segment is compared with the company range, for example
                    ' "1200-000-002" gives 1200. Empty text or a bare "-" leaves segValue at 0,
                    ' and 0 is then tested against the range like any other number.
                    segValue = Me.mskAccountNumber.Text.Split("-"c)(0)
                Else
                    segValue = CInt(Me.mskAccountNumber.Text)
                End If
            End If

            '''SegValue may be empty since the 'allow blanks' on the yes/no box was checked. Need to set for default and say true 

            If (segValue > _compAccountFrom.GLNumberTo) Or (segValue < _compAccountFrom.GLNumberFrom) Then
                Me.chkAllowProfitCenters.Enabled = True
            Else
                Me.chkAllowProfitCenters.Checked = False
                Me.chkAllowProfitCenters.Enabled = False
            End If


            'Allow or disallow the settings depening on the account type by passing the account value and the type value like:  ("0000-000-002", 1)
            If (_acctLegend.IsCorrectAccount(Me.mskAccountNumber.Text, 1)) = True Then

                'If the account type listed in argument 2 is correct, these things are true
                Me.nudOpenBalanceHome.Enabled = mSystemVariables.PL_HistoryOn

                Me.cboClassAsset.Visible = True
                Me.pnlRecon.Enabled = True
                Me.pnlBudget.Enabled = True

                If strAccountClass IsNot Nothing Then
                    Me.cboClassAsset.SelectedItem = strAccountClass
                    Me.cboClassAsset.Enabled = True
                End If

                '*** Code below for the multicurrency option when selecting certain account classes
                If (Me.cboClassAsset.SelectedIndex = 1 Or Me.cboClassAsset.SelectedIndex = 2) Then

                    Me.gbxBankCash.Enabled = True

                    ' The foreign opening balance is enabled only when history and multicurrency
                    ' are both on and the selected currency differs from the home currency. Every
                    ' other path disables it.
                    If (mSystemVariables.PL_HistoryOn And mSystemVariables.PL_MulticurrencyEnabled) Then
                        ' vbTextCompare ignores case, so "usd" and "USD" count as the home
                        ' currency and the foreign opening balance stays disabled.
                        If StrComp(mSystemVariables.PL_HomeCurrencyCode, Me.cboCurrencyCodes.Text, vbTextCompare) <> 0 Then
                            Me.lblOpenBalanceF.Enabled = True
                            Me.lblOpenBalanceF.Text = "Opening Balance in (" & Me.cboCurrencyCodes.Text & "):"
                            Me.nudOpenBalanceF.Enabled = True
                        Else
                            Me.nudOpenBalanceF.Enabled = False
                            Me.lblOpenBalanceF.Enabled = False
                        End If
                    Else
                        Me.nudOpenBalanceF.Enabled = False
                        Me.lblOpenBalanceF.Enabled = False
                    End If
                Else
                    Me.gbxBankCash.Enabled = False
                    Me.nudOpenBalanceF.Enabled = False
                    Me.lblOpenBalanceF.Enabled = False
                End If
                'end of method

            ElseIf (_acctLegend.IsCorrectAccount(Me.mskAccountNumber.Text, 2)) = True Then
                'If the account type listed in argument 2 is correct, these things are true
                Me.nudOpenBalanceHome.Enabled = mSystemVariables.PL_HistoryOn

                Me.cboClassLiab.Visible = True
                Me.pnlRecon.Enabled = True
                Me.pnlBudget.Enabled = True

                If strAccountClass IsNot Nothing Then
                    Me.cboClassLiab.SelectedItem = strAccountClass
                    Me.cboClassLiab.Enabled = True
                End If

                '*** Code below for the multicurrency option when selecting certain account classes
                If (Me.cboClassLiab.SelectedIndex = 1 Or Me.cboClassLiab.SelectedIndex = 2) Then

                    Me.gbxBankCash.Enabled = True

                    If (mSystemVariables.PL_HistoryOn And mSystemVariables.PL_MulticurrencyEnabled) Then
                        If StrComp(mSystemVariables.PL_HomeCurrencyCode, Me.cboCurrencyCodes.Text, vbTextCompare) <> 0 Then
                            Me.lblOpenBalanceF.Enabled = True
                            Me.lblOpenBalanceF.Text = "Opening Balance in (" & Me.cboCurrencyCodes.Text & "):"
                            Me.nudOpenBalanceF.Enabled = True
                        Else
                            Me.nudOpenBalanceF.Enabled = False
                            Me.lblOpenBalanceF.Enabled = False
                        End If
                    Else
                        Me.nudOpenBalanceF.Enabled = False
                        Me.lblOpenBalanceF.Enabled = False
                    End If
                Else
                    Me.gbxBankCash.Enabled = False
                    Me.nudOpenBalanceF.Enabled = False
                    Me.lblOpenBalanceF.Enabled = False
                End If

            ElseIf (_acctLegend.IsCorrectAccount(Me.mskAccountNumber.Text, 3)) = True Then

                'If the account type listed in argument 3 is correct, these things are true
                Me.nudOpenBalanceHome.Enabled = mSystemVariables.PL_HistoryOn

                Me.cboClassEquit.Visible = True
                ' Equity, revenue and expense accounts cannot be reconciled, so the recon check is
                ' also cleared here, and the value is not just hidden behind a disabled panel.
                Me.pnlRecon.Enabled = False
                Me.pnlBudget.Enabled = True
                Me.chkRecon.Checked = False

                Me.gbxBankCash.Enabled = False
                Me.nudOpenBalanceF.Enabled = False
                Me.lblOpenBalanceF.Enabled = False

                If strAccountClass IsNot Nothing Then
                    Me.cboClassEquit.SelectedItem = strAccountClass
                    Me.cboClassEquit.Enabled = True
                End If

            ElseIf (_acctLegend.IsCorrectAccount(Me.mskAccountNumber.Text, 4)) = True Then

                'If the account type listed in argument 4 is correct, these things are true
                Me.nudOpenBalanceHome.Enabled = mSystemVariables.PL_HistoryOn

                Me.cboClassRev.Visible = True
                Me.pnlRecon.Enabled = False
                Me.chkRecon.Checked = False
                Me.pnlBudget.Enabled = True

                Me.gbxBankCash.Enabled = False
                Me.nudOpenBalanceF.Enabled = False
                Me.lblOpenBalanceF.Enabled = False

                If strAccountClass IsNot Nothing Then
                    Me.cboClassRev.SelectedItem = strAccountClass
                    Me.cboClassRev.Enabled = True
                End If

            ElseIf (_acctLegend.IsCorrectAccount(Me.mskAccountNumber.Text, 5)) = True Then

                'If the account type listed in argument 5 is correct, these things are true
                Me.nudOpenBalanceHome.Enabled = mSystemVariables.PL_HistoryOn

                Me.cboClassExp.Visible = True
                Me.pnlRecon.Enabled = False
                Me.chkRecon.Checked = False
                Me.pnlBudget.Enabled = True

                Me.gbxBankCash.Enabled = False
                Me.nudOpenBalanceF.Enabled = False
                Me.lblOpenBalanceF.Enabled = False

                If strAccountClass IsNot Nothing Then
                    Me.cboClassExp.SelectedItem = strAccountClass
                    Me.cboClassExp.Enabled = True
                End If

            End If

        Else
            ' Header and total kinds carry no balances or settings. Values are zeroed and checks
            ' are cleared, not only disabled, so nothing stale stays with such an account.
            Me.lblOpenBalance.Enabled = False
            Me.lblOpenBalanceF.Enabled = False
            Me.nudOpenBalanceHome.Enabled = False
            Me.nudOpenBalanceF.Enabled = False
            Me.nudOpenBalanceHome.Value = 0
            Me.nudOpenBalanceF.Value = 0

            Me.chkInactive.Checked = False
            Me.chkInactive.Enabled = False

            Me.chkRecon.Checked = False
            Me.pnlRecon.Visible = False
            Me.chkBudget.Checked = False
            Me.pnlBudget.Visible = False
            Me.pnlOptFieldsDisable.Visible = True
            ' The disable panels are brought in front of the optional-field and security areas to
            ' cover them. The sub or full account branch sends them back.
            Me.pnlOptFieldsDisable.BringToFront()
            Me.pnlSecurityDisable.Visible = True
            Me.pnlSecurityDisable.BringToFront()

            Me.chkEnableSecurity.Checked = False

            'Reseting the option fields for the account number
            '***************************************************
            Me.txtField1.Clear()
            Me.txtField2.Clear()
            Me.txtField3.Clear()
            Me.txtField4.Clear()
            Me.txtField5.Clear()
            Me.txtField6.Clear()

            'Hide the account class label for a header account number
            Me.lblAccountClass.Visible = False

            Me.gbxBankCash.Enabled = False

            'Changes the visibility of the allow department items on the form
            Me.chkAllowProfitCenters.Checked = False
            Me.chkAllowProfitCenters.Enabled = False

            Me.lvwDepartments.Visible = False
            Me.lblDepartments.Visible = False

            For Each tdList As ListViewItem In Me.lvwDepartments.Items

                ' Unchecking every department keeps a header or total account from keeping
                ' departments that were ticked before the kind changed.
                tdList.Checked = False
                '*** Resolved this bug where the departments would still appear
                '*** with the account number with the checkbox disabled.


            Next

            Me.Label17.Visible = True

        End If

    End Sub

    Private Sub nudAcctNumber_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAcctNumber.Enter

        'Start from index zero selecting a 1000 characters
        Me.nudAcctNumber.Select(0, 1000)

    End Sub

    ''' <summary>
    ''' The layout is rebuilt before GoodToGo, so the save state reflects the new setup.
    ''' </summary>
    Private Sub nudAcctNumber_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAcctNumber.ValueChanged

        'used to set the configuration of the form once the account number changes
        SetupForm()

        'used to disable and enable the save button depending on if there is an account no.
        GoodToGo()


    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged both when it is cleared and when it is set, so one
    ''' click runs this twice. The second run sees the final option and decides the layout.
    ''' </summary>
    Private Sub CheckedChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSubTotal.CheckedChanged, optSubAcct.CheckedChanged, optFull.CheckedChanged, optGroupHead.CheckedChanged, optGroupTotal.CheckedChanged

        '*** Reset the Form when clicking of the other Option buttons. Used to return the form to the 
        '*** New Account state
        '*********************************************************************************************
        SetupForm()

        GoodToGo()

    End Sub

End Class
End Namespace
