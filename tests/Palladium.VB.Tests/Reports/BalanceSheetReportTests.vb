' 001's balance sheet report (arBalSheet) over rows filled the way the balance sheet screens fill
' dsBalSheet: types are named in the group headers and the closing liabilities-and-equity line adds
' every liability and equity balance but no heading (group code 3) or total (group code 5) rows.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports NorreLio.PalladiumEnterprise
Imports Xunit

Namespace Reports

    Public Class BalanceSheetReportTests

        <Fact>
        Public Sub LiabilitiesAndEquityAddUpWithoutAssetsHeadingsOrTotals()
            Dim report As New arBalSheet
            report.DecimalSpaces.Value = "2"
            Dim oName = DirectCast(report.Sections("GroupHeaderSection1").Controls("GroupNameType1"), TextBox)
            Dim names As New List(Of String)
            AddHandler report.Sections("GroupHeaderSection1").Format, Sub(s, e) names.Add(oName.Text)
            For Each account In {New Object() {"1000", 1, 0, 900D}, New Object() {"2000", 2, 0, 300.5D}, New Object() {"2900", 2, 5, 300.5D},
                                 New Object() {"3000", 3, 3, 999D}, New Object() {"3100", 3, 0, 599.5D}}
                Dim row = report.DsBalSheet1.tblBalSheet.Rows.Add()
                row("GLNumber") = account(0)
                row("Description") = "Account " & CStr(account(0))
                row("Type") = account(1)
                row("GroupCode") = account(2)
                row("Balance") = account(3)
                row("intAccClass") = account(1)
                row("SubAccTotal") = 0
                row("SubAccBalance") = 0D
            Next

            report.Run()

            Assert.Equal({"ASSETS", "LIABILITIES", "EQUITY"}, names)
            Assert.Equal((900D).ToString("#,##0.00"), DirectCast(report.Sections("Section4").Controls("LiabEquity1"), TextBox).Text)
        End Sub

    End Class

End Namespace
