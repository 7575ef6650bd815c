' The start of the main program (001) through its own code: frmMain lists the other companies the
' user belongs to (LoadCompanies); picking one runs SwitchComapny, which refuses a company past the
' evaluation's 250 journal rows on a copy without an install key; the user's session
' (CreateUserSession) stops at the licensed seat count.
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Start

    <Collection("VBSqlServer")>
    Public Class StartTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Opens frmMain on the first company as the user; the others follow it.</summary>
        Private Function OpenMain(ByVal strUser As String, ByVal strCompanies() As String) As frmMain
            mSystemVariables.cn = New SqlConnection(strCompanies(0))
            mSystemVariables.PL_PCDatabase = mSystemVariables.cn.Database
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = strUser}
            Dim frm As New frmMain
            ' As the start does once the user is in: the splash closes and the companies are listed.
            For Each frmSplash As frmSplash In Application.OpenForms.OfType(Of frmSplash)().ToArray()
                frmSplash.Close()
            Next
            frm.LoadCompanies()
            Return frm
        End Function

        ''' <summary>
        ''' Runs an action that opens modal windows, noting the text of each window of the given
        ''' kind and closing it with the named button (or Close).
        ''' </summary>
        Private Shared Function Answer(ByVal action As Action, ByVal isWindow As Func(Of Form, Boolean), ByVal readText As Func(Of Form, String), ByVal strButton As String) As List(Of String)
            Dim lstShown As New List(Of String)
            Dim blnDone As Boolean = False
            Dim watcher As New Thread(Sub()
                                          Do Until Volatile.Read(blnDone)
                                              For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                  If f.Visible AndAlso isWindow(f) Then
                                                      f.Invoke(Sub()
                                                                   lstShown.Add(readText(f))
                                                                   Dim btn = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = strButton)
                                                                   If btn IsNot Nothing Then btn.PerformClick() Else f.Close()
                                                               End Sub)
                                                  End If
                                              Next
                                              Thread.Sleep(100)
                                          Loop
                                      End Sub) With {.IsBackground = True}
            watcher.Start()
            Try
                action()
            Finally
                Volatile.Write(blnDone, True)
            End Try
            Return lstShown
        End Function

        Private Shared Function NewUser() As String
            Return "Start" & Guid.NewGuid().ToString("N").Substring(0, 8)
        End Function

        <Fact>
        Public Sub LoadCompaniesListsTheOtherCompaniesTheUserBelongsTo()
            Dim strUser As String = NewUser()
            Dim strAddUser As String = "INSERT INTO tblUsers (strUserName) VALUES ('" & strUser & "')"
            Dim strCompanies() As String = {server.CreateCompany(strAddUser), server.CreateCompany(strAddUser), server.CreateCompany()}

            Using frm As frmMain = OpenMain(strUser, strCompanies)
                Dim lstNames = frm.tsddCompany.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToList()
                Assert.Equal({New SqlConnectionStringBuilder(strCompanies(1)).InitialCatalog.Replace("paldb", "")}, lstNames)
            End Using
        End Sub

        <Fact>
        Public Sub EvaluationRefusesACompanyWith250JournalRows()
            ' An unregistered copy: no install key.
            mSysVariables.PL_InstallKey = ""
            Dim strUser As String = NewUser()
            Dim strAddUser As String = "INSERT INTO tblUsers (strUserName) VALUES ('" & strUser & "')"
            Dim strJournal As String = String.Join(vbCrLf, Enumerable.Range(1, 250).Select(Function(i) "INSERT INTO tblJournal (strComment) VALUES ('Row " & i & "');"))
            Dim strCompanies() As String = {server.CreateCompany(strAddUser), server.CreateCompany(strAddUser, strJournal)}
            Dim csb As New SqlConnectionStringBuilder(strCompanies(1))
            Try
                ' The program reaches the server through its saved server settings.
                Dim oServers As New clServerSet(clServerSet.PalladiumApplication.Palladium)
                oServers.Server(0).ActiveServer = False
                oServers.Add(New clServerSetDT With {.ServerName = "Start tests", .ServerLocation = "127.0.0.1",
                             .Port = csb.DataSource.Split(","c)(1), .UserName = csb.UserID, .Password = csb.Password, .ActiveServer = True})
                oServers.SaveSettings()

                Using frm As frmMain = OpenMain(strUser, strCompanies)
                    ' The error dialog is modal: its message is noted and the dialog closed. The switch
                    ' ends by showing the WPF landing page, which is not there.
                    Dim lstShown As List(Of String) = Answer(Sub()
                                                                 Try
                                                                     frm.tsddCompany.DropDownItems(0).PerformClick()
                                                                 Catch ex As NullReferenceException
                                                                 End Try
                                                             End Sub,
                                                             Function(f) TypeOf f Is frmErrorDialog,
                                                             Function(f) f.Controls.Find("lblErrorMessage", True)(0).Text, "Close")
                    Assert.Equal("Notification of Software Registration.", lstShown.FirstOrDefault())
                    Assert.Equal(New SqlConnectionStringBuilder(strCompanies(0)).InitialCatalog, mSystemVariables.PL_PCDatabase)
                End Using
            Finally
                Registry.CurrentUser.DeleteSubKeyTree("Software\Palladium\Servers", False)
            End Try
        End Sub

        <Fact>
        Public Sub SessionStopsAtTheLicensedSeatCount()
            Const strKey As String = "Software\Palladium\Registration"
            Dim strUser As String = NewUser()
            Dim strCompany As String = server.CreateCompany("INSERT INTO tblUserSession (strUserName, uidSessionID, bitOfflineKey, strInstallKey) VALUES ('Other', NEWID(), 0, 'START-TEST')")
            Try
                Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(strKey)
                    key.SetValue("InstallKey", "START-TEST")
                    key.SetValue("LicensedUserCount", "1")
                End Using
                mSystemVariables.cn = New SqlConnection(strCompany)
                Using frm As New frmMain
                    Dim createUserSession As Reflection.MethodInfo = GetType(frmMain).GetMethod("CreateUserSession", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                    ' Mono's message box keeps its text in msgbox_text.
                    Dim lstAsked As List(Of String) = Answer(Sub() createUserSession.Invoke(frm, {strUser}),
                                                             Function(f) f.GetType().Name = "MessageBoxForm",
                                                             Function(f) CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(f)), "Yes")

                    Assert.StartsWith("The Login User Count has Reached the Allowed Software Activated Limit.", lstAsked.Single())
                End Using
            Finally
                Registry.CurrentUser.DeleteSubKeyTree(strKey, False)
            End Try
        End Sub

        ''' <summary>CreateUserSession's question whether to end the user's earlier session (Mono's message box keeps its text in msgbox_text).</summary>
        Private Shared Function IsSessionQuestion(ByVal dlg As Form) As Boolean
            Return dlg.GetType().Name = "MessageBoxForm" AndAlso CStr(dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(dlg)).StartsWith("This user session is already active!")
        End Function

        ''' <summary>
        ''' A second start on the company the first one signed into: the first run's session row
        ''' stays (under Mono the landing page that removes it at its close is never made), so
        ''' CreateUserSession asks whether to end it. At that question the session list, made as its
        ''' Yes makes it, lists that row from the company being signed into, with no error shown.
        ''' </summary>
        <Fact>
        Public Sub SecondStartListsTheEarlierSessionFromTheCompany()
            Dim strCompany As String = server.CreateSampleCompany()
            StartSession.Start(server, strCompany).Dispose()
            Dim lstListed As List(Of String) = Nothing
            StartSession.Start(server, strCompany,
                Function(dlg)
                    If Not IsSessionQuestion(dlg) Then Return False
                    lstListed = New Global.Palladium.ViewModels.UserSessionListViewModel(mSystemVariables.cn.ConnectionString).UsersList.Select(Function(u) u.UserName).ToList()
                    dlg.DialogResult = DialogResult.Yes
                    Return True
                End Function).Dispose()
            Assert.Equal({"Administrator"}, lstListed)
        End Sub

        ''' <summary>
        ''' The README's step to start again on the same data, run as written (at home a paldata
        ''' folder whose paldbSample.sqlite is the company's file the stand-in made), removes the
        ''' session row the first start left, so the next start signs in without asking about it.
        ''' </summary>
        <Fact>
        Public Sub ReadmeStepToStartAgainRemovesTheEarlierSession()
            Dim strCompany As String = server.CreateSampleCompany()
            StartSession.Start(server, strCompany).Dispose()
            Dim strHome As String = Path.Combine(Path.GetTempPath(), "home-" & Guid.NewGuid().ToString("N"))
            Directory.CreateDirectory(Path.Combine(strHome, "paldata"))
            Process.Start("ln", "-s """ & Path.Combine(server.strDataFolder, New SqlConnectionStringBuilder(strCompany).InitialCatalog & ".sqlite") & """ """ & Path.Combine(strHome, "paldata", "paldbSample.sqlite") & """").WaitForExit()
            Dim psi As New ProcessStartInfo("bash", "-c '" & File.ReadAllLines(Programs.DataImporterTests.FindRepoFile("README.md")).Single(Function(l) l.Contains("DELETE FROM tblUserSession")).Trim().Replace("'", "'\''") & "'") With {
                .UseShellExecute = False, .RedirectStandardError = True}
            psi.EnvironmentVariables("HOME") = strHome
            Using prc As Process = Process.Start(psi)
                Dim strError As String = prc.StandardError.ReadToEnd()
                prc.WaitForExit()
                Assert.True(prc.ExitCode = 0, strError)
            End Using
            Directory.Delete(strHome, True)
            Dim blnAsked As Boolean = False
            StartSession.Start(server, strCompany,
                Function(dlg)
                    If Not IsSessionQuestion(dlg) Then Return False
                    blnAsked = True
                    dlg.DialogResult = DialogResult.Yes
                    Return True
                End Function).Dispose()
            Assert.False(blnAsked)
        End Sub

    End Class

End Namespace
