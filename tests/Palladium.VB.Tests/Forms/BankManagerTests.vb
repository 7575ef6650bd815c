' 001's bank manager (frmBankManager, the General Ledger panel's Bank Manager item, hosting the WPF
' ucBankManager): a batch line mapped to a ledger account recorded from the bank, against the sample
' company (CreateDB + InstallCompany) on the SQL Server stand-in. WPF raises no Loaded event here and
' its named elements start blank, so the test calls the control's Loaded handler with the menu header
' its XAML gives; the statement import waits (its bank chooser and preview are WPF).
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
        Public Sub GeneralLedgerLineIsRecordedFromTheBankAsACashBookJournal()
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
                    uc.btnRecord.Header = "#Rec#"
                    GetType(ucBankManager).GetMethod("ucUserControl_Loaded", flags).Invoke(uc, {uc, Nothing})
                    Assert.Equal("1000", uc.txtAcct1.Text) ' the default bank
                    uc.txtComment1.Text = "June statement"
                    Dim line As Global.Palladium.DAL.BMSetup = CType(uc.gcBankManager.ItemsSource, BindingList(Of Global.Palladium.DAL.BMSetup)).Single()
                    line.Date = #6/14/2026#
                    line.AccountType = "General Ledger"
                    line.AccountName = "6000"
                    line.DocumentType = "Payment"
                    line.Amount = -25
                    line.Total = -25
                    line.Comment = "Bank charges"
                    Dim strDone As String = Nothing
                    DialogPlay.Play(Sub() GetType(ucBankManager).GetMethod("Record_Executed", flags).Invoke(uc, {uc, Nothing}),
                        Function(dlg)
                            If dlg.GetType().Name <> "MessageBoxForm" OrElse strDone IsNot Nothing Then Return False
                            strDone = CStr(dlg.GetType().GetField("msgbox_text", flags).GetValue(dlg))
                            dlg.DialogResult = DialogResult.OK
                            Return True
                        End Function)
                    Assert.Equal("Your Import has Updated Successfully", strDone)
                    Assert.True(line.Posted)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6000'), (SELECT intGLNumber + ' ' + strComment FROM tblJournalEntryDocCB)", cn)
                cn.Open()
                Using rdr As SqlDataReader = cmd.ExecuteReader()
                    rdr.Read()
                    Assert.Equal({"-25.00", "25.00", "1000 Bank charges"}, {CDec(rdr(0)).ToString("0.00"), CDec(rdr(1)).ToString("0.00"), CStr(rdr(2))})
                End Using
            End Using
        End Sub

    End Class

End Namespace
