' 001's Workshop panel (frmMain_Workshop): its Receipts item, double-clicked as the panel's own
' handler reads the item's code, opens the receipts window on the next receipt number, against the
' sample company (CreateDB + InstallCompany) on the SQL Server stand-in. Its other items open WPF
' views, which Mono can't show.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class WorkshopPanelTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ReceiptsItemOpensTheReceiptsWindow()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server)
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            frmMain.LoadSessionDates()
            mSysVariables.dteMaximumAllowed = #12/31/2026#
            ' No login ran here, so no user session was started (a start test's session is not this company's).
            Global.Palladium.Common.Shared.SystemVariables.UserSessionID = Guid.Empty

            Dim strNumber As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_Workshop
                                        panel.Show()
                                        panel.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "Receipts").Selected = True
                                        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(panel.lvwMenu, {EventArgs.Empty})
                                    End Using
                                    Using frm As frmReceipts = Application.OpenForms.OfType(Of frmReceipts)().Single()
                                        strNumber = frm.txtSourceDoc.Text
                                        frm.btnRecord.Enabled = False ' nothing to discard on closing
                                    End Using
                                End Sub,
                                Function(dlg) False)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("RC-000000001", strNumber)
        End Sub

    End Class

End Namespace
