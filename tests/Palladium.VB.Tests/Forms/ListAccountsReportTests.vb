' 001's chart of accounts list (frmRptListAccounts, General Ledger reports) through its own SQL
' and arListAccounts into the report viewer frmCrystalViewer, against a company database made by
' CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class ListAccountsReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub OkShowsTheCurrentYearsAccountsInTheViewer()
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass) VALUES ('1000', 'Bank', 1, 1)",
                "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intAccClass) VALUES ('4000', 'Sales', 4, 4)"))

            Dim strViewerTitle As String = Nothing
            Dim intPages As Integer = -1
            ' The viewer opens modally; a timer in its message loop reads it and closes it.
            Using closer As New Timer With {.Interval = 200}
                AddHandler closer.Tick,
                    Sub()
                        Dim viewer As frmCrystalViewer = Application.OpenForms.OfType(Of frmCrystalViewer)().FirstOrDefault()
                        If viewer Is Nothing Then Exit Sub
                        closer.Stop()
                        strViewerTitle = viewer.Text
                        intPages = viewer.Viewer1.Document.Pages.Count
                        viewer.Close()
                    End Sub
                closer.Start()

                Using frm As New frmRptListAccounts
                    frm.Show()
                    frm.btnOK.PerformClick()
                    Assert.Equal(DialogResult.OK, frm.DialogResult)
                End Using
            End Using

            Assert.Equal("Chart of Accounts List", strViewerTitle)
            Assert.True(intPages > 0)
        End Sub

    End Class

End Namespace
