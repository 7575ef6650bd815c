' The program's own start, run as a user runs it: the saved server settings point at the test's
' SQL Server stand-in and the company is the last one used; frmMain is made and shown, so its Load
' runs the start, and the start's dialogs are answered as a user answers them.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings

Namespace Start

    Friend NotInheritable Class StartSession

        Private Const strServersKey As String = "Software\Palladium\Servers"
        Private Const strOptionsKey As String = "Software\Palladium\Palladium"

        ''' <summary>The program's shared session state, which the start sets.</summary>
        Private Shared ReadOnly typSession() As Type = {GetType(mSystemVariables), GetType(mSysVariables),
            GetType(Global.Palladium.Common.Shared.SystemVariables), GetType(Global.Palladium.ViewModels.HelperClasses.CommonProperties),
            GetType(Global.Palladium.BusinessService.ManageConnectionString)}

        ''' <summary>
        ''' Starts the program on the company (a connection string the fixture made): demonstration
        ''' mode at the registration dialog, Administrator with the password admin at the login, and
        ''' the landing page's error dialogs closed; answer takes the start's other dialogs. Returns
        ''' frmMain with the session the start set; disposing it puts back the session state held
        ''' before (the tests after it set their own).
        ''' The registry keys written for the start are removed afterwards.
        ''' </summary>
        Friend Shared Function Start(ByVal server As SqlServerFixture, ByVal strCompany As String, Optional ByVal answer As Func(Of Form, Boolean) = Nothing) As frmMain
            Dim csb As New SqlConnectionStringBuilder(strCompany)
            Try
                Dim oServers As New clServerSet(clServerSet.PalladiumApplication.Palladium)
                For i As Integer = 0 To oServers.Count - 1
                    oServers.Server(i).ActiveServer = False
                Next
                oServers.Add(New clServerSetDT With {.ServerName = "StartSession", .ServerLocation = "127.0.0.1", .Port = CStr(server.Port),
                             .UserName = csb.UserID, .Password = csb.Password, .ActiveServer = True})
                oServers.SaveSettings()
                Dim oOptions As New clGlobalSet(clGlobalSet.PalladiumApplication.Palladium) With {.LastUsedDatabase = csb.InitialCatalog.Substring(Len("paldb"))}
                oOptions.SaveSettings()

                ' The program starts with no window open (the switch refuses to run while one is):
                ' windows earlier tests left open go.
                For Each frmLeft As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                    frmLeft.Dispose()
                Next
                Dim lstHeld = typSession.SelectMany(Function(t) t.GetFields(Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)).
                    Where(Function(f) Not f.IsInitOnly AndAlso Not f.IsLiteral).Select(Function(f) Tuple.Create(f, f.GetValue(Nothing))).ToList()
                ' As in a new process, the services hold no company connection of their own yet.
                GetType(Global.Palladium.BusinessService.ManageConnectionString).GetField("_connectionString", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, "")
                Dim main As New frmMain
                AddHandler main.Disposed, Sub() lstHeld.ForEach(Sub(held) held.Item1.SetValue(Nothing, held.Item2))
                DialogPlay.Play(Sub() main.Show(),
                    Function(dlg)
                        If TypeOf dlg Is frmSplashNotReg Then
                            Dim frmNotReg As frmSplashNotReg = DirectCast(dlg, frmSplashNotReg)
                            frmNotReg.optDemo.Checked = True
                            frmNotReg.cmdContinue.PerformClick()
                        ElseIf TypeOf dlg Is frmSplashUsers Then
                            Dim frmLogin As frmSplashUsers = DirectCast(dlg, frmSplashUsers)
                            frmLogin.lvwUsers.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Administrator").Selected = True
                            frmLogin.txtPassword.Text = "admin"
                            frmLogin.cmdLogin.PerformClick()
                        ElseIf TypeOf dlg Is frmErrorDialog AndAlso {"System.TypeLoadException", "System.NullReferenceException"}.Contains(DirectCast(dlg, frmErrorDialog).txtErrorResolve.Text) Then
                            ' The landing page's WPF resources are not in the stand-ins (a
                            ' TypeLoadException), then the start goes on with the page it could not make.
                            DirectCast(dlg, frmErrorDialog).OK_Button.PerformClick()
                        ElseIf answer Is Nothing OrElse Not answer(dlg) Then
                            Return False
                        End If
                        Return True
                    End Function)
                Return main
            Finally
                Registry.CurrentUser.DeleteSubKeyTree(strServersKey, False)
                Registry.CurrentUser.DeleteSubKeyTree(strOptionsKey, False)
            End Try
        End Function

        ''' <summary>
        ''' Shows the module panel of that name in frmMain as the landing page's OpenWinform makes it
        ''' (a borderless child filling the area). frmMain is hidden for the landing page, so the
        ''' panel's Load is raised as its showing would raise it.
        ''' </summary>
        Friend Shared Function OpenPanel(ByVal main As frmMain, ByVal strPanel As String) As Form
            Dim panel As Form = CType(Activator.CreateInstance(Global.Palladium.ViewModels.HelperClasses.CommonFunction.GetPalladiumWinForm(strPanel)), Form)
            panel.TopLevel = False
            panel.FormBorderStyle = FormBorderStyle.None
            panel.Dock = DockStyle.Fill
            main.pnlMain.Controls.Add(panel)
            panel.Show()
            GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel, {EventArgs.Empty})
            Return panel
        End Function

        ''' <summary>Double-clicks the panel's item of that text, as the user opens it.</summary>
        Friend Shared Sub DoubleClick(ByVal panel As Form, ByVal strItem As String)
            Dim lvwMenu As ListView = CType(panel.Controls.Find("lvwMenu", True).Single(), ListView)
            Dim h As IntPtr = lvwMenu.Handle ' Mono selects a list's item once the list has its window
            lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = strItem).Selected = True
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lvwMenu, {EventArgs.Empty})
        End Sub

    End Class

End Namespace
