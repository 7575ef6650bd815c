' 001's price-list updater (frmInvPricelistUpdaterSet, opened with the price list to show; no panel
' item or form of the first commit opens it): one item's price raised by a percentage in a date
' range of a price list and saved, the other items left as they were, against a company made by
' CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The xUnit collection "VBSqlServer" gives every class in it the same SqlServerFixture and
    ''' runs those classes one after another. That matters here because the tests set process-wide
    ''' globals such as the connection string and the current user.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class InvPricelistUpdaterTests
        ''' <summary>
        ''' The fixture is shared by the collection. Its CreateCompany runs the given SQL batches
        ''' into a company database and returns that company's connection string.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        ''' <summary>
        ''' xUnit passes the collection's single fixture instance in here.
        ''' </summary>
        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PriceRaisedByPercentageIsSavedForThatItemOnly()
            ' The one range id is written to REGULAR's 2026 row in tblPriceListsByDate and to both
            ' tblInvPrice rows, which ties WID-1's 20 and GAD-1's 45 to that date range.
            Const strRange As String = "6F1C2E0A-3B7D-4C5E-9A21-0D4B5C6E7F80"
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive, decSellFromStock, decLastPPUnit) VALUES ('WID-1', 'Widget', 1, 0, 1, 10), ('GAD-1', 'Gadget', 1, 0, 1, 25)",
                "INSERT INTO tblPriceData (strPricelist, strDesc, bitInactive, bitPriceIncl) VALUES ('REGULAR', 'Regular', 0, 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES ('" & strRange & "', 'REGULAR', '2026-01-01', '2026-12-31', 0)",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('" & strRange & "', 'WID-1', 'REGULAR', 20), ('" & strRange & "', 'GAD-1', 'REGULAR', 45)")
            ' These are set before the form is constructed. Because they are shared, they would
            ' otherwise still hold the company and user left by an earlier test.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}

            ' The constructor's argument is the list to show; the assertion on cboPricelist below
            ' checks that it was preselected.
            Using frm As New frmInvPricelistUpdaterSet("REGULAR")
                ' The steps run inside DialogPlay.Play, and the handler returns False for every
                ' dialog, so this test closes none of them itself.
                DialogPlay.Play(Sub()
                                    frm.Show()
                                    Assert.Equal("REGULAR", frm.cboPricelist.Text)
                                    frm.btnLoad.PerformClick()
                                    ' One header row, plus one row for each of the two items.
                                    Assert.Equal(3, frm.flxSelling.Rows.Count) ' header + both items
                                    ' Looks WID-1 up in the Number column from row 1, so the test
                                    ' does not depend on the order in which the grid lists the
                                    ' items.
                                    Dim intRow As Integer = frm.flxSelling.FindRow("WID-1", 1, frm.flxSelling.Cols("Number").Index, True)
                                    ' StartEditing, Editor.Text and FinishEditing(False) type the
                                    ' percentage as a user would, so the grid's own edit handling
                                    ' recalculates the row. The False commits the edit rather than
                                    ' cancelling it.
                                    Assert.True(frm.flxSelling.StartEditing(intRow, frm.flxSelling.Cols("Price Increase %").Index))
                                    frm.flxSelling.Editor.Text = "10"
                                    frm.flxSelling.FinishEditing(False)
                                    ' 20 raised by 10% is 20 × 1.10 = 22.
                                    Assert.Equal(22D, CDec(frm.flxSelling(intRow, "New Selling Price")))
                                    frm.OK_Button.PerformClick()
                                    Assert.False(frm.OK_Button.Enabled) ' saved
                                End Sub, Function(dlg) False)
            End Using

            ' A separate connection reads back what the form committed.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Turns each result row into one string, with its columns converted by CStr and
                ' joined with "|". Decimal columns keep their scale, so a price of 45 reads as
                ' "45.0000".
                Dim rows = Function(strSql As String)
                               Dim lst As New List(Of String)
                               Using dr As SqlDataReader = New SqlCommand(strSql, cn).ExecuteReader()
                                   Do While dr.Read()
                                       lst.Add(String.Join("|", Enumerable.Range(0, dr.FieldCount).Select(Function(c) CStr(dr(c)))))
                                   Loop
                               End Using
                               Return lst.ToArray()
                           End Function
                ' ORDER BY fixes the array order. GAD-1's 45 is untouched, and only WID-1 moved
                ' from 20 to 22.
                Assert.Equal({"GAD-1|45.0000", "WID-1|22.0000"}, rows("SELECT strPartNumber, decSelling FROM tblInvPrice ORDER BY strPartNumber"))
                ' Exactly one tracking row is written, for the only item whose price changed,
                ' holding its old price (20) and new price (22).
                Assert.Equal({"WID-1|REGULAR|20.0000|22.0000"}, rows("SELECT strPartNumber, strPricelist, decPriceFrom, decPriceTo FROM tblInvPriceTracking"))
            End Using
        End Sub

        <Fact>
        Public Sub TwoListsLinkedToTheRaisedListEachMarkUpItsNewPrice()
            ' There is one range id per list. REGULAR is the list being raised, and TRADE and
            ' DEALER point back to its range through uidLinkPricelistId.
            Const strRange As String = "6F1C2E0A-3B7D-4C5E-9A21-0D4B5C6E7F80"
            Const strTrade As String = "7A2D3F1B-4C8E-4D6F-8B32-1E5C6D7F8091"
            Const strDealer As String = "8B3E4A2C-5D9F-4E7A-9C43-2F6D7E8A9102"
            ' TRADE and DEALER both link by category to REGULAR's range, each 10% up on category HW.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive, decSellFromStock, decLastPPUnit, strCategory) VALUES ('WID-1', 'Widget', 1, 0, 1, 10, 'HW')",
                "INSERT INTO tblPriceData (strPricelist, strDesc, bitInactive, bitPriceIncl) VALUES ('REGULAR', 'Regular', 0, 0), ('TRADE', 'Trade', 0, 0), ('DEALER', 'Dealer', 0, 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES ('" & strRange & "', 'REGULAR', '2026-01-01', '2026-12-31', 0), ('" & strTrade & "', 'TRADE', '2026-01-01', '2026-12-31', 0), ('" & strDealer & "', 'DEALER', '2026-01-01', '2026-12-31', 0)",
                "INSERT INTO tblPricelists (strPricelist, intPricelistType, intRoundPrices, bitUpdateSellingPrice, bitOnlySellingPriceIncrease, bitShowZeroSellingPrice, uidPriceBasedID, uidLinkPricelistId) VALUES ('TRADE', 3, 2, 0, 0, 0, '" & strTrade & "', '" & strRange & "'), ('DEALER', 3, 2, 0, 0, 0, '" & strDealer & "', '" & strRange & "')",
                "INSERT INTO tblPricelistsItemsMaster (intPricelistMasterId, uidPriceBasedID, strPricelist, intType, strPriceLevelType) VALUES (1, '" & strTrade & "', 'TRADE', 1, 'Per Item'), (2, '" & strDealer & "', 'DEALER', 1, 'Per Item')",
                "INSERT INTO tblPricelistsLinkCategory (intPricelistMasterId, strCategory, decMarkupPrice, strPriceLevel) VALUES (1, 'HW', 10, 'Increase'), (2, 'HW', 10, 'Increase')",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('" & strRange & "', 'WID-1', 'REGULAR', 20), ('" & strTrade & "', 'WID-1', 'TRADE', 20), ('" & strDealer & "', 'WID-1', 'DEALER', 20)")
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}

            Using frm As New frmInvPricelistUpdaterSet("REGULAR")
                DialogPlay.Play(Sub()
                                    frm.Show()
                                    frm.btnLoad.PerformClick()
                                    ' Row 1 is WID-1, the only item, so no search is needed.
                                    Assert.True(frm.flxSelling.StartEditing(1, frm.flxSelling.Cols("Price Increase %").Index))
                                    frm.flxSelling.Editor.Text = "10"
                                    frm.flxSelling.FinishEditing(False)
                                    frm.OK_Button.PerformClick()
                                    Assert.False(frm.OK_Button.Enabled) ' saved
                                End Sub, Function(dlg) False)
            End Using

            ' All three lists start WID-1 at 20. A linked list marked up from its own price would
            ' read 22 (20 × 1.10), so 24.20 shows that it was worked from REGULAR's new 22.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim lst As New List(Of String)
                ' Ordered by list name, which gives DEALER, REGULAR, TRADE.
                Using dr As SqlDataReader = New SqlCommand("SELECT strPricelist, decSelling FROM tblInvPrice ORDER BY strPricelist", cn).ExecuteReader()
                    Do While dr.Read()
                        lst.Add(CStr(dr(0)) & "|" & CStr(dr(1)))
                    Loop
                End Using
                ' 22 plus 10% for each list, not 10% on top of the other list's 24.20.
                Assert.Equal({"DEALER|24.2000", "REGULAR|22.0000", "TRADE|24.2000"}, lst.ToArray())
            End Using
        End Sub

    End Class

End Namespace
