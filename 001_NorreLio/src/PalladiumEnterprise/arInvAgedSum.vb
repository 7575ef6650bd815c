' Sets the display formats of the quantity and amount controls in the arInvAgedSum report. When
' the report starts, one DecimalPlaces check gives every amount, sum-of-amount and TextBox control
' either a whole-number format or a two-decimal format, and that format holds for the whole run.
' Each time Section3 is formatted, each quantity control gets the shortest format, from zero to
' three decimals, that shows its field value exactly. Zero quantities and zero amounts are then
' shown as a dash.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvAgedSum

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each quantity field is tested against itself rounded to 0, 1 and 2 decimals, and the first
    ''' match picks the format. For example, 12.5 rounds to 12 or 13 at 0 decimals, which is not
    ''' 12.5, but stays 12.5 at 1 decimal, so it gets "#,##0.0". A value like 1.2345 matches no test
    ''' and falls to "#,##0.000", so it is displayed rounded to three places. Zero matches the first
    ''' test.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' The same four-way choice is repeated below for Qty1 through Qty5, each writing to its
        ' own control.
        If Math.Round(Fields("QtyTotal").Value, 0) = Fields("QtyTotal").Value Then
            QtyTotal1.OutputFormat = "#,##0"
        ElseIf Math.Round(Fields("QtyTotal").Value, 1) = Fields("QtyTotal").Value Then
            QtyTotal1.OutputFormat = "#,##0.0"
        ElseIf Math.Round(Fields("QtyTotal").Value, 2) = Fields("QtyTotal").Value Then
            QtyTotal1.OutputFormat = "#,##0.00"
        Else
            QtyTotal1.OutputFormat = "#,##0.000"
        End If
        QtyTotal1.Value = QtyTotal1.Value

        If Math.Round(Fields("Qty1").Value, 0) = Fields("Qty1").Value Then
            Qty11.OutputFormat = "#,##0"
        ElseIf Math.Round(Fields("Qty1").Value, 1) = Fields("Qty1").Value Then
            Qty11.OutputFormat = "#,##0.0"
        ElseIf Math.Round(Fields("Qty1").Value, 2) = Fields("Qty1").Value Then
            Qty11.OutputFormat = "#,##0.00"
        Else
            Qty11.OutputFormat = "#,##0.000"
        End If
        Qty11.Value = Qty11.Value

        If Math.Round(Fields("Qty2").Value, 0) = Fields("Qty2").Value Then
            Qty21.OutputFormat = "#,##0"
        ElseIf Math.Round(Fields("Qty2").Value, 1) = Fields("Qty2").Value Then
            Qty21.OutputFormat = "#,##0.0"
        ElseIf Math.Round(Fields("Qty2").Value, 2) = Fields("Qty2").Value Then
            Qty21.OutputFormat = "#,##0.00"
        Else
            Qty21.OutputFormat = "#,##0.000"
        End If
        Qty21.Value = Qty21.Value

        If Math.Round(Fields("Qty3").Value, 0) = Fields("Qty3").Value Then
            Qty31.OutputFormat = "#,##0"
        ElseIf Math.Round(Fields("Qty3").Value, 1) = Fields("Qty3").Value Then
            Qty31.OutputFormat = "#,##0.0"
        ElseIf Math.Round(Fields("Qty3").Value, 2) = Fields("Qty3").Value Then
            Qty31.OutputFormat = "#,##0.00"
        Else
            Qty31.OutputFormat = "#,##0.000"
        End If
        Qty31.Value = Qty31.Value

        If Math.Round(Fields("Qty4").Value, 0) = Fields("Qty4").Value Then
            Qty41.OutputFormat = "#,##0"
        ElseIf Math.Round(Fields("Qty4").Value, 1) = Fields("Qty4").Value Then
            Qty41.OutputFormat = "#,##0.0"
        ElseIf Math.Round(Fields("Qty4").Value, 2) = Fields("Qty4").Value Then
            Qty41.OutputFormat = "#,##0.00"
        Else
            Qty41.OutputFormat = "#,##0.000"
        End If
        Qty41.Value = Qty41.Value

        If Math.Round(Fields("Qty5").Value, 0) = Fields("Qty5").Value Then
            Qty51.OutputFormat = "#,##0"
        ElseIf Math.Round(Fields("Qty5").Value, 1) = Fields("Qty5").Value Then
            Qty51.OutputFormat = "#,##0.0"
        ElseIf Math.Round(Fields("Qty5").Value, 2) = Fields("Qty5").Value Then
            Qty51.OutputFormat = "#,##0.00"
        Else
            Qty51.OutputFormat = "#,##0.000"
        End If
        Qty51.Value = Qty51.Value

        ' These checks come after the formats are set and read the control's Value rather than the
        ' field. Setting Text to a dash replaces whatever the format produced, so a zero shows as
        ' "-" instead of "0" or "0.000".
        If Qty11.Value = 0 Then Qty11.Text = "-"
        If Qty21.Value = 0 Then Qty21.Text = "-"
        If Qty31.Value = 0 Then Qty31.Text = "-"
        If Qty41.Value = 0 Then Qty41.Text = "-"
        If Qty51.Value = 0 Then Qty51.Text = "-"

        ' The amount controls get their formats once at report start, not in this handler. They
        ' are cleared to a dash here in the same way as the quantities.
        If Amount11.Value = 0 Then Amount11.Text = "-"
        If Amount21.Value = 0 Then Amount21.Text = "-"
        If Amount31.Value = 0 Then Amount31.Text = "-"
        If Amount41.Value = 0 Then Amount41.Text = "-"
        If Amount51.Value = 0 Then Amount51.Text = "-"
    End Sub

    ''' <summary>
    ''' ReportStart runs before any section is formatted, so these formats apply to every row and to
    ''' the sums. Only a DecimalPlaces value of exactly 0 gives whole numbers; any other value, such
    ''' as 3, still gives two decimals.
    ''' </summary>
    Private Sub arInvAgedSum_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart
        If DecimalPlaces.Value = 0 Then
            AmountTotal1.OutputFormat = "#,##0"
            Amount11.OutputFormat = "#,##0"
            Amount21.OutputFormat = "#,##0"
            Amount31.OutputFormat = "#,##0"
            Amount41.OutputFormat = "#,##0"
            Amount51.OutputFormat = "#,##0"

            SumofAmountTotal1.OutputFormat = "#,##0"
            SumofAmount11.OutputFormat = "#,##0"
            SumofAmount21.OutputFormat = "#,##0"
            SumofAmount31.OutputFormat = "#,##0"
            SumofAmount41.OutputFormat = "#,##0"
            SumofAmount51.OutputFormat = "#,##0"

            ' TextBox1 through TextBox6 get the same format as the amounts.
            TextBox1.OutputFormat = "#,##0"
            TextBox2.OutputFormat = "#,##0"
            TextBox3.OutputFormat = "#,##0"
            TextBox4.OutputFormat = "#,##0"
            TextBox5.OutputFormat = "#,##0"
            TextBox6.OutputFormat = "#,##0"
        Else
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"

            TextBox1.OutputFormat = "#,##0.00"
            TextBox2.OutputFormat = "#,##0.00"
            TextBox3.OutputFormat = "#,##0.00"
            TextBox4.OutputFormat = "#,##0.00"
            TextBox5.OutputFormat = "#,##0.00"
            TextBox6.OutputFormat = "#,##0.00"
        End If
    End Sub
End Class
End Namespace
