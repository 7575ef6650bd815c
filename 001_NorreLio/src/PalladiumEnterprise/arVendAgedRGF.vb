' Lays out an ActiveReports section report of amounts split into aging columns and grouped at
' several levels. ReportStart runs once before any section is formatted and fixes the number
' formats and page breaks from the DecimalPlaces and NewPagePerVendor values. The Format handlers
' then run each time their section is laid out. The detail handler turns the TransType and
' TransTypeDT codes into a short label and links the total to DocNumber. The footer handlers swap
' zero amounts for a dash or hide them. GroupFooterSection3's visibility is set in ReportStart,
' then set again for every terms group, so both places must agree.
Namespace NorreLio.PalladiumEnterprise
Public Class arVendAgedRGF

    ''' <summary>
    ''' Sets every format here because no section has been rendered yet. A format set later in a
    ''' Format handler would miss rows that were already laid out.
    ''' </summary>
    Private Sub arVendAgedRGF_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' A DecimalPlaces value of exactly 2 gives two places, and any other value gives whole
        ' numbers. For example, 1234.5 shows as "1,234.50" in the first case and "1,235" in the
        ' second.
        If DecimalPlaces.Value = 2 Then
            Me.AmountTotal1.OutputFormat = "#,##0.00"
            Me.Amount11.OutputFormat = "#,##0.00"
            Me.Amount21.OutputFormat = "#,##0.00"
            Me.Amount31.OutputFormat = "#,##0.00"
            Me.Amount41.OutputFormat = "#,##0.00"
            Me.Amount51.OutputFormat = "#,##0.00"

            ' The control suffixes do not follow the section numbers. SumofAmount12, 15, 22, 32,
            ' 42 and 51 sit in GroupFooterSection2, and SumofAmount52 sits in GroupFooterSection1.
            ' A new column must be added to both branches and to the matching footer handler.
            Me.SumofAmount12.OutputFormat = "#,##0.00"
            Me.SumofAmount15.OutputFormat = "#,##0.00"
            Me.SumofAmount22.OutputFormat = "#,##0.00"
            Me.SumofAmount32.OutputFormat = "#,##0.00"
            Me.SumofAmount42.OutputFormat = "#,##0.00"
            Me.SumofAmount51.OutputFormat = "#,##0.00"

            Me.SumofAmountTotal1.OutputFormat = "#,##0.00"
            Me.SumofAmount11.OutputFormat = "#,##0.00"
            Me.SumofAmount21.OutputFormat = "#,##0.00"
            Me.SumofAmount31.OutputFormat = "#,##0.00"
            Me.SumofAmount41.OutputFormat = "#,##0.00"
            Me.SumofAmount52.OutputFormat = "#,##0.00"

            Me.SumofAmountTotal3.OutputFormat = "#,##0.00"
            Me.SumofAmount13.OutputFormat = "#,##0.00"
            Me.SumofAmount23.OutputFormat = "#,##0.00"
            Me.SumofAmount33.OutputFormat = "#,##0.00"
            Me.SumofAmount44.OutputFormat = "#,##0.00"
            Me.SumofAmount53.OutputFormat = "#,##0.00"

            Me.SumofAmountTotal4.OutputFormat = "#,##0.00"
            Me.SumofAmount14.OutputFormat = "#,##0.00"
            Me.SumofAmount24.OutputFormat = "#,##0.00"
            Me.SumofAmount34.OutputFormat = "#,##0.00"
            Me.SumofAmount43.OutputFormat = "#,##0.00"
            Me.SumofAmount54.OutputFormat = "#,##0.00"
        Else
            Me.AmountTotal1.OutputFormat = "#,##0"
            Me.Amount11.OutputFormat = "#,##0"
            Me.Amount21.OutputFormat = "#,##0"
            Me.Amount31.OutputFormat = "#,##0"
            Me.Amount41.OutputFormat = "#,##0"
            Me.Amount51.OutputFormat = "#,##0"

            Me.SumofAmount12.OutputFormat = "#,##0"
            Me.SumofAmount15.OutputFormat = "#,##0"
            Me.SumofAmount22.OutputFormat = "#,##0"
            Me.SumofAmount32.OutputFormat = "#,##0"
            Me.SumofAmount42.OutputFormat = "#,##0"
            Me.SumofAmount51.OutputFormat = "#,##0"

            Me.SumofAmountTotal1.OutputFormat = "#,##0"
            Me.SumofAmount11.OutputFormat = "#,##0"
            Me.SumofAmount21.OutputFormat = "#,##0"
            Me.SumofAmount31.OutputFormat = "#,##0"
            Me.SumofAmount41.OutputFormat = "#,##0"
            Me.SumofAmount52.OutputFormat = "#,##0"

            Me.SumofAmountTotal3.OutputFormat = "#,##0"
            Me.SumofAmount13.OutputFormat = "#,##0"
            Me.SumofAmount23.OutputFormat = "#,##0"
            Me.SumofAmount33.OutputFormat = "#,##0"
            Me.SumofAmount44.OutputFormat = "#,##0"
            Me.SumofAmount53.OutputFormat = "#,##0"

            Me.SumofAmountTotal4.OutputFormat = "#,##0"
            Me.SumofAmount14.OutputFormat = "#,##0"
            Me.SumofAmount24.OutputFormat = "#,##0"
            Me.SumofAmount34.OutputFormat = "#,##0"
            Me.SumofAmount43.OutputFormat = "#,##0"
            Me.SumofAmount54.OutputFormat = "#,##0"
        End If


        ' Each terms group starts on a new page and each group 1 footer ends one. The terms footer
        ' is hidden so it does not print between those breaks.
        If Me.NewPagePerVendor.Value = True Then
            Me.GroupFooterSection3.Visible = False
            Me.GroupHeaderSection3.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.Before
            Me.GroupFooterSection1.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After
        End If

    End Sub

    ''' <summary>
    ''' Picks the heading for the date column from the DueDate value, so the label matches the date
    ''' the rows show.
    ''' </summary>
    Private Sub Section2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section2.Format
        If Me.DueDate.Value = True Then
            Me.DueDate2.Text = "Due Date"
        Else
            Me.DueDate2.Text = "Date"
        End If
    End Sub

    ''' <summary>
    ''' Runs once per detail row, so every control setting below applies only to the current record.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' The first matching pair wins. VB's And evaluates all three operands, so AmountTotal is
        ' read even when the codes differ. For example, TransType 1, TransTypeDT 1 and AmountTotal
        ' -50 skip this branch and give "DN".
        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value >= 0 Then                              'Original Invoice
            Me.TransType1.Text = "IN"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value < 0 Then                           'Debit Note
            Me.TransType1.Text = "DN"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 2 Then                                                                   'Payment
            Me.TransType1.Text = "PAY"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 3 Then                                                                   'Discount
            Me.TransType1.Text = "DISC"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 5 Then                                                                   'Debit Payment Note
            Me.TransType1.Text = "DPAY"
        ElseIf Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 1 Then                                                                   'Deposit
            Me.TransType1.Text = "DEP"
        ElseIf Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 2 Then                                                                   'Applied
            Me.TransType1.Text = "APLD"
        ElseIf Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 5 Then                                                                   'Journal Entry
            Me.TransType1.Text = "JE"
        ElseIf Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 2 Then
            Me.TransType1.Text = "PAY"
        Else
            Me.TransType1.Text = "UNKNOWN"
        End If

        ' Only the displayed Text changes, so an amount that is exactly zero prints as "-". A
        ' value such as 0.001 fails this test and still prints as "0.00" or "0".
        If Me.AmountTotal1.Value = 0 Then
            Me.AmountTotal1.Text = "-"
        End If
        If Me.Amount11.Value = 0 Then
            Me.Amount11.Text = "-"
        End If
        If Me.Amount21.Value = 0 Then
            Me.Amount21.Text = "-"
        End If
        If Me.Amount31.Value = 0 Then
            Me.Amount31.Text = "-"
        End If
        If Me.Amount41.Value = 0 Then
            Me.Amount41.Text = "-"
        End If
        If Me.Amount51.Value = 0 Then
            Me.Amount51.Text = "-"
        End If

        ' The same control object is formatted again for each row, so the link is cleared
        ' explicitly. Without this, a row with no DocNumber would keep the previous row's link.
        If Me.Fields("DocNumber").Value <> "" Then
            Me.AmountTotal1.HyperLink = Me.Fields("DocNumber").Value
        Else
            Me.AmountTotal1.HyperLink = Nothing
        End If
    End Sub

    Private Sub GroupFooterSection2_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        ' A group of a single row has its subtotal hidden, because the subtotal would only repeat
        ' that row's amounts.
        If Me.CountofAmount11.Value = 1 Then
            Me.GroupFooterSection2.Visible = False
        Else

            Me.GroupFooterSection2.Visible = True
            ' Unlike the other footers, this one hides zero sums and leaves a blank cell instead
            ' of printing "-". Visible is set in both branches so a hidden cell does not stay
            ' hidden for the next group.
            If Me.SumofAmount12.Value = 0 Then
                Me.SumofAmount12.Visible = False
            Else
                Me.SumofAmount12.Visible = True
            End If
            If Me.SumofAmount15.Value = 0 Then
                Me.SumofAmount15.Visible = False
            Else
                Me.SumofAmount15.Visible = True
            End If
            If Me.SumofAmount22.Value = 0 Then
                Me.SumofAmount22.Visible = False
            Else
                Me.SumofAmount22.Visible = True
            End If
            If Me.SumofAmount32.Value = 0 Then
                Me.SumofAmount32.Visible = False
            Else
                Me.SumofAmount32.Visible = True
            End If
            If Me.SumofAmount42.Value = 0 Then
                Me.SumofAmount42.Visible = False
            Else
                Me.SumofAmount42.Visible = True
            End If
            If Me.SumofAmount51.Value = 0 Then
                Me.SumofAmount51.Visible = False
            Else
                Me.SumofAmount51.Visible = True
            End If
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Zero totals in the group 1 footer print as "-", which matches the detail rows.
        If Me.SumofAmountTotal1.Value = 0 Then
            Me.SumofAmountTotal1.Text = "-"
        End If
        If Me.SumofAmount11.Value = 0 Then
            Me.SumofAmount11.Text = "-"
        End If
        If Me.SumofAmount21.Value = 0 Then
            Me.SumofAmount21.Text = "-"
        End If
        If Me.SumofAmount31.Value = 0 Then
            Me.SumofAmount31.Text = "-"
        End If
        If Me.SumofAmount41.Value = 0 Then
            Me.SumofAmount41.Text = "-"
        End If
        If Me.SumofAmount52.Value = 0 Then
            Me.SumofAmount52.Text = "-"
        End If
    End Sub

    Private Sub GroupFooterSection3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection3.Format
        ' Zero totals in the terms footer print as "-". This only shows when
        ' GroupHeaderSection3_Format leaves the footer visible.
        If Me.SumofAmountTotal3.Value = 0 Then
            Me.SumofAmountTotal3.Text = "-"
        End If
        If Me.SumofAmount13.Value = 0 Then
            Me.SumofAmount13.Text = "-"
        End If
        If Me.SumofAmount23.Value = 0 Then
            Me.SumofAmount23.Text = "-"
        End If
        If Me.SumofAmount33.Value = 0 Then
            Me.SumofAmount33.Text = "-"
        End If
        If Me.SumofAmount44.Value = 0 Then
            Me.SumofAmount44.Text = "-"
        End If
        If Me.SumofAmount53.Value = 0 Then
            Me.SumofAmount53.Text = "-"
        End If
    End Sub

    Private Sub GroupFooterSection4_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupFooterSection4.Format
        ' Zero totals in this footer print as "-", like the other total rows.
        If Me.SumofAmountTotal4.Value = 0 Then
            Me.SumofAmountTotal4.Text = "-"
        End If
        If Me.SumofAmount14.Value = 0 Then
            Me.SumofAmount14.Text = "-"
        End If
        If Me.SumofAmount24.Value = 0 Then
            Me.SumofAmount24.Text = "-"
        End If
        If Me.SumofAmount34.Value = 0 Then
            Me.SumofAmount34.Text = "-"
        End If
        If Me.SumofAmount43.Value = 0 Then
            Me.SumofAmount43.Text = "-"
        End If
        If Me.SumofAmount54.Value = 0 Then
            Me.SumofAmount54.Text = "-"
        End If
    End Sub

    Private Sub GroupHeaderSection1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' The header text joins Name and Description with one space, so "A100" and "Main" give
        ' "A100 Main".
        Me.GroupNameVendorName1.Text = Me.Fields("Name").Value + " " + Me.Fields("Description").Value
    End Sub

    Private Sub GroupHeaderSection3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupHeaderSection3.Format
        ' This runs for every terms group, after ReportStart. An empty GroupByTerms hides the
        ' terms header and footer. Any other value is turned into a Boolean, so it must read as
        ' True or False. A new page per supplier keeps the terms footer hidden.
        Me.GroupHeaderSection3.Visible = IIf(Me.GroupByTerms.Value <> "", Me.GroupByTerms.Value, False)
        Me.GroupFooterSection3.Visible = IIf(Me.GroupByTerms.Value <> "", Me.GroupByTerms.Value, False)
        If Me.NewPagePerVendor.Value = True Then Me.GroupFooterSection3.Visible = False
    End Sub
End Class
End Namespace
