' 001's profit-centre mis-allocation report (frmRptCenterMisAlloc with frmRptCenterMisAllocSetup): the
' setup's OK lists the documents of the period that posted to revenue or expense accounts (the
' account legend's ranges) without a profit-centre allocation, against a CreateDB company on the SQL
' Server stand-in.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' xUnit runs this collection's tests one at a time, since each replaces the global connection
    ''' and dates.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class CenterMisAllocReportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub UnallocatedRevenueAndExpenseDocumentsAreListed()
            mSysVariables.dteCurrentYearBegan = #1/1/2026#
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            ' Journal 1 posts revenue 4000 with no centre row and is listed as INV1; journal 2
            ' also posts 4000 but has a tblCenterEnt row, so INV2 is left out; journal 3 touches
            ' only 1000 and 2000; journal 4 posts 6100, inside the 5000 to 9999 expense range,
            ' unallocated, and is listed as JE2.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany(
                "INSERT INTO tblAccountsLegend (intAccType, intGLNumberFrom, intGLNumberTo) VALUES (1, 1000, 1999), (2, 2000, 2999), (3, 3000, 3999), (4, 4000, 4999), (5, 5000, 9999)",
                "INSERT INTO tblGLSegmentFormatSetup (strGLAccountSegment, intSeg1Length) VALUES ('Account', 4)",
                "INSERT INTO tblJournal (lngJourID, dteJournalDate) VALUES (1, '2026-03-10'), (2, '2026-03-10'), (3, '2026-03-11'), (4, '2026-03-12')",
                "INSERT INTO tblJournalEnt (lngJourID, intGLNumber, decAmount) VALUES (1, '4000', -100), (1, '1100', 100), (2, '4000', -50), (2, '1100', 50), (3, '1000', 10), (3, '2000', -10), (4, '6100', 30), (4, '1000', -30)",
                "INSERT INTO tblCenterEnt (lngJourID, decAmount) VALUES (2, -50)",
                "INSERT INTO tblInvoiceDoc (strInvDocID, lngJourID, dteJournalDate, strUserName, strCustName) VALUES ('INV1', 1, '2026-03-10', 'Anna', 'ACME'), ('INV2', 2, '2026-03-10', 'Anna', 'ACME')",
                "INSERT INTO tblJournalEntryDoc (strJEDocID, lngJourID, dteJournalDate, strUserName, strComment) VALUES ('JE1', 3, '2026-03-11', 'Ben', 'Transfer'), ('JE2', 4, '2026-03-12', 'Ben', 'Rent')"))

            Using frm As New frmRptCenterMisAlloc
                ' The setup's defaults are kept.
                Assert.Null(ReportSetupRun.ShowWithSetup(Of frmRptCenterMisAllocSetup)(frm, Sub(setup) Exit Sub))

                Dim rows = ReportSetupRun.Field(Of arCenterMisAlloc)(frm, "aReport").DsCenterMisAlloc1.Tables("tblCentDocs").Rows.Cast(Of DataRow)().ToList()
                ' The comment column holds the invoice's customer for INV1 and the journal entry's
                ' own comment for JE2, and the rows come in that order.
                Assert.Equal({"INV1|1|ACME", "JE2|4|Rent"}, rows.Select(Function(r) String.Join("|", r("Document"), r("Journal"), r("Comment"))).ToArray())
            End Using
        End Sub

    End Class

End Namespace
