' 001's bank transfer (frmBankTransfer): both banks picked through frmAccountPicker, the transfer
' recorded as one journal through clGLEntry.uCommit, against a company database made by CreateDB on
' the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The collection attribute puts this class in the "VBSqlServer" xUnit collection, whose tests
    ''' do not run in parallel and receive the SqlServerFixture through the constructor. Running one
    ''' at a time matters because each test overwrites the same global mSystemVariables and
    ''' mSysVariables settings.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BankTransferTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>A company in its 2026 year with two reconciled banks and one account of each other type.</summary>
        Private Function CreateLedger() As String
            ' CreateCompany runs the given seed statements and returns the new company's
            ' connection string. Both banks carry bitBank and bitRecon in ZAR, and 3100 is the
            ' linked current-earnings account that the expense test checks.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCompany (strName, dteEarliestTran, dteYearStarts, dteYearEnds, dteLYStarted, dteLYEnded) VALUES ('Test', '2026-03-01', '2026-03-01', '2027-02-28', '2025-03-01', '2026-02-28')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitBank, bitRecon, strCurrency) VALUES ('1000', 'Cheque Account', 1, 0, 1, 1, 'ZAR'), ('1010', 'Savings Account', 1, 0, 1, 1, 'ZAR')",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitLinkCEarnings, bitIsLinkedAccount) VALUES ('2000', 'Creditors', 2, 0, 0, 0), ('3100', 'Current Earnings', 3, 0, 1, 1), ('4000', 'Sales', 4, 0, 0, 0), ('5000', 'Bank Charges', 5, 0, 0, 0)")
            ' The form and ledger code here read the company through these globals, so they are
            ' pointed at the new database before any form is built. mSystemVariables.cn is left
            ' closed; only the expense test opens it.
            mSysVariables.PL_CurrentConnectionString = strCompany
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            frmMain.LoadSessionDates()
            ' Set after LoadSessionDates, so this value, the company's year end, is the one in
            ' force whatever that call loaded.
            mSysVariables.dteMaximumAllowed = #2/28/2027#
            Return strCompany
        End Function

        <Fact>
        Public Sub TransferPostsOneBalancedJournalBetweenThePickedBanks()
            Dim strCompany As String = CreateLedger()

            ' The pickers are modal: a timer plays the user, picking the From bank, then the To bank.
            Dim picks As New Queue(Of String)({"1000", "1010"})
            ' A Windows Forms Timer ticks on the UI thread's message loop, so it fires while a
            ' modal picker's loop is running. Each tick handles at most one picker, so the queue's
            ' order, From then To, matches the order of the find clicks below.
            Using main As New frmMain, player As New Timer With {.Interval = 200}
                ' Set for the form code that reads it, and cleared again before main is disposed
                ' so no later test finds a disposed main form.
                mSystemVariables.MainForm = main
                AddHandler player.Tick,
                    Sub()
                        Dim picker As frmAccountPicker = Application.OpenForms.OfType(Of frmAccountPicker)().FirstOrDefault()
                        ' Ticks that come before a picker opens, or after both picks are used, do
                        ' nothing.
                        If picker Is Nothing OrElse picks.Count = 0 Then Return
                        Dim strPick As String = picks.Dequeue()
                        ' First throws if the account is not in the list, which fails the test
                        ' from inside the tick.
                        picker.lvwAccounts.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = strPick).Selected = True
                        ' OK_Button_Click is non-public, so it is invoked by reflection with the
                        ' OK button as sender, as a real click would pass it.
                        picker.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.OK_Button, EventArgs.Empty})
                    End Sub
                player.Start()

                Using frm As New frmBankTransfer
                    frm.Show()
                    ' Each find click blocks in the modal picker until a timer tick picks and
                    ' closes it, so the To click starts only after From is filled.
                    frm.cmdFindFrom.PerformClick()
                    frm.cmdFindTo.PerformClick()
                    ' A transfer of 250 from 1000 into 1010.
                    frm.nudAmount.Value = 250
                    frm.txtComment.Text = "Move to savings"
                    frm.btnRecord.PerformClick()
                    Assert.False(frm.btnRecord.Enabled) ' locked after recording
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Ordered by GL number so the credit leg on 1000 comes first. The expected rows
                ' are a credit of 250 (decAmount -250) on 1000 and a debit of 250 (+250) on 1010,
                ' both with source "Bank Transfer", so debits equal credits.
                Using cmd As New SqlCommand("SELECT J.strSource, E.intGLNumber, E.decDebits, E.decCredits, E.decAmount FROM tblJournal J INNER JOIN tblJournalEnt E ON E.lngJourID = J.lngJourID ORDER BY E.intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lines As New List(Of String)
                    Do While dr.Read()
                        ' The two-decimal format keeps the comparison independent of the decimal
                        ' scale stored in each column.
                        lines.Add(String.Format("{0}|{1}|{2:0.00}|{3:0.00}|{4:0.00}", dr(0), dr(1), dr(2), dr(3), dr(4)))
                    Loop
                    Assert.Equal({"Bank Transfer|1000|0.00|250.00|-250.00", "Bank Transfer|1010|250.00|0.00|250.00"}, lines.ToArray())
                End Using
                Using cmd As New SqlCommand("SELECT intGLNumber, decBalance FROM tblAccounts WHERE intGLNumber IN ('1000', '1010') ORDER BY intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim balances As New List(Of String)
                    Do While dr.Read()
                        balances.Add(String.Format("{0}|{1:0.00}", dr(0), dr(1)))
                    Loop
                    ' Debits raise a balance and credits lower it: 1010 goes from 0 to +250 and
                    ' 1000 from 0 to -250.
                    Assert.Equal({"1000|-250.00", "1010|250.00"}, balances.ToArray())
                End Using
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM tblBankRecTrans WHERE strSource = 'Bank Transfer'", cn)
                    ' Two rows are expected, matching the two reconciled banks that the transfer
                    ' touched.
                    Assert.Equal(2, CInt(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub NewFromTheCashBookKeepsTheForeignBankRate()
            ' Opened as frmCashBook does on a USD bank, New keeps its rate of 15: 100 posts 1,500.00 home on both legs.
            Dim strCompany As String = CreateLedger()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Adds a USD bank, 1020, and a USD rate of 15 dated on the session date that
                ' LoadSessionDates set inside CreateLedger.
                Using cmd As New SqlCommand("INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, bitBank, bitRecon, strCurrency) VALUES ('1020', 'Dollar Account', 1, 0, 1, 1, 'USD'); INSERT INTO tblCurrencyExc (strCurrency, dteDate, decRate) VALUES ('USD', @SQDate, 15)", cn)
                    cmd.Parameters.AddWithValue("@SQDate", mSysVariables.dteSessionDate)
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            ' Reset in the Finally block so later tests in the collection run with multicurrency
            ' off, even if this one fails.
            mSystemVariables.PL_MulticurrencyEnabled = True ' the company's multicurrency option, as the start loads it
            Try
                Using main As New frmMain
                    mSystemVariables.MainForm = main
                    ' DialogPlay.Play is given the form steps and a handler that is passed each
                    ' dialog. The handler acts only on an account picker and returns False for
                    ' anything else.
                    DialogPlay.Play(Sub()
                                        Using frm As New frmBankTransfer
                                            frm.cmdFindFrom.Visible = False
                                            frm.txtAcctFrom.Text = "1020"
                                            frm.txtDescFrom.Text = "Dollar Account"
                                            ' Keeps the From account filled by hand through the
                                            ' btnNew click below; without it, New would clear it.
                                            frm.blnDontClearFromOnNew = True
                                            frm.Show()
                                            frm.btnNew.PerformClick()
                                            frm.cmdFindTo.PerformClick()
                                            frm.nudAmount.Value = 100
                                            frm.btnRecord.PerformClick()
                                        End Using
                                    End Sub,
                                    Function(dlg)
                                        Dim picker As frmAccountPicker = TryCast(dlg, frmAccountPicker)
                                        If picker Is Nothing Then Return False
                                        ' The one picker this test opens is for To, and it picks
                                        ' the ZAR cheque account 1000.
                                        picker.lvwAccounts.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "1000").Selected = True
                                        picker.GetType().GetMethod("OK_Button_Click", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(picker, {picker.OK_Button, EventArgs.Empty})
                                        Return True
                                    End Function)
                    mSystemVariables.MainForm = Nothing
                End Using
            Finally
                mSystemVariables.PL_MulticurrencyEnabled = False
            End Try

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' No filter is needed: this company holds only this transfer's entries.
                Using cmd As New SqlCommand("SELECT E.intGLNumber, E.decDebits, E.decCredits FROM tblJournalEnt E ORDER BY E.intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim lines As New List(Of String)
                    Do While dr.Read()
                        lines.Add(String.Format("{0}|{1:0.00}|{2:0.00}", dr(0), dr(1), dr(2)))
                    Loop
                    ' 100 USD at 15 gives 1,500.00. Account 1000 is debited and the dollar account
                    ' 1020 is credited, sorted by GL number.
                    Assert.Equal({"1000|1500.00|0.00", "1020|0.00|1500.00"}, lines.ToArray())
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ExpenseMovesCurrentEarningsAndAnUnbalancedEntryWritesNothing()
            Dim strCompany As String = CreateLedger()
            ' clGLEntry works inside the transaction it is given, so the shared connection is
            ' opened here and closed in Finally whatever happens.
            mSystemVariables.cn.Open()
            Try
                ' Both journals share one transaction, which is committed after the failing one.
                ' The CHG2 count below shows that the rejected entry left nothing behind, even
                ' though the transaction was committed.
                Dim tx As SqlTransaction = mSystemVariables.cn.BeginTransaction()
                Dim GL As New clGLEntry(tx, #6/15/2026#, "ZAR", 1, False) With {.Source = "CHG1", .Comment = "Charges"}
                ' The boolean selects the side, as the balances below show: False debits 5000
                ' (+40) and True credits 1000 (-40).
                GL.AddEntry("5000", 40, False, "Charges", 0)
                GL.AddEntry("1000", 40, True, "Charges", 0)
                GL.uCommit(True, False, False, 0)
                ' The journal number is only read back after uCommit, and a positive value shows
                ' the journal was written.
                Assert.True(GL.RETURNTransJournalNumber > 0)

                Dim bad As New clGLEntry(tx, #6/15/2026#, "ZAR", 1, False) With {.Source = "CHG2"}
                bad.AddEntry("5000", 40, False, "Charges", 0)
                ' A debit of 40 against a credit of 30 is out by 10.
                bad.AddEntry("1000", 30, True, "Charges", 0)
                Assert.Throws(Of AccountsUnbalancedException)(Sub() bad.uCommit(True, False, False, 0))
                tx.Commit()
            Finally
                mSystemVariables.cn.Close()
            End Try

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT intGLNumber, decBalance FROM tblAccounts WHERE intGLNumber IN ('1000', '3100', '5000') ORDER BY intGLNumber", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Dim balances As New List(Of String)
                    Do While dr.Read()
                        balances.Add(String.Format("{0}|{1:0.00}", dr(0), dr(1)))
                    Loop
                    ' The 40 expense raises 5000 to +40 and lowers the bank 1000 to -40. It also
                    ' moves the current-earnings account 3100 to -40, although no entry named it.
                    Assert.Equal({"1000|-40.00", "3100|-40.00", "5000|40.00"}, balances.ToArray())
                End Using
                Using cmd As New SqlCommand("SELECT COUNT(*) FROM tblJournal WHERE strSource = 'CHG2'", cn)
                    Assert.Equal(0, CInt(cmd.ExecuteScalar()))
                End Using
            End Using
        End Sub

    End Class

End Namespace
