' 001's account picker (frmAccountPicker), as the cash book and bank transfer forms use it to pick a
' bank account, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class AccountPickerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub BankPickOffersActiveBankAccountsAndReturnsTheChosenOne()
            mSysVariables.PL_CurrentConnectionString = server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitBank, bitInactive, strCurrency) VALUES ('1000', 'Cheque Account', 1, 1, 0, 'USD')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitBank, bitInactive, strCurrency) VALUES ('1010', 'Old Savings', 1, 1, 1, 'USD')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitBank, bitInactive, strCurrency) VALUES ('1100', 'Debtors Control', 1, 0, 0, 'USD')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, bitBank, bitInactive, strCurrency) VALUES ('1020', 'Euro Account', 1, 1, 0, 'EUR')")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString() ' as the program does on opening a company
            mSystemVariables.PL_HomeCurrencyCode = "USD"

            Using frm As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, False, "", "", mEnums.PL_DepartmentReq.No, Nothing, False, "", Nothing, False)
                frm.Show() ' its Load reads the accounts
                Assert.Equal({"1000"}, frm.lvwAccounts.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())

                frm.lvwAccounts.Items(0).Selected = True
                ' OK: its click handler, as the button runs it.
                frm.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.OK_Button, EventArgs.Empty})
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal("1000", frm.strPickedAcctDeptString)
                Assert.Equal("Cheque Account", frm.strPickedAccountDesc)
            End Using
        End Sub

    End Class

End Namespace
