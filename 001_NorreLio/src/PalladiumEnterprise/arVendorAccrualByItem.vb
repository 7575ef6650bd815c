' Formats a vendor accrual report grouped by inventory item. At report start it picks amount
' formats from the DecimalPlaces parameter. Each detail row then gets a hyperlink to its document
' number and a quantity format sized to its own decimals. The group header builds the item
' caption, and the footer reuses it as a total label.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' VendorAccrualByLocationAndItem report class
''' </summary>
''' <remarks></remarks>
Public Class arVendorAccrualByItem
    Private Sub arVendorAccrualByItem_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any value other than 2, such as 0 or 3, shows amounts with no decimals at all.
        If Me.DecimalPlaces.Value = 2 Then
            Me.LineAmount1.OutputFormat = "#,##0.00"
            Me.SubTotalAmount1.OutputFormat = "#,##0.00"
            Me.TotalAmount1.OutputFormat = "#,##0.00"
            Me.UnitPrice1.OutputFormat = "#,##0.00"
            Me.txtLineAmount1.OutputFormat = "#,##0.00"
        Else
            Me.LineAmount1.OutputFormat = "#,##0"
            Me.SubTotalAmount1.OutputFormat = "#,##0"
            Me.TotalAmount1.OutputFormat = "#,##0"
            Me.UnitPrice1.OutputFormat = "#,##0"
            Me.txtLineAmount1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        Me.LineAmount1.HyperLink = Me.Fields("DocNumber").Value

        ' Uses the fewest decimals (0 to 3) that show the quantity exactly; 2.5 differs from
        ' Round(2.5,0)=2 but equals Round(2.5,1), so it gets "#,##0.0", while 1.2345 falls through
        ' to three decimals.
        If Me.Fields("ReceivedQty").Value = Math.Round(Me.Fields("ReceivedQty").Value, 0) Then
            Me.ReceivedQty1.OutputFormat = "#,##0"
        ElseIf Me.Fields("ReceivedQty").Value = Math.Round(Me.Fields("ReceivedQty").Value, 1) Then
            Me.ReceivedQty1.OutputFormat = "#,##0.0"
        ElseIf Me.Fields("ReceivedQty").Value = Math.Round(Me.Fields("ReceivedQty").Value, 2) Then
            Me.ReceivedQty1.OutputFormat = "#,##0.00"
        Else
            Me.ReceivedQty1.OutputFormat = "#,##0.000"
        End If
        Me.ReceivedQty1.Value = Me.ReceivedQty1.Value
    End Sub


    Private Sub GroupHeaderSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection1.Format
        Me.GroupNameInvNumber1.Text = Me.Fields("InvNumber").Value + " " + Me.Fields("InvDescription").Value
    End Sub

    Private Sub GroupFooterSection1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupFooterSection1.Format
        ' Reads the caption set by the group header, so the header must format before the footer
        ' of the same group.
        Me.Text11.Text = "Total: " + Me.GroupNameInvNumber1.Text
    End Sub


End Class
End Namespace
