' Sets number formats on the report's amount fields and replaces zero or blank amounts with a
' dash. When the report starts, the currency-decimal setting picks either two-decimal or
' whole-number formats for the per-row amounts, their totals and the TextBox fields. As each
' detail section is formatted, any empty or zero amount is shown as "-". Before the summary
' section prints, any zero total is shown as "-" in the same way. The format choice made at report
' start is shared by every later section.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arPOSClosing

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once before any section is processed, so every field already has its output format when
    ''' rows and totals are rendered.
    ''' </summary>
    Private Sub arPOSClosing_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        'switch to 2 dec places if required
        If PL_CurrencyDecimal = 2 Then
            SumofdecCash1.OutputFormat = "#,##0.00"
            SumofdecCk1.OutputFormat = "#,##0.00"
            SumofdecCC1.OutputFormat = "#,##0.00"
            SumofdecOvSht1.OutputFormat = "#,##0.00"
            SumofdecDrop1.OutputFormat = "#,##0.00"
            SumofdecGiftCoup1.OutputFormat = "#,##0.00"
            SumofdecOther1.OutputFormat = "#,##0.00"
            TextBox1.OutputFormat = "#,##0.00"
            TextBox2.OutputFormat = "#,##0.00"
            TextBox3.OutputFormat = "#,##0.00"
            TextBox4.OutputFormat = "#,##0.00"
            TextBox5.OutputFormat = "#,##0.00"
            TextBox7.OutputFormat = "#,##0.00"
            TextBox9.OutputFormat = "#,##0.00"
            TextBox10.OutputFormat = "#,##0.00"
            TextBox11.OutputFormat = "#,##0.00"
            TextBox12.OutputFormat = "#,##0.00"
            TextBox13.OutputFormat = "#,##0.00"
            decCash1.OutputFormat = "#,##0.00"
            decCk1.OutputFormat = "#,##0.00"
            decCC1.OutputFormat = "#,##0.00"
            decGiftCoup1.OutputFormat = "#,##0.00"
            decAccount1.OutputFormat = "#,##0.00"
            decDrop1.OutputFormat = "#,##0.00"
            decOvSht1.OutputFormat = "#,##0.00"
            decOther1.OutputFormat = "#,##0.00"

            SumofdecAccount1.OutputFormat = "#,##0.00"
            ' Leaving here keeps the whole-number formats below from overwriting the two-decimal
            ' ones just set.
            Exit Sub
        End If

        ' Whole-number path, taken whenever PL_CurrencyDecimal is not 2; it sets the same group of
        ' fields as the two-decimal branch above.
        decCash1.OutputFormat = "#,##0"
        decCk1.OutputFormat = "#,##0"
        decCC1.OutputFormat = "#,##0"
        decGiftCoup1.OutputFormat = "#,##0"
        decAccount1.OutputFormat = "#,##0"
        decDrop1.OutputFormat = "#,##0"
        decOvSht1.OutputFormat = "#,##0"
        decOther1.OutputFormat = "#,##0"

        SumofdecCash1.OutputFormat = "#,##0"
        SumofdecCk1.OutputFormat = "#,##0"
        SumofdecCk1.OutputFormat = "#,##0"

        SumofdecCC1.OutputFormat = "#,##0"
        SumofdecAccount1.OutputFormat = "#,##0"
        SumofdecOvSht1.OutputFormat = "#,##0"
        SumofdecDrop1.OutputFormat = "#,##0"
        SumofdecGiftCoup1.OutputFormat = "#,##0"
        SumofdecOther1.OutputFormat = "#,##0"
        TextBox1.OutputFormat = "#,##0"
        TextBox2.OutputFormat = "#,##0"
        TextBox3.OutputFormat = "#,##0"
        TextBox4.OutputFormat = "#,##0"
        TextBox5.OutputFormat = "#,##0"
        TextBox7.OutputFormat = "#,##0"
        TextBox9.OutputFormat = "#,##0"
        TextBox10.OutputFormat = "#,##0"
        TextBox11.OutputFormat = "#,##0"
        TextBox12.OutputFormat = "#,##0"
        TextBox13.OutputFormat = "#,##0"
    End Sub

    ''' <summary>
    ''' Runs for each detail row. An empty field and a zero amount both show as "-", so blank
    ''' columns and zeros look the same in the printed report.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        ' The text is checked first, so the zero test on Value runs only when the field holds
        ' text.
        If decCash1.Text = "" Then
            decCash1.Text = "-"
        ElseIf decCash1.Value = 0 Then
            decCash1.Text = "-"

        End If

        If decCk1.Text = "" Then
            decCk1.Text = "-"
        ElseIf decCk1.Value = 0 Then
            decCk1.Text = "-"
        End If

        If decCC1.Text = "" Then
            decCC1.Text = "-"
        ElseIf decCC1.Value = 0 Then
            decCC1.Text = "-"
        End If

        If decGiftCoup1.Text = "" Then
            decGiftCoup1.Text = "-"
        ElseIf decGiftCoup1.Value = 0 Then
            decGiftCoup1.Text = "-"
        End If

        If decAccount1.Text = "" Then
            decAccount1.Text = "-"
        ElseIf decAccount1.Value = 0 Then
            decAccount1.Text = "-"

        End If

        If decDrop1.Text = "" Then
            decDrop1.Text = "-"
        ElseIf decDrop1.Value = 0 Then
            decDrop1.Text = "-"
        End If

        If decOther1.Text = "" Then
            decOther1.Text = "-"
        ElseIf decOther1.Value = 0 Then
            decOther1.Text = "-"

        End If

        If decOvSht1.Text = "" Then
            decOvSht1.Text = "-"
        ElseIf decOvSht1.Value = 0 Then
            decOvSht1.Text = "-"
        End If
    End Sub

    ''' <summary>
    ''' Runs just before the summary section prints, after the totals are computed. A zero total is
    ''' shown as "-", matching how the detail rows show zero amounts.
    ''' </summary>
    Private Sub Section4_BeforePrint(sender As Object, e As EventArgs) Handles Section4.BeforePrint
        ' Only a zero total is replaced; unlike the detail handler, empty text is not checked
        ' here.
        If SumofdecCash1.Value = 0 Then
            SumofdecCash1.Text = "-"
        End If
        If SumofdecCk1.Value = 0 Then
            SumofdecCk1.Text = "-"
        End If
        If SumofdecCC1.Value = 0 Then
            SumofdecCC1.Text = "-"
        End If
        If SumofdecGiftCoup1.Value = 0 Then
            SumofdecGiftCoup1.Text = "-"
        End If
        If SumofdecOther1.Value = 0 Then
            SumofdecOther1.Text = "-"
        End If

        If SumofdecAccount1.Value = 0 Then
            SumofdecAccount1.Text = "-"
        End If
        If SumofdecDrop1.Value = 0 Then
            SumofdecDrop1.Text = "-"
        End If
        If SumofdecOvSht1.Value = 0 Then
            SumofdecOvSht1.Text = "-"
        End If

    End Sub
End Class
End Namespace
