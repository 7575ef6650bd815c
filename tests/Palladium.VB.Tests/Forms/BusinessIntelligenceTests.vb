' 001's business intelligence (frmBusinessIntelligence, the Business panel's item) through its own
' SQL, against a company made by CreateDB and InstallCompany on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports NorreLio.PalladiumEnterprise.PalladiumCASSBAS
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Creates a company, installs its data and adds a view over the customers table, then opens
    ''' the intelligence form by name as the panel does. It loads the view as a cube, checks that
    ''' the view's column aliases appear as OLAP fields, and saves the layout under a new name. It
    ''' then loads the same view again and expects that name among the custom views. Dialog
    ''' callbacks answer the prompts raised by the save; every other dialog is declined. The
    ''' connection, currency format, home currency and an admin user are set as globals before
    ''' frmMain is constructed.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class BusinessIntelligenceTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        ''' <summary>
        ''' The panel item opens the form; a view's rows are pivoted, and the layout saved under a
        ''' new name is offered again as a custom view.
        ''' </summary>
        <Fact>
        Public Sub ViewIsPivotedAndSavedLayoutIsOfferedAgain()
            Dim strCompany As String = server.CreateCompany()
            Using cn As New SqlConnection(strCompany)
                cn.Open()
                ' The install script must run before the view is created, because SQL Server
                ' checks at CREATE VIEW that tblCustomers exists.
                Call New CASSBAS(cn, "InstallCompany").RunScript()
                ' The aliases Customer and Category become the cube's field names, and the check
                ' below looks for Customer.
                Using cmd As New SqlCommand("CREATE VIEW vwBICustomers AS SELECT strCustName AS [Customer], strCustCategory AS [Category] FROM tblCustomers", cn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            mSystemVariables.cn = New SqlConnection(strCompany)
            mSystemVariables.oCurrencyFormat = New clCurrencyFormat
            mSystemVariables.PL_HomeCurrencyCode = "ZAR"
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True}

            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' OpenModuleForm returns nothing usable here, so the form is found among the open
                ' forms; Single fails if none or more than one is open.
                OpenModuleForm("frmBusinessIntelligence")
                Using frm As frmBusinessIntelligence = Application.OpenForms.OfType(Of frmBusinessIntelligence)().Single()
                    DialogPlay.Play(Sub() frm.LoadCubes("vwBICustomers", "Customers"), Function(dialog As Form) False)
                    Assert.True(frm.olapPanel.OlapEngine.Fields.Cast(Of C1.Olap.C1OlapField)().Any(Function(f) f.Name = "Customer"))

                    DialogPlay.Play(AddressOf frm.rbSaveAs.PerformClick,
                        Function(dialog As Form)
                            ' Answering this prompt Yes and returning True claims the dialog, so
                            ' the save goes on to ask for the name.
                            If dialog.Text = "Apply To All" Then
                                dialog.DialogResult = DialogResult.Yes
                                Return True
                            End If
                            ' Every dialog other than the name prompt is declined.
                            If TypeOf dialog IsNot frmCubeNewName Then Return False
                            Dim dlg As frmCubeNewName = DirectCast(dialog, frmCubeNewName)
                            dlg.txtCubeName.Text = "By category"
                            dlg.OK_Button.PerformClick()
                            Return True
                        End Function)
                    DialogPlay.Play(Sub() frm.LoadCubes("vwBICustomers", "Customers"), Function(dialog As Form) False)
                    ' The name is typed in lower case but expected with a capital C; Contains
                    ' compares exactly, so the list must show the changed case.
                    Assert.Contains("By Category", frm.rbmCubesCustom.Items.Cast(Of C1.Win.C1Ribbon.RibbonItem)().Select(Function(i) i.Text))
                End Using
                ' Cleared before main is disposed so no later test sees it.
                mSystemVariables.MainForm = Nothing
            End Using
        End Sub

    End Class

End Namespace
