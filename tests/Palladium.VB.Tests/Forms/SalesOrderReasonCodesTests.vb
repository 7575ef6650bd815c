' 001's sales order reason codes list (frmSalesOrderReasonCodes) through its own SQL against a
' company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Tests in the "VBSqlServer" collection share one SqlServerFixture and run one after another,
    ''' which matters because each test swaps the global mSystemVariables.cn.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class SalesOrderReasonCodesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub ListShowsActiveCodesByCodeUntilInactiveAreAskedFor()
            ' Points the shared connection at a new company holding three reason codes, one of
            ' them (DMG) inactive.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblSalesOrderReasons (strSOReasonCode, strSOReasonDesc, bitInactive) VALUES ('LATE', 'Late delivery', 0)",
                "INSERT INTO tblSalesOrderReasons (strSOReasonCode, strSOReasonDesc, bitInactive) VALUES ('DMG', 'Damaged', 1)",
                "INSERT INTO tblSalesOrderReasons (strSOReasonCode, strSOReasonDesc, bitInactive) VALUES ('CUST', 'Customer request', 0)"))

            Using frm As New frmSalesOrderReasonCodes
                frm.RefreshForm()
                ' Only the two active codes show by default, and CUST comes before LATE even
                ' though LATE was inserted first, so the list is ordered by code.
                Assert.Equal({"CUST", "LATE"}, frm.lvwSOReason.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray())

                frm.btnInactive.Checked = True
                frm.RefreshForm()
                ' With btnInactive checked, DMG joins the list, and SubItems(2) gives each row's
                ' status text.
                Assert.Equal({"CUST|Active", "DMG|Inactive", "LATE|Active"}, frm.lvwSOReason.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(2).Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
