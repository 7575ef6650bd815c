' 001's chart of accounts (frmAccounts, the General Ledger panel's Accounts item) and its account
' card (frmAccount), against the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' The shared collection fixture and serial runs matter here because CreateSampleCompany writes
    ''' static session state that every test in the collection reads.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class AccountsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>The sample company plus strExtraSql; its session settings as the program sets them.</summary>
        Friend Shared Function CreateSampleCompany(ByVal server As SqlServerFixture, ParamArray strExtraSql() As String) As String
            ' The search starts at the test's base directory and climbs parents. At the filesystem
            ' root Parent is Nothing, so a tree without the script ends in an exception instead of
            ' an endless loop.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            Dim strScript As String = File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
            ' With Multiline, ^ and $ match at each line, so the script splits only at lines
            ' holding GO alone; GO is a batch separator that SqlCommand cannot run. Blank batches
            ' are dropped. strExtraSql is appended, so the extra rows go in after the sample data
            ' and can refer to its accounts.
            Dim strCompany As String = server.CreateCompany(Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline).Where(Function(s) s.Trim().Length > 0).Concat(strExtraSql).ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            ' The forms share this connection. It is built here but not opened.
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' The test inserts use ZAR, and a new account is expected to take the home currency,
            ' so this value must match them.
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            Return strCompany
        End Function

        <Fact>
        Public Sub LedgerPanelsAccountsItemAddsTheTypedAccountWithItsSegmentsClass()
            ' The segment code the user set up first (its dialog is WPF): 1050, a cash account.
            Dim strCompany As String = CreateSampleCompany(server, "INSERT INTO tblGLSegmentSetup (intSegmentId, strCode, strDescription, bitIsPrimary, intAccType, intAccClass, intGroupCode) VALUES (1, '1050', 'Petty Cash', 1, 1, 1, 1)")
            ' frmMain is made the main form before the module form opens. The ledger panel is
            ' built only so its menu items, and the Tag each carries, can be read.
            Using main As New frmMain, panel As New frmMain_Ledger
                mSystemVariables.MainForm = main
                ' The form opens as the panel's Accounts item opens it, through that item's Tag.
                ' The form is then found in Application.OpenForms, where Single fails unless
                ' exactly one frmAccounts is open.
                OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Accounts").Tag))
                Using frm As frmAccounts = Application.OpenForms.OfType(Of frmAccounts)().Single()
                    Assert.Contains("1000", frm.lvwAccounts.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                    Dim blnTyped As Boolean = False
                    ' New opens the account card. blnTyped makes sure the card is filled only
                    ' once; any other dialog is left to DialogPlay by returning False.
                    DialogPlay.Play(Sub() frm.btnNew.PerformClick(),
                        Function(dlg)
                            Dim card As frmAccount = TryCast(dlg, frmAccount)
                            If card Is Nothing OrElse blnTyped Then Return False
                            blnTyped = True
                            ' Typing 1050 is expected to fill the description and the asset class
                            ' from the segment row inserted above.
                            card.mskAccountNumber.Text = "1050"
                            Assert.Equal("Petty Cash", card.txtDesc.Text)
                            Assert.Equal("Cash", CStr(card.cboClassAsset.SelectedItem))
                            card.OK_Button.PerformClick()
                            Return True
                        End Function)
                    Assert.Equal("1050", frm.AccountNumberAdded)
                    Dim added As ListViewItem = frm.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "1050")
                    ' The new account has type 1 from the segment row, so it lands in the list's
                    ' assets group.
                    Assert.Equal({"Petty Cash", "grpAssets"}, {added.SubItems(1).Text, added.Group.Name})
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strDesc, intAccType, intGroupCode, intAccClass, bitBank, strCurrency FROM tblAccounts WHERE intGLNumber = '1050'", cn)
                cn.Open()
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' Description, type, group and class come from the segment row, bitBank is
                    ' True, and the currency is ZAR, the home currency CreateSampleCompany sets.
                    Assert.Equal("Petty Cash|1|1|1|True|ZAR", String.Join("|", dr(0), dr(1), dr(2), dr(3), dr(4), dr(5)))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub EditSavesTheCardsChangesAndRefusesTheEarningsAccounts()
            Dim strCompany As String = CreateSampleCompany(server)
            Dim lstDialogs As New List(Of String)
            Using main As New frmMain, frm As New frmAccounts
                mSystemVariables.MainForm = main
                frm.Show()
                ' Edit is tried on each account in turn. The handler logs every dialog it sees by
                ' type name, and for error dialogs it adds the message text.
                For Each strAccount As String In {"6000", "3100"} ' an expense account, the current earnings
                    frm.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = strAccount).Selected = True
                    DialogPlay.Play(Sub() frm.btnEdit.PerformClick(),
                        Function(dlg)
                            lstDialogs.Add(dlg.GetType().Name & If(TypeOf dlg Is frmErrorDialog, ":" & DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text, ""))
                            If TypeOf dlg Is frmErrorDialog Then
                                ' Setting DialogResult closes the modal error dialog and lets
                                ' PerformClick return.
                                dlg.DialogResult = DialogResult.OK
                                Return True
                            End If
                            Dim card As frmAccount = TryCast(dlg, frmAccount)
                            ' Only the card that shows 6000's description "General Expenses" is
                            ' changed and saved. Every other dialog is declined.
                            If card Is Nothing OrElse card.txtDesc.Text <> "General Expenses" Then Return False
                            card.txtDesc.Text = "Office Expenses"
                            card.OK_Button.PerformClick()
                            Return True
                        End Function)
                Next
                Assert.Equal("Office Expenses", frm.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "6000").SubItems(1).Text)
                mSystemVariables.MainForm = Nothing
            End Using
            ' This shows that Edit on 6000 opened only the card, and Edit on 3100 opened only the
            ' refusal, with no card at all.
            Assert.Equal({"frmAccount", "frmErrorDialog:Current Earnings and Retained Earnings are system accounts. No user options are allowed."}, lstDialogs.ToArray())
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT strDesc + '|' + CAST(intAccClass AS nvarchar(10)) FROM tblAccounts WHERE intGLNumber = '6000'", cn)
                cn.Open()
                ' The class stays at 37, so saving the card changed the description and nothing
                ' else.
                Assert.Equal("Office Expenses|37", CStr(cmd.ExecuteScalar()))
            End Using
        End Sub

        <Fact>
        Public Sub FileAttachedToAnAccountIsExtractedWhole()
            ' A 10-byte file dropped on the card's files and extracted again is written with all 10 bytes.
            Dim strCompany As String = CreateSampleCompany(server)
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            ' A GUID-named temp folder keeps runs apart. Its "out" subfolder is the folder the
            ' file is extracted to, and the Finally block deletes the whole tree whatever the
            ' outcome.
            Dim strDir As String = Path.Combine(Path.GetTempPath(), "account-files-" & Guid.NewGuid().ToString("N"))
            Dim strOut As String = Path.Combine(strDir, "out")
            Directory.CreateDirectory(strOut)
            Dim bytes As Byte() = Text.Encoding.ASCII.GetBytes("0123456789")
            File.WriteAllBytes(Path.Combine(strDir, "note.txt"), bytes)
            Dim strFailed As String = Nothing
            Try
                Using main As New frmMain, frm As New frmAccounts
                    mSystemVariables.MainForm = main
                    frm.Show()
                    frm.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "6000").Selected = True
                    DialogPlay.Play(Sub() frm.btnEdit.PerformClick(),
                        Function(dlg)
                            Dim card As frmAccount = TryCast(dlg, frmAccount)
                            If card Is Nothing Then Return False
                            Dim drop As New DataObject(DataFormats.FileDrop, New String() {Path.Combine(strDir, "note.txt")})
                            ' The card's private drag-drop handler is called by reflection with a
                            ' FileDrop DataObject naming note.txt, as if the file had been dropped
                            ' on lvwFiles.
                            card.GetType().GetMethod("lvwFiles_DragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(card, {card.lvwFiles, New DragEventArgs(drop, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
                            Dim h As IntPtr = card.lvwFiles.Handle ' Mono selects a list's item once the list has its window
                            card.lvwFiles.Items(0).Selected = True
                            ' The folder dialog opens at this path, so answering OK extracts into
                            ' "out".
                            card.fbdFolders.SelectedPath = strOut
                            Try
                                ' OK in the folder dialog, on the folder it opens at.
                                DialogPlay.Play(AddressOf card.btnFExtract.PerformClick,
                                    Function(folder)
                                        ' The card is handed to this inner handler as well. It is
                                        ' left as it is and counted as handled.
                                        If folder Is card Then Return True
                                        folder.DialogResult = DialogResult.OK
                                        Return True
                                    End Function)
                            Catch ex As InvalidOperationException
                                strFailed = ex.Message
                            End Try
                            ' Cancel closes the card, so the outer DialogPlay call can return.
                            card.DialogResult = DialogResult.Cancel
                            Return True
                        End Function)
                    mSystemVariables.MainForm = Nothing
                End Using
                Assert.True(strFailed Is Nothing, strFailed)
                ' A byte-for-byte match proves that all 10 bytes came back, not a shortened copy.
                Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(strOut, "note.txt")))
            Finally
                Directory.Delete(strDir, True)
            End Try
        End Sub

        <Fact>
        Public Sub DeleteRefusesAnAccountWithPostingsOrALinkAndRemovesAnUnusedOne()
            ' 1060 is marked as used (bitUsed 1) and 1070 is not. The sample company's 1000 is the
            ' linked bank account.
            Dim strCompany As String = CreateSampleCompany(server,
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, strCurrency, bitUsed) VALUES ('1060', 'Petty Cash', 1, 1, 1, 'ZAR', 1), ('1070', 'Spare Cash', 1, 1, 1, 'ZAR', 0)")
            Dim lstErrors As New List(Of String)
            Using main As New frmMain, frm As New frmAccounts
                mSystemVariables.MainForm = main
                frm.Show()
                For Each strAccount As String In {"1000", "1060", "1070"} ' linked bank, posted to, unused
                    frm.lvwAccounts.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = strAccount).Selected = True
                    ' Refusals come as frmErrorDialog and are logged under the account's number. A
                    ' confirmation comes as a message box and is answered Yes.
                    DialogPlay.Play(Sub() frm.btnDelete.PerformClick(),
                        Function(dlg)
                            If TypeOf dlg Is frmErrorDialog Then
                                lstErrors.Add(strAccount)
                                dlg.DialogResult = DialogResult.OK
                                Return True
                            End If
                            ' The message box is recognised by its type name, since the handler
                            ' sees it only as a Form.
                            If Not dlg.GetType().Name.Contains("MessageBox") Then Return False
                            dlg.DialogResult = DialogResult.Yes
                            Return True
                        End Function)
                Next
                mSystemVariables.MainForm = Nothing
            End Using
            ' Only 1000 and 1060 were refused. The count of 2 shows that 1070 was deleted and the
            ' other two remain.
            Assert.Equal({"1000", "1060"}, lstErrors.ToArray())
            Using cn As New SqlConnection(strCompany), cmd As New SqlCommand("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber IN ('1000', '1060', '1070')", cn)
                cn.Open()
                Assert.Equal(2, CInt(cmd.ExecuteScalar()))
            End Using
        End Sub

    End Class

End Namespace
