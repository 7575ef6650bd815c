' Lays out an ActiveReports section report whose rows carry a total amount and five amount
' columns, with subtotals in two group footers. At report start, the ReportStart handler picks
' whole or two-decimal number formats from the DecimalPlaces parameter for the detail controls and
' for both footers. Each detail row's Format handler then derives a short type code from
' TransType, TransTypeDT, the sign of AmountTotal and the DocNumber prefix. The detail and footer
' handlers also show "-" in place of zero amounts. The inner footer hides itself unless subtotals
' are requested and the group has more than one counted row.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace NorreLio.PalladiumEnterprise
Public Class arCustAgedCS

    ''' <summary>
    ''' ReportStart fires once, before any section is formatted, so these formats apply to every row
    ''' and footer. Any DecimalPlaces other than 2, such as 0 or 3, falls to the whole-number
    ''' branch. For example, 1234.5 shows as "1,234.50" with 2 and "1,235" otherwise.
    ''' </summary>
    Private Sub arCustAgedCS_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        'set the amount decimals according to report parameter
        If (DecimalPlaces.Value = 2) Then

            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            ' The SumofAmountN2 controls are the ones GroupFooterSection2 reads below. The
            ' SumofAmountN1 controls and SumofAmountTotal1 are the ones GroupFooterSection1 reads.
            SumofAmount12.OutputFormat = "#,##0.00"
            SumofAmount22.OutputFormat = "#,##0.00"
            SumofAmount32.OutputFormat = "#,##0.00"
            SumofAmount42.OutputFormat = "#,##0.00"
            SumofAmount52.OutputFormat = "#,##0.00"

            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"

        Else

            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"

            SumofAmount12.OutputFormat = "#,##0"
            SumofAmount22.OutputFormat = "#,##0"
            SumofAmount32.OutputFormat = "#,##0"
            SumofAmount42.OutputFormat = "#,##0"
            SumofAmount52.OutputFormat = "#,##0"

            SumofAmountTotal1.OutputFormat = "#,##0"
            SumofAmount11.OutputFormat = "#,##0"
            SumofAmount21.OutputFormat = "#,##0"
            SumofAmount31.OutputFormat = "#,##0"
            SumofAmount41.OutputFormat = "#,##0"
            SumofAmount51.OutputFormat = "#,##0"

        End If

    End Sub

    ''' <summary>
    ''' Runs once per record. The ElseIf chain is checked top to bottom and the first matching
    ''' TransType/TransTypeDT pair decides the code.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Type 1/1 rows are split by the sign of AmountTotal. A positive row is labelled by
        ' DocNumber prefix: "SO-1001" with 250 gives "SO", "LB-" gives "LB", and any other prefix
        ' gives "IN".
        If (Me.Fields("TransType").Value = 1 _
                And Me.Fields("TransTypeDT").Value = 1 _
                And Me.Fields("AmountTotal").Value > 0) Then

            If (Me.Fields("DocNumber").Value.ToString().StartsWith("SO-")) Then

                Me.TransType1.Text = "SO"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("LB-")) Then

                Me.TransType1.Text = "LB"

            Else

                Me.TransType1.Text = "IN"

            End If

        ElseIf (Me.Fields("TransType").Value = 1 _
            And Me.Fields("TransTypeDT").Value = 1 _
            And Me.Fields("AmountTotal").Value < 0) Then

            ' Negative 1/1 rows start as "DEP" for SO-/LB- numbers and "REC" for anything else.
            If (Me.Fields("DocNumber").Value.ToString().StartsWith("SO-")) Then

                Me.TransType1.Text = "DEP"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("LB-")) Then

                Me.TransType1.Text = "DEP"

            Else

                Me.TransType1.Text = "REC"

            End If

            ' This second, separate check runs after the one above, so a CR- or CN- prefix
            ' replaces it. For example, "CR-12" with -50 first gets "REC" and ends as "CR".
            If (Me.Fields("DocNumber").Value.ToString().StartsWith("CR-")) Then

                Me.TransType1.Text = "CR"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("CN-")) Then

                Me.TransType1.Text = "CN"

            End If

        ElseIf (Me.Fields("TransType").Value = 1 _
            And Me.Fields("TransTypeDT").Value = 1 _
            And Me.Fields("AmountTotal").Value = 0) Then

            ' Zero-amount 1/1 rows combine both mappings: CR and CN as for negatives, and SO, LB
            ' or IN as for positives.
            If (Me.Fields("DocNumber").Value.ToString().StartsWith("CR-")) Then

                Me.TransType1.Text = "CR"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("CN-")) Then

                Me.TransType1.Text = "CN"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("SO-")) Then

                Me.TransType1.Text = "SO"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("LB-")) Then

                Me.TransType1.Text = "LB"

            Else

                Me.TransType1.Text = "IN"

            End If

        ElseIf (Me.Fields("TransType").Value = 1 _
            And Me.Fields("TransTypeDT").Value = 2) Then

            ' Type 1/2 rows ignore the amount and use the same DEP/REC prefix rule as negative 1/1
            ' rows.
            If (Me.Fields("DocNumber").Value.ToString().StartsWith("SO-")) Then

                Me.TransType1.Text = "DEP"

            ElseIf (Me.Fields("DocNumber").Value.ToString().StartsWith("LB-")) Then

                Me.TransType1.Text = "DEP"

            Else

                Me.TransType1.Text = "REC"

            End If

        ElseIf (Me.Fields("TransType").Value = 1 _
            And Me.Fields("TransTypeDT").Value = 3) Then

            ' From here on, the code is fixed by the type pair alone and DocNumber is not read.
            Me.TransType1.Value = "DISC"

        ElseIf (Me.Fields("TransType").Value = 2 _
            And Me.Fields("TransTypeDT").Value = 1) Then

            Me.TransType1.Value = "DEP"

        ElseIf (Me.Fields("TransType").Value = 2 _
            And Me.Fields("TransTypeDT").Value = 2) Then

            Me.TransType1.Value = "APLD"

        ElseIf (Me.Fields("TransType").Value = 3 _
            And Me.Fields("TransTypeDT").Value = 5) Then

            Me.TransType1.Value = "JE"

        ElseIf (Me.Fields("TransType").Value = 3 _
            And Me.Fields("TransTypeDT").Value = 2) Then

            Me.TransType1.Value = "REC"

        Else

            ' Any pair not listed, such as TransType 2 with TransTypeDT 3, is shown as "UNKNOWN".
            Me.TransType1.Value = "UNKNOWN"

        End If

        ' Setting Text overrides the numeric format set at ReportStart, so a zero prints as "-"
        ' rather than "0" or "0.00". Nonzero amounts keep their formatted value.
        If (Me.AmountTotal1.Value = 0) Then
            Me.AmountTotal1.Text = "-"
        End If
        If (Me.Amount11.Value = 0) Then
            Me.Amount11.Text = "-"
        End If
        If (Me.Amount21.Value = 0) Then
            Me.Amount21.Text = "-"
        End If
        If (Me.Amount31.Value = 0) Then
            Me.Amount31.Text = "-"
        End If
        If (Me.Amount41.Value = 0) Then
            Me.Amount41.Text = "-"
        End If
        If (Me.Amount51.Value = 0) Then
            Me.Amount51.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' The footer is hidden when the Subtotal parameter converts to False or when
    ''' CountofAmountTotal1 equals 1. The zero-to-dash replacement runs only when the footer is
    ''' shown.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format

        ' Or, not OrElse, is used, so both conditions are always evaluated. This means CBool is
        ' applied to Subtotal even when the count is 1.
        If (Not CBool(Me.Subtotal.Value)) Or (Me.CountofAmountTotal1.Value = 1) Then
            Me.GroupFooterSection2.Visible = False
        Else
            Me.GroupFooterSection2.Visible = True

            If (Me.SumofAmount12.Value = 0) Then
                Me.SumofAmount12.Text = "-"
            End If
            If (Me.SumofAmount22.Value = 0) Then
                Me.SumofAmount22.Text = "-"
            End If
            If (Me.SumofAmount32.Value = 0) Then
                Me.SumofAmount32.Text = "-"
            End If
            If (Me.SumofAmount42.Value = 0) Then
                Me.SumofAmount42.Text = "-"
            End If
            If (Me.SumofAmount52.Value = 0) Then
                Me.SumofAmount52.Text = "-"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the inner footer, this footer has no visibility rule. It applies the same dash rule
    ''' to all six totals, including the total column.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format

        If (Me.SumofAmountTotal1.Value = 0) Then
            Me.SumofAmountTotal1.Text = "-"
        End If
        If (Me.SumofAmount11.Value = 0) Then
            Me.SumofAmount11.Text = "-"
        End If
        If (Me.SumofAmount21.Value = 0) Then
            Me.SumofAmount21.Text = "-"
        End If
        If (Me.SumofAmount31.Value = 0) Then
            Me.SumofAmount31.Text = "-"
        End If
        If (Me.SumofAmount41.Value = 0) Then
            Me.SumofAmount41.Text = "-"
        End If
        If (Me.SumofAmount51.Value = 0) Then
            Me.SumofAmount51.Text = "-"
        End If

    End Sub

End Class
End Namespace
