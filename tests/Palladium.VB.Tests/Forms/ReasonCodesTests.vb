' 001's reason codes form (frmReasonCodes) listing credit note reasons through its own SQL, against
' a company database made by CreateDB on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    ''' <summary>
    ''' Putting the class in the VBSqlServer collection hands it the shared SqlServerFixture, and
    ''' xUnit does not run it in parallel with other classes in that collection; this matters
    ''' because the test overwrites the global mSystemVariables.cn.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class ReasonCodesTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub CreditNoteTabListsActiveReasonsByCode()
            ' Three reasons are inserted, with OLD marked inactive. The expected list drops OLD
            ' and puts PRC before RET even though RET went in first, so the form leaves out
            ' inactive reasons and orders the rest by code.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblCreditNoteReasons (strCNReasonCode, strCNReasonDesc, bitInactive) VALUES ('RET', 'Goods returned', 0)",
                "INSERT INTO tblCreditNoteReasons (strCNReasonCode, strCNReasonDesc, bitInactive) VALUES ('OLD', 'Old reason', 1)",
                "INSERT INTO tblCreditNoteReasons (strCNReasonCode, strCNReasonDesc, bitInactive) VALUES ('PRC', 'Price error', 0)"))

            Using frm As New frmReasonCodes
                frm.TabControl1.SelectedTab = frm.tpCreditNoteReasons
                frm.RefreshForm()
                ' Each list item is compared as "code|description", taken from its Text and its
                ' first subitem.
                Assert.Equal({"PRC|Price error", "RET|Goods returned"},
                             frm.lvwCNReason.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray())
            End Using
        End Sub

    End Class

End Namespace
