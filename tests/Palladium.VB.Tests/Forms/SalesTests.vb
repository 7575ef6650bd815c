' 001's sales documents (frmSales): the Accounts Receivable panel's Sales item opens the sales form
' as the landing page's Sales Invoices names it, against the sample company (CreateDB +
' InstallCompany) on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SalesItemOpensAnInvoice()
            AccountsTests.CreateSampleCompany(server)
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSysVariables.dteSessionDate = #6/15/2026#
            Dim strDocType As String = Nothing, strTender As String = Nothing, strDocNumber As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_AR
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmSales = Application.OpenForms.OfType(Of frmSales)().Single()
                                        strDocType = frm.lblDocType.Text
                                        strDocNumber = frm.txtDocNumber.Text
                                        strTender = String.Join(",", frm.cboPayment.Items.Cast(Of String)())
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("INVOICE", strDocType)
            ' A new invoice takes the first number (tblLastIDs is empty).
            Assert.Equal("IN-000000001", strDocNumber)
            ' The company's sales tenders are listed (the sample company's one: Cash).
            Assert.Equal("Cash", strTender)
        End Sub

    End Class
End Namespace
