' 001's journal entries (frmJournalEntry, the General Ledger panel's Journal Entries item): a
' balanced entry recorded as one journal through clGLEntry.uCommit, an unbalanced one refused, a
' vendor's line kept as the vendor's open item on the payables account or applied to its open
' invoice, against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Being in the VBSqlServer collection shares the SqlServerFixture and keeps these tests from
    ''' running in parallel with the collection's other tests.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class JournalEntryTests
        ''' <summary>
        ''' Each test builds its own company from this fixture.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' Writing a cell in code raises no edit event. The form's private flxEntries_AfterEdit is
        ''' therefore invoked by reflection with the same row and column, so the form's lookups run
        ''' as after a typed edit.
        ''' </summary>
        Private Shared Sub Edit(ByVal frm As frmJournalEntry, ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            frm.flxEntries(row, col) = value
            frm.GetType().GetMethod("flxEntries_AfterEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.flxEntries, New C1.Win.C1FlexGrid.RowColEventArgs(row, col)})
        End Sub

        <Fact>
        Public Sub BalancedEntryIsPostedAndAnUnbalancedOneRefused()
            ' No extra rows are seeded. Accounts 1000 and 4000 come from the sample company.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Dim lstErrors As New List(Of String)
            ' This handler records each error dialog's message and closes it with OK. It returns
            ' False for any other dialog.
            Dim playErrors As Func(Of Form, Boolean) =
                Function(dlg)
                    Dim err As frmErrorDialog = TryCast(dlg, frmErrorDialog)
                    If err Is Nothing Then Return False
                    lstErrors.Add(err.lblErrorMessage.Text)
                    err.DialogResult = DialogResult.OK
                    Return True
                End Function
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                ' The form is opened from the Tag of the Ledger panel's Journal Entries item, the
                ' same route the panel uses.
                DialogPlay.Play(Sub() OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Journal Entries").Tag)), playErrors)
                Using frm As frmJournalEntry = Application.OpenForms.OfType(Of frmJournalEntry)().Single()
                    ' Opening the form raised no error.
                    Assert.Empty(lstErrors)
                    ' Column 2 takes the account. Its AfterEdit fills column 3 with the account
                    ' name, "Bank Account" for 1000.
                    Edit(frm, 1, 2, "1000")
                    Assert.Equal("Bank Account", CStr(frm.flxEntries(1, 3)))
                    ' Column 8 is the debit and column 9 the credit.
                    Edit(frm, 1, 8, 250D)
                    Edit(frm, 2, 2, "4000")
                    Edit(frm, 2, 9, 200D)
                    ' With 250 debited against 200 credited, Record shows one error and stays
                    ' enabled.
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), playErrors) ' 250 debited, 200 credited
                    Assert.Single(lstErrors)
                    Assert.True(frm.btnRecord.Enabled)

                    ' Raising the credit to 250 balances the entry.
                    Edit(frm, 2, 9, 250D)
                    DialogPlay.Play(Sub() frm.btnRecord.PerformClick(), playErrors)
                    ' There is still one error: recording the balanced entry added none.
                    Assert.Single(lstErrors)
                    Assert.False(frm.btnRecord.Enabled) ' locked after recording
                    ' The first entry takes JE-000000001.
                    Assert.Equal("JE-000000001", frm.txtDocNumber.Text)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Expected: one journal, 1000 and 4000 each at 250.00, and both lines linked
                ' through tblJournalEntryDoc to that journal.
                Using cmd As New SqlCommand("SELECT (SELECT COUNT(*) FROM tblJournal), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '4000'), (SELECT COUNT(*) FROM tblJournalEntryDocDT D INNER JOIN tblJournalEntryDoc H ON H.strJEDocID = D.strJEDocID INNER JOIN tblJournal J ON J.lngJourID = H.lngJourID)", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    dr.Read()
                    Assert.Equal("1|250.00|250.00|2", String.Format("{0}|{1:0.00}|{2:0.00}|{3}", dr(0), dr(1), dr(2), dr(3)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub VendorLineStandsAsTheVendorsOpenItemOnThePayablesAccount()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Dim blnRecorded As Boolean
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Journal Entries").Tag))
                                    Using frm As frmJournalEntry = Application.OpenForms.OfType(Of frmJournalEntry)().Single()
                                        ' Column 1 sets the line type, AP or GL. For an AP line,
                                        ' column 2 takes the vendor name instead of an account.
                                        Edit(frm, 1, 1, "AP")
                                        Edit(frm, 1, 2, "Acme Supplies")
                                        Edit(frm, 1, 9, 100D) ' the vendor credited: owed 100 more
                                        Edit(frm, 2, 1, "GL")
                                        Edit(frm, 2, 2, "6000")
                                        ' The expense debit of 100 balances the vendor credit of
                                        ' 100.
                                        Edit(frm, 2, 8, 100D)
                                        frm.btnRecord.PerformClick()
                                        ' A disabled Record button is the sign that recording
                                        ' succeeded.
                                        blnRecorded = Not frm.btnRecord.Enabled
                                    End Using
                                End Sub, Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.True(blnRecorded)

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' Expected: Acme owes 100, payables account 2000 holds 100, and the vendor
                ' transactions raised by JE-000000001 total 100.
                Using cmd As New SqlCommand("SELECT (SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '2000'), (SELECT SUM(D.decAmount) FROM tblVendTrans H INNER JOIN tblVendTransDT D ON D.lngVendTrID = H.lngVendTrID WHERE H.strJEDocID = 'JE-000000001')", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    dr.Read()
                    Assert.Equal("100.00|100.00|100.00", String.Format("{0:0.00}|{1:0.00}|{2:0.00}", dr(0), dr(1), dr(2)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub VendorLineAppliedToAnOpenInvoiceSettlesIt()
            ' Acme Supplies is owed 230.00 on its invoice PI-000000001.
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decInvAmountF, strCurrency, bitIsForeign, decExchange, bitSettled) VALUES (1, 'Acme Supplies', '2026-06-01', '2026-06-01', 'Administrator', 'PI-000000001', 'SUP-77', '', 1, 230, 0, 'ZAR', 0, 1, 0)",
                "INSERT INTO tblVendTransDT (dteJournalDate, lngVendTrID, decAmount, intTransType, bitReversed, decAmountF, bitIsForeign) VALUES ('2026-06-01', 1, 230, 1, 0, 0, 0)",
                "UPDATE tblVendors SET decBalDue = 230 WHERE strVendName = 'Acme Supplies'")
            ' The currency format is set in this test, which opens frmJournalEntryApply.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Journal Entries").Tag))
                                    Using frm As frmJournalEntry = Application.OpenForms.OfType(Of frmJournalEntry)().Single()
                                        Edit(frm, 1, 1, "AP")
                                        Edit(frm, 1, 2, "Acme Supplies")
                                        ' The Apply To cell's button: the invoice picked in frmJournalEntryApply.
                                        frm.GetType().GetMethod("flxEntries_CellButtonClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frm, {frm.flxEntries, New C1.Win.C1FlexGrid.RowColEventArgs(1, 6)})
                                        ' After the invoice is applied, column 6 holds its number
                                        ' and column 8 a debit of its full 230.00.
                                        Assert.Equal({"PI-000000001", "230.00"}, {CStr(frm.flxEntries(1, 6)), CDec(frm.flxEntries(1, 8)).ToString("0.00")})
                                        Edit(frm, 2, 1, "GL")
                                        Edit(frm, 2, 2, "1000")
                                        ' Crediting the bank 230 balances the 230 debit.
                                        Edit(frm, 2, 9, 230D)
                                        frm.btnRecord.PerformClick()
                                        Assert.False(frm.btnRecord.Enabled)
                                    End Using
                                End Sub,
                                Function(dlg)
                                    ' Only frmJournalEntryApply is handled. When it lists no
                                    ' documents, True is returned without picking anything.
                                    Dim apply As frmJournalEntryApply = TryCast(dlg, frmJournalEntryApply)
                                    If apply Is Nothing Then Return False
                                    If apply.lvwAPARDocs.Items.Count = 0 Then Return True
                                    apply.lvwAPARDocs.Items(0).Selected = True
                                    ' The first document is selected and its private DoubleClick
                                    ' handler invoked by reflection before OK.
                                    apply.GetType().GetMethod("lvwAPARDocs_DoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(apply, {apply.lvwAPARDocs, EventArgs.Empty})
                                    apply.OK_Button.PerformClick()
                                    Return True
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using

            ' The invoice is paid and no new open item stands for the line.
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT (SELECT decBalDue FROM tblVendors WHERE strVendName = 'Acme Supplies'), (SELECT COUNT(*) FROM tblVendTrans), (SELECT bitSettled FROM tblVendTrans WHERE lngVendTrID = 1), (SELECT strSource FROM tblJournalEntryDocDTApplied WHERE strJEDocID = 'JE-000000001' AND intLineNo = 1)", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    dr.Read()
                    Assert.Equal("0.00|1|True|PI-000000001", String.Format("{0:0.00}|{1}|{2}|{3}", dr(0), dr(1), dr(2), dr(3)))
                End Using
            End Using
        End Sub

    End Class

End Namespace
