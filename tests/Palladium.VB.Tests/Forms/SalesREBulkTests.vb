' 001's bulk re-issue of recurring sales entries (frmSalesREBulk, opened by the Recall Bulk button
' of the sales form that the AR panel's Sales item opens): a saved entry (tblSalesRE/DT as the sales
' form's Save writes them) is issued as a new invoice through the sales form's own recording,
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

        ''' <summary>Blue Bay Traders' "Monthly" entry (two widgets at 20.00, standard rate) issued in bulk: an invoice of the entry's total, two widgets out and the customer owing it.</summary>
        <Fact>
        Public Sub SavedEntryIsIssuedAgainAsANewInvoice()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblInvLoc (strLocName, intType, strDesc, bitDefault, bitVendReceive, bitCustSale) VALUES ('MAIN', 0, 'Main store', 1, 1, 1)",
                "INSERT INTO tblInvLocBin (strLocName, strBinCode, strDescription, bitReceivingBin, bitInactive) VALUES ('MAIN', 'A1', 'Shelf', 0, 0)",
                "INSERT INTO tblInvExtBin (strPartNumber, strLocName, lngBinId, decAvail, decAlloc, decOnHand, bitAllowed, bitDefault) VALUES ('WIDGET', 'MAIN', 1, 10, 0, 10, 1, 1)",
                "INSERT INTO tblAccountSets (strAcctSet, intGLAsset, strDesc, blnInactive, blnService, blnBuyout, intGLRevenue, intGLExpCOGS, intGLVariance) VALUES ('STOCK', '1200', 'Stock', 0, 0, 0, '4000', '5000', '6000')",
                "UPDATE tblInv SET strAcctSet = 'STOCK', decSumOnHand = 10, decSumAvail = 10, decSumValue = 100 WHERE strPartNumber = 'WIDGET'",
                "INSERT INTO tblInvExt (strPartNumber, strLocName, strAcctSet, decOnHand, decAlloc, decAvail, decOnOrder, decValue, bitInactive) VALUES ('WIDGET', 'MAIN', 'STOCK', 10, 0, 10, 0, 100, 0)",
                "INSERT INTO tblTenderTypes (strName, strDescription, intGLNumber, bitInActive, bitAccount, bitSalesInvoice, intDisplayOrder, strIPAddress, intPortNum) VALUES ('Account', 'On account', '1100', 0, 1, 1, 2, '', 0)",
                "UPDATE tblCustomers SET intDelMethod = 1, strCustCategory = 'GENERAL' WHERE strCustName = 'Blue Bay Traders'",
                "INSERT INTO tblSalesRE VALUES ('Monthly', NULL, 'Blue Bay Traders', '', '', 'Monthly widgets', 40, 6, 46, '', 0, NULL, NULL, '', 0, 0, 'Account')",
                "INSERT INTO tblSalesREDT VALUES ('Monthly', 1, 'WIDGET', 'MAIN', 'Widget', 2, 'Each', 20, 'S', 6, 40, NULL, 1, 1, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 0, 0, 2, 'Each', 1, NULL)")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True, .DefaultInvLocation = "MAIN"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteEarliestAllowed = #1/1/2026#
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#
            Dim strIssued As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        frm.btnRecallBulk.PerformClick()
                                        Using frmBulk As frmSalesREBulk = Application.OpenForms.OfType(Of frmSalesREBulk)().Single()
                                            frmBulk.btnCheckAll.PerformClick()
                                            frmBulk.btnProcessInvoices.PerformClick()
                                        End Using
                                        strIssued = frm.txtDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If dlg.GetType().Name = "MessageBoxForm" Then
                                        ' Yes to "not a Delivery Day" (none is set up); the bulk run's notice only has OK, its answer unread.
                                        dlg.DialogResult = DialogResult.Yes
                                    Else
                                        Return False
                                    End If
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("IN-000000001", strIssued)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Assert.Equal(46D, CDec(New SqlCommand("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = 'IN-000000001' AND strCustName = 'Blue Bay Traders' AND strReference = 'Monthly widgets'", cn).ExecuteScalar()))
                Assert.Equal(8D, CDec(New SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = 'WIDGET'", cn).ExecuteScalar()))
                Assert.Equal(46D, CDec(New SqlCommand("SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders'", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class
End Namespace
