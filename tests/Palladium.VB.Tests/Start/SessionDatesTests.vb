' The start loads the session's dates from the company (frmMain.LoadSessionDates, called by
' SwitchComapny): the financial year as tblCompany holds it and the session date, today while the
' year holds it, else the year end.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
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

    End Class

End Namespace
