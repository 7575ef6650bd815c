' Formats an aged customer report built on ActiveReports section events: the report-start handler
' chooses the number format once, and each section's Format handler then adjusts that section's
' controls as it renders. Detail rows get a short transaction label worked out from the TransType,
' TransTypeDT and AmountTotal fields and the DocNumber prefix, and zero amounts print as a dash.
' Group footers either print zero sums as a dash or hide them. The values of DecimalPlaces,
' DueDate, Subtotal and GroupByTerms decide formatting and visibility throughout.
Imports System.ComponentModel
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedRGFByName

    ''' <summary>
    ''' Runs before any section is formatted, so every amount control has its format before the
    ''' first row prints. Only a value of exactly 2 gives two decimals; any other value gives whole
    ''' numbers. For example, 1234.56 prints as "1,234.56" with 2 and as "1,235" otherwise.
    ''' </summary>
    Private Sub arCustAgedRGF_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        If DecimalPlaces.Value = 2 Then

            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            ' Each block of six controls belongs to one section. The numeric suffixes do not
            ' follow the footer numbers: SumofAmount51 sits with GroupFooterSection2, and
            ' SumofAmount52 sits with GroupFooterSection1. Check the footer handlers below before
            ' renaming or adding a control.
            SumofAmount12.OutputFormat = "#,##0.00"
            SumofAmount15.OutputFormat = "#,##0.00"
            SumofAmount22.OutputFormat = "#,##0.00"
            SumofAmount32.OutputFormat = "#,##0.00"
            SumofAmount42.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"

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

            SumofAmountTotal4.OutputFormat = "#,##0.00"
            SumofAmount14.OutputFormat = "#,##0.00"
            SumofAmount24.OutputFormat = "#,##0.00"
            SumofAmount34.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount54.OutputFormat = "#,##0.00"

        Else

            ' This branch must list the same controls as the two-decimal branch, or a control will
            ' keep its designer format.
            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"

            SumofAmount12.OutputFormat = "#,##0"
            SumofAmount15.OutputFormat = "#,##0"
            SumofAmount22.OutputFormat = "#,##0"
            SumofAmount32.OutputFormat = "#,##0"
            SumofAmount42.OutputFormat = "#,##0"
            SumofAmount51.OutputFormat = "#,##0"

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

            SumofAmountTotal4.OutputFormat = "#,##0"
            SumofAmount14.OutputFormat = "#,##0"
            SumofAmount24.OutputFormat = "#,##0"
            SumofAmount34.OutputFormat = "#,##0"
            SumofAmount43.OutputFormat = "#,##0"
            SumofAmount54.OutputFormat = "#,##0"

        End If

    End Sub

    ''' <summary>
    ''' Each Replace pair first cuts the suffix back to "Detail" and then adds it again, so
    ''' formatting the section more than once does not stack suffixes. For example, "Detail
    ''' (Document Date)" becomes "Detail" and then "Detail (Document Date)" again. Every occurrence
    ''' of "Detail" in Text13 is affected.
    ''' </summary>
    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

        If DueDate.Value = True Then

            Text13.Text = Text13.Text.Replace("Detail (Document Due Date)", "Detail").Replace("Detail", "Detail (Document Due Date)")

        Else

            Text13.Text = Text13.Text.Replace("Detail (Document Date)", "Detail").Replace("Detail", "Detail (Document Date)")

        End If

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format


        ' The TransType/TransTypeDT pair picks the branch. Only the 1/1 pair is split further, by
        ' the sign of AmountTotal, and then by the DocNumber prefix.
        If Me.Fields.Item("TransType").Value = 1 And Me.Fields.Item("TransTypeDT").Value = 1 And Me.Fields.Item("AmountTotal").Value > 0 Then

            ' A positive 1/1 row is "SO" when its document number starts with "SO-" and "IN"
            ' otherwise.
            If Me.Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "SO"
            Else
                TransType1.Text = "IN"
            End If

        ElseIf Me.Fields.Item("TransType").Value = 1 And Me.Fields.Item("TransTypeDT").Value = 1 And Me.Fields.Item("AmountTotal").Value < 0 Then

            ' This sets "DEP" or "REC" first, and the CR-/CN- checks below may then overwrite it.
            ' For example, a negative row numbered "CN-12" ends as "CN", not "REC".
            If Me.Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "DEP"
            Else
                TransType1.Text = "REC"
            End If

            If Me.Fields.Item("DocNumber").Value.ToString.StartsWith("CR-") Then
                TransType1.Text = "CR"
            ElseIf Me.Fields.Item("DocNumber").Value.ToString.StartsWith("CN-") Then
                TransType1.Text = "CN"
            End If


        ElseIf Me.Fields.Item("TransType").Value = 1 And Me.Fields.Item("TransTypeDT").Value = 1 And Me.Fields.Item("AmountTotal").Value = 0 Then

            ' With a zero total, the CR- and CN- prefixes are tested before SO-, and anything else
            ' falls back to "IN".
            If Me.Fields.Item("DocNumber").Value.ToString.StartsWith("CR-") Then
                TransType1.Text = "CR"
            ElseIf Me.Fields.Item("DocNumber").Value.ToString.StartsWith("CN-") Then
                TransType1.Text = "CN"
            ElseIf Me.Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "SO"
            Else
                TransType1.Text = "IN"
            End If

        ElseIf Me.Fields.Item("TransType").Value = 1 And Me.Fields.Item("TransTypeDT").Value = 2 Then

            ' Same DEP/REC split as the negative 1/1 case, but without the CR/CN override.
            If Me.Fields.Item("DocNumber").Value.ToString.StartsWith("SO-") Then
                TransType1.Text = "DEP"
            Else
                TransType1.Text = "REC"
            End If

        ElseIf Me.Fields.Item("TransType").Value = 1 And Me.Fields.Item("TransTypeDT").Value = 3 Then


            TransType1.Text = "DESC"

        ElseIf Me.Fields.Item("TransType").Value = 2 And Me.Fields.Item("TransTypeDT").Value = 1 Then

            TransType1.Text = "DEP"

        ElseIf Me.Fields.Item("TransType").Value = 2 And Me.Fields.Item("TransTypeDT").Value = 2 Then

            TransType1.Text = "APLD"

        ElseIf Me.Fields.Item("TransType").Value = 3 And Me.Fields.Item("TransTypeDT").Value = 5 Then

            TransType1.Text = "JE"

        ElseIf Me.Fields.Item("TransType").Value = 3 And Me.Fields.Item("TransTypeDT").Value = 2 Then

            TransType1.Text = "REC"

        Else

            ' Any pair not listed above ends up here, for example TransType 1 with TransTypeDT 4,
            ' or TransType 3 with TransTypeDT 1.
            TransType1.Text = "UNKNOWN"

        End If

        ' Overwriting Text after the value is bound makes a zero amount print as "-" instead of
        ' "0.00" or "0".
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

        ' The control is reused for every row, so the hyperlink is cleared explicitly when
        ' DocNumber is empty. Otherwise the previous row's link would stay on this row's total.
        If Me.Fields.Item("DocNumber").Value <> "" Then
            AmountTotal1.HyperLink = Me.Fields.Item("DocNumber").Value
        Else
            AmountTotal1.HyperLink = Nothing
        End If


    End Sub

    ''' <summary>
    ''' The footer is hidden when Subtotal is False or when CountofAmount11 equals 1. Otherwise it
    ''' shows, with each zero sum hidden rather than printed as a dash.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format

        If Subtotal.Value = False Or CountofAmount11.Value = 1 Then

            GroupFooterSection2.Visible = False

        Else

            ' Visible is set back to True in every pass because the same section object serves
            ' every group; a footer or sum hidden for one group would otherwise stay hidden for
            ' the next.
            GroupFooterSection2.Visible = True

            If SumofAmount12.Value = 0 Then
                SumofAmount12.Visible = False
            Else
                SumofAmount12.Visible = True
            End If

            If SumofAmount15.Value = 0 Then
                SumofAmount15.Visible = False
            Else
                SumofAmount15.Visible = True
            End If

            If SumofAmount22.Value = 0 Then
                SumofAmount22.Visible = False
            Else
                SumofAmount22.Visible = True
            End If

            If SumofAmount32.Value = 0 Then
                SumofAmount32.Visible = False
            Else
                SumofAmount32.Visible = True
            End If

            If SumofAmount42.Value = 0 Then
                SumofAmount42.Visible = False
            Else
                SumofAmount42.Visible = True
            End If

            If SumofAmount51.Value = 0 Then
                SumofAmount51.Visible = False
            Else
                SumofAmount51.Visible = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Zero sums in this footer print as "-", matching the detail rows, instead of being hidden as
    ''' in GroupFooterSection2.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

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
    ''' Same dash rule for the group shown only when GroupByTerms allows it.
    ''' </summary>
    Private Sub GroupFooterSection3_Format(sender As Object, e As EventArgs) Handles GroupFooterSection3.Format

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
    ''' Same dash rule for the GroupFooterSection4 sums formatted in ReportStart.
    ''' </summary>
    Private Sub GroupFooterSection4_Format(sender As Object, e As EventArgs) Handles GroupFooterSection4.Format

        If SumofAmountTotal4.Value = 0 Then
            SumofAmountTotal4.Text = "-"
        End If
        If SumofAmount14.Value = 0 Then
            SumofAmount14.Text = "-"
        End If
        If SumofAmount24.Value = 0 Then
            SumofAmount24.Text = "-"
        End If
        If SumofAmount34.Value = 0 Then
            SumofAmount34.Text = "-"
        End If
        If SumofAmount43.Value = 0 Then
            SumofAmount43.Text = "-"
        End If
        If SumofAmount54.Value = 0 Then
            SumofAmount54.Text = "-"
        End If

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format
        ' The label is the Description field, a space, then the Name field.
        GroupNameVendorDescription1.Text = Me.Fields.Item("Description").Value + " " + Me.Fields.Item("Name").Value
    End Sub

    Private Sub GroupHeaderSection3_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection3.Format
        ' An empty GroupByTerms hides both the header and the footer of this group. Any other
        ' value is assigned straight to Visible, so it must convert to a Boolean such as "True" or
        ' "False". The footer's visibility is set here because this header formats before its
        ' footer.
        If GroupByTerms.Value = "" Then
            Me.GroupHeaderSection3.Visible = False
            Me.GroupFooterSection3.Visible = False
        Else
            Me.GroupHeaderSection3.Visible = GroupByTerms.Value
            Me.GroupFooterSection3.Visible = GroupByTerms.Value
        End If
    End Sub


End Class
End Namespace
