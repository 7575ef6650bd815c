' 001's project sales matrix: frmRptPrjSalesMatrix sums each project part's quoted, ordered and
' invoiced quantity and value up to the as-at date, then works out what is still to invoice and
' what was invoiced over the quote (each floored at zero), into arProjSalesMatrix in the viewer.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' This class shares the VBSqlServer fixture with the other report tests, which run one at a
    ''' time.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ProjectSalesMatrixReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PartsShowWhatIsStillToInvoiceAndWhatWasInvoicedOverTheQuote()
            ' The as-at date comes from the session date, so the quote dated after it (QU9, 50 of
            ' part A) is left out; with it, part A's quote would be 60.
            mSysVariables.dteSessionDate = #3/31/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            ' The expected quote and order quantities show that intDocType 2 rows count as quotes
            ' and 1 as sales orders; every line is tied to P1 through tblOrderDocDTPrj or
            ' tblInvoiceDocDTPrj.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblProjects (strProjNumber, strProjName, intStatus) VALUES ('P1', 'Bridge', 0)",
                "INSERT INTO tblOrderDoc (strOrdDocID, dteJournalDate, intDocType) VALUES ('QU1', '2026-01-10', 2), ('SO1', '2026-01-12', 1), ('QU9', '2026-06-01', 2)",
                "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strPartDesc, decQty, decLineTotExc) VALUES " &
                    "('QU1', 1, 'A', 'Beam', 10, 100), ('QU1', 2, 'B', 'Bolt', 2, 20), ('SO1', 1, 'A', 'Beam', 4, 40), ('QU9', 1, 'A', 'Beam', 50, 500)",
                "INSERT INTO tblOrderDocDTPrj (strOrdDocID, intLineNo, strProjNumber) VALUES ('QU1', 1, 'P1'), ('QU1', 2, 'P1'), ('SO1', 1, 'P1'), ('QU9', 1, 'P1')",
                "INSERT INTO tblInvoiceDoc (strInvDocID, dteJournalDate) VALUES ('IN1', '2026-01-20')",
                "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strPartDesc, decQty, decLineTotExc) VALUES ('IN1', 1, 'A', 'Beam', 7, 70), ('IN1', 2, 'B', 'Bolt', 5, 50)",
                "INSERT INTO tblInvoiceDocDTPrj (strInvDocID, intLineNo, strProjNumber) VALUES ('IN1', 1, 'P1'), ('IN1', 2, 'P1')"))

            Using viewer As New frmRptPrjSalesMatrix
                ReportViewerRun.ShowViewer(Of frmRptPrjMatrixSet)(viewer,
                    Sub(setup)
                        ' optAll reports every project instead of a picked list.
                        setup.optAll.Checked = True
                        setup.OK_Button.PerformClick()
                    End Sub)

                ' Worked through, part A was quoted 10 (100) and invoiced 7 (70), so 3 and 30
                ' remain and nothing is over. Part B was quoted 2 (20) but invoiced 5 (50), so the
                ' remainder floors at 0 and 3 and 30 are over. The sales order's 4 shows in its
                ' own column and moves neither figure.
                Dim report As arProjSalesMatrix = ReportViewerRun.ReportOf(Of arProjSalesMatrix)(viewer, "aReport")
                ' project|part|quote qty|order qty|invoice qty|still to invoice|over the quote (quantities, then the values)
                Assert.Equal({"P1|A|10|4|7|3|0|30|0", "P1|B|2|0|5|0|3|0|30"},
                             report.DsProjSalesMatrix1.tblMatrix.Rows.Cast(Of DataRow)().Select(
                                 Function(r) String.Join("|", r("ProjectNumber"), r("PartNumber"), CDec(r("QuoteQty")).ToString("0"), CDec(r("SoQty")).ToString("0"),
                                                          CDec(r("InvQty")).ToString("0"), CDec(r("RemainQty")).ToString("0"), CDec(r("OverQty")).ToString("0"),
                                                          CDec(r("RemainValue")).ToString("0"), CDec(r("OverValue")).ToString("0"))).ToArray())
                Assert.True(viewer.Viewer1.Document.Pages.Count > 0)
            End Using
        End Sub

    End Class

End Namespace
