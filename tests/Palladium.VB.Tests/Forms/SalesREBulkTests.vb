' 001's bulk re-issue of recurring sales entries (frmSalesREBulk, opened by the Recall Bulk button
' of the sales form that the AR panel's Sales item opens): an entry saved by the sales form's own Save
' after recording an invoice is issued as a new invoice through the sales form's own recording,
' against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesREBulkTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Blue Bay Traders' invoice (two widgets at 20.00, standard rate) saved as "Monthly" and issued in bulk: a second invoice of the same total, two more widgets out and the customer owing both.</summary>
        <Fact>
        Public Sub SavedEntryIsIssuedAgainAsANewInvoice()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "UPDATE tblCustomers SET intDelMethod = 1, strCustCategory = 'GENERAL' WHERE strCustName = 'Blue Bay Traders'")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Dim strIssued As String = Nothing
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
                                        frm.txtReference.Text = "Monthly widgets"
                                        SalesTests.Edit(frm.flxSales, 1, 1, "WIDGET")
                                        SalesTests.Edit(frm.flxSales, 1, 4, "2")
                                        SalesTests.Edit(frm.flxSales, 1, 8, "20")
                                        SalesTests.Edit(frm.flxSales, 1, 11, "S")
                                        frm.btnRecord.PerformClick()
                                        frm.btnSave.PerformClick()
                                        frm.btnRecallBulk.PerformClick()
                                        Using frmBulk As frmSalesREBulk = Application.OpenForms.OfType(Of frmSalesREBulk)().Single()
                                            frmBulk.btnCheckAll.PerformClick()
                                            frmBulk.btnProcessInvoices.PerformClick()
                                        End Using
                                        strIssued = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    Dim picker As frmSalesREPicker = TryCast(dlg, frmSalesREPicker)
                                    If picker IsNot Nothing Then
                                        picker.txtName.Text = "Monthly"
                                        picker.OK_Button.PerformClick()
                                    ElseIf dlg.GetType().Name = "MessageBoxForm" Then
                                        ' Yes to "not a Delivery Day" (none is set up); the bulk run's notice only has OK, its answer unread.
                                        dlg.DialogResult = DialogResult.Yes
                                    ElseIf TypeOf dlg Is frmErrorDialog Then
                                        ' The issued invoice is then printed or e-mailed as the entry says: that stops at the Crystal stand-in.
                                        Assert.StartsWith("Load report failed", DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text)
                                        dlg.DialogResult = DialogResult.Cancel
                                    Else
                                        Return False
                                    End If
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("IN-000000002", strIssued)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Assert.Equal(46D, CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000002' AND strCustName = 'Blue Bay Traders' AND strReference = 'Monthly widgets'", cn).ExecuteScalar()))
                ' The entry keeps the reloaded invoice line's stock unit and the item's sell-from-stock factor.
                Assert.Equal("Each|1", CStr(New SqlCommand("SELECT strStockUnit + '|' + CAST(CAST(decSellFromStock AS int) AS nvarchar) FROM tblSalesREDT WHERE strREName = 'Monthly'", cn).ExecuteScalar()))
                Assert.Equal(6D, CDec(New SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'WIDGET'", cn).ExecuteScalar()))
                Assert.Equal(92D, CDec(New SqlCommand("SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class
End Namespace
