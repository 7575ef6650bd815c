' Fills in and formats a banded serial or lot tracking report as each of its sections is
' formatted. Section2 builds a title from the report parameters, the group header joins part
' number and description, and Section3 turns each row's numeric type code into a movement label.
' The detail quantity and three summed quantities each get a number format with only as many
' decimals, up to four, as the value needs. A "Serial" tracking parameter hides one group footer.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arSerialNumberTrackingItem

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Codes 0 to 12 each set one label; any other code matches no test and leaves Type1's text as
    ''' it already stands.
    ''' </summary>
    Private Sub Section3_Format(sender As Object, e As System.EventArgs) Handles Section3.Format
        If Me.Fields("intType").Value = 0 Then
            Type1.Text = "GRV"
        End If
        If Me.Fields("intType").Value = 1 Then
            Type1.Text = "Purchases"
        End If
        If Me.Fields("intType").Value = 2 Then
            Type1.Text = "Sales"
        End If
        If Me.Fields("intType").Value = 3 Then
            Type1.Text = "Take On"
        End If
        If Me.Fields("intType").Value = 4 Then
            Type1.Text = "Inventory Adjustment"
        End If
        If Me.Fields("intType").Value = 5 Then
            Type1.Text = "Assembly Components"
        End If
        If Me.Fields("intType").Value = 6 Then
            Type1.Text = "Assembled Items"
        End If
        If Me.Fields("intType").Value = 7 Then
            Type1.Text = "Stock Count"
        End If
        If Me.Fields("intType").Value = 8 Then
            Type1.Text = "Inventory Transfer In"
        End If
        If Me.Fields("intType").Value = 9 Then
            Type1.Text = "Inventory Transfer Out"
        End If
        If Me.Fields("intType").Value = 10 Then
            Type1.Text = "Delivery Advice"
        End If

        If Me.Fields("intType").Value = 11 Then
            Type1.Text = "Manufacture Components"
        End If
        If Me.Fields("intType").Value = 12 Then
            Type1.Text = "Manufacture Assembled"
        End If

        ' Picks the fewest decimals that show decQty exactly by testing it against itself rounded
        ' to 0, 1, 2 and 3 places in turn. For example, 2.50 fails the whole-number test but
        ' equals its one-place rounding, so it gets "#,##0.0" and shows 2.5. A value such as
        ' 1.23456 fails all four tests and falls through to four decimals.
        If CDec(Me.Fields("decQty").Value) = Math.Round(Fields("decQty").Value) Then
            Me.decQty1.OutputFormat = "#,##0"
        ElseIf CDec(Me.Fields("decQty").Value) = Math.Round(Fields("decQty").Value, 1) Then
            Me.decQty1.OutputFormat = "#,##0.0"
        ElseIf CDec(Me.Fields("decQty").Value) = Math.Round(Fields("decQty").Value, 2) Then
            Me.decQty1.OutputFormat = "#,##0.00"
        ElseIf CDec(Me.Fields("decQty").Value) = Math.Round(Fields("decQty").Value, 3) Then
            Me.decQty1.OutputFormat = "#,##0.000"
        Else
            Me.decQty1.OutputFormat = "#,##0.0000"
        End If
        ' Writes the value back to the control only after OutputFormat has been chosen; each of
        ' the quantity formatters below ends the same way.
        Me.decQty1.Value = Me.decQty1.Value

    End Sub

    Private Sub Section2_Format(sender As Object, e As System.EventArgs) Handles Section2.Format

        ' The & operator turns each parameter value into text. A SerialLotType of "Lot" gives "Lot
        ' Item Tracking Report", followed by the start and finish values joined by " to ".
        Text15.Text = Me.Parameters("SerialLotType").Value & " Item Tracking Report " & Me.Parameters("StartDate").Value & " to " & _
        Me.Parameters("FinishDate").Value

    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As System.EventArgs) Handles GroupHeaderSection1.Format

        ' Builds the group heading as the part number, a space, then the description.
        Text3.Text = Me.Fields("strPartNumber").Value + " " + Me.Fields("strDesc").Value

    End Sub

    Private Sub GroupFooterSection2_GroupFooterSection4_Format(sender As Object, e As System.EventArgs) Handles GroupFooterSection2_GroupFooterSection4.Format
        ' Only the exact text "Serial" hides this footer, and any other value shows it. Visibility
        ' is set on every pass, so a hidden state is never carried into the next group.
        If Me.Parameters("SerialLotType").Value = "Serial" Then
            Me.GroupFooterSection2_GroupFooterSection4.Visible = False
        Else
            Me.GroupFooterSection2_GroupFooterSection4.Visible = True
        End If
        ' Uses the same decimal rule as the detail quantity, but reads the control's summed value
        ' rather than a data field. A total of 12.0 shows as 12, and 12.25 shows as 12.25.
        If Me.SumofQuantity1.Value = Math.Round(Me.SumofQuantity1.Value) Then
            Me.SumofQuantity1.OutputFormat = "#,##0"
        ElseIf Me.SumofQuantity1.Value = Math.Round(Me.SumofQuantity1.Value, 1) Then
            Me.SumofQuantity1.OutputFormat = "#,##0.0"
        ElseIf Me.SumofQuantity1.Value = Math.Round(Me.SumofQuantity1.Value, 2) Then
            Me.SumofQuantity1.OutputFormat = "#,##0.00"
        ElseIf Me.SumofQuantity1.Value = Math.Round(Me.SumofQuantity1.Value, 3) Then
            Me.SumofQuantity1.OutputFormat = "#,##0.000"
        Else
            Me.SumofQuantity1.OutputFormat = "#,##0.0000"
        End If
        Me.SumofQuantity1.Value = Me.SumofQuantity1.Value
    End Sub

    Private Sub GroupFooterSection5_Format(sender As Object, e As System.EventArgs) Handles GroupFooterSection5.Format
        ' Applies the same up-to-four-decimal rule to this footer's sum.
        If Me.SumofQuantity2.Value = Math.Round(Me.SumofQuantity2.Value) Then
            Me.SumofQuantity2.OutputFormat = "#,##0"
        ElseIf Me.SumofQuantity2.Value = Math.Round(Me.SumofQuantity2.Value, 1) Then
            Me.SumofQuantity2.OutputFormat = "#,##0.0"
        ElseIf Me.SumofQuantity2.Value = Math.Round(Me.SumofQuantity2.Value, 2) Then
            Me.SumofQuantity2.OutputFormat = "#,##0.00"
        ElseIf Me.SumofQuantity2.Value = Math.Round(Me.SumofQuantity2.Value, 3) Then
            Me.SumofQuantity2.OutputFormat = "#,##0.000"
        Else
            Me.SumofQuantity2.OutputFormat = "#,##0.0000"
        End If
        Me.SumofQuantity2.Value = Me.SumofQuantity2.Value
    End Sub

    Private Sub GroupFooterSection1_Format(sender As Object, e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Applies the same up-to-four-decimal rule to the outer footer's sum.
        If Me.SumofQuantity3.Value = Math.Round(Me.SumofQuantity3.Value) Then
            Me.SumofQuantity3.OutputFormat = "#,##0"
        ElseIf Me.SumofQuantity3.Value = Math.Round(Me.SumofQuantity3.Value, 1) Then
            Me.SumofQuantity3.OutputFormat = "#,##0.0"
        ElseIf Me.SumofQuantity3.Value = Math.Round(Me.SumofQuantity3.Value, 2) Then
            Me.SumofQuantity3.OutputFormat = "#,##0.00"
        ElseIf Me.SumofQuantity3.Value = Math.Round(Me.SumofQuantity3.Value, 3) Then
            Me.SumofQuantity3.OutputFormat = "#,##0.000"
        Else
            Me.SumofQuantity3.OutputFormat = "#,##0.0000"
        End If
        Me.SumofQuantity3.Value = Me.SumofQuantity3.Value
    End Sub
End Class
End Namespace
