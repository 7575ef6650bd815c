' Formats each detail row of an inventory summary report. Quantity and value are trimmed to the
' fewest decimals, up to three, that keep them exact, and zeros print as a dash. Expiry date or
' dimension is shown by item type.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvSynSumSR

    Public ds As dsInvSynSum
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.DataSource = ds
    End Sub

    Private Sub Detail1_Format(sender As Object, e As System.EventArgs) Handles Detail1.Format
        ' Every row's Type check below overrides this visibility.
        If (Not CBool(Fields("DimensionExist").Value)) Then
            Dimension1.Visible = False
        Else
            Dimension1.Visible = True
        End If

        ' Takes the first rounding at 0, 1 or 2 decimals that equals the raw value, else rounds to
        ' 3; e.g. 2.5 fails at 0 but matches at 1, while 1.23456 becomes 1.235.
        If math.round(Fields("decQty").Value, 0) = Fields("decQty").Value Then Qty1.Value = math.round(Fields("decQty").Value, 0) _
        Else If math.round(Fields("decQty").Value, 1) = Fields("decQty").Value Then Qty1.Value = math.round(Fields("decQty").Value, 1) _
            Else If math.round(Fields("decQty").Value, 2) = Fields("decQty").Value Then Qty1.Value = math.round(Fields("decQty").Value, 2) _
                Else Qty1.Value = math.round(Fields("decQty").Value, 3)

        If math.round(Fields("Value").Value, 0) = Fields("Value").Value Then Value1.Value = math.round(Fields("Value").Value, 0) _
        Else If math.round(Fields("Value").Value, 1) = Fields("Value").Value Then Value1.Value = math.round(Fields("Value").Value, 1) _
            Else If math.round(Fields("Value").Value, 2) = Fields("Value").Value Then Value1.Value = math.round(Fields("Value").Value, 2) _
                Else Value1.Value = math.round(Fields("Value").Value, 3)

        ' Zero prints as a dash instead of a number.
        If Qty1.Value = 0 Then Qty1.Text = "-"
        If Value1.Value = 0 Then Value1.Text = "-"
        Qty1.Visible = True
        Value1.Visible = True

        ' Type 1 shows expiry only when tracked and never dimension; other types show dimension
        ' without expiry.
        If Fields("Type").Value = 1 Then
            If Fields("TrackExpiryDate").Value = True Then
                ExpiryDate1.Visible = True
            Else
                ExpiryDate1.Visible = False
            End If
            Dimension1.Visible = False
        Else
            ExpiryDate1.Visible = False
            Dimension1.Visible = True
        End If

    End Sub

    Private Sub arInvSynSumSR_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only exactly 2 gives two decimals; any other setting formats whole numbers.
        If PL_CurrencyDecimal = 2 Then
            Value1.OutputFormat = "#,##0.00"
        Else
            Value1.OutputFormat = "#,##0"
        End If

    End Sub
End Class
End Namespace
