' Formats three quantity columns of a report section so each shows only as many decimal places as
' its value needs. The section's Format event runs once per rendering of that section, reads the
' bound fields and writes both a display format and a rounded value into the matching text
' controls. The constructor must run InitializeComponent first so that those controls exist.
Imports Obberen

Namespace NorreLio.PalladiumEnterprise
Partial Public Class arCustStatOrders

    ''' <summary>
    ''' Builds the controls and fields that the Format handler reads and writes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Applies the same cascade to QtyOnHand, Qty and QtyRemaining, writing to OnHand, Qty and
    ''' OpenQty respectively.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Tries 0, 1, 2 and then 3 decimal places and stops at the first one where rounding leaves
        ' the value unchanged. For example, 2.5 rounds to 2 at zero places, which is not equal,
        ' but stays 2.5 at one place, so "#,##0.0" is used and 2.5 is shown.
        If Math.Round(Fields("QtyOnHand").Value, 0) = Fields("QtyOnHand").Value Then
            OnHand.OutputFormat = "#,##0"
            OnHand.Value = Math.Round(Fields("QtyOnHand").Value, 0)
        Else
            If Math.Round(Fields("QtyOnHand").Value, 1) = Fields("QtyOnHand").Value Then
                OnHand.OutputFormat = "#,##0.0"
                OnHand.Value = Math.Round(Fields("QtyOnHand").Value, 1)
            Else
                If Math.Round(Fields("QtyOnHand").Value, 2) = Fields("QtyOnHand").Value Then
                    OnHand.OutputFormat = "#,##0.00"
                    OnHand.Value = Math.Round(Fields("QtyOnHand").Value, 2)
                Else
                    If Math.Round(Fields("QtyOnHand").Value, 3) = Fields("QtyOnHand").Value Then
                        OnHand.OutputFormat = "#,##0.000"
                        OnHand.Value = Math.Round(Fields("QtyOnHand").Value, 3)
                    Else
                        ' Values that still differ after rounding to three places are cut to four.
                        ' For example, 1.23456 is shown as 1.2346.
                        OnHand.OutputFormat = "#,##0.0000"
                        OnHand.Value = Math.Round(Fields("QtyOnHand").Value, 4)
                    End If
                End If
            End If
        End If

        ' Qty goes through the same cascade with the same formats.
        If Math.Round(Fields("Qty").Value, 0) = Fields("Qty").Value Then
            Qty.OutputFormat = "#,##0"
            Qty.Value = Math.Round(Fields("Qty").Value, 0)
        Else
            If Math.Round(Fields("Qty").Value, 1) = Fields("Qty").Value Then
                Qty.OutputFormat = "#,##0.0"
                Qty.Value = Math.Round(Fields("Qty").Value, 1)
            Else
                If Math.Round(Fields("Qty").Value, 2) = Fields("Qty").Value Then
                    Qty.OutputFormat = "#,##0.00"
                    Qty.Value = Math.Round(Fields("Qty").Value, 2)
                Else
                    If Math.Round(Fields("Qty").Value, 3) = Fields("Qty").Value Then
                        Qty.OutputFormat = "#,##0.000"
                        Qty.Value = Math.Round(Fields("Qty").Value, 3)
                    Else
                        Qty.OutputFormat = "#,##0.0000"
                        Qty.Value = Math.Round(Fields("Qty").Value, 4)
                    End If
                End If
            End If
        End If

        ' The remaining quantity feeds the OpenQty control with the same rules.
        If Math.Round(Fields("QtyRemaining").Value, 0) = Fields("QtyRemaining").Value Then
            OpenQty.OutputFormat = "#,##0"
            OpenQty.Value = Math.Round(Fields("QtyRemaining").Value, 0)
        Else
            If Math.Round(Fields("QtyRemaining").Value, 1) = Fields("QtyRemaining").Value Then
                OpenQty.OutputFormat = "#,##0.0"
                OpenQty.Value = Math.Round(Fields("QtyRemaining").Value, 1)
            Else
                If Math.Round(Fields("QtyRemaining").Value, 2) = Fields("QtyRemaining").Value Then
                    OpenQty.OutputFormat = "#,##0.00"
                    OpenQty.Value = Math.Round(Fields("QtyRemaining").Value, 2)
                Else
                    If Math.Round(Fields("QtyRemaining").Value, 3) = Fields("QtyRemaining").Value Then
                        OpenQty.OutputFormat = "#,##0.000"
                        OpenQty.Value = Math.Round(Fields("QtyRemaining").Value, 3)
                    Else
                        OpenQty.OutputFormat = "#,##0.0000"
                        OpenQty.Value = Math.Round(Fields("QtyRemaining").Value, 4)
                    End If
                End If
            End If
        End If

    End Sub

End Class
End Namespace
