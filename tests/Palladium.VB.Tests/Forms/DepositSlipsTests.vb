' 001's deposit slips (frmDepositSlips, the General Ledger panel's Deposit Slips item): cash and
' cheques taken from a cash account into the bank, recorded as one journal through clGLEntry.uCommit,
' against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class DepositSlipsTests
        ''' <summary>
        ''' The fixture shared by the "VBSqlServer" collection, passed in by xUnit; each test builds
        ''' its own sample company with it.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Setting a cell from code is not a user edit, so Edit then calls the form's non-public
        ''' handler named after the grid ("flxCash_AfterEdit" and so on) to run its lookups and
        ''' totals. The grid's Name must match that handler.
        ''' </summary>
        Private Shared Sub Edit(ByVal frm As frmDepositSlips, ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            grid(row, col) = value
            frm.GetType().GetMethod(grid.Name & "_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {grid, New C1.Win.C1FlexGrid.RowColEventArgs(row, col)})
        End Sub

        <Fact>
        Public Sub SlipIsRecordedAsOneJournalOnlyWhenItsCashAndChequesMatchTheAmountDeposited()
            ' Adds cash account 1050 to take money from, and two note denominations for the cash
            ' grid.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency) VALUES ('1050', 'Cash on Hand', 1, 1, 1, 'ZAR')",
                "INSERT INTO tblDepositSlipsD (decDemon, txtDenomName) VALUES (100, 'R100 Notes'), (50, 'R50 Notes')")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Dim lstErrors As New List(Of String)
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                ' The Deposit Slips menu item's Tag holds the form name that OpenModuleForm opens.
                DialogPlay.Play(Sub() OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Deposit Slips").Tag)), Function(dlg) False)
                Using frm As frmDepositSlips = Application.OpenForms.OfType(Of frmDepositSlips)().Single()
                    Assert.Equal("1000", frm.txtAcct1.Text) ' the default bank
                    ' Typing the account number in column 1 lets the handler fill its description
                    ' into column 2, which is checked next.
                    Edit(frm, frm.flxAccounts, 1, 1, "1050")
                    Assert.Equal("Cash on Hand", CStr(frm.flxAccounts(1, 2)))
                    Edit(frm, frm.flxAccounts, 1, 3, 300D)
                    ' FindRow locates the R100 row by its text in column 1; column 0 is the count,
                    ' so 2 notes make 200 in cash.
                    Edit(frm, frm.flxCash, frm.flxCash.FindRow("R100 Notes", 1, 1, False), 0, 2)
                    Edit(frm, frm.flxCheques, 1, 1, "000123")
                    Edit(frm, frm.flxCheques, 1, 3, 50D)
                    Dim playErrors As Func(Of Form, Boolean) =
                        Function(dlg)
                            Dim err As frmErrorDialog = TryCast(dlg, frmErrorDialog)
                            If err Is Nothing Then Return False
                            lstErrors.Add(err.lblErrorMessage.Text)
                            err.DialogResult = DialogResult.OK
                            Return True
                        End Function
                    ' 200 in cash plus a 50 cheque is 250 against 300 taken, so recording must
                    ' raise exactly one error and leave Record enabled.
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), playErrors) ' 250 on the slip against 300 taken
                    Assert.Single(lstErrors)
                    Assert.True(frm.btnRecord.Enabled)

                    ' With the cheque at 100, cash plus cheques is 300 and matches the amount
                    ' taken.
                    Edit(frm, frm.flxCheques, 1, 3, 100D)
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), playErrors)
                    ' Still one error, so the second recording raised none.
                    Assert.Single(lstErrors)
                    Assert.False(frm.btnRecord.Enabled) ' locked after recording
                    ' The first slip of the company gets the first document number.
                    Assert.Equal("DP-000000001", frm.txtDocNumber.Text)

                    ' Opened again through the deposit slip picker, the slip shows what was recorded.
                    frm.btnNew.PerformClick()
                    DialogPlay.Play(Sub() frm.btnOpen.PerformClick(),
                        Function(dlg)
                            Dim picker As frmDepositPicker = TryCast(dlg, frmDepositPicker)
                            ' While the picker's list is empty it is taken without acting on it;
                            ' other dialogs are declined.
                            If picker Is Nothing OrElse picker.lvwDeposits.Items.Count = 0 Then Return picker IsNot Nothing
                            picker.lvwDeposits.Items(0).Selected = True
                            picker.OK_Button.PerformClick()
                            Return True
                        End Function)
                    ' Each check joins a row's fields with "|" and money with two decimals, so one
                    ' comparison covers the number, account line, cheque line and cash line.
                    Assert.Equal({"DP-000000001", "1050|300.00", "000123|100.00", "2|R100 Notes|200.00"},
                                 {frm.txtDocNumber.Text, String.Format("{0}|{1:0.00}", frm.flxAccounts(1, 1), frm.flxAccounts(1, 3)),
                                  String.Format("{0}|{1:0.00}", frm.flxCheques(1, 1), frm.flxCheques(1, 3)),
                                  String.Format("{0}|{1}|{2:0.00}", frm.flxCash(1, 0), frm.flxCash(1, 1), frm.flxCash(1, 2))})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The deposit row joins to each entry of its journal, so both lines repeat its
                ' totals: 300 into bank 1000, −300 out of 1050, with 200 in cash and 100 in
                ' cheques, ordered by account.
                Using cmd As New SqlCommand("SELECT J.strSource, E.intGLNumber, E.decAmount, D.decCashTotal, D.decCheqTotal FROM tblDeposits D INNER JOIN tblJournal J ON J.lngJourID = D.lngJourID INNER JOIN tblJournalEnt E ON E.lngJourID = J.lngJourID ORDER BY E.intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lines As New List(Of String)
                    Do While dr.Read()
                        lines.Add(String.Format("{0}|{1}|{2:0.00}|{3:0.00}|{4:0.00}", dr(0), dr(1), dr(2), dr(3), dr(4)))
                    Loop
                    Assert.Equal({"DP-000000001|1000|300.00|200.00|100.00", "DP-000000001|1050|-300.00|200.00|100.00"}, lines.ToArray())
                End Using
                ' One journal in all, bank balance 300, the cheque number kept as text with its
                ' leading zeros, and a count of 2 notes.
                Using cmd As New SqlCommand("SELECT (SELECT COUNT(*) FROM tblJournal), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'), (SELECT strChequeNo FROM tblDepositsCK), (SELECT intQuantity FROM tblDepositsCA)", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    dr.Read()
                    Assert.Equal("1|300.00|000123|2", String.Format("{0}|{1:0.00}|{2}|{3}", dr(0), dr(1), dr(2), dr(3)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ACashAmountOfWholeCoinsIsCountedAndKept()
            ' 0.30 typed on the 10c coins row is 3 coins, kept in the row and the slip total.
            AccountsTests.CreateSampleCompany(server, "INSERT INTO tblDepositSlipsD (decDemon, txtDenomName) VALUES (0.10, '10c Coins')")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub() OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Deposit Slips").Tag)), Function(dlg) False)
                Using frm As frmDepositSlips = Application.OpenForms.OfType(Of frmDepositSlips)().Single()
                    Dim intRow As Integer = frm.flxCash.FindRow("10c Coins", 1, 1, False)
                    ' 0.30 typed as the row's amount on a 0.10 denomination counts as 0.30 / 0.10
                    ' = 3 coins in column 0. The amount stays 0.30, and so does the slip total.
                    Edit(frm, frm.flxCash, intRow, 2, 0.3D)
                    Assert.Equal("3|0.30|0.30", String.Format("{0:0}|{1:0.00}|{2:0.00}", frm.flxCash(intRow, 0), frm.flxCash(intRow, 2), frm.nudSlipTotal.Value))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
