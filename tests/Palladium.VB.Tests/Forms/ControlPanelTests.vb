' 001's control panel (frmMain_Control, opened in frmMain's panel as its company tree's Control
' node opens it) and the tools its items run, against the sample company (CreateDB + InstallCompany)
' on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Every test here writes shared static state: mSystemVariables, mSysVariables, the current
    ''' user and Application.OpenForms. Sharing the "VBSqlServer" collection keeps them from running
    ''' at the same time.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ControlPanelTests
        ''' <summary>
        ''' The fixture is handed to AccountsTests.CreateSampleCompany, which each test calls with
        ''' its own extra SQL to get a company database and its connection string.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The panel as frmMain shows it for the session's user; runs the item tagged strTag as a double-click does.</summary>
        Private Shared Sub RunItem(ByVal strTag As String, ByVal [step] As Func(Of Form, Boolean), Optional ByVal blnExclusive As Boolean = False)
            ' This is called before the session insert below, which opens its connection from
            ' mSysVariables.PL_CurrentConnectionString.
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            ' The session the program's start records for its user, which an item checks first (a test run before may have left one).
            Dim strSessionUser As String = Global.Palladium.ViewModels.HelperClasses.CommonProperties.PL_oCurrentUser.UserName
            ' When no user name is recorded, no session row is written and the item runs with
            ' whatever session rows the database already has.
            If strSessionUser IsNot Nothing Then
                ' Both values go in as parameters, so a user name containing a quote cannot break
                ' the statement.
                Using cn As New SqlConnection(mSysVariables.PL_CurrentConnectionString), cmd As New SqlCommand("INSERT INTO tblUserSession (strUserName, uidSessionID) VALUES (@SQUser, @SQSession)", cn)
                    cmd.Parameters.AddWithValue("@SQUser", strSessionUser)
                    cmd.Parameters.AddWithValue("@SQSession", Global.Palladium.Common.Shared.SystemVariables.UserSessionID)
                    cn.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End If
            ' Both forms are disposed at End Using. mSystemVariables.MainForm points at this
            ' frmMain only while the item runs, so code that reaches for the main window finds it.
            Using main As New frmMain, panel As New frmMain_Control
                mSystemVariables.MainForm = main
                main.blnCompanyIsExclusiveMode = blnExclusive ' as its Exclusive Mode item leaves it
                ' ToArray takes a copy first, because closing a form removes it from
                ' Application.OpenForms and the loop must not walk a list that changes under it.
                For Each frm As frmSplash In Application.OpenForms.OfType(Of frmSplash)().ToArray() ' frmMain's Load, not run here, closes its splash
                    frm.Close()
                Next
                If blnExclusive Then ' year end wants no other windows: those an earlier test in this run left open are closed, as the refusal asks the user to
                    ' Forms whose Name starts with "frmMain" are kept, which spares both main and
                    ' panel (frmMain_Control). Everything else is disposed, again over a copy of
                    ' the list.
                    For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not f.Name.StartsWith("frmMain")).ToArray()
                        frm.Dispose()
                    Next
                End If
                ' A Form can only be added to another control's Controls once TopLevel is False;
                ' WinForms refuses to parent a top-level form.
                panel.TopLevel = False
                panel.FormBorderStyle = FormBorderStyle.None
                panel.Dock = DockStyle.Fill
                main.pnlMain.Controls.Add(panel)
                ' The whole sequence runs inside DialogPlay.Play, so each dialog the chosen item
                ' raises is handed to [step] while the item is still running.
                DialogPlay.Play(Sub()
                                    panel.Show()
                                    ' frmMain is not on screen here: the panel's Load is raised as the shown panel raises it.
                                    GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel, {EventArgs.Empty})
                                    ' DefaultOptions is read only after OnLoad returns. A Load
                                    ' that stopped early would leave it Nothing and fail here
                                    ' instead of later inside the item.
                                    Assert.NotNull(panel.DefaultOptions) ' Load ran to its end
                                    ' Reading Handle forces the list's window to be created. The
                                    ' value in h is not used.
                                    Dim h As IntPtr = panel.lvwMenu.Handle ' Mono selects a list's item once the list has its window
                                    ' Single throws if no item or more than one item carries the
                                    ' tag, so a renamed or duplicated tag fails at once.
                                    panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) CStr(i.Tag) = strTag).Selected = True
                                    ' OnDoubleClick is protected on Control. Invoking it raises
                                    ' the list's DoubleClick, and the panel's handler acts on the
                                    ' item selected just above.
                                    GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                End Sub, [step])
                ' Cleared before End Using disposes main, so later tests do not see a disposed
                ' form as the main window.
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

        ''' <summary>
        ''' Worked example: 10 on hand at MAIN against 6 + 1 = 7 in bins leaves a gap of 3. The
        ''' correction should put it in the default bin (6 + 3 = 9) and leave M2 at 1.
        ''' </summary>
        <Fact>
        Public Sub DataCheckCorrectsTheBinsToTheItemsOnHand()
            ' 10 on hand at MAIN, its bins holding 6 (the default bin, the sample's shelf A1) and 1 (M2).
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, decBuyToStock, bitInactive) VALUES ('WID-1', 'Widget', 1, 'Each', 1, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('WID-1', 'MAIN', 10, 0, 10, 0, 25, 0)",
                "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitInactive) VALUES ('MAIN', 'M2', 'Top shelf', 0)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WID-1', 'MAIN', 1, 6, 0, 6, 1, 1), ('WID-1', 'MAIN', 2, 1, 0, 1, 1, 0)")
            ' The current user is shared static state. Each test sets its own user with the admin
            ' flags, so a user left by an earlier test does not decide what the panel allows.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ' Loads the session's year dates from the company just made, ahead of RunItem.
            frmMain.LoadSessionDates()

            Dim lstSeen As New List(Of String)
            Dim answer As Func(Of Form, Boolean) = Nothing
            ' answer refers to itself for the nested Play below, so the variable is declared as
            ' Nothing first and then assigned. An initialiser could not name the variable it is
            ' defining.
            answer = Function(dlg)
                         Dim frm As frmDataCheck = TryCast(dlg, frmDataCheck)
                         If frm IsNot Nothing Then
                             ' TabPage5 is the tab that holds btnCorrectBinQuntity. The tab is
                             ' selected before the click.
                             frm.TabControl1.SelectedTab = frm.TabPage5
                             ' The button is clicked inside its own Play, with answer as the step,
                             ' so the confirmation and completion boxes it raises are answered by
                             ' this same function.
                             DialogPlay.Play(Sub() frm.btnCorrectBinQuntity.PerformClick(), answer)
                             frm.OK_Button.PerformClick()
                             Return True
                         End If
                         ' Any dialog that is neither the data check nor a message box gets False
                         ' and is left to DialogPlay.
                         If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                         lstSeen.Add(dlg.Text)
                         ' Yes both agrees to the correction and closes the message that says it
                         ' is done.
                         dlg.DialogResult = DialogResult.Yes
                         Return True
                     End Function
            RunItem("Check Data Integrity", answer)
            ' Exactly two message boxes. An extra question or error box would change the count.
            Assert.Equal(2, lstSeen.Count) ' asked, then told it is done

            ' Ordering by lngBinId lists bin 1, the default bin, before M2, matching the expected
            ' {9, 1}. The varchar cast is read back with CDec.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT CAST(decOnHand AS varchar) FROM tblInvExtBin WHERE strPartNumber = 'WID-1' ORDER BY lngBinId", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lstBins As New List(Of Decimal)
                    While dr.Read()
                        lstBins.Add(CDec(dr(0)))
                    End While
                    Assert.Equal({9D, 1D}, lstBins) ' the default bin takes the difference
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Worked example: retained earnings 3000 holds 10000 and current earnings 3100 holds 900,
        ''' which is 1500 sales in 4000 less 600 cost in 5000. Closing should leave 3000 at 10000 +
        ''' 900 = 10900 and the other three at zero.
        ''' </summary>
        <Fact>
        Public Sub YearEndClosesTheIncomeAndExpenseAccountsToRetainedEarnings()
            ' The year 2026 made 1500 in sales less 600 cost of sales: 900 in current earnings.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblAccounts SET decBalance = CASE intGLNumber WHEN '3000' THEN 10000 WHEN '3100' THEN 900 WHEN '4000' THEN 1500 WHEN '5000' THEN 600 ELSE 0 END",
                "UPDATE tblCompany SET dteYearStarts = '2026-01-01', dteYearEnds = '2026-12-31', dtePeriodClose = '2026-01-01'")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ' Year end moves these six session dates. They are saved here and put back in Finally
            ' because later tests expect the session's original year.
            Dim dteSaved() As Date = {mSysVariables.dteLYStarted, mSysVariables.dteLYEnded, mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds, mSysVariables.dteEarliestAllowed, mSysVariables.dteMaximumAllowed}
            frmMain.LoadSessionDates()
            ' The session date is the last day of the year being closed.
            mSysVariables.dteSessionDate = #12/31/2026#

            Dim lstSeen As New List(Of String)
            Dim answer As Func(Of Form, Boolean) = Nothing
            answer = Function(dlg)
                         Dim frm As frmYearEnd = TryCast(dlg, frmYearEnd)
                         If frm IsNot Nothing Then
                             lstSeen.Add(frm.dtpCurYearBegan.Value.ToString("yyyy-MM-dd"))
                             DialogPlay.Play(Sub() frm.OK_Button.PerformClick(), answer) ' it asks again for a year with no journal: Mono fires no tick while this one runs
                             Return True
                         End If
                         If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                         lstSeen.Add(dlg.Text)
                         dlg.DialogResult = DialogResult.Yes
                         Return True
                     End Function
            Try
                ' Exclusive mode is passed as True, so RunItem disposes stray forms before the
                ' panel opens.
                RunItem("Perform Year End", answer, True)
                ' The new year starts the day after the closed year's end of 2026-12-31. This is
                ' checked before Finally restores the session dates.
                Assert.Equal(#1/1/2027#, mSysVariables.dteCurrentYearBegan)
            Finally ' the session's year as the tests after it expect it
                mSysVariables.dteLYStarted = dteSaved(0) : mSysVariables.dteLYEnded = dteSaved(1) : mSysVariables.dteCurrentYearBegan = dteSaved(2)
                mSysVariables.dteCurrentYearEnds = dteSaved(3) : mSysVariables.dteEarliestAllowed = dteSaved(4) : mSysVariables.dteMaximumAllowed = dteSaved(5)
            End Try
            Assert.Equal(3, lstSeen.Count) ' its new year shown; asked about the year with no journal; told it is done
            ' The first thing recorded is the new year's start shown in frmYearEnd, read before OK
            ' is clicked.
            Assert.Equal("2027-01-01", lstSeen(0))

            ' STRING_AGG, ordered by account number, gives one string of
            ' "number:balance/opening/last-year-end" per account, with each amount cast to int to
            ' drop the decimals.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT STRING_AGG(intGLNumber + ':' + CAST(CAST(decBalance AS int) AS varchar) + '/' + CAST(CAST(decOpenBalance AS int) AS varchar) + '/' + CAST(CAST(decLYEndBalance AS int) AS varchar), ' ') WITHIN GROUP (ORDER BY intGLNumber) FROM tblAccounts WHERE intGLNumber IN ('3000', '3100', '4000', '5000')", cn)
                cn.Open()
                ' 3000's balance and opening are both 10900. Each account's last-year-end figure
                ' keeps its balance from before the close: 10000, 900, 1500 and 600.
                Assert.Equal("3000:10900/10900/10000 3100:0/0/900 4000:0/0/1500 5000:0/0/600", CStr(cmd.ExecuteScalar()))
                ' The same command object is reused with new text. The connection is already open.
                cmd.CommandText = "SELECT CONVERT(varchar, dteLYStarted, 23) + ' ' + CONVERT(varchar, dteLYEnded, 23) + ' ' + CONVERT(varchar, dteYearStarts, 23) + ' ' + CONVERT(varchar, dteYearEnds, 23) FROM tblCompany"
                ' Last year's dates become 2026, and the company year moves to 2027-01-01 through
                ' 2027-12-31.
                Assert.Equal("2026-01-01 2026-12-31 2027-01-01 2027-12-31", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        ''' <summary>
        ''' Rows in the tblUtility tables stand for what the earlier import leaves behind. The
        ''' wizard reads them and writes its mapping into tblUtilityAccounts.
        ''' </summary>
        <Fact>
        Public Sub ConversionWizardKeepsTheLedgerAccountsMappingInItsStagingTable()
            ' What the data importer (002) left of the old package's ledger: one account in a category.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblUtilitySetupConnection (strName, bitEvo) VALUES ('OLD CO', 0)",
                "INSERT INTO tblUtilityPervFinancialCategories (FinCode, FinDesc) VALUES (1, 'Current Assets')",
                "INSERT INTO tblUtilityPervLedgerMaster (FinancialCategory, AccNumber, AccDesc, NumberSubAccs) VALUES (1, '1050000', 'Petty cash', 0)")
            ' Unlike the other tests, this user also has CoFileHandling set.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .CoFileHandling = True, .IsAdmin = True}
            frmMain.LoadSessionDates()

            Dim lstSeen As New List(Of String)
            Dim answer As Func(Of Form, Boolean) = Nothing
            answer = Function(dlg)
                         Dim wiz As frmImportPastelConvWizard = TryCast(dlg, frmImportPastelConvWizard)
                         If wiz IsNot Nothing Then
                             ' Only the ledger accounts are chosen for conversion.
                             wiz.chkGLAccounts.Checked = True
                             wiz.btnNext.PerformClick() ' to the data transferred
                             ' The data source's name is read on the data-transferred step. The
                             ' test expects "OLD CO" from tblUtilitySetupConnection.
                             lstSeen.Add(wiz.txtDataSourceName.Text)
                             DialogPlay.Play(Sub() wiz.btnNext.PerformClick(), answer) ' to the ledger accounts, once all data is confirmed in
                             Dim flx As C1.Win.C1FlexGrid.C1FlexGrid = wiz.flxImportGLAccounts
                             ' Row 0 is the header row, so Rows.Count - 1 counts the account rows.
                             ' Column 1 holds the old account number and column 3 its category.
                             lstSeen.Add(flx.Rows.Count - 1 & " " & CStr(flx(1, 1)) & " " & CStr(flx(1, 3)))
                             flx(1, 6) = "1050" ' its number here, which makes it an asset
                             ' Setting a cell from code raises no AfterEdit, so the form's private
                             ' handler is invoked by reflection with row 1, column 6, as a user's
                             ' edit would raise it. The handler fills column 7 from the new
                             ' number.
                             wiz.GetType().GetMethod("flxImportGLAccounts_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(wiz, {flx, New C1.Win.C1FlexGrid.RowColEventArgs(1, 6)})
                             ' Column 7 is expected to read 1 after the handler runs on 1050.
                             lstSeen.Add(CStr(flx(1, 6)) & " " & CStr(flx(1, 7)))
                             ' The cell button in column 8 opens frmAccountClassPicker. It runs
                             ' inside Play so the picker below answers it.
                             DialogPlay.Play(Sub() wiz.GetType().GetMethod("flxImportGLAccounts_CellButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(wiz, {flx, New C1.Win.C1FlexGrid.RowColEventArgs(1, 8)}), answer) ' its class picked
                             ' The next step runs the save. Cancel then closes the wizard so Play
                             ' can return.
                             DialogPlay.Play(Sub() wiz.btnNext.PerformClick(), answer)
                             wiz.Cancel_Button.PerformClick()
                             Return True
                         End If
                         Dim picker As frmAccountClassPicker = TryCast(dlg, frmAccountClassPicker)
                         If picker IsNot Nothing Then
                             ' First throws if the picker offers no "Cash" class.
                             picker.lvwAccountClass.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Cash").Selected = True
                             picker.OK_Button.PerformClick()
                             Return True
                         End If
                         If TypeOf dlg Is frmDataCheck Then ' the panel goes on to the data check
                             CType(dlg, frmDataCheck).OK_Button.PerformClick()
                             Return True
                         End If
                         If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                         lstSeen.Add("asked") ' all the old package's data brought in?
                         dlg.DialogResult = DialogResult.Yes
                         Return True
                     End Function
            RunItem("PastelPartnerDataExtractor", answer)
            ' The order follows the steps: the source name, the confirmation asked on the second
            ' Next, the grid row, then the mapped number and type.
            Assert.Equal({"OLD CO", "asked", "1 1050000 Current Assets", "1050 1"}, lstSeen) ' source, its account in the grid, mapped to asset 1050

            ' The staging row pairs the new number, type, class and description with the old
            ' number, description and category. This is the mapping the test keeps.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT intGLNumber + '|' + CAST(intAccType AS varchar) + '|' + CAST(intAccClass AS varchar) + '|' + strDesc + '|' + CAST(intPPGLNumber AS varchar) + '|' + strPPDesc + '|' + strPPCategory FROM tblUtilityAccounts", cn)
                cn.Open()
                ' The expected row is the new account 1050, type 1, class 1 "Cash", against old
                ' 1050000 "Petty cash" in "Current Assets".
                Assert.Equal("1050|1|1|Cash|1050000|Petty cash|Current Assets", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub ApprovalsSetupItemSavesAnApproverGroupAndShowsItAgain()
            ' Purchase approvals in use; the sample company's Administrator may approve purchase orders.
            AccountsTests.CreateSampleCompany(server, "UPDATE tblCoOpts SET blnPOApprovalsEnable = 1, decPODefaultDocLimit = 5000")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            frmMain.LoadSessionDates()
            ' The step answers nothing. The setup window stays open after RunItem and is taken
            ' from Application.OpenForms below.
            RunItem("POApprovalsSetup", Function(dlg) False)
            Dim strGroups As String = Nothing
            ' Single throws unless exactly one approvals setup window is open. Using disposes it
            ' at the end.
            Using frm As frmPOAppSetup = Application.OpenForms.OfType(Of frmPOAppSetup)().Single()
                DialogPlay.Play(Sub() frm.btnNewUsers.PerformClick(),
                                Function(dlg)
                                    Dim group As frmPQApprover = TryCast(dlg, frmPQApprover)
                                    If group Is Nothing Then Return False
                                    group.txtGroupName.Text = "Buyers"
                                    ' The first available approver is ticked and moved across with
                                    ' Add before OK.
                                    group.lvwAvailableApprovers.Items(0).Checked = True
                                    group.btnAdd.PerformClick()
                                    group.btnOk.PerformClick()
                                    Return True
                                End Function)
                ' The group as the set-up reads it back when the approver dialog closes.
                strGroups = String.Join("|", Enumerable.Range(1, frm.dataTreeApprovers.Rows.Count - 1).Select(Function(i) String.Format("{0} {1:0}", frm.dataTreeApprovers.Item(i, "strGroupName"), frm.dataTreeApprovers.Item(i, "docLimitIncTo"))))
            End Using
            Assert.Equal("Buyers 5000", strGroups)
        End Sub

        <Fact>
        Public Sub InventoryItemExportsTheItemsAndImportsTheEditedSheetIntoTblInv()
            ' MIN(strCategory) from tblInvCat gives the new item one of the categories the sample
            ' company already has.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, decBuyToStock, bitInactive) SELECT 'KETTLE', 'Kettle', 1, MIN(strCategory), 1, 0 FROM tblInvCat")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ' A GUID in the name keeps runs from sharing a file, and Finally deletes it.
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "h27items" & Guid.NewGuid().ToString("N") & ".xlsx")
            ' Mono's file dialogs: the file's name typed, then Open or Save; the import's question answered Yes.
            Dim answer As Func(Of Form, Boolean) =
                Function(dlg)
                    If dlg.GetType().Name = "MessageBoxForm" Then
                        dlg.DialogResult = DialogResult.Yes
                        Return True
                    End If
                    ' The path goes into the dialog's editable combo box, the file name field. The
                    ' type filter is a DropDownList and is passed over.
                    dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = strFile
                    ' Replace drops the "&" mnemonic marker, so "&Open" and "&Save" match.
                    dlg.Controls.OfType(Of Button)().First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                    Return True
                End Function
            Try
                ' The item's window stays open after RunItem and is found in
                ' Application.OpenForms.
                RunItem("Inventory", Function(dlg) False)
                Using frm As frmInvImportExport = Application.OpenForms.OfType(Of frmInvImportExport)().Single()
                    Dim grid = frm.flxImportExport
                    ' Get Data fills the grid from the company's items. KETTLE is then looked up
                    ' by its number in column 1.
                    frm.btnGetData.PerformClick()
                    Dim r As Integer = Enumerable.Range(1, grid.Rows.Count - 1).Single(Function(i) CStr(grid(i, 1)) = "KETTLE")
                    ' The sheet as the user edits it: a new description, a factor below zero and a new item.
                    grid(r, 4) = "Kettle 2L"
                    ' Column 10 holds the buy-to-stock factor. A negative value is entered to
                    ' check how loading treats it.
                    grid(r, 10) = -4D
                    grid(r, 53) = "URA-7" ' strURACode
                    ' The new row gets only a number and a description. Every other column stays
                    ' blank, including the factor.
                    Dim newRow = grid.Rows.Add()
                    newRow(1) = "TOASTER"
                    newRow(4) = "Toaster"
                    ' Export writes the grid to strFile and Load reads it back. The answer
                    ' function types the same path in each file dialog.
                    DialogPlay.Play(Sub() frm.btnExport.PerformClick(), answer)
                    DialogPlay.Play(Sub() frm.btnLoadFile.PerformClick(), answer)
                    ' The row is found again after loading, since its index may no longer be the
                    ' same.
                    r = Enumerable.Range(1, grid.Rows.Count - 1).Single(Function(i) CStr(grid(i, 1)) = "KETTLE")
                    ' After loading, the factor of -4 reads as 1.
                    Assert.Equal(1D, CDec(grid(r, 10))) ' a factor below zero is read as one
                    ' Import writes the grid into tblInv, answering its question with Yes.
                    DialogPlay.Play(Sub() frm.btnImport.PerformClick(), answer)
                End Using
            Finally
                IO.File.Delete(strFile)
            End Try

            ' ISNULL turns a missing factor into 0 and a missing URA code into an empty string, so
            ' a row with gaps still builds one text value.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strPartNumber + '|' + strDesc + '|' + CAST(intType AS varchar) + '|' + CAST(CAST(ISNULL(decBuyToStock, 0) AS int) AS varchar) + '|' + ISNULL(strURACode, '') FROM tblInv WHERE strPartNumber IN ('KETTLE', 'TOASTER') ORDER BY strPartNumber", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lstItems As New List(Of String)
                    While dr.Read()
                        lstItems.Add(CStr(dr(0)))
                    End While
                    ' TOASTER gets type 1 and, from its blank factor, 1 as well.
                    Assert.Equal({"KETTLE|Kettle 2L|1|1|URA-7", "TOASTER|Toaster|1|1|"}, lstItems) ' a blank factor is read as one too
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub CompanySetupSavesTheCompanysDetailsAndInExclusiveModeItsYear()
            ' The sample company with no extra SQL.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ' The company name and the two year dates are session state the save changes. They are
            ' saved here and restored in Finally.
            Dim strSavedName As String = mSysVariables.PL_CurrentCompanyName
            Dim dteSaved() As Date = {mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds}
            Dim blnDatesOpen As Boolean = False
            Try
                RunItem("CompanySetup",
                        Function(dlg)
                            Dim frm As frmCompanySetup = TryCast(dlg, frmCompanySetup)
                            If frm Is Nothing Then Return False
                            ' The dates count as open only if the start picker is enabled and the
                            ' "no modify" label is hidden. Both are read before any change.
                            blnDatesOpen = frm.dtpCurYearBegan.Enabled And Not frm.lblDatesNoModify.Visible
                            frm.txtName.Text = "Harbour Traders"
                            ' The new year runs from 1 March 2026 to 28 February 2027.
                            frm.dtpCurYearBegan.Value = #3/1/2026#
                            frm.dtpCurYearEnds.Value = #2/28/2027#
                            frm.btnSave.PerformClick()
                            Return True
                        End Function, True)
            Finally ' the session's company as the tests after it expect it
                mSysVariables.PL_CurrentCompanyName = strSavedName
                mSysVariables.dteCurrentYearBegan = dteSaved(0) : mSysVariables.dteCurrentYearEnds = dteSaved(1)
            End Try
            Assert.True(blnDatesOpen) ' the year's dates are open in exclusive mode only

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strName + ' ' + CONVERT(varchar, dteYearStarts, 23) + ' ' + CONVERT(varchar, dteYearEnds, 23) FROM tblCompany", cn)
                cn.Open()
                ' Name and both dates are read from tblCompany in one string, dates in yyyy-MM-dd
                ' form.
                Assert.Equal("Harbour Traders 2026-03-01 2027-02-28", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub HistoryIsSwitchedOnAndThenFinished()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ' The history flag is session state both items change. It is restored in Finally.
            Dim blnSaved As Boolean = mSystemVariables.PL_HistoryOn
            Dim lstSeen As New List(Of String)
            Dim answer As Func(Of Form, Boolean) = Nothing
            answer =
                Function(dlg)
                    ' frmHistoryClose is what Finish Entering History opens.
                    Dim frm As frmHistoryClose = TryCast(dlg, frmHistoryClose)
                    If frm IsNot Nothing Then
                        DialogPlay.Play(Sub() frm.btnClose.PerformClick(), answer) ' it tells the history is closed: Mono fires no tick while this one runs
                        Return True
                    End If
                    If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                    lstSeen.Add(dlg.Text)
                    dlg.DialogResult = DialogResult.Yes
                    Return True
                End Function
            Dim strHistory As Func(Of String) =
                Function()
                    ' Casting the bit gives "1" or "0", the two values compared below.
                    Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT CAST(blnHistoryOn AS varchar) FROM tblHistoryOn", cn)
                        cn.Open()
                        Return CStr(cmd.ExecuteScalar())
                    End Using
                End Function
            Try
                mSystemVariables.PL_HistoryOn = False ' the sample company's
                ' Exclusive mode both times.
                RunItem("Switch On History", answer, True)
                ' The session flag and the stored flag are both checked after each item.
                Assert.True(mSystemVariables.PL_HistoryOn)
                Assert.Equal("1", strHistory())
                RunItem("Finish Entering History", answer, True)
                Assert.False(mSystemVariables.PL_HistoryOn)
                Assert.Equal("0", strHistory())
            Finally
                mSystemVariables.PL_HistoryOn = blnSaved
            End Try
            Assert.Equal(3, lstSeen.Count) ' asked, told it is on; told it is closed
        End Sub

        ''' <summary>Runs the Opening Balances item on a one-row sheet of the kind the chosen option imports (history on, as the item asks).</summary>
        Private Shared Sub ImportOpeningSheet(ByVal [option] As Func(Of frmImportOpeningBalances, RadioButton), ByVal row() As Object)
            ' A GUID keeps each run's sheet file apart. It is deleted in Finally.
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "h30open" & Guid.NewGuid().ToString("N") & ".xlsx")
            Using sheet As New C1.Win.C1FlexGrid.C1FlexGrid With {.Name = "Import"}
                ' Row 0 and column 0 stay as header cells. The values start at (1,1), so the saved
                ' sheet holds one data row.
                sheet.Rows.Count = 2
                sheet.Cols.Count = row.Length + 1
                For c As Integer = 0 To row.Length - 1
                    sheet(1, c + 1) = row(c)
                Next
                sheet.SaveExcel(strFile)
            End Using
            Dim blnSaved As Boolean = mSystemVariables.PL_HistoryOn
            Try
                ' History is switched on for the import and restored in Finally, before the file
                ' is deleted.
                mSystemVariables.PL_HistoryOn = True
                RunItem("OpeningBalances",
                        Function(dlg)
                            Dim frm As frmImportOpeningBalances = TryCast(dlg, frmImportOpeningBalances)
                            If frm Is Nothing Then Return False
                            ' The option chooses which kind of sheet the form imports: inventory,
                            ' customers or suppliers.
                            [option](frm).Checked = True
                            frm.txtCoLoc.Text = strFile
                            frm.OK_Button.PerformClick()
                            Return True
                        End Function)
            Finally
                mSystemVariables.PL_HistoryOn = blnSaved
                IO.File.Delete(strFile)
            End Try
        End Sub

        <Fact>
        Public Sub OpeningBalancesImportsTheInventorySheetIntoTheItemsDefaultBin()
            ' WID-1 starts at zero everywhere at MAIN, with bin 1 (A1) as its only and default
            ' bin.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, decBuyToStock, bitInactive, decSumAvail, decSumOnHand, decSumValue, decSumOpenQty, decSumOpenValue) VALUES ('WID-1', 'Widget', 1, 'Each', 1, 0, 0, 0, 0, 0, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, decOpenQty, decOpenValue, bitInactive) VALUES ('WID-1', 'MAIN', 'STOCK', 0, 0, 0, 0, 0, 0, 0, 0)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WID-1', 'MAIN', 1, 0, 0, 0, 1, 1)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ImportOpeningSheet(Function(frm) frm.optInvHist, {"WID-1", "MAIN", 10D, 25D, "A1"}) ' item, location, quantity, value, bin (the sample's shelf)

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT CAST(CAST(e.decOnHand AS int) AS varchar) + '/' + CAST(CAST(e.decValue AS int) AS varchar) + '/' + CAST(CAST(e.decOpenQty AS int) AS varchar) + ' ' + CAST(CAST(i.decSumOnHand AS int) AS varchar) + ' ' + CAST(CAST(b.decOnHand AS int) AS varchar) FROM tblInvExt e JOIN tblInv i ON i.strPartNumber = e.strPartNumber JOIN tblInvExtBin b ON b.strPartNumber = e.strPartNumber WHERE e.strPartNumber = 'WID-1'", cn)
                cn.Open()
                ' Expected: location on hand 10, value 25 and opening quantity 10; the item total
                ' 10; and the default bin 10.
                Assert.Equal("10/25/10 10 10", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub OpeningBalancesAtOneLocationAddToTheItemsStockAtAnother()
            ' 10 worth 25 opened into MAIN's bin adds to the 5 worth 12 the item holds at BRANCH: 15 worth 37 in all.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault) VALUES ('BRANCH', 0, 'Branch', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, decBuyToStock, bitInactive, decSumAvail, decSumOnHand, decSumValue, decSumOpenQty, decSumOpenValue) VALUES ('WID-1', 'Widget', 1, 'Each', 1, 0, 5, 5, 12, 0, 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, decOpenQty, decOpenValue, bitInactive) VALUES ('WID-1', 'MAIN', 'STOCK', 0, 0, 0, 0, 0, 0, 0, 0), ('WID-1', 'BRANCH', 'STOCK', 5, 0, 5, 0, 12, 0, 0, 0)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WID-1', 'MAIN', 1, 0, 0, 0, 1, 1)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ImportOpeningSheet(Function(frm) frm.optInvHist, {"WID-1", "MAIN", 10D, 25D, "A1"})

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT CAST(CAST(decSumOnHand AS int) AS varchar) + '/' + CAST(CAST(decSumValue AS int) AS varchar) FROM tblInv WHERE strPartNumber = 'WID-1'", cn)
                cn.Open()
                Assert.Equal("15/37", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub OpeningBalancesImportsACustomersOpenInvoiceIntoItsBalance()
            ' Every customer is given the 30 Days term before the import.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "UPDATE tblCustomers SET strTerm = '30 Days'")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            ' Sets a new currency format object in shared state before the import.
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' Loads the session dates before the import.
            frmMain.LoadSessionDates() ' the session's year, from which the customer's purchases this year count
            ImportOpeningSheet(Function(frm) frm.optCustAged, {"Blue Bay Traders", "OB-1001", #12/15/2025#, "Invoice", 1150D, 0D}) ' customer, invoice, date, type, amount, foreign amount

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT d.strInvDocID + ' ' + CAST(CAST(d.decTotal AS int) AS varchar) + ' ' + CAST(d.bitHistoryTrans AS varchar) + ' ' + CAST(CAST(c.decBalDue AS int) AS varchar) FROM tblInvoiceDoc d JOIN tblCustomers c ON c.strCustName = d.strCustName", cn)
                cn.Open()
                ' The invoice keeps its number and total of 1150, is flagged as a history
                ' transaction (1), and the customer's balance due becomes 1150.
                Assert.Equal("OB-1001 1150 1 1150", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub OpeningBalancesImportsACustomersInvoiceWithNoVATInItsVATText()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server, "UPDATE tblCustomers SET strTerm = '30 Days'")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            frmMain.LoadSessionDates()
            ImportOpeningSheet(Function(frm) frm.optCustAged, {"Blue Bay Traders", "OB-1002", #12/15/2025#, "Invoice", 100D, 0D})

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT CAST(CAST(decVAT AS int) AS varchar) + ' ' + strVATFormatted + ' ' + strTotFormatted FROM tblInvoiceDoc WHERE strInvDocID = 'OB-1002'", cn)
                cn.Open()
                ' The amount of 100 is compared with the stored VAT of 0.
                Assert.Equal("0 R 0.00 R 100.00", CStr(cmd.ExecuteScalar())) ' the VAT text shows the stored VAT, not the amount
            End Using
        End Sub

        <Fact>
        Public Sub OpeningBalancesImportsASuppliersOpenInvoiceIntoItsBalance()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' No session dates are loaded here.
            ImportOpeningSheet(Function(frm) frm.optVendorAged, {"Acme Supplies", "AC-77", #12/15/2025#, "Invoice", 800D, 0D}) ' supplier, invoice, date, type, amount, foreign amount

            ' The supplier row is joined by name to its transaction, giving the invoice number and
            ' the supplier's balance.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT t.strInvPDocID + ' ' + CAST(CAST(v.decBalDue AS int) AS varchar) FROM tblVendTrans t JOIN tblVendors v ON v.strVendName = t.strVendName", cn)
                cn.Open()
                Assert.Equal("AC-77 800", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub ItemDescriptionsItemImportsTheEditedSheetAndBuildsTheNewDescription()
            ' Two description parts in order, Finish (1) and Size (2). VALVE has only Finish =
            ' Brass so far.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInvDescription (strDescription, intOrder) VALUES ('Finish', 1), ('Size', 2)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, decBuyToStock, bitInactive) VALUES ('VALVE', 'Valve', 1, 'Each', 1, 0)",
                "INSERT INTO tblInvDescriptionList (strPartNumber, strDescription, strDescriptionValue, intDescriptionOrder) VALUES ('VALVE', 'Finish', 'Brass', 1)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "h30desc" & Guid.NewGuid().ToString("N") & ".xlsx")
            ' Mono's file dialogs: the file's name typed, then Open or Save; the import's question answered Yes.
            Dim answer As Func(Of Form, Boolean) =
                Function(dlg)
                    If dlg.GetType().Name = "MessageBoxForm" Then
                        dlg.DialogResult = DialogResult.Yes
                        Return True
                    End If
                    dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = strFile
                    dlg.Controls.OfType(Of Button)().First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                    Return True
                End Function
            Try
                RunItem("ItemDescription", Function(dlg) False)
                Using frm As frmItemDescriptionImportExport = Application.OpenForms.OfType(Of frmItemDescriptionImportExport)().Single()
                    Dim grid = frm.flxImportExport
                    frm.btnGetData.PerformClick()
                    ' Get Data builds NewPartDescription from the item's parts: only "Brass" while
                    ' Size is empty.
                    Assert.Equal("Brass", CStr(grid(1, "NewPartDescription")))
                    grid(1, "Size") = "DN50" ' the sheet as the user fills it in
                    DialogPlay.Play(Sub() frm.btnExport.PerformClick(), answer)
                    DialogPlay.Play(Sub() frm.btnLoadFile.PerformClick(), answer)
                    ' After loading, the parts are joined in their order with a space: "Brass" +
                    ' "DN50".
                    Assert.Equal("Brass DN50", CStr(grid(1, "NewPartDescription")))
                    Using main As New frmMain ' the program's main window, whose open windows the import refreshes
                        mSystemVariables.MainForm = main
                        ' The import runs while this frmMain is the main window and is cleared in
                        ' Finally.
                        DialogPlay.Play(Sub() frm.btnImport.PerformClick(), answer)
                    End Using
                End Using
            Finally
                mSystemVariables.MainForm = Nothing
                IO.File.Delete(strFile)
            End Try

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT i.strDesc + '|' + STRING_AGG(l.strDescription + '=' + l.strDescriptionValue, ',') WITHIN GROUP (ORDER BY l.intDescriptionOrder) FROM tblInv i JOIN tblInvDescriptionList l ON l.strPartNumber = i.strPartNumber WHERE i.strPartNumber = 'VALVE' GROUP BY i.strDesc", cn)
                cn.Open()
                ' strDesc becomes the built description, and the list holds both parts in
                ' intDescriptionOrder.
                Assert.Equal("Brass DN50|Finish=Brass,Size=DN50", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub ItemDescriptionsImportStoresNothingForASheetLineWithoutANumber()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInvDescription (strDescription, intOrder) VALUES ('Finish', 1), ('Size', 2)",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, decBuyToStock, bitInactive) VALUES ('VALVE', 'Valve', 1, 'Each', 1, 0)",
                "INSERT INTO tblInvDescriptionList (strPartNumber, strDescription, strDescriptionValue, intDescriptionOrder) VALUES ('VALVE', 'Finish', 'Brass', 1)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .CompanyAdmin = True, .CompanySetup = True, .IsAdmin = True}
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "h30desc" & Guid.NewGuid().ToString("N") & ".xlsx")
            Dim answer As Func(Of Form, Boolean) =
                Function(dlg)
                    If dlg.GetType().Name = "MessageBoxForm" Then
                        dlg.DialogResult = DialogResult.Yes
                        Return True
                    End If
                    dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = strFile
                    dlg.Controls.OfType(Of Button)().First(Function(b) {"Open", "Save"}.Contains(b.Text.Replace("&", ""))).PerformClick()
                    Return True
                End Function
            Try
                RunItem("ItemDescription", Function(dlg) False)
                Using frm As frmItemDescriptionImportExport = Application.OpenForms.OfType(Of frmItemDescriptionImportExport)().Single()
                    Dim grid = frm.flxImportExport
                    frm.btnGetData.PerformClick()
                    grid(1, "Size") = "DN50"
                    ' Rows.Add returns the new row. Only its Size is set, so its Number stays
                    ' blank.
                    grid.Rows.Add()("Size") = "DN80" ' a sheet line whose Number the user left blank
                    DialogPlay.Play(Sub() frm.btnExport.PerformClick(), answer)
                    DialogPlay.Play(Sub() frm.btnLoadFile.PerformClick(), answer)
                    Using main As New frmMain
                        mSystemVariables.MainForm = main
                        DialogPlay.Play(Sub() frm.btnImport.PerformClick(), answer)
                    End Using
                End Using
            Finally
                mSystemVariables.MainForm = Nothing
                IO.File.Delete(strFile)
            End Try

            ' The LEFT JOIN on the fixed 'VALVE' puts VALVE's description beside every line in
            ' tblInvDescriptionList. Any line stored for the blank row would show up with its own
            ' part number.
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT ISNULL(i.strDesc, '(none)') + '|' + STRING_AGG(l.strPartNumber + ':' + l.strDescription + '=' + l.strDescriptionValue, ',') WITHIN GROUP (ORDER BY l.strPartNumber, l.intDescriptionOrder) FROM tblInvDescriptionList l LEFT JOIN tblInv i ON i.strPartNumber = 'VALVE' GROUP BY i.strDesc", cn)
                cn.Open()
                ' Only VALVE's two lines are expected. DN80 from the numberless row must not
                ' appear.
                Assert.Equal("Brass DN50|VALVE:Finish=Brass,VALVE:Size=DN50", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
