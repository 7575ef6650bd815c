' Formats a customer transaction report. At report start it picks whole-number or two-decimal
' display formats for every amount and subtotal box, based on the DecimalPlaces value. As each
' detail row is laid out, it derives a short transaction type code from TransType, TransTypeDT,
' the sign of AmountTotal and the DocNumber prefix. Detail rows and the four group footers show a
' dash in place of zero amounts. The detail row also attaches a hyperlink built from TransTypeDT
' and DocNumber to non-zero totals. ReportStart is raised before any section is formatted, so the
' formats are set before any value is shown.
Namespace NorreLio.PalladiumEnterprise
Public Class arCustTrans

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once per detail record. The branches are tested in order, so the first matching
    ''' TransType and TransTypeDT pair wins, and any pair not listed below ends in UNKNOWN.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format
        Dim DocNumber As String

        ' Type 1 with subtype 1 is split by the sign of AmountTotal. For example, a positive total
        ' with DocNumber "SO-123" shows SO, and a positive total with any other prefix shows IN.
        If (Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value > 0) Then 'sales / Quote
            DocNumber = Me.Fields("DocNumber").Value.ToString()

            If DocNumber.StartsWith("SO-") Then
                TransType1.Text = "SO" 'Sales Order
            Else
                TransType1.Text = "IN" 'Invoice
            End If

        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value < 0 Then
            ' Negative type 1/1 totals only show CR when the number starts with "CR-". Every other
            ' prefix, including "SO-", shows CN.
            DocNumber = Me.Fields("DocNumber").Value.ToString()

            If DocNumber.StartsWith("CR-") Then
                TransType1.Text = "CR"
            Else
                TransType1.Text = "CN"
            End If

        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 1 And Me.Fields("AmountTotal").Value = 0 Then
            ' With a zero total the sign gives no hint, so only the prefix decides. "CR-", "CN-"
            ' and "SO-" are checked in that order, and anything else falls back to IN.
            DocNumber = Me.Fields("DocNumber").Value.ToString()
            If DocNumber.StartsWith("CR-") Then
                TransType1.Text = "CR"
            ElseIf DocNumber.StartsWith("CN-") Then
                TransType1.Text = "CN"
            ElseIf DocNumber.StartsWith("SO-") Then
                TransType1.Text = "SO"
            Else
                TransType1.Text = "IN"
            End If

        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 2 Then
            ' Subtype 2 under type 1 is shown as a deposit when the document number is a sales
            ' order, and as a receipt otherwise.
            DocNumber = Me.Fields("DocNumber").Value.ToString()

            If DocNumber.StartsWith("SO-") Then
                TransType1.Text = "DEP" 'Deposit
            Else
                TransType1.Text = "REC" 'Payment
            End If

        ElseIf Me.Fields("TransType").Value = 1 And Me.Fields("TransTypeDT").Value = 3 Then
            TransType1.Text = "DISC"

        ElseIf Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 1 Then
            ' Type 2 codes ignore DocNumber, so only the subtype chooses between DEP and APLD.
            TransType1.Text = "DEP" 'Customer Deposit

        ElseIf Me.Fields("TransType").Value = 2 And Me.Fields("TransTypeDT").Value = 2 Then
            TransType1.Text = "APLD" 'Apply Credit

        ElseIf Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 5 Then
            ' For type 3, only subtypes 5 and 2 are recognised. Any other type 3 subtype reaches
            ' the UNKNOWN branch.
            TransType1.Value = "JE" 'Journal Entry

        ElseIf Me.Fields("TransType").Value = 3 And Me.Fields("TransTypeDT").Value = 2 Then
            TransType1.Value = "REC"

        Else
            TransType1.Text = "UNKNOWN"

        End If

        ' A zero total shows a dash and has its link cleared, so the dash cannot be followed. A
        ' non-zero total is linked only when DocNumber is not empty.
        If AmountTotal1.Value = 0 Then
            AmountTotal1.Text = "-"
            AmountTotal1.HyperLink = Nothing
        Else
            If Me.Fields("DocNumber").Value <> "" Then
                ' The link text is the subtype, a semicolon, then the document number. For
                ' example, subtype 1 with "IN-0042" gives "1;IN-0042".
                AmountTotal1.HyperLink = Me.Fields("TransTypeDT").Value.ToString() + ";" + Me.Fields("DocNumber").Value
            Else
                AmountTotal1.HyperLink = Nothing
            End If
        End If

        ' Zero bucket amounts print as a dash instead of 0 or 0.00, which keeps sparse rows
        ' readable.
        If Amount11.Value = 0 Then Amount11.Text = "-"
        If Amount21.Value = 0 Then Amount21.Text = "-"
        If Amount31.Value = 0 Then Amount31.Text = "-"
        If Amount41.Value = 0 Then Amount41.Text = "-"
        ' Amount51 is tested for a database null before the comparison, so a null fifth amount is
        ' treated as zero and also shown as a dash.
        Dim iAmount5 As Decimal = 0.0
        If IsDBNull(Amount51.Value) Then iAmount5 = 0 Else iAmount5 = Amount51.Value
        If iAmount5 = 0 Then Amount51.Text = "-"
    End Sub

    ''' <summary>
    ''' When DecimalPlaces is 2, every box uses two decimals with thousands separators, so 1234.56
    ''' prints as 1,234.56. Any other value gives whole numbers, so the same amount prints as 1,235.
    ''' A new amount or sum box must be added to both branches, or it keeps its designer format.
    ''' </summary>
    Private Sub arCustTrans_ReportStart(sender As Object, e As EventArgs) Handles Me.ReportStart

        If DecimalPlaces.Value = 2 Then
            AmountTotal1.OutputFormat = "#,##0.00"
            Amount11.OutputFormat = "#,##0.00"
            Amount21.OutputFormat = "#,##0.00"
            Amount31.OutputFormat = "#,##0.00"
            Amount41.OutputFormat = "#,##0.00"
            Amount51.OutputFormat = "#,##0.00"

            ' Sum boxes are grouped by their trailing digit, one set per group footer, and each
            ' set gets the same format as the detail amounts.
            SumofAmountTotal1.OutputFormat = "#,##0.00"
            SumofAmount11.OutputFormat = "#,##0.00"
            SumofAmount21.OutputFormat = "#,##0.00"
            SumofAmount31.OutputFormat = "#,##0.00"
            SumofAmount41.OutputFormat = "#,##0.00"
            SumofAmount51.OutputFormat = "#,##0.00"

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

            SumofAmountTotal4.OutputFormat = "#,##0.00"
            SumofAmount14.OutputFormat = "#,##0.00"
            SumofAmount24.OutputFormat = "#,##0.00"
            SumofAmount34.OutputFormat = "#,##0.00"
            SumofAmount44.OutputFormat = "#,##0.00"
            SumofAmount54.OutputFormat = "#,##0.00"
        Else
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

            SumofAmountTotal4.OutputFormat = "#,##0"
            SumofAmount14.OutputFormat = "#,##0"
            SumofAmount24.OutputFormat = "#,##0"
            SumofAmount34.OutputFormat = "#,##0"
            SumofAmount44.OutputFormat = "#,##0"
            SumofAmount54.OutputFormat = "#,##0"
        End If

    End Sub

    ''' <summary>
    ''' Replaces zero subtotals with a dash when this group footer is laid out. The check reads the
    ''' box values after the summaries have been filled in.
    ''' </summary>
    Private Sub GroupFooterSection2_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2.Format
        If SumofAmount12.Value = 0 Then SumofAmount12.Text = "-"
        If SumofAmount22.Value = 0 Then SumofAmount22.Text = "-"
        If SumofAmount32.Value = 0 Then SumofAmount32.Text = "-"
        If SumofAmount42.Value = 0 Then SumofAmount42.Text = "-"
        If SumofAmount51.Value = 0 Then SumofAmount51.Text = "-"
    End Sub

    ''' <summary>
    ''' Same dash rule for the footer of group 1, covering the total column as well as the bucket
    ''' columns.
    ''' </summary>
    Private Sub GroupFooterSection1_Format(sender As Object, e As EventArgs) Handles GroupFooterSection1.Format
        If SumofAmountTotal1.Value = 0 Then SumofAmountTotal1.Text = "-"
        If SumofAmount11.Value = 0 Then SumofAmount11.Text = "-"
        If SumofAmount21.Value = 0 Then SumofAmount21.Text = "-"
        If SumofAmount31.Value = 0 Then SumofAmount31.Text = "-"
        If SumofAmount41.Value = 0 Then SumofAmount41.Text = "-"
        If SumofAmount52.Value = 0 Then SumofAmount52.Text = "-"
    End Sub

    ''' <summary>
    ''' Same dash rule, applied when the footer of group 3 is formatted.
    ''' </summary>
    Private Sub GroupFooterSection3_Format(sender As Object, e As EventArgs) Handles GroupFooterSection3.Format
        If SumofAmountTotal3.Value = 0 Then SumofAmountTotal3.Text = "-"
        If SumofAmount13.Value = 0 Then SumofAmount13.Text = "-"
        If SumofAmount23.Value = 0 Then SumofAmount23.Text = "-"
        If SumofAmount33.Value = 0 Then SumofAmount33.Text = "-"
        If SumofAmount44.Value = 0 Then SumofAmount44.Text = "-"
        If SumofAmount53.Value = 0 Then SumofAmount53.Text = "-"
    End Sub

    ''' <summary>
    ''' Same dash rule, applied when the footer of group 4 is formatted.
    ''' </summary>
    Private Sub GroupFooterSection4_Format(sender As Object, e As EventArgs) Handles GroupFooterSection4.Format
        If SumofAmountTotal4.Value = 0 Then SumofAmountTotal4.Text = "-"
        If SumofAmount14.Value = 0 Then SumofAmount14.Text = "-"
        If SumofAmount24.Value = 0 Then SumofAmount24.Text = "-"
        If SumofAmount34.Value = 0 Then SumofAmount34.Text = "-"
        If SumofAmount43.Value = 0 Then SumofAmount43.Text = "-"
        If SumofAmount54.Value = 0 Then SumofAmount54.Text = "-"
    End Sub

End Class
End Namespace
