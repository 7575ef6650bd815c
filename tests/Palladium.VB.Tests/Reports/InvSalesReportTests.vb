' 001's inventory sales summary (frmRptInvSales with frmRptInvSalesSetup): the setup's OK sums the
' chosen category's invoice lines per item and department against a CreateDB company on the SQL
' Server stand-in, with the markup over cost in percent.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvSalesReportTests
        ''' <summary>
        ''' Fixture shared by the collection; the test builds its own company through CreateCompany.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub TheCategorysInvoiceLinesAreSummedPerItemWithTheirMarkup()
            mSysVariables.dteSessionDate = #3/15/2026#
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' BOLT sells on INV1 (2 for 200, cost 150) and INV2 (1 for 100, cost 50) on 15 March,
            ' and on INV3 (9 for 900) on 1 February. APP, in SW, is also on INV2.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc, bitInactive) VALUES ('HW', 'Hardware', 0), ('SW', 'Software', 0)",
                "INSERT INTO tblInv (strPartNumber, strDesc, strCategory, bitInactive) VALUES ('BOLT', 'Bolt', 'HW', 0), ('APP', 'App', 'SW', 0)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, strCustName, dteJournalDate, lngJourID) VALUES ('INV1', 'ACME', '2026-03-15', 0), ('INV2', 'ACME', '2026-03-15', 0), ('INV3', 'ACME', '2026-02-01', 0)",
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, decQty, decLineTotExc, decCOGS, strLocation) VALUES " &
                "('INV1', 1, 'BOLT', 2, 200, 150, 'MAIN'), ('INV2', 1, 'BOLT', 1, 100, 50, 'MAIN'), ('INV2', 2, 'APP', 1, 80, 0, 'MAIN'), ('INV3', 1, 'BOLT', 9, 900, 100, 'MAIN')"))

            Using main As New frmMain, frm As New frmRptInvSales
                mSystemVariables.MainForm = main
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptInvSalesSetup)(frm,
                    Sub(setup)
                        setup.optCategory.Checked = True
                        ' OK is enabled by choosing items once a department is chosen.
                        setup.lvwWD.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "0").Selected = True
                        ' Selecting only the HW category keeps APP out.
                        setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "HW").Selected = True
                    End Sub))
                mSystemVariables.MainForm = Nothing

                ' Single fails unless exactly one summary row comes back.
                Dim row = ReportSetupRun.Field(Of arInvSalesSummary)(frm, "aReport").DsInvSalesSummary1.Tables("tblInvSales").Rows.Cast(Of DataRow)().Single()
                ' NoTrans 2 counts INV1 and INV2. Qty is 2+1 = 3, revenue 300, COGS 150+50 = 200
                ' and profit 100. The markup of 33.33 is 100/300. INV3 adds nothing, and
                ' department 0 shows as "0 <<No Department>>".
                Assert.Equal("BOLT|2|3|300|200|100|33.33|HW|0 <<No Department>>",
                             String.Join("|", row("PartNumber"), row("NoTrans"), CDec(row("Qty")).ToString("0"), CDec(row("Revenue")).ToString("0"), CDec(row("COGS")).ToString("0"),
                                         CDec(row("Profit")).ToString("0"), CDec(row("Markup")).ToString("0.00", Globalization.CultureInfo.InvariantCulture), row("Grouping"), row("strDeptName")))
            End Using
        End Sub

    End Class

End Namespace
