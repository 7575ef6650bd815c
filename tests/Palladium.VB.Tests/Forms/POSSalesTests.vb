' 001's point of sale (frmPOSSales): the Point of Sale panel's Sales item opens the till on the
' drawer assigned to the user, against the sample company (CreateDB + InstallCompany) on the SQL
' Server stand-in; the drawer is assigned as the Cash Drawer form records it (a closed session of
' the day for Administrator), and the cash customer is the sample company's.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class POSSalesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SalesItemOpensTheTillOnTheAssignedDrawer()
            Dim strCompany As String = AccountsTests.CreateSampleCompany(server,
                "INSERT INTO tblPOSDr (strDrawerName, intDept, intAccReceipt, decPettyCash) VALUES ('TILL1', 0, 1000, 100)",
                "INSERT INTO tblPOSDrs (strDrawerName, intStatus, strAssignedUser, dteSessionDate, uidSessionID, decOpenVal, decCurrentVal) VALUES ('TILL1', 0, 'Administrator', '2026-06-15', NEWID(), 100, 100)",
                "UPDATE tblPOSOpts SET strCustName = 'Cash Customer'")
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .Name = "Administrator", .IsAdmin = True, .POSDrawers = True}
            mSysVariables.PL_UserSettings = New clUserSet(mSystemVariables.cn, False, "Administrator")
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteSessionDate = #6/15/2026#

            Dim strNumber As String = Nothing
            Using main As New frmMain
                mSystemVariables.MainForm = main
                DialogPlay.Play(Sub()
                                    Using panel As New frmMain_POS
                                        OpenModuleForm(CStr(panel.lvwMenu.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "Sales").Tag))
                                    End Using
                                    Using frm As frmPOSSales = Application.OpenForms.OfType(Of frmPOSSales)().Single()
                                        strNumber = frm.tslDocNumber.Text
                                    End Using
                                End Sub,
                                Function(dlg)
                                    If TypeOf dlg Is frmPOSOpenDrawer Then
                                        dlg.DialogResult = DialogResult.OK
                                        Return True
                                    End If
                                    Return False
                                End Function)
                mSystemVariables.MainForm = Nothing
            End Using
            Assert.Equal("IN-000000001", strNumber)
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Assert.Equal(1, CInt(New SqlCommand("SELECT intStatus FROM tblPOSDrs WHERE strDrawerName = 'TILL1'", cn).ExecuteScalar()))
            End Using
        End Sub

    End Class
End Namespace
