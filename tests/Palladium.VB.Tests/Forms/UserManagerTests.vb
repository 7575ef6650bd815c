' 001's user manager (frmUserMgr with its editor frmUserEditAdmin) through its own SQL, against a
' company made by CreateDB and InstallCompany on the SQL Server stand-in. (The control panel's
' Users item opens the WPF UserManager window; nothing in 001 opens this form.)
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.PalladiumEnterprise.PalladiumCASSBAS
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class UserManagerTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>A new user is saved with the rights ticked in the editor and no others.</summary>
        <Fact>
        Public Sub NewUserIsSavedWithTheTickedRights()
            Dim strCompany As String = server.CreateCompany()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Call New CASSBAS(cn, "InstallCompany").RunScript()
            End Using
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True}

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using mgr As New frmUserMgr
                    mgr.Show()
                    DialogPlay.Play(AddressOf mgr.btnNew.PerformClick,
                        Function(dialog As Form)
                            Dim edit As frmUserEditAdmin = TryCast(dialog, frmUserEditAdmin)
                            If edit Is Nothing OrElse edit.txtUserName.Text.Length > 0 Then Return False
                            edit.txtUserName.Text = "JANE"
                            edit.txtName.Text = "Jane Clerk"
                            edit.txtPassword.Text = "secret1"
                            edit.txtPassAgain.Text = "secret1"
                            edit.lvwAccessRights.Items.Cast(Of ListViewItem)().Single(Function(i) CStr(i.Tag) = "GLAccounts").Checked = True
                            edit.OK_Button.PerformClick()
                            Return True
                        End Function)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT CAST(blnGL AS int), CAST(blnGLExpense AS int) FROM tblUsers WHERE strUserName = 'JANE'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    Assert.Equal("1|0", dr(0).ToString() & "|" & dr(1).ToString())
                End Using
            End Using
        End Sub

    End Class

End Namespace
