' 001's Business panel (frmMain_Business), after the start, made by name as the landing page makes it: each menu and
' report item, double-clicked, opens the form its Tag names (a report item its viewer, which shows
' that setup dialog), against the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in.
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Palladium.VB.Tests.Start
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
            Dim lstTags As New List(Of String)
            Dim lstOpened As New List(Of String)
            Using main As frmMain = StartSession.Start(server, AccountsTests.CreateSampleCompany(server))
                ' As the landing page's Business view hosts it.
                Dim panel As frmMain_Business = CType(StartSession.OpenPanel(main, "frmMain_Business"), frmMain_Business)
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
            Assert.Equal(lstTags, lstOpened)
        End Sub

    End Class

End Namespace
