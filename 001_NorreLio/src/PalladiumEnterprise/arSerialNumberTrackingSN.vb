' Formats an ActiveReports serial or lot tracking report. Each detail row's numeric type and
' status codes become text, and its quantity gets a display format with only as many decimal
' places as the value needs. The detail handler adds each row's quantity to decLocationTotal, and
' GroupFooterSection5 prints that sum and then resets it to zero, so that footer must fire after
' its group's detail rows and before the next group's rows. Section2 builds the title from the
' SerialLotType, StartDate and FinishDate parameters, and another group footer is hidden for
' serial reports.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports Palladium.ViewModels
Imports Palladium.Common
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arSerialNumberTrackingSN
    ''' <summary>
    ''' Running signed quantity total for the current location, cleared in the location footer.
    ''' </summary>
    Dim decLocationTotal As Decimal = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Each type code from 0 to 12 except 10 sets its own label; a code with no matching If
        ' leaves Type1 showing whatever text it already had.
        If Me.Fields("intType").Value = 0 Then
            Me.Type1.Text = "GRV"
        End If

        If Me.Fields("intType").Value = 1 Then
            Me.Type1.Text = "Purchases"
        End If

        If Me.Fields("intType").Value = 2 Then
            Me.Type1.Text = "Sales"
        End If

        If Me.Fields("intType").Value = 3 Then
            Me.Type1.Text = "Take On"
        End If

        If Me.Fields("intType").Value = 4 Then
            Me.Type1.Text = "Inventory Adjustment"
        End If

        If Me.Fields("intType").Value = 5 Then
            Me.Type1.Text = "Assembly Components"
        End If

        If Me.Fields("intType").Value = 6 Then
            Me.Type1.Text = "Assembled Items"
        End If

        If Me.Fields("intType").Value = 7 Then
            Me.Type1.Text = "Stock Count"
        End If

        If Me.Fields("intType").Value = 8 Then
            Me.Type1.Text = "Inventory Transfer In"
        End If

        If Me.Fields("intType").Value = 9 Then
            Me.Type1.Text = "Inventory Transfer Out"
        End If

        If Me.Fields("intType").Value = 11 Then
            Me.Type1.Text = "Manufacture Components"
        End If

        If Me.Fields("intType").Value = 12 Then
            Me.Type1.Text = "Manufacture Assembled"
        End If


        ' Status 1 shows IN and 2 shows OUT; any other code leaves Status1 unchanged.
        If Me.Fields("intStatus").Value = 1 Then
            Me.Status1.Text = "IN"
        End If

        If Me.Fields("intStatus").Value = 2 Then
            Me.Status1.Text = "OUT"
        End If


        '========== SET THE QUANTITY FORMAT WITH ROUNDING TO REMOVE FLOATING POINT ERRORS


        Select Case CDec(QtyCalc.Value)
            ' Cases are tried in order and the first rounding that equals the value wins, so the
            ' format uses the fewest decimals that show it exactly: 3 matches at 0 places and
            ' prints 3, 1.25 fails at 0 and 1 places and prints with two, and a value needing more
            ' than three decimals falls through to four places.
            Case Math.Round(QtyCalc.Value, 0)
                Quantity1.OutputFormat = "#,##0"
            Case Math.Round(QtyCalc.Value, 1)
                Quantity1.OutputFormat = "#,##0.0"
            Case Math.Round(QtyCalc.Value, 2)
                Quantity1.OutputFormat = "#,##0.00"
            Case Math.Round(QtyCalc.Value, 3)
                Quantity1.OutputFormat = "#,##0.000"
            Case Else
                Quantity1.OutputFormat = "#,##0.0000"
        End Select

        ' The quantity is copied into Quantity1 after its format is set, and this value is what
        ' the next line adds to the location total.
        Quantity1.Value = QtyCalc.Value

        decLocationTotal = decLocationTotal + Quantity1.Value

    End Sub

    Private Sub Section2_Format(sender As Object, e As EventArgs) Handles Section2.Format

        ' The title joins the SerialLotType parameter text with the start and finish dates of the
        ' reported range.
        Text15.Text = Parameters("SerialLotType").Value & " Item Tracking Report " & Parameters("StartDate").Value & " to " & Parameters("FinishDate").Value

    End Sub

    Private Sub GroupFooterSection2_GroupFooterSection4_Format(sender As Object, e As EventArgs) Handles GroupFooterSection2_GroupFooterSection4.Format

        ' Only the exact string Serial hides this footer; any other SerialLotType value shows it.
        If Parameters("SerialLotType").Value = "Serial" Then
            GroupFooterSection2_GroupFooterSection4.Visible = False
        Else
            GroupFooterSection2_GroupFooterSection4.Visible = True
        End If


        '========== SET THE QUANTITY FORMAT WITH ROUNDING TO REMOVE FLOATING POINT ERRORS

        Select Case SumofQuantity1.Value
            ' Same first-match rounding ladder as the detail quantity, applied to this footer's
            ' subtotal.
            Case Math.Round(SumofQuantity1.Value, 0)
                SumofQuantity1.OutputFormat = "#,##0"
            Case Math.Round(SumofQuantity1.Value, 1)
                SumofQuantity1.OutputFormat = "#,##0.0"
            Case Math.Round(SumofQuantity1.Value, 2)
                SumofQuantity1.OutputFormat = "#,##0.00"
            Case Math.Round(SumofQuantity1.Value, 3)
                SumofQuantity1.OutputFormat = "#,##0.000"
            Case Else
                SumofQuantity1.OutputFormat = "#,##0.0000"
        End Select

        SumofQuantity1.Value = SumofQuantity1.Value

    End Sub

    Private Sub GroupFooterSection5_Format(sender As Object, e As EventArgs) Handles GroupFooterSection5.Format

        '========== SET THE QUANTITY FORMAT WITH ROUNDING TO REMOVE FLOATING POINT ERRORS


        SumofQuantity2.Value = decLocationTotal

        ' Same rounding ladder, tested against the location total already placed in
        ' SumofQuantity2, so the chosen format fits decLocationTotal.
        Select Case SumofQuantity2.Value
            Case Math.Round(SumofQuantity2.Value, 0)
                SumofQuantity2.OutputFormat = "#,##0"
            Case Math.Round(SumofQuantity2.Value, 1)
                SumofQuantity2.OutputFormat = "#,##0.0"
            Case Math.Round(SumofQuantity2.Value, 2)
                SumofQuantity2.OutputFormat = "#,##0.00"
            Case Math.Round(SumofQuantity2.Value, 3)
                SumofQuantity2.OutputFormat = "#,##0.000"
            Case Else
                SumofQuantity2.OutputFormat = "#,##0.0000"
        End Select

        ' The location total shown is decLocationTotal, the signed quantity sum from the detail
        ' rows. It replaces the subtotal before its format is chosen.
        SumofQuantity2.Value = decLocationTotal

        ' Cleared after it is printed so the next location's detail rows start summing from zero;
        ' without this, totals would carry over from one location into the next.
        decLocationTotal = 0

    End Sub

End Class
End Namespace
