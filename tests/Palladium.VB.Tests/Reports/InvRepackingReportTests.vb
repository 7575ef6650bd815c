' 001's repacking report (frmRptInvRepacking with frmRptInvRepackingSetup, arInvRepackaging): the
' repacking documents of the items chosen, each with its original and its repackaged lines, against
' the sample company (CreateDB + InstallCompany) on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    <Collection("VBSqlServer")>
    Public Class InvRepackingReportTests
        ''' <summary>
        ''' Fixture shared by the collection; this test takes the sample company from it.
        ''' </summary>
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub AnItemsRepackingIsListedWithTheItemsItWasRepackedInto()
            ' WIDGET, GADGET and MAIN are not inserted by this test; the setup lists WIDGET from
            ' the sample company.
            Dim strCompany As String = server.CreateSampleCompany()
            ' 4 widgets repacked into 8 gadgets as the repacking form records it, and one repacking
            ' of gadgets alone that the widget's report leaves out.
            Using cn As New SqlConnection(strCompany)
                ' The documents are written on a connection of the test's own, before the
                ' program's globals point at the company.
                cn.Open()
                For Each strSql As String In {
                    "INSERT INTO tblInvRepackDoc (strRepackDocID, dteJournalDate, dteSystemDate, strUserName, intRepackDocID, lngJourID, strComment, decTotalWeightOriginal, decTotalWeightRepackaged, decTotalCostOriginal, decTotalCostRepackaged) VALUES " &
                        "('IRP-000000001', '2026-03-02', '2026-03-02', 'Administrator', 1, 1, 'Split', 4, 4, 40, 40), ('IRP-000000002', '2026-03-03', '2026-03-03', 'Administrator', 2, 2, 'Other', 1, 1, 25, 25)",
                    "INSERT INTO tblInvRepackDocDT (strRepackDocID, intLineNo, bitOriginalItem, strPartNumber, strLocName, decQty, decWeight, decTotalWeight, decUnitCost, decAmount) VALUES " &
                        "('IRP-000000001', 1, 1, 'WIDGET', 'MAIN', 4, 1, 4, 10, 40), ('IRP-000000001', 2, 0, 'GADGET', 'MAIN', 8, 0.5, 4, 5, 40), ('IRP-000000002', 1, 1, 'GADGET', 'MAIN', 1, 1, 1, 25, 25)"}
                    Call New SqlCommand(strSql, cn).ExecuteNonQuery()
                Next
            End Using
            ' The connection string and cn are both set to the same sample company.
            mSysVariables.PL_CurrentConnectionString = strCompany
            mSystemVariables.cn = New SqlConnection(strCompany)
            ' The user is set as an administrator named Administrator, the same name the inserted
            ' documents carry.
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator", .IsAdmin = True}

            Dim rows As List(Of DataRow)
            Using main As New frmMain
                mSystemVariables.MainForm = main
                ' Nested inside main, so the repacking form is disposed before MainForm is
                ' cleared.
                Using frm As New frmRptInvRepacking
                    ViewerPlay.ShowViewer(Of frmRptInvRepackingSetup)(frm, Sub(setup) setup.lvwItems.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = "WIDGET").Selected = True)
                    ' The rows go into a list while the form is alive, so the assertion can run
                    ' after both forms are disposed.
                    rows = ReportSetupRun.Field(Of arInvRepackaging)(frm, "aReport").DsInvRepack1.Tables("InvRepackaging").Rows.Cast(Of DataRow)().ToList()
                End Using
                mSystemVariables.MainForm = Nothing
            End Using
            ' Sorting by intLineNo puts the original line first. bitOriginalItem is read back as
            ' the text "Original Item" or "Repackaged Item". IRP-000000002 holds only GADGET and
            ' is expected to be left out.
            Assert.Equal({"IRP-000000001|Original Item|WIDGET|4|Split", "IRP-000000001|Repackaged Item|GADGET|8|Split"},
                         rows.OrderBy(Function(r) CInt(r("intLineNo"))).Select(Function(r) String.Join("|", r("strRepackDocID"), r("bitOriginalItem"), r("strPartNumber"), CDec(r("decQty")).ToString("0"), r("strComment"))).ToArray())
        End Sub

    End Class

End Namespace
