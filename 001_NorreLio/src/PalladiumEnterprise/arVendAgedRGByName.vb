' Lays out a section report of vendor transactions and adjusts it while it runs. The ReportStart
' handler reads report values once to set the date column label, the number format of every amount
' and sum box, and page breaks per vendor. The per-record handler (Section3_Format) turns numeric
' type codes into short labels, shows zero amounts as a dash and links amounts to their document
' number. The group and footer handlers apply the same dash rule to their sums.
' GroupHeaderSection3_Format shows or hides the terms group on every header pass, so it respects
' the NewPagePerVendor setting made at start.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section


Namespace NorreLio.PalladiumEnterprise
Partial Public Class arVendAgedRGByName

    Private Sub arVendAgedRGByName_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' The same date column is labelled "Due Date" or "Date" depending on the DueDate value.
        If CBool(DueDate.Value) = True Then
            DueDate2.Text = "Due Date"
        Else
            DueDate2.Text = "Date"
        End If
        ' Only the value 2 gives two decimals; any other value, 0 or 3 included, falls to the
        ' whole-number format. For example, 1234.5 shows as "1,234.50" with 2 and "1,235"
        ' otherwise. Each amount or sum box added to the layout needs a line in both branches, or
        ' it keeps its designer format.
        If DecimalPlaces.Value = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            ' Sums shown in GroupFooterSection2.
            SumofAmount14.OutputFormat = "#,##0.00"
            SumofAmount15.OutputFormat = "#,##0.00"
            SumofAmount24.OutputFormat = "#,##0.00"
            SumofAmount34.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount54.OutputFormat = "#,##0.00"

            ' Sums shown in the vendor footer, GroupFooterSection1.
            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmount52.OutputFormat = "#,##0.00"

            ' Sums shown in the terms footer, GroupFooterSection3.
            SumofAmountTotal3.OutputFormat = "#,##0.00"
            SumofAmount13.OutputFormat = "#,##0.00"
            SumofAmount23.OutputFormat = "#,##0.00"
            SumofAmount33.OutputFormat = "#,##0.00"
            SumofAmount44.OutputFormat = "#,##0.00"
            SumofAmount53.OutputFormat = "#,##0.00"

            ' Sums shown in Section4.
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
        ' With NewPagePerVendor set, the terms footer is hidden and pages break before each terms
        ' header and after each vendor footer. GroupHeaderSection3_Format keeps the terms footer
        ' hidden each time a terms header formats.
        If CBool(NewPagePerVendor.Value) = True Then
            Me.GroupFooterSection3.Visible = False
            Me.GroupHeaderSection3.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.Before
            Me.GroupFooterSection1.NewPage = GrapeCity.ActiveReports.SectionReportModel.NewPage.After
        End If

    End Sub

    ''' <summary>
    ''' The tests run in order and the first match wins, so the sign test on AmountTotal splits type
    ''' 1/1 into "IN" for zero or more and "DN" for less than zero. Any pair not listed, such as
    ''' type 2 with detail type 3, gets "UNKNOWN". "PAY" comes from two different pairs, 1/2 and
    ''' 3/2.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        If (Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value >= 0) Then
            TransType1.Text = "IN"
        ElseIf (Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 1 And Fields("AmountTotal").Value < 0) Then
            TransType1.Text = "DN"
        ElseIf (Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 2) Then
            TransType1.Text = "PAY"
        ElseIf (Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 3) Then
            TransType1.Text = "DISC"
        ElseIf (Fields("TransType").Value = 1 And Fields("TransTypeDT").Value = 5) Then
            TransType1.Text = "DPAY"
        ElseIf (Fields("TransType").Value = 2 And Fields("TransTypeDT").Value = 1) Then
            TransType1.Text = "DEP"
        ElseIf (Fields("TransType").Value = 2 And Fields("TransTypeDT").Value = 2) Then
            TransType1.Text = "APLD"
        ElseIf (Fields("TransType").Value = 3 And Fields("TransTypeDT").Value = 5) Then
            TransType1.Text = "JE"
        ElseIf (Fields("TransType").Value = 3 And Fields("TransTypeDT").Value = 2) Then
            TransType1.Text = "PAY"
        Else
            TransType1.Text = "UNKNOWN"
        End If

        ' Setting Text after the value is bound replaces the formatted number, so a zero prints as
        ' "-" and not as "0.00" or "0".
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
        ' The link is cleared when there is no document number, so a link set for an earlier
        ' record does not stay on a later one.
        If Fields("DocNumber").Value <> "" Then
            AmountTotal1.HyperLink = Fields("DocNumber").Value
        Else : AmountTotal1.HyperLink = Nothing
        End If


    End Sub

    ''' <summary>
    ''' A group whose count is 1 has its footer hidden, because its sums would match that single
    ''' row. Visible is set again in the other branch so a footer hidden for one group shows again
    ''' for the next group with more rows.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection2.Format
        If CountofAmount11.Value = 1 Then
            Me.GroupFooterSection2.Visible = False
        Else : Me.GroupFooterSection2.Visible = True
            ' Unlike the other footers, zero sums here are hidden, not shown as "-". Each box is
            ' made visible again when its sum is non-zero, because a hidden state would otherwise
            ' carry over to later groups.
            If SumofAmount14.Value = 0 Then
                SumofAmount14.Visible = False
            Else : SumofAmount14.Visible = True
            End If
            If SumofAmount15.Value = 0 Then
                SumofAmount15.Visible = False
            Else : SumofAmount15.Visible = True
            End If
            If SumofAmount24.Value = 0 Then
                SumofAmount24.Visible = False
            Else : SumofAmount24.Visible = True
            End If
            If SumofAmount34.Value = 0 Then
                SumofAmount34.Visible = False
            Else : SumofAmount34.Visible = True
            End If
            If SumofAmount43.Value = 0 Then
                SumofAmount43.Visible = False
            Else : SumofAmount43.Visible = True
            End If
            If SumofAmount54.Value = 0 Then
                SumofAmount54.Visible = False
            Else : SumofAmount54.Visible = True
            End If

        End If

    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Same dash rule as the record amounts, applied to the vendor sums.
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

    Private Sub GroupFooterSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection3.Format
        ' Terms footer sums use the same dash rule. This handler runs only while the footer is
        ' visible.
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


    Private Sub Section4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section4.Format
        ' Section4 sums use the same dash rule.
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
        ' Description and name are joined with one space, e.g. "ABC" and "Supply Co" give "ABC
        ' Supply Co".
        GroupNameVendorDescription1.Text = Fields("Description").Value + " " + Fields("Name").Value
    End Sub

    Private Sub GroupHeaderSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection3.Format
        ' The empty check must come first, because CBool on an empty string throws. Empty
        ' therefore means no terms grouping at all.
        If GroupByTerms.Value = "" Then
            Me.GroupHeaderSection3.Visible = False
            Me.GroupFooterSection3.Visible = False
        Else
            ' A non-empty GroupByTerms value must convert to a Boolean, such as "True" or "False";
            ' any other text throws here.
            Me.GroupHeaderSection3.Visible = CBool(GroupByTerms.Value)
            ' Even with terms grouping on, the footer stays hidden when NewPagePerVendor is set.
            ' This matches the choice made in ReportStart, which this handler would otherwise undo
            ' on each header.
            Me.GroupFooterSection3.Visible = CBool(GroupByTerms.Value) AndAlso Not CBool(NewPagePerVendor.Value)
        End If

    End Sub
End Class
End Namespace
