' Builds the display of a vendor transaction report: rows show a short transaction code, amount
' cells, and dashes in place of zeros. When the report starts, every amount and sum control gets a
' number format chosen by DecimalPlaces. As each detail row formats, the TransType and TransTypeDT
' pair is turned into a code, and a nonzero total gets a hyperlink that carries TransTypeDT and
' DocNumber. Each group footer then replaces its zero sums with a dash. The formats set at start
' stay on these controls for every row and footer that follows.
Namespace NorreLio.PalladiumEnterprise
Public Class arVendorTrans

#Region "Events"

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' The first matching branch wins, so order matters. Only the pair 1/1 also looks at the
        ' sign of AmountTotal: -150 gives "DN", while 0 or 250 gives "IN". Both 1/2 and 3/2 give
        ' "PAY". A pair not listed, such as 2/5, falls through to "UNKNOWN". VB's And does not
        ' short-circuit, so all three fields are read on each test.
        If Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value >= 0 Then
            Me.TransType1.Text = "IN"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value < 0 Then
            Me.TransType1.Text = "DN"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 2 Then
            Me.TransType1.Text = "PAY"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 3 Then
            Me.TransType1.Text = "DISC"
        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 5 Then
            Me.TransType1.Text = "DPAY"
        ElseIf Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 1 Then
            Me.TransType1.Text = "DEP"
        ElseIf Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 2 Then
            Me.TransType1.Text = "APLD"
        ElseIf Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 5 Then
            Me.TransType1.Text = "JE"
        ElseIf Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 2 Then
            Me.TransType1.Text = "PAY"
        Else
            Me.TransType1.Text = "UNKNOWN"
        End If

        ' The test uses the bound control's value, not the raw field. A zero total shows a dash
        ' and has its hyperlink set to Nothing, so only rows with a nonzero total carry a link.
        If (AmountTotal1.Value = 0) Then
            Me.AmountTotal1.Text = "-"
            Me.AmountTotal1.HyperLink = Nothing
        Else
            ' The link joins TransTypeDT and DocNumber with a semicolon. For example, TransTypeDT
            ' 2 with DocNumber "P1001" gives "2;P1001". Whatever handles the click must split on
            ' that separator.
            Me.AmountTotal1.HyperLink = Me.Fields("TransTypeDT").Value.ToString + ";" + Me.Fields("DocNumber").Value
        End If

        ' The five bucket amounts only swap a zero for a dash; unlike the total, none of them gets
        ' a hyperlink.
        If (Amount11.Value = 0) Then
            Me.Amount11.Text = "-"
        End If

        If (Amount21.Value = 0) Then
            Me.Amount21.Text = "-"
        End If

        If (Amount31.Value = 0) Then
            Me.Amount31.Text = "-"
        End If

        If (Amount41.Value = 0) Then
            Me.Amount41.Text = "-"
        End If

        If (Amount51.Value = 0) Then
            Me.Amount51.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Shows a dash in place of each zero sum in this footer. The output format set at ReportStart
    ''' still applies to the nonzero sums.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        If (SumofAmountTotal1.Value = 0) Then
            Me.SumofAmountTotal1.Text = "-"
        End If

        If (SumofAmount11.Value = 0) Then
            Me.SumofAmount11.Text = "-"
        End If

        If (SumofAmount21.Value = 0) Then
            Me.SumofAmount21.Text = "-"
        End If

        If (SumofAmount31.Value = 0) Then
            Me.SumofAmount31.Text = "-"
        End If

        If (SumofAmount41.Value = 0) Then
            Me.SumofAmount41.Text = "-"
        End If

        If (SumofAmount52.Value = 0) Then
            Me.SumofAmount52.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Same zero-to-dash handling, applied to the third set of footer sum controls.
    ''' </summary>
    Private Sub GroupFooterSection3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection3.Format

        If (SumofAmountTotal3.Value = 0) Then
            Me.SumofAmountTotal3.Text = "-"
        End If

        If (SumofAmount13.Value = 0) Then
            Me.SumofAmount13.Text = "-"
        End If

        If (SumofAmount23.Value = 0) Then
            Me.SumofAmount23.Text = "-"
        End If

        If (SumofAmount33.Value = 0) Then
            Me.SumofAmount33.Text = "-"
        End If

        If (SumofAmount43.Value = 0) Then
            Me.SumofAmount43.Text = "-"
        End If

        If (SumofAmount53.Value = 0) Then
            Me.SumofAmount53.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Same zero-to-dash handling, applied to the second set of footer sum controls.
    ''' </summary>
    Private Sub GroupFooterSection4_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection4.Format

        If (SumofAmountTotal2.Value = 0) Then
            Me.SumofAmountTotal2.Text = "-"
        End If

        If (SumofAmount12.Value = 0) Then
            Me.SumofAmount12.Text = "-"
        End If

        If (SumofAmount22.Value = 0) Then
            Me.SumofAmount22.Text = "-"
        End If

        If (SumofAmount32.Value = 0) Then
            Me.SumofAmount32.Text = "-"
        End If

        If (SumofAmount42.Value = 0) Then
            Me.SumofAmount42.Text = "-"
        End If

        If (SumofAmount51.Value = 0) Then
            Me.SumofAmount51.Text = "-"
        End If

    End Sub

    ''' <summary>
    ''' Runs once, before any section formats, so the output formats chosen here apply to every row
    ''' and footer.
    ''' </summary>
    Private Sub arVendorAgedRGF_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        'Data format
        If DecimalPlaces.Value = 2 Then
            ' Only a DecimalPlaces value of exactly 2 takes this branch. It shows two decimals
            ' with thousands separators, so 1234.5 prints as "1,234.50".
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
            SumofAmountTotal2.OutputFormat = "#,##0.00"
            SumofAmount12.OutputFormat = "#,##0.00"
            SumofAmount22.OutputFormat = "#,##0.00"
            SumofAmount32.OutputFormat = "#,##0.00"
            SumofAmount42.OutputFormat = "#,##0.00"
            SumofAmount52.OutputFormat = "#,##0.00"
            SumofAmountTotal3.OutputFormat = "#,##0.00"
            SumofAmount13.OutputFormat = "#,##0.00"
            SumofAmount23.OutputFormat = "#,##0.00"
            SumofAmount33.OutputFormat = "#,##0.00"
            SumofAmount43.OutputFormat = "#,##0.00"
            SumofAmount53.OutputFormat = "#,##0.00"
        Else
            ' Any other DecimalPlaces value, such as 0 or 3, lands here and shows whole numbers
            ' only. The value is rounded for display, so 1234.56 prints as "1,235" while the
            ' stored value is unchanged.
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
            SumofAmountTotal2.OutputFormat = "#,##0"
            SumofAmount12.OutputFormat = "#,##0"
            SumofAmount22.OutputFormat = "#,##0"
            SumofAmount32.OutputFormat = "#,##0"
            SumofAmount42.OutputFormat = "#,##0"
            SumofAmount52.OutputFormat = "#,##0"
            SumofAmountTotal3.OutputFormat = "#,##0"
            SumofAmount13.OutputFormat = "#,##0"
            SumofAmount23.OutputFormat = "#,##0"
            SumofAmount33.OutputFormat = "#,##0"
            SumofAmount43.OutputFormat = "#,##0"
            SumofAmount53.OutputFormat = "#,##0"
        End If

    End Sub

#End Region

End Class
End Namespace
