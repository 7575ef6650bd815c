' Formats each report detail row's decQty field with the fewest decimals, up to three, that keep
' its value, and shows zero as a dash.
Namespace NorreLio.PalladiumEnterprise
Public Class arInvSynSumSRBin
    Public ds As dsInvSynSumBin
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        DataSource = ds
    End Sub
    Private Sub Detail1_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail1.Format
        ' For example, 2.50 rounds to 3 at zero places, which differs, but to 2.5 at one place,
        ' which matches, so 2.5 is shown.
        If System.Math.Round(Fields("decQty").Value, 0) = Fields("decQty").Value Then
            Qty1.Value = System.Math.Round(Fields("decQty").Value, 0)
        ElseIf System.Math.Round(Fields("decQty").Value, 1) = Fields("decQty").Value Then
            Qty1.Value = System.Math.Round(Fields("decQty").Value, 1)
        ElseIf System.Math.Round(Fields("decQty").Value, 2) = Fields("decQty").Value Then
            Qty1.Value = System.Math.Round(Fields("decQty").Value, 2)
        Else
            Qty1.Value = System.Math.Round(Fields("decQty").Value, 3)
        End If

        ' The dash replaces the text after the value is set.
        If Qty1.Value = 0 Then
            Qty1.Text = "-"
        End If
        Qty1.Visible = True
    End Sub
End Class
End Namespace
