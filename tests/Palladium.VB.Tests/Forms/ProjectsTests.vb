' 001's projects (frmProjects, Projects menu) with the project dialog frmProject, through their own
' SQL, against a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Shares the "VBSqlServer" collection and its fixture with the other form tests, which run one
    ''' at a time.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ProjectsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub NewProjectIsSavedWithItsStageAndListed()
            ' Only the customer exists beforehand; the project itself comes from the dialog.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('ACME', 'Acme Builders')")
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmProjects
                    frm.Show()
                    Dim blnSaved As Boolean
                    ' blnSaved makes the handler fill only the first project dialog; every later
                    ' dialog gets False.
                    DialogPlay.Play(AddressOf frm.btnNew.PerformClick,
                        Function(dialog As Form)
                            If blnSaved OrElse TypeOf dialog IsNot frmProject Then Return False
                            blnSaved = True
                            Dim project As frmProject = DirectCast(dialog, frmProject)
                            project.txtNumber.Text = "PRJ1"
                            project.txtName.Text = "New warehouse"
                            project.txtCustNumber.Text = "ACME"
                            ' Row 1 of the stage grid gets the stage name in column 1 and dates in
                            ' columns 3 and 4. The database check below expects the column-4 date
                            ' in dteExpectedCloseDate.
                            project.flxStages(1, 1) = "Foundations"
                            project.flxStages(1, 3) = New Date(2026, 1, 5)
                            project.flxStages(1, 4) = New Date(2026, 2, 27)
                            project.flxStages(1, 6) = 0
                            project.cmdOk.PerformClick()
                            Return True
                        End Function)
                    ' Reloads the list after the dialog has saved, so the new project must come
                    ' from the database.
                    frm.RefreshForm()
                    Assert.Contains("PRJ1", frm.lvwProjects.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT strProjName FROM tblProjects WHERE strProjNumber = 'PRJ1'", cn)
                    Assert.Equal("New warehouse", CStr(cmd.ExecuteScalar()))
                End Using
                ' The command and its reader share one Using, and the reader is disposed before
                ' the command.
                Using cmd As New SqlCommand("SELECT strStage, dteExpectedCloseDate FROM tblProjectsStages WHERE strProjNumber = 'PRJ1'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' The date is formatted as yyyy-MM-dd, so the comparison doesn't depend on the
                    ' current culture.
                    Assert.Equal("Foundations|2026-02-27", CStr(dr(0)) & "|" & CDate(dr(1)).ToString("yyyy-MM-dd"))
                End Using
            End Using
        End Sub

        <Fact>
        Public Sub ProjectOfACustomerWithoutACustomerCardIsListedWithTheOthers()
            ' P1 names customer GONE, which has no row in tblCustomers. The list must still show
            ' it beside P2.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('ACME', 'Acme Builders')",
                "INSERT INTO tblProjects (strProjNumber, strProjName, strCustName, intProjType, intStatus, dteSubmitted) VALUES ('P1', 'Shop fit', 'GONE', 1, 0, '2026-01-05'), ('P2', 'New warehouse', 'ACME', 1, 0, '2026-01-05')")
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmProjects
                    DialogPlay.Play(AddressOf frm.Show, Function(dialog As Form) False)
                    ' Comparing arrays checks both the count and the order P1, P2.
                    Assert.Equal({"P1", "P2"}, frm.lvwProjects.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

        <Fact>
        Public Sub CopyOfTheProjectDetailsWithoutTheOptionalFieldsLeavesTheOptionalDatesEmpty()
            ' The source project has values in both optional date fields, so empty dates in the
            ' copy show they weren't carried over.
            Dim strCompany As String = server.CreateCompany(
                "INSERT INTO tblCustomers (strCustName, strCustDesc) VALUES ('ACME', 'Acme Builders')",
                "INSERT INTO tblProjects (strProjNumber, strProjName, strCustName, intProjType, intStatus, dteSubmitted, dteField11, dteField12) VALUES ('PRJ1', 'New warehouse', 'ACME', 1, 0, '2026-01-05', '2026-03-02', '2026-04-01')")
            mSystemVariables.cn = New SqlConnection(strCompany)

            Using main As New frmMain
                mSystemVariables.MainForm = main
                Using frm As New frmProjects
                    frm.Show()
                    ' Selects the only project as the copy's source.
                    frm.lvwProjects.Items(0).Selected = True
                    DialogPlay.Play(AddressOf frm.btnCopyProject.PerformClick,
                        Function(dialog As Form)
                            ' In the copy options dialog, only the project details are ticked
                            ' before OK.
                            If TypeOf dialog Is frmProjectCopy Then
                                Dim options As frmProjectCopy = DirectCast(dialog, frmProjectCopy)
                                options.chkProjectInfo.Checked = True
                                options.cmdOk.PerformClick()
                                Return True
                            End If
                            Dim project As frmProject = TryCast(dialog, frmProject)
                            ' Fills only a project dialog with a blank number, which is the new
                            ' copy; any other dialog gets False.
                            If project Is Nothing OrElse project.txtNumber.Text <> "" Then Return False
                            project.txtNumber.Text = "PRJ2"
                            project.txtName.Text = "Second warehouse"
                            project.cmdOk.PerformClick()
                            Return True
                        End Function)
                End Using
                mSystemVariables.MainForm = Nothing
            End Using

            Using cn As New SqlConnection(strCompany)
                cn.Open()
                Using cmd As New SqlCommand("SELECT dteField11, dteField12 FROM tblProjects WHERE strProjNumber = 'PRJ2'", cn), dr As SqlDataReader = cmd.ExecuteReader()
                    Assert.True(dr.Read())
                    ' String.Join turns DBNull into "", so "|" means both optional dates are NULL
                    ' in the copy.
                    Assert.Equal("|", String.Join("|", dr(0), dr(1)))
                End Using
            End Using
        End Sub

    End Class

End Namespace
