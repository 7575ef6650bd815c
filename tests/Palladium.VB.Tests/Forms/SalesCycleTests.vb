' 001's sales cycle dialog (frmSalesCycle, opened by the sales cycles list's New and Edit): a billing
' item typed by number takes its description and regular selling price, and the cycle is refused
' without a customer, against a company made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesCycleTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub BillingItemTakesItsRegularPriceAndACycleNeedsACustomer()
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strStockUnit, bitInactive) VALUES ('SUPPORT', 'Monthly support', 2, 'Month', 0)",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES (NEWID(), 'SUPPORT', 'REGULAR', 450), (NEWID(), 'SUPPORT', 'TRADE', 400)")
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using frm As New frmSalesCycle
                frm.Show()
                Assert.True(frm.flxSales.StartEditing(1, 1))
                frm.flxSales.Editor.Text = "SUPPORT"
                frm.flxSales.FinishEditing(False)
                Assert.Equal({"SUPPORT", "Monthly support", "1", "450"},
                             {CStr(frm.flxSales(1, 1)), CStr(frm.flxSales(1, 2)), CDec(frm.flxSales(1, 3)).ToString("0"), CDec(frm.flxSales(1, 4)).ToString("0")})
                Assert.Equal(3, frm.flxSales.Rows.Count) ' a new empty line follows

                frm.txtCycName.Text = "Support"
                frm.txtReference.Text = "Monthly support"
                Dim strRefusal As String = Nothing
                DialogPlay.Play(Sub() frm.OK_Button.PerformClick(),
                                Function(dlg)
                                    If Not TypeOf dlg Is frmErrorDialog Then Return False
                                    strRefusal = dlg.Controls.Find("lblErrorMessage", True)(0).Text
                                    dlg.Close()
                                    Return True
                                End Function)
                Assert.Equal("Please select at least one Customer.", strRefusal)
                Assert.Equal(DialogResult.None, frm.DialogResult)
                Assert.Same(frm.tpgCustomers, frm.TabControl1.SelectedTab)
            End Using
        End Sub

    End Class

End Namespace
