' Formats each stock count sheet detail row: the dimension column shows only when the row flags
' one, and the quantity shows only when ShowQty is on.
Namespace NorreLio.PalladiumEnterprise
Public Class arStockCountSheetsSR

    Public ds As dsStockCount
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        DataSource = ds

    End Sub


    Private Sub Detail1_Format(sender As Object, e As EventArgs) Handles Detail1.Format
        If Not CBool(Fields("bitDimensionExist").Value) Then
            Dimension1.Visible = False
        Else
                Dimension1.Visible = True
        End If
        If Not CBool(ShowQty.Value) Then
            Qty1.Visible = False
            ' Leaving early skips the decimal trimming and the dash for zero.
            Exit Sub
        Else
            ' Uses the fewest decimals, up to three, that keep decQty unchanged; for example, 2.50
            ' gives 2.5.
            If Math.Round(Fields("decQty").Value, 0) = Fields("decQty").Value Then
                Qty1.Value = Math.Round(Fields("decQty").Value, 0)
            ElseIf Math.Round(Fields("decQty").Value, 1) = Fields("decQty").Value Then
                Qty1.Value = Math.Round(Fields("decQty").Value, 1)
            ElseIf Math.Round(Fields("decQty").Value, 2) = Fields("decQty").Value Then
                Qty1.Value = Math.Round(Fields("decQty").Value, 2)
            Else
                Qty1.Value = Math.Round(Fields("decQty").Value, 3)
            End If
        End If

        ' A zero count prints as a dash.
        If Qty1.Value = 0 Then
            Qty1.Text = "-"
        End If
        Qty1.Visible = True
    End Sub

End Class
End Namespace
