' 001's payment terms list (frmTerms, Control Panel 'Terms') through its own SQL, against a company
' database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class TermsTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ListShowsEachTermWithTheLedgersItIsAllowedIn()
            ' Each term's intAllowedIn maps to the second column: 2 to "Receivables / Payables", 0
            ' to "Receivables" and 1 to "Payables".
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intTermType) VALUES ('30 Days', 2, 30, 0)",
                "INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intTermType) VALUES ('COD', 0, 0, 0)",
                "INSERT INTO tblTerms (strTerm, intAllowedIn, intNetDue, intTermType) VALUES ('EOM Supplier', 1, 0, 1)"))

            Using frm As New frmTerms
                ' RefreshForm is called without Show, so the list is filled without the form being
                ' displayed.
                frm.RefreshForm()
                ' Each item is read as its text, then "|", then its first subitem. The expected
                ' order is both the insertion order and the name order.
                Assert.Equal({"30 Days|Receivables / Payables", "COD|Receivables", "EOM Supplier|Payables"},
                             frm.lvwTerms.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
