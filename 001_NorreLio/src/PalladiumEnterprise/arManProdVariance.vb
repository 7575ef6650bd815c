' Formats the detail rows and report-footer totals of a manufacturing quantity and amount variance
' report. ReportStart sets the display formats once, before any section is rendered. Each Detail1
' Format pass then rounds three quantity fields from the current data row to the fewest decimals,
' from none up to four, and shows a dash for any zero value. The footer applies the same dash rule
' to its summary controls. All three handlers work on the same report controls, so the formats set
' at start govern what the later handlers put on the page.
Imports GrapeCity.ActiveReports.Document.Section

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arManProdVariance

    ''' <summary>
    ''' Quantities get up to four optional decimals and amounts always get two. The quantity totals
    ''' use "#,##0", so a summed quantity of 12.4 prints as "12" even though the detail rows show
    ''' their decimals.
    ''' </summary>
    Private Sub arManProdVariance_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart


        decManQtyClosed1.OutputFormat = "#,##0.####"
        decManAmountClosed1.OutputFormat = "#,##0.00"
        decManQty1.OutputFormat = "#,##0.####"
        decManAmount1.OutputFormat = "#,##0.00"
        decManQtyVar1.OutputFormat = "#,##0.####"
        decManAmountVar1.OutputFormat = "#,##0.00"

        SumofdecManQtyClosed1.OutputFormat = "#,##0"
        SumofdecManAmountClosed1.OutputFormat = "#,##0.00"
        SumofdecManQty1.OutputFormat = "#,##0"
        SumofdecManAmount1.OutputFormat = "#,##0.00"
        SumofdecManQtyVar1.OutputFormat = "#,##0"
        SumofdecManAmountVar1.OutputFormat = "#,##0.00"

    End Sub

    ''' <summary>
    ''' Each quantity is checked by rounding it to 0, 1, 2 and then 3 places. The first precision
    ''' that leaves the value unchanged is the one used, and if none does, it is rounded to 4
    ''' places. For example, 2.5 fails at 0 places and matches at 1 place, so it stays 2.5. A value
    ''' of 1.23456 matches none of the first four, so it becomes 1.2346. The amount controls are not
    ''' assigned here and keep their values from elsewhere in the report.
    ''' </summary>
    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format

        ' 0 Decplaces
        If Math.Round(Fields("decManQtyClosed").Value, 0) = Fields("decManQtyClosed").Value Then
            decManQtyClosed1.Value = Math.Round(Fields("decManQtyClosed").Value, 0)
        Else
            ' 1 Decplaces
            If Math.Round(Fields("decManQtyClosed").Value, 1) = Fields("decManQtyClosed").Value Then
                decManQtyClosed1.Value = Math.Round(Fields("decManQtyClosed").Value, 1)
            Else
                ' 2 Decplaces
                If Math.Round(Fields("decManQtyClosed").Value, 2) = Fields("decManQtyClosed").Value Then
                    decManQtyClosed1.Value = Math.Round(Fields("decManQtyClosed").Value, 2)
                Else
                    ' 3 Decplaces
                    If Math.Round(Fields("decManQtyClosed").Value, 3) = Fields("decManQtyClosed").Value Then
                        decManQtyClosed1.Value = Math.Round(Fields("decManQtyClosed").Value, 3)
                    Else
                        'More than 3 Decplaces
                        decManQtyClosed1.Value = Math.Round(Fields("decManQtyClosed").Value, 4)
                    End If
                End If
            End If
        End If


        ' This is the same precision cascade as above, applied to the decManQty field.
        If Math.Round(Fields("decManQty").Value, 0) = Fields("decManQty").Value Then
            decManQty1.Value = Math.Round(Fields("decManQty").Value, 0)
        Else
            ' 1 Decplaces

            If Math.Round(Fields("decManQty").Value, 1) = Fields("decManQty").Value Then
                decManQty1.Value = Math.Round(Fields("decManQty").Value, 1)
            Else
                ' 2 Decplaces
                If Math.Round(Fields("decManQty").Value, 2) = Fields("decManQty").Value Then
                    decManQty1.Value = Math.Round(Fields("decManQty").Value, 2)
                Else
                    ' 3 Decplaces
                    If Math.Round(Fields("decManQty").Value, 3) = Fields("decManQty").Value Then
                        decManQty1.Value = Math.Round(Fields("decManQty").Value, 3)
                    Else
                        'More than 3 Decplaces
                        decManQty1.Value = Math.Round(Fields("decManQty").Value, 4)
                    End If
                End If
            End If
        End If

        ' This is the same cascade again, applied to the quantity variance field.
        If Math.Round(Fields("decManQtyVar").Value, 0) = Fields("decManQtyVar").Value Then
            decManQtyVar1.Value = Math.Round(Fields("decManQtyVar").Value, 0)
        Else
            ' 1 Decplaces
            If Math.Round(Fields("decManQtyVar").Value, 1) = Fields("decManQtyVar").Value Then
                decManQtyVar1.Value = Math.Round(Fields("decManQtyVar").Value, 1)
            Else
                ' 2 Decplaces
                If Math.Round(Fields("decManQtyVar").Value, 2) = Fields("decManQtyVar").Value Then
                    decManQtyVar1.Value = Math.Round(Fields("decManQtyVar").Value, 2)
                Else
                    ' 3 Decplaces
                    If Math.Round(Fields("decManQtyVar").Value, 3) = Fields("decManQtyVar").Value Then
                        decManQtyVar1.Value = Math.Round(Fields("decManQtyVar").Value, 3)
                    Else
                        'More than 3 Decplaces
                        decManQtyVar1.Value = Math.Round(Fields("decManQtyVar").Value, 4)
                    End If
                End If
            End If
        End If

        ' This check runs after rounding, so a tiny quantity such as 0.00001 rounds to 0 at four
        ' places and prints as "-". Setting Text replaces the formatted number for this row only.
        If decManQtyClosed1.Value = 0 Then decManQtyClosed1.Text = "-"
        If decManAmountClosed1.Value = 0 Then decManAmountClosed1.Text = "-"
        If decManQty1.Value = 0 Then decManQty1.Text = "-"
        If decManAmount1.Value = 0 Then decManAmount1.Text = "-"
        If decManQtyVar1.Value = 0 Then decManQtyVar1.Text = "-"
        If decManAmountVar1.Value = 0 Then decManAmountVar1.Text = "-"

    End Sub

    ''' <summary>
    ''' Totals get the same dash rule. Rows that cancel out, such as +5 and -5, sum to 0 and show
    ''' "-" instead of a number.
    ''' </summary>
    Private Sub ReportFooter1_Format(sender As Object, e As EventArgs) Handles ReportFooter1.Format
        If SumofdecManQtyClosed1.Value = 0 Then SumofdecManQtyClosed1.Text = "-"
        If SumofdecManAmountClosed1.Value = 0 Then SumofdecManAmountClosed1.Text = "-"
        If SumofdecManQty1.Value = 0 Then SumofdecManQty1.Text = "-"
        If SumofdecManAmount1.Value = 0 Then SumofdecManAmount1.Text = "-"
        If SumofdecManQtyVar1.Value = 0 Then SumofdecManQtyVar1.Text = "-"
        If SumofdecManAmountVar1.Value = 0 Then SumofdecManAmountVar1.Text = "-"
    End Sub
End Class
End Namespace
