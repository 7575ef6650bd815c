' 001's purchase order form (frmPurchasesOrder), as frmPurchases' Order Form button opens it on a new
' order: the store's stock items of the order's vendor with the quantity that brings each up to its
' maximum level, copied onto the order at the vendor's price; against the sample company
' (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class PurchasesOrderFormTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OrderFormCopiesTheShortfallToTheMaximumLevelOntoTheOrder()
            ' Widgets: 2 available and 1 on order against a maximum of 12; Acme's local price 9.
            AccountsTests.CreateSampleCompany(server, {
                "UPDATE tblInvExt SET decAvail = 2, decOnOrder = 1, decMaxLevel = 12 WHERE strPartNumber = 'WIDGET'",
                "UPDATE tblInvVend SET decLocalPrice = 9 WHERE strPartNumber = 'WIDGET'"})
            PurchasesTests.SignIn()
            mSystemVariables.PL_oCurrentUser.APPriceChangeAllowed = True ' else the copied price asks for authorisation

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using po As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                    DialogPlay.Play(Sub() po.Show(), Function(dlg) False)
                    PurchasesTests.PickAcme(po)
                    Dim strListed As String() = Nothing
                    DialogPlay.Play(Sub() po.btnOrderForm.PerformClick(),
                        Function(dlg)
                            Dim frm = TryCast(dlg, frmPurchasesOrder)
                            If frm Is Nothing Then Return False
                            If strListed IsNot Nothing Then Return True
                            strListed = Enumerable.Range(1, frm.flxOrder.Rows.Count - 1).Select(Function(r) CStr(frm.flxOrder(r, 0)) & "|" & CDec(frm.flxOrder(r, 9)).ToString("0") & "|" & CDec(frm.flxOrder(r, 10)).ToString("0.00")).ToArray()
                            ' Clicked from the dialog's own loop, so a message the copy raises reaches this player too.
                            frm.BeginInvoke(New Action(Sub() frm.OK_Button.PerformClick()))
                            Return True
                        End Function)
                    ' 12 - (2 + 1) = 9 suggested, at the vendor's local price rather than the last paid 10.
                    Assert.Equal({"GADGET|0|25.00", "WIDGET|9|9.00"}, strListed)
                    Assert.Equal("WIDGET|MAIN|9|9.00", CStr(po.flxPurchases(1, 1)) & "|" & CStr(po.flxPurchases(1, 3)) & "|" & CDec(po.flxPurchases(1, 4)).ToString("0") & "|" & CDec(po.flxPurchases(1, 10)).ToString("0.00"))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
