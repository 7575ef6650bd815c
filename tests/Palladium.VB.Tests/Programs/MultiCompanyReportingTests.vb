' 013's multi-company reporting tool (frmMCR): the sign-in dialog (frmSplash) against the SQL Server
' stand-in, the list of companies of this version, the report links' refusals, and the reports run
' from their setups (WPF user controls, built on the WPF stand-in) across two companies.
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports NorreLio.GarmeTec
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Programs

    <Collection("VBSqlServer")>
    Public Class MultiCompanyReportingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Shows frmMCR, signs in with the stand-in's login and returns the signed-in form.</summary>
        Private Function SignIn(ByVal strConnection As String) As frmMCR
            Dim csb As New SqlConnectionStringBuilder(strConnection)
            Dim frm As New frmMCR
            DialogPlay.Play(Sub() frm.Show(),
                Function(dlg)
                    Dim frmS = TryCast(dlg, frmSplash)
                    If frmS Is Nothing Then Return False
                    frmS.txtServer.Text = "127.0.0.1"
                    frmS.nudPort.Value = server.Port
                    frmS.txtUser.Text = csb.UserID
                    frmS.txtPassword.Text = csb.Password
                    frmS.OK_Button.PerformClick()
                    Return True
                End Function)
            Return frm
        End Function

        <Fact>
        Public Sub SignInListsTheCompaniesOfThisVersionOnly()
            Dim strCurrent As String = New SqlConnectionStringBuilder(server.CreateCompany()).InitialCatalog
            Dim strOlder As String = New SqlConnectionStringBuilder(server.CreateCompany("UPDATE tblVersion SET intYearVersion = 2022")).InitialCatalog

            Using frm As frmMCR = SignIn(server.CreateCompany())
                Dim lstNames = frm.lvwCompanies.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
                Assert.True(frm.Visible)
                Assert.Contains(strCurrent.Substring(5), lstNames)
                Assert.DoesNotContain(strOlder.Substring(5), lstNames)
            End Using
        End Sub

        <Fact>
        Public Sub ReportLinksAskForCompaniesATitleAndTwoCompaniesForTheSummary()
            Using frm As frmMCR = SignIn(server.CreateCompany())
                Dim lstMessages As New List(Of String)
                Dim clickLink = Sub(lnk As LinkLabel) DialogPlay.Play(
                    Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lnk, {EventArgs.Empty}),
                    Function(dlg)
                        ' Mono's message box keeps its text in msgbox_text.
                        lstMessages.Add(CStr(dlg.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg)))
                        dlg.DialogResult = DialogResult.OK
                        Return True
                    End Function)

                For Each item As ListViewItem In frm.lvwCompanies.Items
                    item.Checked = False
                Next
                clickLink(frm.lnkTrialBal)
                frm.lvwCompanies.Items(0).Checked = True
                frm.txtTitle.Text = ""
                clickLink(frm.lnkBalSheet)
                frm.txtTitle.Text = "Group"
                clickLink(frm.lnkIncomeSum)

                Assert.Equal(3, lstMessages.Count)
                Assert.Contains("Please select companies on left", lstMessages(0))
                Assert.Contains("Please enter a report title", lstMessages(1))
                Assert.Contains("Please select MULTIPLE companies", lstMessages(2))
            End Using
        End Sub

        ''' <summary>A company with its financial years and the usual account legend.</summary>
        Private Function CreateCompanyWithYear(ByVal strYearStarts As String, ByVal strYearEnds As String, ParamArray strExtraSql() As String) As String
            Return New SqlConnectionStringBuilder(server.CreateCompany({
                "INSERT INTO tblCompany (strName, dteYearStarts, dteYearEnds, dteLYStarted, dteLYEnded) VALUES ('Co', '" & strYearStarts & "', '" & strYearEnds & "', '2023-03-01', '2024-02-29')",
                "INSERT INTO tblAccountsLegend (intAccType, intGLNumberFrom, intGLNumberTo) VALUES (1, 10000000, 19999999), (2, 20000000, 29999999), (3, 30000000, 39999999), (4, 40000000, 49999999), (5, 50000000, 59999999)"}.Concat(strExtraSql).ToArray())).InitialCatalog.Substring(5)
        End Function

        <Fact>
        Public Sub CombinedReportsTakeTheCompaniesSharedYearAndRefuseAnotherYear()
            Dim strFirst As String = CreateCompanyWithYear("2024-03-01", "2025-02-28")
            Dim strSecond As String = CreateCompanyWithYear("2024-03-01", "2025-02-28")
            Dim strOther As String = CreateCompanyWithYear("2024-01-01", "2024-12-31")
            Using frm As frmMCR = SignIn(server.CreateCompany())
                For Each item As ListViewItem In frm.lvwCompanies.Items
                    item.Checked = item.Text = strFirst Or item.Text = strSecond
                Next
                ' The year dates every report setup reads (clMultiDates) for the checked companies.
                Dim dates As New clMultiDates
                Assert.Equal(#3/1/2024#, dates.CurrentYearBegan)
                Assert.Equal(#2/28/2025#, dates.CurrentYearEnds)
                Assert.Equal(#3/1/2023#, dates.LYStarted)

                For Each item As ListViewItem In frm.lvwCompanies.Items
                    If item.Text = strOther Then item.Checked = True
                Next
                Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() New clMultiDates)
                Assert.EndsWith("year end is different from other companies.", ex.Message)
            End Using
        End Sub

        ''' <summary>A company of the shared year whose bank and sales accounts hold an opening balance and a sale on 1 June 2024.</summary>
        Private Function CreateCompanyWithSale(ByVal decOpening As Decimal, ByVal decSale As Decimal, ParamArray strExtraSql() As String) As String
            Return CreateCompanyWithYear("2024-03-01", "2025-02-28", {
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, decOpenBalance) VALUES ('10000000', 'Bank', 1, 1, 2, " & decOpening & "), ('40000000', 'Sales', 4, 1, 20, 0)",
                "INSERT INTO tblJournal (dteJournalDate) VALUES ('2024-06-01')",
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '10000000', " & decSale & "), (1, '40000000', " & decSale & ")"}.Concat(strExtraSql).ToArray())
        End Function

        ''' <summary>Signs in and checks only the given companies, as the user picks them on frmMCR.</summary>
        Private Function SignInFor(ParamArray strCompanies() As String) As frmMCR
            Dim frm As frmMCR = SignIn(server.CreateCompany())
            For Each item As ListViewItem In frm.lvwCompanies.Items
                item.Checked = strCompanies.Contains(item.Text)
            Next
            frm.txtTitle.Text = "Group"
            Return frm
        End Function

        ''' <summary>
        ''' Presses a setup's OK as its button would (the WPF stand-in wires no clicks). The setup runs the
        ''' report and then opens the WPF viewer, which can't be shown under Mono; so can't the error
        ''' dialog the setup's own handling shows for that, which ends the run.
        ''' </summary>
        Private Sub PressOK(ByVal uc As Object)
            Dim ex = Assert.Throws(Of TargetInvocationException)(
                Sub() uc.GetType().GetMethod("OK_Button_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(uc, {Nothing, Nothing}))
            Assert.IsType(Of PlatformNotSupportedException)(ex.InnerException)
        End Sub

        <Fact>
        Public Sub TrialBalanceAddsUpTheCompaniesAndIsExportedAndEmailed()
            Dim strFirst As String = CreateCompanyWithSale(100, 500)
            ' The second company's later sale falls after the as-at date.
            Dim strSecond As String = CreateCompanyWithSale(0, 300,
                "INSERT INTO tblJournal (dteJournalDate) VALUES ('2025-01-15')",
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (2, '10000000', 70), (2, '40000000', 70)")
            Using frm As frmMCR = SignInFor(strFirst, strSecond)
                Using setup = OpenSetup(Of frmRptGLTrialBalSetup)(frm, frm.lnkTrialBal)
                    Dim uc As ucRptTrialBalSetup = setup.ucRptTrialBalSetup
                    uc.optCurrentYear.IsChecked = True
                    uc.chkOmitZero.IsChecked = True
                    uc.dtpAsAt.EditValue = #12/31/2024#
                    PressOK(uc)

                    Dim rows = uc.aReport.DsTrialBal1.tblTrialBal.Rows.Cast(Of DataRow)().ToList()
                    Assert.Equal({"10000000", "40000000"}, rows.Select(Function(r) CStr(r(0))).ToArray())
                    Assert.Equal({900D, 0D}, {CDec(rows(0)(2)), CDec(rows(0)(3))})
                    Assert.Equal({0D, 800D}, {CDec(rows(1)(2)), CDec(rows(1)(3))})
                    Assert.True(uc.aReportExport.Document.Pages.Count > 0)

                    ' The viewer's Excel export and e-mail (its menu items) hand the export copy on to
                    ' clExportReports; the e-mail goes through clEmail to Outlook, which keeps it as a draft.
                    Dim viewer As New RptReportViewer(Nothing) With {.objUserControl = uc, .strReportFilterName = ReportNames.strTrialBalance}
                    Dim menu = Sub(strItem As String) viewer.GetType().GetMethod(strItem, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(viewer, {Nothing, Nothing})
                    Dim drafts = New Microsoft.Office.Interop.Outlook.Application().GetNamespace("MAPI").GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderDrafts).Items
                    Dim intDrafts As Integer = drafts.Count
                    menu("MenuItemEmailExcel_OnClick")
                    Assert.Equal(intDrafts + 1, drafts.Count)
                    Dim mail = CType(drafts(drafts.Count), Microsoft.Office.Interop.Outlook.MailItem)
                    Assert.StartsWith("Group - ", mail.Subject)
                    Assert.EndsWith(".xls", mail.Attachments(1).FileName)
                    ' The export is written to the temp folder and handed to the desktop to open, which
                    ' this machine has none of.
                    Dim dteExport As Date = Date.Now.AddSeconds(-1)
                    Try
                        menu("MenuItemExportExcel_OnClick")
                    Catch ex As TargetInvocationException When TypeOf ex.InnerException Is System.ComponentModel.Win32Exception
                    End Try
                    Dim files = New IO.DirectoryInfo(IO.Path.GetTempPath()).GetFiles("Group - _*.xls").Where(Function(f) f.LastWriteTime >= dteExport).ToList()
                    Assert.NotEmpty(files)
                    files.ForEach(Sub(f) f.Delete())
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' A company named strName of the shared year, with its sale (and the second's rent paid in
        ''' June) in the journal and a customer invoice of 15 November 2024 still open.
        ''' </summary>
        Private Function CreateTradingCompany(ByVal strName As String, ByVal decOpening As Decimal, ByVal decSale As Decimal, ByVal decRent As Decimal) As String
            Return CreateCompanyWithSale(decOpening, decSale,
                "UPDATE tblCompany SET strName = '" & strName & "'",
                "INSERT INTO tblGLSegmentFormatSetup (strGLAccountSegment, intSeg1Length) VALUES ('Account', 8)",
                "INSERT INTO tblCoOpts (intRecPeriod1, intRecPeriod2, intRecPeriod3) VALUES (30, 60, 90)",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitLinkCEarnings) VALUES ('30000000', 'Current Earnings', 3, 1, 15, 1), ('50000000', 'Rent', 5, 1, 25, 0)",
                "INSERT INTO tblJournal (dteJournalDate) VALUES ('2024-06-20')",
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (2, '10000000', " & -decRent & "), (2, '50000000', " & decRent & ")",
                "INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteJournalDate) VALUES (1, 'ACME', '2024-11-15')",
                "INSERT INTO tblCustTransDT (lngCustTrID, decAmount, decAmountF, dteJournalDate, bitReversed) VALUES (1, " & decSale & ", 0, '2024-11-15', 0)")
        End Function

        ''' <summary>Opens a report's setup from its link on frmMCR.</summary>
        Private Function OpenSetup(Of T As Form)(ByVal frm As frmMCR, ByVal lnk As LinkLabel) As T
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lnk, {EventArgs.Empty})
            Return frm.OwnedForms.OfType(Of T)().Single()
        End Function

        ''' <summary>The rows a setup's run gathered (its data set, which the report's layout reads).</summary>
        Private Function Gathered(ByVal uc As Object) As List(Of Object())
            Dim ds = CType(uc.GetType().GetField("myDataSet", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(uc), DataSet)
            Return ds.Tables(0).Rows.Cast(Of DataRow)().Select(Function(r) r.ItemArray).ToList()
        End Function

        <Fact>
        Public Sub BalanceSheetAndIncomeStatementAddUpTheCompaniesAccounts()
            Dim strNorth As String = CreateTradingCompany("North", 100, 500, 50)
            Dim strSouth As String = CreateTradingCompany("South", 0, 300, 0)
            Using frm As frmMCR = SignInFor(strNorth, strSouth)
                Using setup = OpenSetup(Of frmRptGLBalSheetSetup)(frm, frm.lnkBalSheet)
                    setup.ucRptBalSheetSetup.optCurrentYear.IsChecked = True
                    setup.ucRptBalSheetSetup.dtpAsAt.EditValue = #12/31/2024#
                    PressOK(setup.ucRptBalSheetSetup)
                    ' The bank of both, and the earnings of both: revenue less expenses.
                    Dim rows = Gathered(setup.ucRptBalSheetSetup)
                    Assert.Equal({"10000000|Bank|850", "30000000|Current Earnings|750"}, rows.Select(Function(r) r(0) & "|" & r(1) & "|" & CDec(r(3)).ToString("0")).ToArray())
                End Using
                Using setup = OpenSetup(Of frmRptGLIncomeSetup)(frm, frm.lnkIncome)
                    setup.ucRptIncomeSetup.optCurrentYear.IsChecked = True
                    setup.ucRptIncomeSetup.dtpStart.EditValue = #3/1/2024#
                    setup.ucRptIncomeSetup.dtpFinish.EditValue = #12/31/2024#
                    PressOK(setup.ucRptIncomeSetup)
                    Dim rows = Gathered(setup.ucRptIncomeSetup)
                    Assert.Equal({"40000000|Sales|800", "50000000|Rent|50"}, rows.Select(Function(r) r(0) & "|" & r(1) & "|" & CDec(r(3)).ToString("0")).ToArray())
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub IncomeSummaryDetailAndAgedAnalysisShowEachCompanyUnderItsName()
            Dim strNorth As String = CreateTradingCompany("North", 100, 500, 50)
            Dim strSouth As String = CreateTradingCompany("South", 0, 300, 0)
            Using frm As frmMCR = SignInFor(strNorth, strSouth)
                Using setup = OpenSetup(Of frmRptGLIncomeSumSet)(frm, frm.lnkIncomeSum)
                    setup.ucRptIncomeSumSet.optCurrentYear.IsChecked = True
                    setup.ucRptIncomeSumSet.dtpAsAt.EditValue = #12/31/2024#
                    PressOK(setup.ucRptIncomeSumSet)
                    Dim rows = Gathered(setup.ucRptIncomeSumSet).Where(Function(r) CDec(r(3)) <> 0)
                    ' The companies come in frmMCR's list order (by database name, which the fixture numbers).
                    Assert.Equal({"North|40000000 Sales|500", "North|50000000 Rent|50", "South|40000000 Sales|300"}, rows.Select(Function(r) r(0) & "|" & r(2) & "|" & CDec(r(3)).ToString("0")).OrderBy(Function(x) x).ToArray())
                End Using
                Using setup = OpenSetup(Of frmRptGLIncomeDTSet)(frm, frm.lnkIncomeDT)
                    setup.ucRptIncomeDTSet.optCurrentYear.IsChecked = True
                    setup.ucRptIncomeDTSet.dtpAsAt.EditValue = #12/31/2024#
                    PressOK(setup.ucRptIncomeDTSet)
                    Dim rows = Gathered(setup.ucRptIncomeDTSet).Where(Function(r) CDec(r(4)) <> 0)
                    Assert.Equal({"North|40000000 Sales|6|500", "North|50000000 Rent|6|50", "South|40000000 Sales|6|300"}, rows.Select(Function(r) r(0) & "|" & r(2) & "|" & CDate(r(3)).Month & "|" & CDec(r(4)).ToString("0")).OrderBy(Function(x) x).ToArray())
                End Using
                Using setup = OpenSetup(Of frmRptGLAgedSet)(frm, frm.lnkSummaryAged)
                    setup.ucRptAgedSet.dtpAsAt.EditValue = #12/31/2024#
                    PressOK(setup.ucRptAgedSet)
                    ' 46 days old at the date: the 31 - 60 days column.
                    Assert.Equal({"North|ACME|500|0|500|0|0", "South|ACME|300|0|300|0|0"}, Gathered(setup.ucRptAgedSet).Select(Function(r) String.Join("|", r.Select(Function(v) If(TypeOf v Is Decimal, CDec(v).ToString("0"), v)))).OrderBy(Function(x) x).ToArray())
                End Using
            End Using
        End Sub

    End Class

End Namespace
