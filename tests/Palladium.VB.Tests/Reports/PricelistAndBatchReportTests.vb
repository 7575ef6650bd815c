' Runs arCustPricelistSend and arPrintBatches, whose designers read their output formats from the
' reports' resources, over rows filled the way their view models fill them.
Imports GrapeCity.ActiveReports.SectionReportModel
Imports Palladium.Reports
Imports Xunit

Namespace Reports

    ''' <summary>
    ''' There is no collection or fixture: both reports run in memory from rows added straight to
    ''' their own datasets, with no database.
    ''' </summary>
    Public Class PricelistAndBatchReportTests

        <Fact>
        Public Sub PricelistShowsPricesWithTwoDecimalsAndTheCompanyTown()
            Dim report As New arCustPricelistSend
            report.CoCity.Value = "Durban"
            report.CoProvince.Value = "KZN"
            report.CoPostal.Value = "4001"
            Dim prices As New List(Of String)
            Dim oPrice = DirectCast(report.Sections("Section3").Controls("Price1"), TextBox)
            ' Format fires for the detail section once per row before it is rendered, so reading
            ' Price1 there records each row's printed text in row order.
            AddHandler report.Sections("Section3").Format, Sub(s, e) prices.Add(oPrice.Text)
            ' 1234.5 checks the thousands separator and padding to two decimals; 7 checks that a
            ' whole number still gets two zero decimals.
            For Each item In {New Object() {"P1", 1234.5D}, New Object() {"P2", 7D}}
                Dim row = report.DsCustPricelist1.Tables("tblCustPricelist").Rows.Add()
                row("PartNumber") = item(0)
                row("Price") = item(1)
            Next

            report.Run()

            ' The expected texts use the same format string under the current culture, so the
            ' check holds whatever separators that culture uses.
            Assert.Equal({(1234.5D).ToString("#,##0.00"), (7D).ToString("#,##0.00")}, prices)
            Dim oTown = DirectCast(report.Sections("Section2").Controls("txtCoCity1"), TextBox)
            ' The header box joins city, province and postal code with single spaces.
            Assert.Equal("Durban KZN 4001", oTown.Text)
        End Sub

        <Fact>
        Public Sub BatchListPrintsItsDocumentsAndCount()
            Dim report As New arPrintBatches
            report.RecordsCount.Value = "2"
            Dim documents As New List(Of String)
            Dim oDocument = DirectCast(report.Sections("Section3").Controls("Document1"), TextBox)
            AddHandler report.Sections("Section3").Format, Sub(s, e) documents.Add(oDocument.Text)
            For Each doc In {"SH0001", "SH0002"}
                Dim row = report.DsPrintBatches1.Tables("tblBatch").Rows.Add()
                row("Document") = doc
                row("Date") = "05/01/2026"
            Next

            report.Run()

            Assert.Equal({"SH0001", "SH0002"}, documents)
            ' The header's txtDocument1 shows the RecordsCount value set at the start.
            Assert.Equal("2", DirectCast(report.Sections("Section2").Controls("txtDocument1"), TextBox).Text)
        End Sub

    End Class

End Namespace
