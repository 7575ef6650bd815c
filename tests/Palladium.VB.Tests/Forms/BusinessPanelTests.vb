' 001's Business panel (frmMain_Business), made by name as the landing page makes it: each menu and
' report item, double-clicked, opens the form its Tag names (a report item its viewer, which shows
' that setup dialog), against the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class BusinessPanelTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub EachItemOpensTheFormItsTagNames()
            Call AccountsTests.CreateSampleCompany(server)
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True}
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            ' No login ran here, so no user session was started (a start test's session is not this company's).
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim lstTags As New List(Of String)
            Dim lstOpened As New List(Of String)
            Using main As New frmMain ' its constructor makes the WPF application the items' session check looks through
                mSystemVariables.MainForm = main
                For Each frm As frmSplash In Application.OpenForms.OfType(Of frmSplash)().ToArray() ' frmMain's Load, not run here, closes its splash
                    frm.Close()
                Next
                ' As the landing page's Business view hosts it.
                Using panel As frmMain_Business = CType(Activator.CreateInstance(Global.Palladium.ViewModels.HelperClasses.CommonFunction.GetPalladiumWinForm("frmMain_Business")), frmMain_Business)
                    panel.TopLevel = False
                    panel.FormBorderStyle = FormBorderStyle.None
                    panel.Dock = DockStyle.Fill
                    panel.Show()
                    For Each lvw As ListView In {panel.lvwMenu, panel.lvwReports}
                        Dim h As IntPtr = lvw.Handle ' Mono selects a list's item once the list has its window
                        For Each item As ListViewItem In lvw.Items
                            lstTags.Add(CStr(item.Tag))
                            Dim lstBefore As List(Of Form) = Application.OpenForms.Cast(Of Form)().ToList()
                            item.Selected = True
                            ' A report's viewer shows its setup dialog as it loads; cancelled, the viewer closes.
                            DialogPlay.Play(Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lvw, {EventArgs.Empty}),
                                            Function(dlg)
                                                If Not dlg.Name.StartsWith("frmRpt") Then Return False
                                                lstOpened.Add(dlg.Name)
                                                dlg.DialogResult = DialogResult.Cancel
                                                Return True
                                            End Function)
                            For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not lstBefore.Contains(f)).ToArray()
                                lstOpened.Add(frm.Name)
                                frm.Dispose()
                            Next
                        Next
                    Next
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal(lstTags, lstOpened)
        End Sub

    End Class

End Namespace
