' Runs the Palladium.Reports section reports on the ActiveReports stand-in over data sets filled the
' way their callers fill them, and checks what the reports' own handlers compute.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports Palladium.Reports
Imports Xunit

Namespace Reports

    Public Class ReportsTests

        ''' <summary>
        ''' Walks the report's sections in order and returns the first control of that name that is
        ''' a TextBox. If the walk finds none, it throws an ArgumentException carrying the name, so
        ''' a renamed control fails the test at once.
        ''' </summary>
        Private Shared Function Box(ByVal report As SectionReport, ByVal name As String) As TextBox
            For Each oSection In report.Sections
                Dim oBox = TryCast(oSection.Controls(name), TextBox)
                If oBox IsNot Nothing Then Return oBox
            Next
            Throw New ArgumentException(name)
        End Function

        ''' <summary>Collects what read gives each time the section has been formatted.</summary>
        Private Shared Function Watch(ByVal report As SectionReport, ByVal section As String, ByVal read As Func(Of String)) As List(Of String)
            ' The list is returned empty and is filled only later, during Run. Watch must
            ' therefore be called before Run, and the caller keeps the same list object to assert
            ' on.
            Dim seen As New List(Of String)
            ' This handler is added after the report was constructed, so any Format handler the
            ' report attached while being built runs first. read therefore sees the values that
            ' handler set for this pass of the section.
            AddHandler report.Sections(section).Format, Sub(s, e) seen.Add(read())
            Return seen
        End Function

        <Fact>
        Public Sub BudgetGroupsAreNamedByTypeAndSummedWithTwoDecimals()
            Dim report As New arBudgets
            ' The parameter is a string. The two-decimal sums asserted below depend on it.
            report.Parameters("DecimalSpaces").Value = "2"
            ' The group header is formatted once per Type group, so this list gets one name per
            ' group.
            Dim names = Watch(report, "GroupHeaderSection1", Function() Box(report, "GroupNameType1").Text)
            Dim sums = Watch(report, "GroupFooterSection1", Function() Box(report, "SumofPeriod11").Text)
            ' Accounts 4000 and 4100 share type 4 and form one group, whose footer sums 1000.5 +
            ' 200 = 1200.5. Account 5000 is alone under type 6, which gives 300.
            For Each budget In {New Object() {"4000", 4, 1000.5D}, New Object() {"4100", 4, 200D}, New Object() {"5000", 6, 300D}}
                Dim row = report.DsBudgets1.Tables("tblBudgets").Rows.Add()
                row("Account") = budget(0)
                row("Type") = budget(1)
                row("Period1") = budget(2)
            Next

            report.Run()

            ' Two groups, in the order their rows were added: type 4 is expected to read REVENUE
            ' and type 6 EXPENSE.
            Assert.Equal({"REVENUE", "EXPENSE"}, names)
            ' The expected texts use the current culture's "#,##0.00", so the separators match
            ' whatever the report produces on the test machine.
            Assert.Equal({(1200.5D).ToString("#,##0.00"), (300D).ToString("#,##0.00")}, sums)
        End Sub

        <Fact>
        Public Sub ContractCreditNoteIsTitledAndTakesTheLineAmounts()
            Dim report As New EntContractInvoiceReport
            ' City, province and postal code are expected joined with single spaces in TextBox16.
            report.Parameters("CoCity").Value = "Durban"
            report.Parameters("CoProvince").Value = "KZN"
            report.Parameters("CoPostal").Value = "4001"
            Dim row = report.DsContract1.Tables("tblContractBillDT").Rows.Add()
            ' The document ID carries the CN prefix, and the test expects the title "Credit Note"
            ' for it.
            row("strContDocID") = "CN0001"
            row("bitIsForeign") = False
            row("decPrice") = 100D
            row("decLineDiscAmt") = 5D
            row("decLineTaxAmt") = 14.25D
            ' The line total 109.25 is the price 100 less the discount 5 plus the tax 14.25.
            row("decLineTot") = 109.25D

            report.Run()

            Assert.Equal("Credit Note", Box(report, "txtTitle").Text)
            Assert.Equal((14.25D).ToString("#,##0.00"), Box(report, "LineTaxAmount").Text)
            Assert.Equal((109.25D).ToString("#,##0.00"), Box(report, "LineTotal").Text)
            Assert.Equal("Durban KZN 4001", Box(report, "TextBox16").Text)
        End Sub

        <Fact>
        Public Sub JournalHeadingAndAmountLinksComeFromTheEntry()
            Dim report As New arJournalEnt
            report.Parameters("DisplayComment").Value = "False"
            ' One entry per detail line: the Debits link and the Credits link, joined by "|".
            Dim links = Watch(report, "Section3", Function() Box(report, "Debits1").HyperLink & "|" & Box(report, "Credits1").HyperLink)
            Dim dteEntry As New Date(2026, 1, 5)
            ' Both rows share the date and journal 42, so they fall into one group. The first row
            ' is a debit of 100 from source Sales, module 1, entry type 3. The second is a credit
            ' of 100 with source JE-7, module 0, type 0.
            For Each entry In {New Object() {"3", "1", "Sales", 100D, 0D}, New Object() {"0", "0", "JE-7", 0D, 100D}}
                Dim row = report.DsJournalEnt1.Tables("tblJournalEnt").Rows.Add()
                row("Date") = dteEntry
                row("Journal") = 42
                row("Comment") = "Invoice"
                row("EntryType") = entry(0)
                row("Module") = entry(1)
                row("Source") = entry(2)
                row("Debits") = entry(3)
                row("Credits") = entry(4)
            Next

            report.Run()

            ' The heading is taken from the group's first row.
            Assert.Equal(CStr(dteEntry) & "   J42   Sales, Invoice", Box(report, "GroupNameJournal1").Text)
            ' Only the side with a non-zero amount gets a link, built as source, module, entry
            ' type, journal. For the first row that gives "Sales,1,3,42" on Debits and an empty
            ' Credits link.
            Assert.Equal({"Sales,1,3,42|", "|JE-7,0,0,42"}, links)
        End Sub

        <Fact>
        Public Sub ETIMSPurchaseShowsADashForABlankUnit()
            Dim report As New arETIMSVendorPurch
            report.Parameters("DecimalPlaces").Value = "2"
            ' One unit text per formatted detail line.
            Dim units = Watch(report, "Section3", Function() Box(report, "pkgUnitCd1").Text)
            ' The second item's package unit is empty. It is the row expected to show a dash.
            For Each item In {New Object() {1L, "BX"}, New Object() {2L, ""}}
                Dim row = report.DsVendorPurch1.Tables("tblETIMSPurchasesItem").Rows.Add()
                row("spplrInvcNo") = item(0)
                row("pkgUnitCd") = item(1)
                ' Both rows get the same quantity unit, so the package unit is the only thing that
                ' differs between them.
                row("qtyUnitCd") = "U"
            Next

            report.Run()

            Assert.Equal({"BX", "-"}, units)
        End Sub

        <Fact>
        Public Sub PODAmountLinksToItsDeliveryDocument()
            Dim report As New arPODManagement
            report.Parameters("DecimalPlaces").Value = "2"
            ' Records the amount box's link and its text for each detail line.
            Dim links = Watch(report, "Section3", Function() Box(report, "decAmount").HyperLink & "|" & Box(report, "decAmount").Text)
            Dim row = report.DsPODManagement1.Tables("tblPODManagement").Rows.Add()
            row("strInvDocID") = "IN0001"
            row("strInvDADoc") = "DA0001"
            row("Amount") = 1234.5D

            report.Run()

            ' The link is the delivery document DA0001, not the invoice IN0001. The amount 1234.5
            ' is expected with a group separator and two decimals.
            Assert.Equal({"DA0001|" & (1234.5D).ToString("#,##0.00")}, links)
        End Sub

        <Fact>
        Public Sub OrigInvHeadsEachRevisionAndTrimsTheQuantity()
            Dim report As New arOrigInv
            ' The document row and its line share lngEntID 7, invoice IN0001 and revision "1".
            ' That is how the line belongs to this heading.
            Dim doc = report.DsOrigInv1.Tables("tblInvDoc").Rows.Add()
            doc("lngEntID") = 7
            doc("Invoice") = "IN0001"
            doc("Journal") = 12
            doc("ActualDate") = New Date(2026, 1, 5)
            doc("EntryDate") = New Date(2026, 1, 4)
            doc("User") = "ANNA"
            doc("Customer") = "C1"
            doc("Total") = 115D
            doc("RevisionNumber") = "1"
            doc("intModule") = 3
            Dim line = report.DsOrigInv1.Tables("tblInvDocDT").Rows.Add()
            line("lngEntID") = 7
            line("Invoice") = "IN0001"
            line("LineNo") = 1
            line("Qty") = 2.5D
            line("Price") = 46D
            line("DiscountAmount") = 0D
            line("TaxAmount") = 0D
            ' The line total 115 is 2.5 × 46 with no discount or tax, and it matches the
            ' document's Total.
            line("LineTotal") = 115D
            line("RevisionNumber") = "1"
            line("uidTransactionFieldID") = "u1"

            report.Run()

            ' An "IN" number with module 3 is a quote.
            Dim strHeading = DirectCast(report.Sections("GroupHeaderSection1").Controls("Text9"), TextControlBase).Text
            ' Only the two ends of the heading are checked; whatever lies between them is not.
            Assert.StartsWith("Quote : IN0001  Revision ID: 1  Journal #: 12", strHeading)
            Assert.EndsWith("User Entered: ANNA  Customer: C1 Quote Total: 115", strHeading)
            ' The quantity 2.5 is expected as "2.5", without padding to fixed decimals.
            Assert.Equal("2.5", Box(report, "Qty1").Text)
        End Sub

    End Class

End Namespace
