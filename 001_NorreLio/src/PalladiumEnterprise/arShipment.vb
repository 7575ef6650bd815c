' Formats a shipment report. At start it picks the quantity display format from DecimalPlaces.
' Each detail row then trims shipped and remaining quantities to at most three decimals, each
' group header links its document number, and a later section attaches the caller's summary
' subreport.
Namespace NorreLio.PalladiumEnterprise
Public Class arShipment

    ''' <summary>
    ''' Set by the caller and attached in Section4_Format, so it must be assigned before the report
    ''' renders that section.
    ''' </summary>
    Public srShipment As arShipmentSR

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub arShipment_ReportStart(sender As Object, e As EventArgs) Handles MyBase.ReportStart

        ' Only exactly 2 selects two-decimal formats for both quantity boxes; any other value
        ' shows whole numbers.
        If DecimalPlaces.Value = 2 Then
            ShippedQty1.OutputFormat = "#,##0.00"
            RemainQty1.OutputFormat = "#,##0.00"
        Else
            ShippedQty1.OutputFormat = "#,##0"
            RemainQty1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub GroupHeaderSection2_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection2.Format

        Dim strList() As String

        ' Split() with no arguments breaks on whitespace, so an ID such as "SO100 A" links to
        ' "SO100".
        strList = CStr(Me.Fields("strShpDocID").Value).Split()

        DocNumber1.Hyperlink = strList(0)

    End Sub

    Private Sub Section3_Format(sender As Object, e As EventArgs) Handles Section3.Format

        ' Uses the fewest decimals from 0 to 3 that leave the value unchanged, for example 2.50
        ' fails at 0 decimals and stops at 1, giving 2.5, while 1.23456 falls through to 1.235.
        If Math.Round(Me.Fields("decShpQty").Value, 0) = Me.Fields("decShpQty").Value Then
            ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 0)
        Else
            If Math.Round(Me.Fields("decShpQty").Value, 1) = Me.Fields("decShpQty").Value Then
                ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 1)
            Else
                If Math.Round(Me.Fields("decShpQty").Value, 2) = Me.Fields("decShpQty").Value Then
                    ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 2)
                Else
                    ShippedQty1.Value = Math.Round(Me.Fields("decShpQty").Value, 3)
                End If
            End If
        End If

        ' Applies the same trimming as the shipped quantity, to the remaining quantity.
        If Math.Round(Me.Fields("decRemainQty").Value, 0) = Me.Fields("decRemainQty").Value Then
            RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 0)
        Else
            If Math.Round(Me.Fields("decRemainQty").Value, 1) = Me.Fields("decRemainQty").Value Then
                RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 1)
            Else
                If Math.Round(Me.Fields("decRemainQty").Value, 2) = Me.Fields("decRemainQty").Value Then
                    RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 2)
                Else
                    RemainQty1.Value = Math.Round(Me.Fields("decRemainQty").Value, 3)
                End If
            End If
        End If

    End Sub

    Private Sub Section4_Format(sender As Object, e As EventArgs) Handles Section4.Format

        ' Re-attached each time this section formats.
        ShipmentSummarySR.Report = srShipment

    End Sub

End Class
End Namespace
