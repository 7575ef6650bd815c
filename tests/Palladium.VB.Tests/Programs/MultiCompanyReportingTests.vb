' 013's multi-company reporting tool (frmMCR) as it starts: the sign-in dialog (frmSplash) against
' the SQL Server stand-in, the list of companies of this version, and the report links' refusals.
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms
Imports NorreLio.GarmeTec
Imports Palladium.VB.Tests.Forms
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Programs

    <Collection("VBSqlServer")>
    Public Class MultiCompanyReportingTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>Shows frmMCR, signs in with the stand-in's login and returns the signed-in form.</summary>
        Private Function SignIn(ByVal strConnection As String) As frmMCR
            Dim csb As New SqlConnectionStringBuilder(strConnection)
            Dim frm As New frmMCR
            DialogPlay.Play(Sub() frm.Show(),
                Function(dlg)
                    Dim frmS = TryCast(dlg, frmSplash)
                    If frmS Is Nothing Then Return False
                    frmS.txtServer.Text = "127.0.0.1"
                    frmS.nudPort.Value = server.Port
                    frmS.txtUser.Text = csb.UserID
                    frmS.txtPassword.Text = csb.Password
                    frmS.OK_Button.PerformClick()
                    Return True
                End Function)
            Return frm
        End Function

        <Fact>
        Public Sub SignInListsTheCompaniesOfThisVersionOnly()
            Dim strCurrent As String = New SqlConnectionStringBuilder(server.CreateCompany()).InitialCatalog
            Dim strOlder As String = New SqlConnectionStringBuilder(server.CreateCompany("UPDATE tblVersion SET intYearVersion = 2022")).InitialCatalog

            Using frm As frmMCR = SignIn(server.CreateCompany())
                Dim lstNames = frm.lvwCompanies.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToList()
                Assert.True(frm.Visible)
                Assert.Contains(strCurrent.Substring(5), lstNames)
                Assert.DoesNotContain(strOlder.Substring(5), lstNames)
            End Using
        End Sub

        <Fact>
        Public Sub ReportLinksAskForCompaniesATitleAndTwoCompaniesForTheSummary()
            Using frm As frmMCR = SignIn(server.CreateCompany())
                Dim lstMessages As New List(Of String)
                Dim clickLink = Sub(lnk As LinkLabel) DialogPlay.Play(
                    Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lnk, {EventArgs.Empty}),
                    Function(dlg)
                        ' Mono's message box keeps its text in msgbox_text.
                        lstMessages.Add(CStr(dlg.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(dlg)))
                        dlg.DialogResult = DialogResult.OK
                        Return True
                    End Function)

                For Each item As ListViewItem In frm.lvwCompanies.Items
                    item.Checked = False
                Next
                clickLink(frm.lnkTrialBal)
                frm.lvwCompanies.Items(0).Checked = True
                frm.txtTitle.Text = ""
                clickLink(frm.lnkBalSheet)
                frm.txtTitle.Text = "Group"
                clickLink(frm.lnkIncomeSum)

                Assert.Equal(3, lstMessages.Count)
                Assert.Contains("Please select companies on left", lstMessages(0))
                Assert.Contains("Please enter a report title", lstMessages(1))
                Assert.Contains("Please select MULTIPLE companies", lstMessages(2))
            End Using
        End Sub

        ''' <summary>A company with its financial years and the usual account legend.</summary>
        Private Function CreateCompanyWithYear(ByVal strYearStarts As String, ByVal strYearEnds As String) As String
            Return New SqlConnectionStringBuilder(server.CreateCompany(
                "INSERT INTO tblCompany (strName, dteYearStarts, dteYearEnds, dteLYStarted, dteLYEnded) VALUES ('Co', '" & strYearStarts & "', '" & strYearEnds & "', '2023-03-01', '2024-02-29')",
                "INSERT INTO tblAccountsLegend (intAccType, intGLNumberFrom, intGLNumberTo) VALUES (1, 10000000, 19999999), (2, 20000000, 29999999), (3, 30000000, 39999999), (4, 40000000, 49999999), (5, 50000000, 59999999)")).InitialCatalog.Substring(5)
        End Function

        <Fact>
        Public Sub CombinedReportsTakeTheCompaniesSharedYearAndRefuseAnotherYear()
            Dim strFirst As String = CreateCompanyWithYear("2024-03-01", "2025-02-28")
            Dim strSecond As String = CreateCompanyWithYear("2024-03-01", "2025-02-28")
            Dim strOther As String = CreateCompanyWithYear("2024-01-01", "2024-12-31")
            Using frm As frmMCR = SignIn(server.CreateCompany())
                For Each item As ListViewItem In frm.lvwCompanies.Items
                    item.Checked = item.Text = strFirst Or item.Text = strSecond
                Next
                ' The year dates every report setup reads (clMultiDates) for the checked companies.
                Dim dates As New clMultiDates
                Assert.Equal(#3/1/2024#, dates.CurrentYearBegan)
                Assert.Equal(#2/28/2025#, dates.CurrentYearEnds)
                Assert.Equal(#3/1/2023#, dates.LYStarted)

                For Each item As ListViewItem In frm.lvwCompanies.Items
                    If item.Text = strOther Then item.Checked = True
                Next
                Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() New clMultiDates)
                Assert.EndsWith("year end is different from other companies.", ex.Message)
            End Using
        End Sub

    End Class

End Namespace
