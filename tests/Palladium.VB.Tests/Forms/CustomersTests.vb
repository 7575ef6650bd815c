' 001's customer list (frmCustomers, the Accounts Receivable panel's Customers item) with its card
' (frmCustomer), against the sample company as the program installs it (CreateDB + InstallCompany,
' run by CASSBAS), so the list works on the options a new company starts with.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class CustomersTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewCustomerNeedsItsNumberIsSavedAndListed()
            Dim strCompany As String = server.CreateSampleCompany()
            ' As the program opens a company: its connection goes to the data layers too.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}

            Using main As New frmMain
                mSystemVariables.MainForm = main
                OpenModuleForm("frmCustomers")
                Using frm As frmCustomers = Application.OpenForms.OfType(Of frmCustomers)().Single()
                    Dim blnRefused As Boolean
                    Dim blnSaved As Boolean
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dialog As Form)
                            If blnSaved OrElse TypeOf dialog IsNot frmCustomer Then Return False
                            Dim card As frmCustomer = DirectCast(dialog, frmCustomer)
                            card.txtCustomerName.Text = "Harbour Foods"
                            card.txtCustNumber.Text = ""
                            blnRefused = Not card.cmdOk.Enabled AndAlso card.lblRequired.Text.EndsWith("Number Required")
                            card.txtCustNumber.Text = "HARBOUR"
                            blnSaved = True
                            card.cmdOk.PerformClick()
                            Return True
                        End Function)
                    Assert.True(blnRefused)
                    Assert.Contains("HARBOUR", frm.lvwCustomers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = 'HARBOUR'", cn)
                cn.Open()
                Assert.Equal("Harbour Foods", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
