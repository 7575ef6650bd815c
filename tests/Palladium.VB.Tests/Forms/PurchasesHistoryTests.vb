' 001's purchase history (frmPurchasesHistory), as frmPurchases' Purchase History button opens it for
' the item on the current line: the item's supplier invoice lines, newest first, against the sample
' company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class PurchasesHistoryTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PurchaseHistoryListsTheItemsInvoicedLinesNewestFirst()
            ' Two supplier invoices from Acme for widgets, the later one with a line discount.
            AccountsTests.CreateSampleCompany(server, {
                "INSERT INTO tblInvoiceDocP (strInvPDocID, dteJournalDate, strVendName, strVendInvNo, strReference) VALUES ('PI-000000001', '2026-05-04', 'Acme Supplies', 'ACME-1', 'R-1'), ('PI-000000002', '2026-06-01', 'Acme Supplies', 'ACME-2', 'R-2')",
                "INSERT INTO tblInvoiceDocPDT (strInvPDocID, intLineNo, strPartNumber, strLocation, decBuyQty, decEaIncTax, decLineDiscAmt, decPriceEaExc, decLineTaxAmt, decLineTotExc, decTotIncTax) VALUES ('PI-000000001', 1, 'WIDGET', 'MAIN', 5, 11.5, 0, 10, 7.5, 50, 57.5), ('PI-000000002', 1, 'WIDGET', 'MAIN', 3, 13.8, 3, 11, 4.95, 33, 37.95)"})
            PurchasesTests.SignIn()
            mSystemVariables.PL_oCurrentUser.InvBrowser = True

            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' The AP panel's Purchases item, the vendor and a widget line, then Purchase History.
                Using panel As New frmMain_AP
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Purchases").Tag))
                End Using
                Using pi As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Single()
                    PurchasesTests.PickAcme(pi)
                    DialogPlay.Play(Sub() PurchasesTests.Edit(pi.flxPurchases, 1, 1, "WIDGET"), Function(dlg) False)
                    pi.flxPurchases.Col = 4 ' on to the quantity, as the user moves on
                    DialogPlay.Play(Sub() pi.btnPurchaseHistory.PerformClick(), Function(dlg) False)
                    Using hist As frmPurchasesHistory = Application.OpenForms.OfType(Of frmPurchasesHistory)().Single()
                        Dim grid = hist.fgcPurchases.Grid
                        Assert.Equal({"PI-000000002|Acme Supplies|ACME-2|3|3", "PI-000000001|Acme Supplies|ACME-1|5|0"},
                            Enumerable.Range(grid.Rows.Fixed, grid.Rows.Count - grid.Rows.Fixed).Select(Function(r) String.Join("|",
                                grid(r, grid.Cols("Document").Index), grid(r, grid.Cols(mSystemVariables.PL_NameVendors & " Number").Index), grid(r, grid.Cols(mSystemVariables.PL_NameVendInv).Index),
                                CDec(grid(r, grid.Cols("Qty").Index)).ToString("0"), CDec(grid(r, grid.Cols("Line Discount Amt").Index)).ToString("0"))).ToArray())
                    End Using
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
