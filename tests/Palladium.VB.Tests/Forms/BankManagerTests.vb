' 001's bank manager (frmBankManager, the General Ledger panel's Bank Manager item, hosting the WPF
' ucBankManager): a bank statement imported from a file (a new import, the bank's layout, the file,
' the preview), its lines mapped to a ledger account and to a customer and recorded, against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in. WPF raises no Loaded event
' here and its named elements start blank, so the test calls the control's Loaded handler, with the
' record button's header and the allocation grid's amount column that its XAML gives.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' This class shares the collection fixture and runs serially with the other classes in
    ''' "VBSqlServer".
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BankManagerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub StatementIsImportedMappedAndRecordedFromTheBank()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            ' The user settings are built on the connection that CreateSampleCompany has just set.
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            ' The session date is one day after the statement's dated lines and falls within the
            ' maximum allowed date.
            mSysVariables.dteSessionDate = #6/15/2026#
            Dim strFile As String = Path.Combine(Path.GetTempPath(), "statement-" & Guid.NewGuid().ToString("N") & ".csv")
            ' The file holds a header and two lines: a −25.00 bank charge and a 100.00 deposit.
            File.WriteAllText(strFile, "Date,Description,Amount" & vbCrLf & "2026/06/14,Bank charges,-25.00" & vbCrLf & "2026/06/14,Blue Bay deposit,100.00" & vbCrLf)
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Bank Manager").Tag))
                Using frm As frmBankManager = Application.OpenForms.OfType(Of frmBankManager)().Single()
                    Dim uc As ucBankManager = frm.UcBankManager1
                    uc.btnRecord.Header = "Record"
                    uc.gcAllocations.Columns.Add(New DevExpress.Xpf.Grid.GridColumn With {.FieldName = "ReceiptAmount"})
                    GetType(ucBankManager).GetMethod("ucUserControl_Loaded", flags).Invoke(uc, {uc, Nothing})
                    ' The Loaded handler puts the default bank account, 1000, into txtAcct1.
                    Assert.Equal("1000", uc.txtAcct1.Text) ' the default bank

                    ' The import handler is called directly. The handler then answers the chain of
                    ' dialogs it opens: the previews list starts a new import, a bank layout is
                    ' chosen, the statement file is picked, and its preview is accepted.
                    DialogPlay.Play(Sub() GetType(ucBankManager).GetMethod("ImportStatement_Executed", flags).Invoke(uc, {uc, Nothing}),
                        Function(dlg)
                            If TypeOf dlg Is frmBankManagerStatementPreviews Then
                                GetType(ucBankManagerStatementPreviews).GetMethod("btnNewImport_Click", flags).Invoke(CType(dlg, frmBankManagerStatementPreviews).UcBankManagerStatementPreviews1, {Nothing, Nothing})
                            ElseIf TypeOf dlg Is frmBankManagerChooseBank Then
                                ' A standard layout picked in the list, as its OK button takes it.
                                CType(dlg, frmBankManagerChooseBank).UcBankManagerChooseBank1.cboBank.Text = "Capitec"
                                CType(dlg, frmBankManagerChooseBank).strSelectedBank = "Capitec"
                                dlg.DialogResult = DialogResult.OK
                            ElseIf dlg.Text = "Open" Then
                                ' The file name box is the only editable (DropDown) combo in the
                                ' Open dialog. Single fails if that ever changes.
                                AllControls(dlg).OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = strFile
                                AllControls(dlg).OfType(Of Button)().Single(Function(c) c.Text = "Open").PerformClick()
                            ElseIf TypeOf dlg Is frmBankManagerStatementPreview Then
                                GetType(ucBankManagerStatementPreview).GetMethod("btnOK_Click", flags).Invoke(CType(dlg, frmBankManagerStatementPreview).UcBankManagerStatementPreview1, {Nothing, Nothing})
                            Else
                                ' Any dialog not in the chain is declined.
                                Return False
                            End If
                            Return True
                        End Function)
                    Dim lines = CType(uc.gcBankManager.ItemsSource, BindingList(Of Global.Palladium.DAL.BMSetup))
                    ' The negative line comes in as a Payment and the positive one as a Receipt.
                    Assert.Equal({"-25.00 Payment", "100.00 Receipt"}, lines.Take(2).Select(Function(l) l.Total.ToString("0.00") & " " & l.DocumentType).ToArray())

                    ' The charge is mapped to ledger account 6000, and the deposit to the customer
                    ' Blue Bay Traders.
                    lines(0).AccountType = "General Ledger"
                    lines(0).AccountName = "6000"
                    lines(1).AccountType = mSystemVariables.PL_NameCustomer
                    lines(1).AccountName = "Blue Bay Traders"
                    uc.txtComment1.Text = "June statement"
                    ' The receipt allocates nothing: Yes applies it to the customer's deposits.
                    Dim lstAsked As New List(Of String)
                    ' Recording asks whether to apply the unallocated receipt balance to deposits.
                    ' Each such question is logged and answered Yes.
                    DialogPlay.Play(Sub() GetType(ucBankManager).GetMethod("Record_Executed", flags).Invoke(uc, {uc, Nothing}),
                        Function(dlg)
                            If dlg.GetType().Name <> "MessageBoxForm" Then Return False
                            lstAsked.Add(CStr(dlg.GetType().GetField("msgbox_text", flags).GetValue(dlg)))
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                    Assert.Equal("A receipt value was entered on line 2 but does not match the allocated receipts. Apply the balance to deposits?", lstAsked.First())
                    Assert.True(lines(0).Posted And lines(1).Posted)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            File.Delete(strFile)

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '1000'), (SELECT decBalance FROM tblAccounts WHERE intGLNumber = '6000'), (SELECT intGLNumber + ' ' + strComment FROM tblJournalEntryDocCB), (SELECT strSource FROM tblCustPay), (SELECT decBalDue FROM tblCustomers WHERE strCustName = 'Blue Bay Traders')", cn)
                cn.Open()
                Using rdr As SqlDataReader = cmd.ExecuteReader()
                    rdr.Read()
                    ' Bank 1000 ends at 100.00 − 25.00 = 75.00, and 6000 at 25.00. The receipt is
                    ' numbered RC-000000001, and the customer's balance of −100.00 is the
                    ' unapplied deposit.
                    Assert.Equal({"75.00", "25.00", "1000 June statement", "RC-000000001", "-100.00"}, {CDec(rdr(0)).ToString("0.00"), CDec(rdr(1)).ToString("0.00"), CStr(rdr(2)), CStr(rdr(3)), CDec(rdr(4)).ToString("0.00")})
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub EditMappingsListsTheSavedMappingsWithTheirAccounts()
            ' A single mapping is saved, from Payment to ledger account 6000 with the comment
            ' "Fees".
            AccountsTests.CreateSampleCompany(server, "INSERT INTO tblBankManagerMappings (strMappingName, strDocumentType, strAccountType, intGLNumber, strComment, strTaxCode, lngPriority, bitImportComment) VALUES ('charges', 'Payment', 'General Ledger', '6000', 'Fees', '', 1, 0)")
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Dim maps As frmBankManagerMappings = Nothing
            Using frm As New frmBankManager
                ' The handler keeps the mappings dialog and cancels it. The dialog object is still
                ' used after frmBankManager is disposed.
                DialogPlay.Play(Sub() GetType(ucBankManager).GetMethod("mnuEditMappings_Click", flags).Invoke(frm.UcBankManager1, {Nothing, Nothing}),
                    Function(dlg)
                        maps = TryCast(dlg, frmBankManagerMappings)
                        If maps IsNot Nothing Then dlg.DialogResult = DialogResult.Cancel
                        Return maps IsNot Nothing
                    End Function)
            End Using
            ' Its list loads when WPF would raise Loaded.
            DialogPlay.Play(Sub() GetType(ucBankManagerMappings).GetMethod("ucUserControl_Loaded", flags).Invoke(maps.UcBankManagerMappings1, {Nothing, Nothing}), Function(dlg) False)
            ' The description "General Expenses" is not in the mapping row, so it is looked up
            ' from account 6000.
            Dim lstListed = CType(maps.UcBankManagerMappings1.gcMappings.ItemsSource, IEnumerable(Of Global.Palladium.DAL.BMMappings)).Select(Function(m) String.Join("|", m.strMappingName, m.strAccountType, m.strAccountName, m.strAccountDesc, m.strComment)).ToList()
            Assert.Equal({"charges|General Ledger|6000|General Expenses|Fees"}, lstListed.ToArray())
        End Sub

        ''' <summary>
        ''' Yields each control and then all of its descendants, depth first. Dialogs such as Open
        ''' nest their boxes and buttons inside containers, so this is needed to find them.
        ''' </summary>
        Private Shared Function AllControls(ByVal ctl As Control) As IEnumerable(Of Control)
            Return ctl.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
        End Function

    End Class

End Namespace
