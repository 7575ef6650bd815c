' 001's bank manager (frmBankManager, the General Ledger panel's Bank Manager item, hosting the WPF
' ucBankManager): a batch's lines mapped to a ledger account and to a customer recorded from the
' bank, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in. WPF raises
' no Loaded event here and its named elements start blank, so the test calls the control's Loaded
' handler with the menu header its XAML gives; the statement import waits (its bank chooser, file
' dialog and preview).
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class BankManagerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub LedgerAndCustomerLinesAreRecordedFromTheBank()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteEarliestAllowed = #1/1/2026#
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Bank Manager").Tag))
                Using frm As frmBankManager = Application.OpenForms.OfType(Of frmBankManager)().Single()
                    Dim uc As ucBankManager = frm.UcBankManager1
                    uc.btnRecord.Header = "Record"
                    GetType(ucBankManager).GetMethod("ucUserControl_Loaded", flags).Invoke(uc, {uc, Nothing})
                    Assert.Equal("1000", uc.txtAcct1.Text) ' the default bank
                    uc.txtComment1.Text = "June statement"
                    Dim lines = CType(uc.gcBankManager.ItemsSource, BindingList(Of Global.Palladium.DAL.BMSetup))
                    Dim line As Global.Palladium.DAL.BMSetup = lines.Single()
                    line.Date = #6/14/2026#
                    line.AccountType = "General Ledger"
                    line.AccountName = "6000"
                    line.DocumentType = "Payment"
                    line.Amount = -25
                    line.Total = -25
                    line.Comment = "Bank charges"
                    ' A customer's deposit on the next line.
                    Dim receipt As New Global.Palladium.DAL.BMSetup With {.ID = 2, .Date = #6/14/2026#, .AccountType = mSystemVariables.PL_NameCustomer, .AccountName = "Blue Bay Traders", .DocumentType = "Receipt", .Amount = 100, .Total = 100, .Deposit = 100, .Comment = "Deposit"}
                    lines.Add(receipt)
                    ' The receipt allocates nothing: Yes applies it to the customer's deposits.
                    Dim lstAsked As New List(Of String)
                    DialogPlay.Play(Sub() GetType(ucBankManager).GetMethod("Record_Executed", flags).Invoke(uc, {uc, Nothing}),
                        Function(dlg)
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            lstAsked.Add(CStr(dlg.GetType().GetField("msgbox_text", flags).GetValue(dlg)))
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                    Assert.Equal({"A receipt value was entered on line 2 but does not match the allocated receipts. Apply the balance to deposits?", "Your Import has Updated Successfully"}, lstAsked.ToArray())
                    Assert.True(line.Posted And receipt.Posted)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6000'), (SELECT intGLNumber + ' ' + strComment FROM tblJournalEntryDocCB), (SELECT strSource FROM tblCustPay), (SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders')", cn)
                cn.Open()
                Using rdr As SqlDataReader = cmd.ExecuteReader()
                    rdr.Read()
                    Assert.Equal({"75.00", "25.00", "1000 Bank charges", "RC-000000001", "-100.00"}, {CDec(rdr(0)).ToString("0.00"), CDec(rdr(1)).ToString("0.00"), CStr(rdr(2)), CStr(rdr(3)), CDec(rdr(4)).ToString("0.00")})
                End Using
            End Using
        End Sub

    End Class

End Namespace
