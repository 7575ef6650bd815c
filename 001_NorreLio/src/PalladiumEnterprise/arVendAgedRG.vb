' An ActiveReports section report that lists vendor transactions under vendor and optional terms
' groups, with a total and five amount columns per row and summary footers at several levels.
' ReportStart runs once before any section is formatted: it picks the date heading and number
' format from the DueDate and DecimalPlaces controls and sets up page breaks from
' NewPagePerVendor. Each Format handler then fixes up its own section as it renders, turning
' transaction type codes into short labels, showing zero amounts as dashes and hiding empty
' groups. NewPagePerVendor is read both at report start and by the terms header, so the two must
' agree on hiding the terms footer.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arVendAgedRG

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Settings made here reach every section, because ReportStart fires before any record is
    ''' formatted. DueDate only changes the column heading; the bound date control is left as it is.
    ''' </summary>
    Private Sub arVendAgedRG_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        If DueDate.Value = True Then 'Due Date
            DueDate2.Text = "Due Date"
        Else
            DueDate2.Text = "Date"
        End If

        ' Only a value of exactly 2 gives two decimals. Any other value, including 0 or 3, falls
        ' through to whole numbers, so 1234.5 prints as "1,234.50" with 2 but "1,235" otherwise.
        If DecimalPlaces.Value = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            ' The summary controls are set in blocks: the group 2 subtotals, the vendor footer,
            ' the terms footer and Section4. Each block matches a Format handler further down. A
            ' new amount control must be added to both branches, or it keeps its design-time
            ' format.
            SumofAmount14.OutputFormat = "#,##0.00"
            SumofAmount15.OutputFormat = "#,##0.00"
            SumofAmount24.OutputFormat = "#,##0.00"
            SumofAmount34.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount54.OutputFormat = "#,##0.00"

            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmount52.OutputFormat = "#,##0.00"

            SumofAmountTotal3.OutputFormat = "#,##0.00"
            SumofAmount13.OutputFormat = "#,##0.00"
            SumofAmount23.OutputFormat = "#,##0.00"
            SumofAmount33.OutputFormat = "#,##0.00"
            SumofAmount44.OutputFormat = "#,##0.00"
            SumofAmount53.OutputFormat = "#,##0.00"

            SumofAmountTotal2.OutputFormat = "#,##0.00"
            SumofAmount12.OutputFormat = "#,##0.00"
            SumofAmount22.OutputFormat = "#,##0.00"
            SumofAmount32.OutputFormat = "#,##0.00"
            SumofAmount42.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"

        Else
            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"

            SumofAmount14.OutputFormat = "#,##0"
            SumofAmount15.OutputFormat = "#,##0"
            SumofAmount24.OutputFormat = "#,##0"
            SumofAmount34.OutputFormat = "#,##0"
            SumofAmount43.OutputFormat = "#,##0"
            SumofAmount54.OutputFormat = "#,##0"

            SumofAmountTotal1.OutputFormat = "#,##0"
            SumofAmount11.OutputFormat = "#,##0"
            SumofAmount21.OutputFormat = "#,##0"
            SumofAmount31.OutputFormat = "#,##0"
            SumofAmount41.OutputFormat = "#,##0"
            SumofAmount52.OutputFormat = "#,##0"

            SumofAmountTotal3.OutputFormat = "#,##0"
            SumofAmount13.OutputFormat = "#,##0"
            SumofAmount23.OutputFormat = "#,##0"
            SumofAmount33.OutputFormat = "#,##0"
            SumofAmount44.OutputFormat = "#,##0"
            SumofAmount53.OutputFormat = "#,##0"

            SumofAmountTotal2.OutputFormat = "#,##0"
            SumofAmount12.OutputFormat = "#,##0"
            SumofAmount22.OutputFormat = "#,##0"
            SumofAmount32.OutputFormat = "#,##0"
            SumofAmount42.OutputFormat = "#,##0"
            SumofAmount51.OutputFormat = "#,##0"
        End If

        ' When a new page per vendor is asked for, the terms footer is hidden, a page break is put
        ' before each terms header and another after each vendor footer. If the flag is off,
        ' nothing is changed here.
        If NewPagePerVendor.Value = True Then
            GroupFooterSection3.Visible = False
            GroupHeaderSection3.NewPage = NewPage.Before
            GroupFooterSection1.NewPage = NewPage.After
        End If

    End Sub

    ''' <summary>
    ''' Runs once per detail record. It relabels the type column, dashes zero amounts and sets the
    ''' document link for that row.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' The label comes from the pair (TransType, TransTypeDT). Within pair 1/1 the sign of
        ' AmountTotal splits IN from DN, and zero counts as IN. Both 1/2 and 3/2 print "PAY". Any
        ' pair not listed, for example 2/3, prints "UNKNOWN".
        If Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value >= 0 Then 'Invoice
            TransType1.Text = "IN"
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value < 0 Then 'DebitNote
            TransType1.Text = "DN"
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 2 Then 'Payment
            TransType1.Text = "PAY"
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 3 Then 'Discount
            TransType1.Text = "DISC"
        ElseIf Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 5 Then 'DiscountPayment
            TransType1.Text = "DPAY"
        ElseIf Fields("TransType").Value = 2 And Fields("TransTypeDT").Value = 1 Then 'Deposit
            TransType1.Text = "DEP"
        ElseIf Fields("TransType").Value = 2 And Fields("TransTypeDT").Value = 2 Then 'AppliedDeposit
            TransType1.Text = "APLD"
        ElseIf Fields("TransType").Value = 3 And Fields("TransTypeDT").Value = 5 Then 'journalEntry
            TransType1.Text = "JE"
        ElseIf Fields("TransType").Value = 3 And Fields("TransTypeDT").Value = 2 Then 'JournalEntryPay
            TransType1.Text = "PAY"
        Else
            TransType1.Text = "UNKNOWN"
        End If

        ' A zero is shown as "-" instead of "0" or "0.00". Any other value keeps the format chosen
        ' at ReportStart.
        If AmountTotal1.Value = 0 Then
            AmountTotal1.Text = "-"
        End If

        If Amount11.Value = 0 Then
            Amount11.Text = "-"
        End If

        If Amount21.Value = 0 Then
            Amount21.Text = "-"
        End If

        If Amount31.Value = 0 Then
            Amount31.Text = "-"
        End If

        If Amount41.Value = 0 Then
            Amount41.Text = "-"
        End If

        If Amount51.Value = 0 Then
            Amount51.Text = "-"
        End If

        ' An empty DocNumber sets the link to Nothing, which clears any link left on the shared
        ' control by an earlier row.
        If Fields("DocNumber").Value <> "" Then
            AmountTotal1.HyperLink = Fields("DocNumber").Value
        Else
            AmountTotal1.HyperLink = Nothing
        End If

    End Sub

    ''' <summary>
    ''' When CountofAmount11 is exactly 1 the whole footer is hidden. Otherwise each zero subtotal
    ''' is hidden, not dashed as in the other footers, so the cell is left blank.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format

        If CountofAmount11.Value = 1 Then
            GroupFooterSection2.Visible = False
        Else
            GroupFooterSection2.Visible = True

            If SumofAmount14.Value = 0 Then
                SumofAmount14.Visible = False
            Else
                SumofAmount14.Visible = True
            End If

            If SumofAmount15.Value = 0 Then
                SumofAmount15.Visible = False
            Else
                SumofAmount15.Visible = True
            End If

            If SumofAmount24.Value = 0 Then
                SumofAmount24.Visible = False
            Else
                SumofAmount24.Visible = True
            End If

            If SumofAmount34.Value = 0 Then
                SumofAmount34.Visible = False
            Else
                SumofAmount34.Visible = True
            End If

            If SumofAmount43.Value = 0 Then
                SumofAmount43.Visible = False
            Else
                SumofAmount43.Visible = True
            End If

            If SumofAmount54.Value = 0 Then
                SumofAmount54.Visible = False
            Else
                SumofAmount54.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' In the vendor footer, zero totals show as "-", matching the detail rows.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        If SumofAmountTotal1.Value = 0 Then
            SumofAmountTotal1.Text = "-"
        End If

        If SumofAmount11.Value = 0 Then
            SumofAmount11.Text = "-"
        End If

        If SumofAmount21.Value = 0 Then
            SumofAmount21.Text = "-"
        End If

        If SumofAmount31.Value = 0 Then
            SumofAmount31.Text = "-"
        End If

        If SumofAmount41.Value = 0 Then
            SumofAmount41.Text = "-"
        End If

        If SumofAmount52.Value = 0 Then
            SumofAmount52.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' In the terms footer, zero totals show as "-". This has no effect when the footer is hidden
    ''' by GroupByTerms or NewPagePerVendor.
    ''' </summary>
    Private Sub GroupFooterSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection3.Format
        If SumofAmountTotal3.Value = 0 Then
            SumofAmountTotal3.Text = "-"
        End If

        If SumofAmount13.Value = 0 Then
            SumofAmount13.Text = "-"
        End If

        If SumofAmount23.Value = 0 Then
            SumofAmount23.Text = "-"
        End If

        If SumofAmount33.Value = 0 Then
            SumofAmount33.Text = "-"
        End If

        If SumofAmount44.Value = 0 Then
            SumofAmount44.Text = "-"
        End If

        If SumofAmount53.Value = 0 Then
            SumofAmount53.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' In Section4, zero totals of the SumofAmount…2 and 51 controls show as "-".
    ''' </summary>
    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        If SumofAmountTotal2.Value = 0 Then
            SumofAmountTotal2.Text = "-"
        End If

        If SumofAmount12.Value = 0 Then
            SumofAmount12.Text = "-"
        End If

        If SumofAmount22.Value = 0 Then
            SumofAmount22.Text = "-"
        End If

        If SumofAmount32.Value = 0 Then
            SumofAmount32.Text = "-"
        End If

        If SumofAmount42.Value = 0 Then
            SumofAmount42.Text = "-"
        End If

        If SumofAmount51.Value = 0 Then
            SumofAmount51.Text = "-"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Joins the two fields with one space, so Name "Acme" and Description "Ltd" give "Acme
        ' Ltd".
        GroupNameVendorName1.Text = Fields("Name").Value + " " + Fields("Description").Value
    End Sub

    Private Sub GroupHeaderSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection3.Format
        ' An empty GroupByTerms hides the terms header and footer. Any other value is converted to
        ' Boolean, so it must be text such as "True" or "False". Because this runs on every terms
        ' header, it sets the terms footer's visibility again after ReportStart, except that a new
        ' page per vendor keeps the terms footer hidden.
        If GroupByTerms.Value = "" Then
            GroupHeaderSection3.Visible = False
            GroupFooterSection3.Visible = False
        Else
            GroupHeaderSection3.Visible = GroupByTerms.Value
            If NewPagePerVendor.Value = True Then
                GroupFooterSection3.Visible = False
            Else
                GroupFooterSection3.Visible = GroupByTerms.Value
            End If
        End If
    End Sub

    Private Sub GroupHeaderSection4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection4.Format
        ' The group 4 header is shown only when GroupNameGrouping1 has text. An empty string hides
        ' it, and any other text, even a single space, shows it.
        GroupHeaderSection4.Visible = IIf(GroupNameGrouping1.Text = "", False, True)
    End Sub

End Class
End Namespace
