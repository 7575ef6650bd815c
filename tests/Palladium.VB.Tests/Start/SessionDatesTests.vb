' The start loads the session's dates and the company's name from the company
' (frmMain.LoadSessionDates, called by SwitchComapny): the financial year as tblCompany holds it
' and the session date, today while the year holds it, else the year end.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Reports
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Start

    <Collection("VBSqlServer")>
    Public Class SessionDatesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub StartLoadsTheCompanysYearAndDatesTheSessionToday()
            Using main As frmMain = StartSession.Start(server, AccountsTests.CreateSampleCompany(server))
                Assert.Equal({#1/1/2026#, #12/31/2026#, #1/1/2025#, #12/31/2025#, #1/1/2025#, Date.Today, Date.Today},
                             {mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds, mSysVariables.dteLYStarted, mSysVariables.dteLYEnded,
                              mSysVariables.dteEarliestAllowed, mSysVariables.dteSessionDate, mSysVariables.dteMaximumAllowed})

                ' The AR panel: a new customer saves (the lists refreshed after it read the year)
                ' and the Sales item's invoice is dated today.
                Dim panel As Form = StartSession.OpenPanel(main, "frmMain_AR")
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Customers"), Function(dlg) False)
                Using frm As frmCustomers = Application.OpenForms.OfType(Of frmCustomers)().Single()
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dlg)
                            Dim card As frmCustomer = TryCast(dlg, frmCustomer)
                            If card Is Nothing Then Return False
                            card.txtCustNumber.Text = "NWR001"
                            card.txtCustomerName.Text = "Northwind Retail"
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                    Assert.Contains("NWR001", frm.lvwCustomers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                End Using
                DialogPlay.Play(Sub() StartSession.DoubleClick(panel, "Sales"), Function(dlg) False)
                Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                    Assert.Equal(Date.Today, frm.dtpDocDate.Value.Date)
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub AYearEndedBeforeTodayDatesTheSessionAtItsEnd()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblCompany SET dteYearStarts = '2024-03-01', dteYearEnds = '2025-02-28', dteLYStarted = '2023-03-01', dteLYEnded = '2024-02-29', dteEarliestTran = '2024-03-01'")
            Using main As frmMain = StartSession.Start(server, strCompany)
                Assert.Equal({#3/1/2024#, #2/28/2025#, #2/28/2025#}, {mSysVariables.dteCurrentYearBegan, mSysVariables.dteSessionDate, mSysVariables.dteMaximumAllowed})
            End Using
        End Sub

        ''' <summary>The start loads the company's name: the status bar and the Trial Balance's heading show it.</summary>
        <Fact>
        Public Sub StartLoadsTheCompanysNameForTheStatusBarAndReportHeadings()
            Using main As frmMain = StartSession.Start(server, server.CreateSampleCompany())
                Assert.Equal("Sample Company", main.tslCoName.Text)
                Using frm = ReceivablesPayablesReportsTests.OpenReport(Of frmRptTrialBal, frmRptTrialBalSetup)(StartSession.OpenPanel(main, "frmMain_Ledger"), "Trial Balance", Sub(setup) setup.dtpAsAt.Value = Date.Today)
                    Assert.Equal("Sample Company", ReportSetupRun.Field(Of arTrialBal)(frm, "aReport").CoName.Value)
                End Using
            End Using
        End Sub

    End Class

End Namespace
