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

    <Collection("VBSqlServer")>
    Public Class InvPricelistUpdaterTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub PriceRaisedByPercentageIsSavedForThatItemOnly()
            Const strRange As String = "6F1C2E0A-3B7D-4C5E-9A21-0D4B5C6E7F80"
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblInv (strPartNumber, strDesc, intType, bitInactive, decSellFromStock, decLastPPUnit) VALUES ('WID-1', 'Widget', 1, 0, 1, 10), ('GAD-1', 'Gadget', 1, 0, 1, 25)",
                "INSERT INTO tblPriceData (strPricelist, strDesc, bitInactive, bitPriceIncl) VALUES ('REGULAR', 'Regular', 0, 0)",
                "INSERT INTO tblPriceListsByDate (uidPriceBasedID, strPricelist, dteStartDate, dteFinishDate, bitInactive) VALUES ('" & strRange & "', 'REGULAR', '2026-01-01', '2026-12-31', 0)",
                "INSERT INTO tblInvPrice (uidPriceBasedID, strPartNumber, strPricelist, decSelling) VALUES ('" & strRange & "', 'WID-1', 'REGULAR', 20), ('" & strRange & "', 'GAD-1', 'REGULAR', 45)")
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Admin"}

            Using frm As New frmInvPricelistUpdaterSet("REGULAR")
                DialogPlay.Play(Sub()
                                    frm.Show()
                                    Assert.Equal("REGULAR", frm.cboPricelist.Text)
                                    frm.btnLoad.PerformClick()
                                    Assert.Equal(3, frm.flxSelling.Rows.Count) ' header + both items
                                    Dim intRow As Integer = frm.flxSelling.FindRow("WID-1", 1, frm.flxSelling.Cols("Number").Index, True)
                                    Assert.True(frm.flxSelling.StartEditing(intRow, frm.flxSelling.Cols("Price Increase %").Index))
                                    frm.flxSelling.Editor.Text = "10"
                                    frm.flxSelling.FinishEditing(False)
                                    Assert.Equal(22D, CDec(frm.flxSelling(intRow, "New Selling Price")))
                                    frm.OK_Button.PerformClick()
                                    Assert.False(frm.OK_Button.Enabled) ' saved
                                End Sub, Function(dlg) False)
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Dim rows = Function(strSql As String)
                               Dim lst As New List(Of String)
                               Using dr As SqlDataReader = New SqlCommand(strSql, cn).ExecuteReader()
                                   Do While dr.Read()
                                       lst.Add(String.Join("|", Enumerable.Range(0, dr.FieldCount).Select(Function(c) CStr(dr(c)))))
                                   Loop
                               End Using
                               Return lst.ToArray()
                           End Function
                Assert.Equal({"GAD-1|45.0000", "WID-1|22.0000"}, rows("SELECT strPartNumber, decSelling FROM tblInvPrice ORDER BY strPartNumber"))
                Assert.Equal({"WID-1|REGULAR|20.0000|22.0000"}, rows("SELECT strPartNumber, strPricelist, decPriceFrom, decPriceTo FROM tblInvPriceTracking"))
            End Using
        End Sub

    End Class

End Namespace
