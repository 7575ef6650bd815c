' 001's change of a recorded document's reference and sales person (frmDocumentRefChg, opened by
' the sales document's Change Reference/Notes): a user without the sales person change right needs
' an authorising user, against the sample company (CreateDB + InstallCompany) on the SQL Server
' stand-in.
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
    ''' Joins the VBSqlServer xUnit collection, so the test gets the shared SqlServerFixture and
    ''' never runs alongside the collection's other tests, which all write the same shared module
    ''' variables.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class DocumentRefChgTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub SalesPersonChangeNeedsAnAuthorisingUserAndIsUndoneWithoutOne()
            ' Climbs from the test output folder one parent at a time until a folder holds the
            ' company install script under 001_NorreLio, so the path works at any build depth
            ' inside the checkout.
            Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until File.Exists(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
                dir = dir.Parent
            Loop
            Dim strScript As String = File.ReadAllText(Path.Combine(dir.FullName, "001_NorreLio", "src", "PalladiumEnterprise", "PalladiumCASSBAS", "InstallCompany.sql"))
            ' The company's authorisation options are read as numbers (intARAuthReq: 0, any authorising user).
            Dim batches As New List(Of String)(Regex.Split(strScript, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase))
            ' Appended after the script's batches, which were split at its GO lines because
            ' SqlCommand cannot run GO, so this update comes last and overrides all four
            ' authorisation options the script may have set.
            batches.Add("UPDATE tblCoOpts SET intAPAuthReq = 0, intARAuthReq = 0, intPOSAuthReq = 0, intManAuthReq = 0")
            Dim strCompany As String = server.CreateCompany(batches.ToArray())
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' Clerk is the acting user; the tracking entry checked at the end must carry this
            ' name, apart from the authorising user picked in the dialog.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Clerk"}

            ' As the sales document opens it: its sales persons, the current one's index in Tag.
            Using frm As New frmDocumentRefChg
                frm.oAuthorizeTracking = New clAuthorizeTracking
                frm.cboSalesPerson.Items.AddRange({"Anna", "Ben"})
                frm.cboSalesPerson.SelectedIndex = 0
                frm.cboSalesPerson.Tag = 0
                ' Shown modelessly, so DialogPlay's timer skips this form, which is not Modal, and
                ' only reaches the authorisation dialog the change opens.
                frm.Show()

                Dim lstUsers As List(Of String) = Nothing
                ' Setting the index raises the change synchronously; the authorisation dialog's
                ' modal loop runs inside this call, and there the timer hands the dialog to the
                ' step.
                DialogPlay.Play(Sub() frm.cboSalesPerson.SelectedIndex = 1,
                                Function(dlg)
                                    ' Any other dialog is refused, so DialogPlay cancels it and
                                    ' throws after the act returns, failing the test.
                                    If Not TypeOf dlg Is frmAuthorization Then Return False
                                    lstUsers = CType(dlg, frmAuthorization).lvwUsers.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
                                    ' Cancelling is the refusal path: the asserts below expect the
                                    ' selection back on the index kept in Tag and no tracking
                                    ' entry added.
                                    CType(dlg, frmAuthorization).Cancel_Button.PerformClick()
                                    Return True
                                End Function)
                Assert.Equal({"Administrator"}, lstUsers.ToArray())
                Assert.Equal(0, frm.cboSalesPerson.SelectedIndex)
                Assert.Empty(frm.oAuthorizeTracking)

                DialogPlay.Play(Sub() frm.cboSalesPerson.SelectedIndex = 1,
                                Function(dlg)
                                    Dim auth As frmAuthorization = TryCast(dlg, frmAuthorization)
                                    If auth Is Nothing Then Return False
                                    ' Picks the first listed user, Administrator by the earlier
                                    ' assertion, and confirms with that user's password.
                                    auth.lvwUsers.Items(0).Selected = True
                                    auth.txtPassword.Text = "admin"
                                    auth.OK_Button.PerformClick()
                                    Return True
                                End Function)
                Assert.Equal(1, frm.cboSalesPerson.SelectedIndex)
                ' Assert.Single fails on zero or several entries, so the refused first attempt
                ' must have added nothing either.
                Dim oAuth As clAuthTrack = Assert.Single(frm.oAuthorizeTracking)
                Assert.Equal("Administrator", oAuth.AuthUserName)
                Assert.Equal("Clerk", oAuth.UserName)
                Assert.Equal(CInt(mEntEnums.ChangeType.SalesPerson), oAuth.ChangeType)
            End Using
        End Sub

    End Class

End Namespace
