' 001's payment approvals (frmPaymentApprovals, the AP panel's Payment Approvals item): an amount
' approved against a vendor's open invoice, recorded and opened again through the approval
' picker, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Exercises payment approvals end to end against a sample company that owes Acme Supplies 230
    ''' on invoice SUP-77. The test opens Payment Approvals from the AP panel's menu tag and loads
    ''' the vendor's open invoice. It approves 200, records it, and reopens it through the approval
    ''' picker. It then converts the approval into a payment in the Payments form and records that
    ''' payment. After the forms close, Scalar reads the approval header and detail rows to confirm
    ''' the amount and the paid flag.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class PaymentApprovalsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Opens its own connection for each query and returns the first column of the first row as
        ''' text.
        ''' </summary>
        Private Shared Function Scalar(ByVal strCompany As String, ByVal strSql As String) As String
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand(strSql, cn)
                cn.Open()
                ' Invariant culture keeps decimals such as 200.0000 formatted the same on every
                ' machine, so string assertions compare reliably.
                Return String.Format(Globalization.CultureInfo.InvariantCulture, "{0}", cmd.ExecuteScalar())
            End Using
        End Function

        <Fact>
        Public Sub AmountApprovedAgainstTheOpenInvoiceIsRecordedAndOpensAgain()
            ' The sample company owing Acme Supplies 230.00 on its invoice SUP-77.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled, decDiscAvail, decDiscAvailF, dteDiscExpires, dteDueDate) " &
                "VALUES (1, 'Acme Supplies', '2026-06-01', '2026-06-01', 'Administrator', 'PI-000000001', 'SUP-77', '', 1, 230, 0, 'ZAR', 0, 1, 0, 0, 0, '2026-06-01', '2026-07-01')",
                "INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign, decAmtOwingAtTime) VALUES ('2026-06-01', 1, 230, 1, 0, 0, 0, 230)")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using panel As New frmMain_AP
                    ' The menu item's Tag holds the key OpenModuleForm opens, mirroring what the
                    ' panel does for that item.
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Payment Approvals").Tag))
                End Using
                Using frm As frmPaymentApprovals = Application.OpenForms.OfType(Of frmPaymentApprovals)().Single()
                    ' What the vendor picker's OK leads to (cmdVendLookup_Click), then 200 approved on the invoice.
                    frm.txtVendNumber.Text = "Acme Supplies"
                    ' Setting the vendor and calling RefreshForm fills the grid with its open
                    ' invoices. Row 1, column 0 is the invoice reference and column 5 the 230
                    ' owed.
                    frm.RefreshForm()
                    Assert.Equal("SUP-77|230.00", CStr(frm.flxPayments(1, 0)) & "|" & CDec(frm.flxPayments(1, 5)).ToString("0.00"))
                    ' StartEditing returns False on a read-only cell, so this asserts column 10,
                    ' the approved amount, accepts input. FinishEditing(False) commits rather than
                    ' cancels the edit.
                    Assert.True(frm.flxPayments.StartEditing(1, 10))
                    frm.flxPayments.Editor.Text = "200"
                    frm.flxPayments.FinishEditing(False)
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), Function(dlg) False)
                    ' A disabled Record button is what shows the approval was saved.
                    Assert.False(frm.btnRecord.Enabled)

                    ' Opened again as the Open button's picker hands it back.
                    DialogPlay.Play(Sub() frm.btnOpen.PerformClick(),
                        Function(dlg)
                            Dim picker = TryCast(dlg, frmPaymentApprovalPicker)
                            If picker Is Nothing Then Return False
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' The reopened approval must bring back the vendor, the invoice, the 200 on
                    ' that line and a total of 200.
                    Assert.Equal("Acme Supplies|SUP-77|200.00|200.00", frm.txtVendNumber.Text & "|" & CStr(frm.flxPayments(1, 0)) & "|" & CDec(frm.flxPayments(1, 10)).ToString("0.00") & "|" & frm.nudTotal.Value.ToString("0.00"))
                End Using

                ' The payment converted from the approval pays the amount approved on the invoice.
                Using panel As New frmMain_AP
                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Payments").Tag))
                End Using
                Using pay As frmPayments = Application.OpenForms.OfType(Of frmPayments)().Single()
                    DialogPlay.Play(Sub() pay.btnConvert.PerformClick(),
                        Function(dlg)
                            Dim picker = TryCast(dlg, frmPaymentApprovalPicker)
                            If picker Is Nothing Then Return False
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' Column 11 of the payment grid carries the 200 approved on SUP-77 into the
                    ' payment.
                    Assert.Equal("Acme Supplies|SUP-77|200.00", pay.txtVendNumber.Text & "|" & CStr(pay.flxPayments(1, 0)) & "|" & CDec(pay.flxPayments(1, 11)).ToString("0.00"))

                    ' Recorded, the approval is paid and the next conversion no longer lists it.
                    pay.nudPayAmt.Value = 200
                    DialogPlay.Play(Sub() pay.btnRecord.PerformClick(), Function(dlg) False)
                    Assert.False(pay.btnRecord.Enabled)
                    ' This starts at -1 so the assertion fails if the picker never appears.
                    Dim intListed As Integer = -1
                    DialogPlay.Play(Sub() pay.btnConvert.PerformClick(),
                        Function(dlg)
                            Dim picker = TryCast(dlg, frmPaymentApprovalPicker)
                            If picker Is Nothing Then Return False
                            intListed = picker.lvwPicker.Items.Count
                            picker.Cancel_Button.PerformClick()
                            Return True
                        End Function)
                    ' Zero listed means the paid approval is no longer offered for conversion.
                    Assert.Equal(0, intListed)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            ' The approval and its line on the invoice's transaction line, paid.
            Assert.Equal("Acme Supplies|200.0000|0", Scalar(strCompany, "SELECT strVendName + '|' + CAST(decTotal AS varchar) + '|' + CAST(bitIsForeign AS varchar) FROM tblVendPayApproval"))
            ' The detail row links approval 1 to the invoice's transaction PI-000000001 with 200
            ' and bitPaid set by the recorded payment.
            Assert.Equal("1|PI-000000001|200.0000|1", Scalar(strCompany, "SELECT CAST(lngID AS varchar) + '|' + strInvPDocID + '|' + CAST(decAmount AS varchar) + '|' + CAST(bitPaid AS varchar) FROM tblVendPayApprovalDT"))
        End Sub

    End Class

End Namespace
