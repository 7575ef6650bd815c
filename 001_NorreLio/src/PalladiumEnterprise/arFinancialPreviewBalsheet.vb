' Formats an ActiveReports balance-sheet preview. Each detail row turns a nonzero credit into a
' negative debit, adds it to the account balance, and shows either the balance-sheet or the
' income-statement set of boxes. Two running sums kept in fields carry state across events. The
' group header zeroes Grouptotal, the detail event adds to both sums, and the group footer prints
' them, while Section1's Format zeroes the liabilities-and-equity sum. ReportStart picks
' two-decimal or whole-number output formats from DecimalSpaces.
Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arFinancialPreviewBalsheet
    ''' <summary>
    ''' Sum of the displayed final balances in the current Type group.
    ''' </summary>
    Dim Grouptotal As Decimal = 0
    ''' <summary>
    ''' Sum of the displayed final balances of rows that pass the non-asset filter in
    ''' Section3_Format.
    ''' </summary>
    Dim LiabEquityTotal As Decimal = 0

    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        ' Type codes 1 to 5 map to captions; the footer reuses this caption as "TOTAL ...", so
        ' changing it here changes the footer too.
        If Me.Fields("Type").Value = 1 Then
            Me.GroupNameType1.Text = "ASSETS"
        ElseIf Me.Fields("Type").Value = 2 Then
            Me.GroupNameType1.Text = "LIABILITIES"
        ElseIf Me.Fields("Type").Value = 3 Then
            Me.GroupNameType1.Text = "EQUITY"
        ElseIf Me.Fields("Type").Value = 4 Then
            Me.GroupNameType1.Text = "REVENUE"
        ElseIf Me.Fields("Type").Value = 5 Then
            Me.GroupNameType1.Text = "EXPENSE"
        Else
            Me.GroupNameType1.Text = "UNKNOWN"
        End If
        ' Zeroed at each group start so the footer total covers only that group's rows.
        Grouptotal = 0
    End Sub

    Private Sub Section3_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section3.Format
        'descr: comput the balance from credit and debit
        If Not IsDBNull(Me.Fields("decJCredit").Value) Then
            ' A zero credit leaves decJDebit as it came. A nonzero credit overwrites it with the
            ' negated credit, so a credit of 150 makes decJDebit -150 and the later balance step
            ' subtracts it.
            If Me.Fields("decJCredit").Value <> 0 Then
                Me.Fields("decJDebit").Value = Me.Fields("decJCredit").Value * (-1D)
                If Me.DecimalSpaces.Value = 2 Then
                    txtdecJCredit1.Text = CType(Me.Fields("decJDebit").Value, Decimal).ToString("#,##0.00")
                Else
                    txtdecJCredit1.Text = CType(Me.Fields("decJDebit").Value, Decimal).ToString("#,##0")
                End If

                ' The debit box gets the same text, so whichever box is visible shows the negated
                ' credit.
                txtdecJDebit1.Text = txtdecJCredit1.Text
            End If
        End If

        'descr: compute to balance after the journal
        If Not IsDBNull(Me.Fields("Balance").Value) Then
            If Not IsDBNull(Me.Fields("decJDebit").Value) Then
                ' Balance 1,000 with decJDebit -150 gives "850.00". This text is always
                ' two-decimal, whatever DecimalSpaces holds.
                txtFinalBal1.Text = (CType(Me.Fields("Balance").Value, Decimal) + CType(Me.Fields("decJDebit").Value, Decimal)).ToString("#,##0.00")
            Else
                txtFinalBal1.Text = CType(Me.Fields("Balance").Value, Decimal).ToString("#,##0.00")

            End If
            txtFinalBal2.Text = txtFinalBal1.Text
            ' The sum is parsed back from the formatted text, so it adds the rounded value shown,
            ' not the raw field.
            Grouptotal += CDec(txtFinalBal2.Text)
        End If
        'descr: we differentiate the Balance sheet fields and income statment fields
        If Me.Fields("GroupCode").Value <> 2 Then
            Balance2.Visible = False
            Balance1.Visible = True
            txtdecJCredit1.Visible = True
            txtdecJDebit1.Visible = False
            txtFinalBal2.Visible = True
            txtFinalBal1.Visible = False
        Else
            Balance2.Visible = True
            Balance1.Visible = False
            txtdecJCredit1.Visible = False
            txtdecJDebit1.Visible = True
            txtFinalBal2.Visible = False
            txtFinalBal1.Visible = True
        End If
        'descr: we differentiate subacc based on condition and show the border and value
        If Me.Fields("SubAccTotal").Value <> 1 Then
            SubAccBalance1.Visible = False
            txtSubAccBalFinal.Visible = False
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
            txtFinalBal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.None
        Else
            SubAccBalance1.Visible = True
            txtSubAccBalFinal.Visible = True
            Balance2.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
            txtFinalBal1.Border.BottomStyle = GrapeCity.ActiveReports.BorderLineStyle.Solid
        End If
        'descr: compute to get the sum of liabilty and equity balance
        If Me.Fields("Type").Value <> 1 And Me.Fields("GroupCode").Value <> 3 And Me.Fields("GroupCode").Value <> 5 And Not IsDBNull(Me.Fields("Balance").Value) Then

            ' The control sums the raw Balance, while LiabEquityTotal sums the balance after the
            ' journal amount, so the two can differ by the journal amounts.
            LiabEquity.Value += Me.Fields("Balance").Value
            LiabEquityTotal += CDec(txtFinalBal1.Text)
        End If
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format

        Me.Text7.Text = "TOTAL " + GroupNameType1.Text
        ' Always two decimals here, unlike the OutputFormat chosen at ReportStart.
        Me.GroupTotal2.Text = Grouptotal.ToString("#,##0.00")
        Me.LiabEquity2.Text = LiabEquityTotal.ToString("#,##0.00")
    End Sub


    Private Sub Section1_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Section1.Format
        ' Both liabilities-and-equity sums restart whenever this section formats.
        LiabEquity.Value = 0
        LiabEquityTotal = 0
    End Sub


    Private Sub arBalSheet_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a value of 2 gives two decimals; any other value gives whole numbers.
        If Me.DecimalSpaces.Value = 2 Then
            Balance1.OutputFormat = "#,##0.00"
            Balance2.OutputFormat = "#,##0.00"
            SubAccBalance1.OutputFormat = "#,##0.00"
            Grouptotal1.OutputFormat = "#,##0.00"
            LiabEquity1.OutputFormat = "#,##0.00"
            LiabEquity2.OutputFormat = "#,##0.00"
            txtdecJDebit1.OutputFormat = "#,##0.00"
            txtdecJCredit1.OutputFormat = "#,##0.00"
            txtFinalBal1.OutputFormat = "#,##0.00"
            txtFinalBal2.OutputFormat = "#,##0.00"

        Else

            Balance1.OutputFormat = "#,##0"
            Balance2.OutputFormat = "#,##0"
            SubAccBalance1.OutputFormat = "#,##0"
            Grouptotal1.OutputFormat = "#,##0"
            LiabEquity1.OutputFormat = "#,##0"
            LiabEquity2.OutputFormat = "#,##0"
            txtdecJDebit1.OutputFormat = "#,##0"
            txtdecJCredit1.OutputFormat = "#,##0"
            txtFinalBal1.OutputFormat = "#,##0"
            txtFinalBal2.OutputFormat = "#,##0"

        End If
    End Sub

End Class
End Namespace
