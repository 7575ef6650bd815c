' 001's buy-out cost dialog (frmBuyoutCost), as a sales invoice's Edit Buyout Cost button opens it:
' the invoice's buy-out lines with their unit price marked up by the price list's buy-out markup for
' the item's category, the cost typed there handed back to the invoice line; against the sample
' company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class BuyoutCostTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub BuyoutCostTypedIsMarkedUpAndHandedBackToTheInvoiceLine()
            ' A bought-out item of the General category kept at the main store; REGULAR's current period marks General buy-outs up by 25 %.
            AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblAccountSets (strAcctSet, intGLAsset, strDesc, blnInactive, blnService, blnBuyout, intGLRevenue, intGLExpCOGS, intGLVariance) VALUES ('BUYOUT', '1200', 'Buy-outs', 0, 0, 1, '4000', '5000', '6000')",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strAcctSet, intExpAcct, strBuyUnit, strStockUnit, strSellUnit, strSellStockUnit, decBuyToStock, decSellFromStock, decLastPPUnit, bitInactive, dteLastUpdated, strField1, strField2, strField3, strField4, strField5, strField6, strDimProCode, strExtendedDesc, strUnitOfMeasure, decDefSaleQty) " &
                "VALUES ('BUYOUT', 'Bought out', 11, 'GEN', 'BUYOUT', '5000', 'Each', 'Each', 'Each', 'Each', 1, 1, 0, 0, GETDATE(), '', '', '', '', '', '', '', '', '', 1)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('BUYOUT', 'MAIN', 'BUYOUT', 0, 0, 0, 0, 0, 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES ('6F1C2B52-0D1E-4C55-9A0B-2D3E4F506172', 'REGULAR', '2026-01-01', '2026-12-31', 0)",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('6F1C2B52-0D1E-4C55-9A0B-2D3E4F506172', 'BUYOUT', 'REGULAR', 0)",
                "INSERT INTO tblPricelistsCatBuyout (uidPriceBasedID, strPricelist, strCategory, decBuyoutMarkup) VALUES ('6F1C2B52-0D1E-4C55-9A0B-2D3E4F506172', 'REGULAR', 'GEN', 25)")
            PurchasesTests.SignIn()
            mSystemVariables.PL_oCurrentUser.IsAdmin = True ' as the sales tests sign in

            Dim strDialog As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using panel As New frmMain_AR
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                End Using
                Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                    ' Blue Bay (on REGULAR), two of the buy-out item on the first line.
                    DialogPlay.Play(Sub()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        SalesTests.Edit(frm.flxSales, 1, 1, "BUYOUT")
                                        SalesTests.Edit(frm.flxSales, 1, 4, "2")
                                        SalesTests.Edit(frm.flxSales, 1, 11, "S")
                                    End Sub, Function(dlg) False)
                    ' Edit Buyout Cost: 80.00 typed as the line's cost, then OK.
                    DialogPlay.Play(Sub() frm.btnEditBuyoutCost.PerformClick(),
                        Function(dlg)
                            Dim bo = TryCast(dlg, frmBuyoutCost)
                            If bo Is Nothing Then Return False
                            If strDialog IsNot Nothing Then Return True
                            SalesTests.Edit(bo.flxItems, 1, bo.flxItems.Cols("Cost").Index, "80")
                            strDialog = CStr(bo.flxItems(1, "Number")) & "|" & CDec(bo.flxItems(1, "Unit Price")).ToString("0.00")
                            bo.BeginInvoke(New Action(Sub() bo.OK_Button.PerformClick()))
                            Return True
                        End Function)
                    Assert.Equal("BUYOUT|100.00", strDialog)
                    Assert.Equal("80.00", CDec(frm.flxSales(1, "Cost")).ToString("0.00"))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
