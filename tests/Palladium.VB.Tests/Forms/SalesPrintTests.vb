' 001's sales documents printed, previewed and e-mailed (frmSales' File ▸ Print, Delivery Note, Preview and Email, Voucher Codes ▸ Print): a recorded
' invoice goes onto the form set's invoice report with its data set filled. Against the sample
' company on the SQL Server stand-in; rendering stops at the Crystal stand-in (no .rpt came).
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesPrintTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub RecordedInvoiceIsPrintedAndEmailedOnTheInvoiceForm()
            ' Blue Bay on account; the company's delivery-day check is set to Ignore (2). The widget sells
            ' with a voucher code; the invoice's voucher line is the one a voucher supplier would add (no code writes it).
            SalesTests.StockedCompany(server, "UPDATE tblCoOpts SET intARConfirmDelDtOnSaleDoc = 2",
                "INSERT INTO tblVoucherCodes (strVoucherCode, strDescription, decRetailValue) VALUES ('AIR10', 'Airtime 10', 10)",
                "UPDATE tblInv SET strVoucherCode = 'AIR10' WHERE strPartNumber = 'WIDGET'",
                "INSERT INTO tblInvoiceDocDTVouchers (strInvDocID, intLineNo, bitPrinted) VALUES ('IN-000000001', 1, 0)")
            Dim lstErrors As New List(Of String)
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.txtCustNumber.Text = "Blue Bay Traders"
                                        frm.SetCustomer(False)
                                        frm.cboPayment.SelectedItem = "On Account"
                                        SalesTests.Edit(frm.flxSales, 1, 1, "WIDGET")
                                        SalesTests.Edit(frm.flxSales, 1, 4, "1")
                                        SalesTests.Edit(frm.flxSales, 1, 8, "20")
                                        SalesTests.Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                        Assert.Equal("IN-000000001", frm.txtDocNumber.Text)
                                        frm.mnuFilePrint.PerformClick()
                                        frm.mnuFileDeliveryNote.PerformClick()
                                        frm.PrintToolStripMenuItem.PerformClick()
                                        frm.mnuFileEmail.PerformClick()
                                        frm.mnuFilePreview.PerformClick()
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If TypeOf dlg IsNot frmErrorDialog Then Return False
                                    lstErrors.Add(DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text)
                                    dlg.DialogResult = DialogResult.Cancel
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            ' The invoice's data set was filled (a blank one is refused first), then its form set's invoice
            ' (delivery note, voucher) form is loaded.
            Assert.Equal(5, lstErrors.Count)
            Assert.All(lstErrors, Sub(s) Assert.StartsWith("Load report failed", s))
        End Sub

    End Class

End Namespace
