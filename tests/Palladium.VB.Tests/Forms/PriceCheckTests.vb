' 001's price check (frmPriceCheck, the toolbar's Price Check and the item picker's): an item's prices
' in force on the session date and its stock per location, against a company made by CreateDB on the
' SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Shares the "VBSqlServer" collection and its fixture, so this test runs apart from the others
    ''' that rewrite the global session.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class PriceCheckTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ShowsTheItemsCurrentPriceAndItsStock()
            ' One item, WID-100, holds 7 at MAIN. It has two REGULAR price periods: 9.5 in an
            ' earlier closed window and 12.5 in a later open-ended one.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInvCat (strCategory, strDesc) VALUES ('HW', 'Hardware')",
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, bitInactive) VALUES ('WID-100', 'Blue Widget', 1, 'HW', 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate) VALUES ('11111111-1111-1111-1111-111111111111', 'REGULAR', '2020-01-01', '2020-12-31'), ('22222222-2222-2222-2222-222222222222', 'REGULAR', '2021-01-01', '2099-12-31')",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('11111111-1111-1111-1111-111111111111', 'WID-100', 'REGULAR', 9.5), ('22222222-2222-2222-2222-222222222222', 'WID-100', 'REGULAR', 12.5)",
                "INSERT INTO tblInvLoc (strLocName, strDesc, intType) VALUES ('MAIN', 'Main Warehouse', 0)",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decAvail, decAlloc, decManuf, decOnHand, decOnOrder, decValue, bitInactive) VALUES ('WID-100', 'MAIN', 7, 0, 0, 7, 0, 35, 0)")
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_HomeCurrencyCode = "USD"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}
            ' The session date lies only inside the later price window, so 12.5 is the price in
            ' force.
            mSysVariables.dteSessionDate = New Date(2026, 6, 1)

            Using frm As New frmPriceCheck("WID-100")
                DialogPlay.Play(Sub() frm.Show(), Function(dlg) False) ' its Load refreshes the lists
                Assert.Equal("Blue Widget", frm.txtInvDesc.Text)
                ' Exactly one price row means the expired 9.5 period is left out rather than
                ' listed beside 12.5.
                Dim price As ListViewItem = Assert.Single(frm.lvwPricing.Items.Cast(Of ListViewItem)())
                Assert.Equal("REGULAR", price.Text)
                ' Only checks that 12.5 appears in the price text, so the amount's formatting
                ' doesn't matter.
                Assert.Contains("12.5", price.SubItems(2).Text)
                Dim stock As ListViewItem = Assert.Single(frm.lvwStock.Items.Cast(Of ListViewItem)())
                ' The stock row gives the location, its description and the quantity of 7.
                Assert.Equal({"MAIN", "Main Warehouse", "7"}, {stock.Text, stock.SubItems(1).Text, stock.SubItems(2).Text})
            End Using
        End Sub

    End Class

End Namespace
