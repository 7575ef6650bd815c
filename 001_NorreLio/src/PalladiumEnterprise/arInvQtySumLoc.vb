' Formats eleven stock-quantity columns of an ActiveReports section report so that each number
' shows only the decimals it needs, and shows a dash for zero. ReportStart runs once, before any
' data is laid out, and sets the number format of each quantity text box. Section3_Format then
' runs each time that section is formatted. It reads the current record through Fields, writes a
' rounded copy of each quantity into the matching box, and replaces any box whose rounded value is
' zero with "-". ReportStart always fires before any section's Format event, so every format is
' set before the first value is written.
Imports System.Math

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.SectionReportModel
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports.Chart

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Each quantity pairs a record field with the text box whose name is the field name followed by 1,
''' for example the OnOrder field and the OnOrder1 box.
''' </summary>
Public Class arInvQtySumLoc

    ''' <summary>
    ''' Runs once at report start, so every quantity box already has its format when the first
    ''' record reaches Section3_Format.
    ''' </summary>
    Private Sub arInvQtySumLoc_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart

        'Math.Formatting
        Me.TotalOnHand1.OutputFormat = "#,##0.####"
        ' The pattern "#,##0.####" groups thousands with the current culture's separator and
        ' always shows at least one integer digit. It prints up to four decimals and drops
        ' trailing zeros, so 1234.5 appears as 1,234.5 and 7 appears as 7.
        Me.OnOrder1.OutputFormat = "#,##0.####"
        Me.OnSO1.OutputFormat = "#,##0.####"
        Me.Manufacture1.OutputFormat = "#,##0.####"
        Me.EconomicOrderQty1.OutputFormat = "#,##0.####"
        Me.MinimumOrderQuantity1.OutputFormat = "#,##0.####"
        Me.MinLevel1.OutputFormat = "#,##0.####"
        Me.MaxLevel1.OutputFormat = "#,##0.####"
        Me.ToOrder1.OutputFormat = "#,##0.####"
        Me.TransferOrder1.OutputFormat = "#,##0.####"
        ' Keep this list in step with the blocks in Section3_Format, because a box handled there
        ' but missing here would not get this pattern.
        Me.GoodsInTransit1.OutputFormat = "#,##0.####"

    End Sub

    ''' <summary>
    ''' Fires each time Section3 is formatted, reading the current record through Fields. Each of
    ''' the eleven blocks below finds the fewest decimals, from none up to three, at which rounding
    ''' leaves the value unchanged, and stores that rounding. If no such level exists, it falls back
    ''' to four decimals. The zero checks at the end then test these stored values.
    ''' </summary>
    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' For 12.5, rounding to 0 places gives 12, because Math.Round sends ties to the even
        ' digit. That differs from 12.5, so the test at 1 place is tried; it gives 12.5, which
        ' matches, and 12.5 is stored.
        If Math.Round(Fields("TotalOnHand").Value, 0) = Fields("TotalOnHand").Value Then
            Me.TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 0)
        Else
            ' This level is reached only when rounding to whole numbers changed the value, so a
            ' value that matches here has exactly one decimal digit.
            If Math.Round(Fields("TotalOnHand").Value, 1) = Fields("TotalOnHand").Value Then
                Me.TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 1)
            Else
                ' For 4.75, rounding to 0 and 1 places gives 5 and 4.8, both different, while 2
                ' places gives 4.75 back, which is stored.
                If Math.Round(Fields("TotalOnHand").Value, 2) = Fields("TotalOnHand").Value Then
                    Me.TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 2)
                Else
                    ' Three places is the last exact test, so a value such as 1.125 stops here
                    ' unchanged.
                    If Math.Round(Fields("TotalOnHand").Value, 3) = Fields("TotalOnHand").Value Then
                        Me.TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 3)
                    Else
                        ' Values with more than three decimals are rounded to four, the same count
                        ' the output format can show. For example, 3.14159 becomes 3.1416 and
                        ' 0.00004 becomes 0.
                        Me.TotalOnHand1.Value = Math.Round(Fields("TotalOnHand").Value, 4)
                    End If
                End If
            End If
        End If

        ' Same cascade for the OnOrder field into OnOrder1. The blocks that follow repeat it field
        ' by field with only the names changing, so a change to the rounding rule must be made in
        ' all eleven.
        If Math.Round(Fields("OnOrder").Value, 0) = Fields("OnOrder").Value Then
            Me.OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 0)
        Else
            If Math.Round(Fields("OnOrder").Value, 1) = Fields("OnOrder").Value Then
                Me.OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 1)
            Else
                If Math.Round(Fields("OnOrder").Value, 2) = Fields("OnOrder").Value Then
                    Me.OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 2)
                Else
                    If Math.Round(Fields("OnOrder").Value, 3) = Fields("OnOrder").Value Then
                        Me.OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 3)
                    Else
                        Me.OnOrder1.Value = Math.Round(Fields("OnOrder").Value, 4)
                    End If
                End If
            End If
        End If

        ' OnSO into OnSO1, with the same four exact tests and the four-decimal fallback.
        If Math.Round(Fields("OnSO").Value, 0) = Fields("OnSO").Value Then
            Me.OnSO1.Value = Math.Round(Fields("OnSO").Value, 0)
        Else
            If Math.Round(Fields("OnSO").Value, 1) = Fields("OnSO").Value Then
                Me.OnSO1.Value = Math.Round(Fields("OnSO").Value, 1)
            Else
                If Math.Round(Fields("OnSO").Value, 2) = Fields("OnSO").Value Then
                    Me.OnSO1.Value = Math.Round(Fields("OnSO").Value, 2)
                Else
                    If Math.Round(Fields("OnSO").Value, 3) = Fields("OnSO").Value Then
                        Me.OnSO1.Value = Math.Round(Fields("OnSO").Value, 3)
                    Else
                        Me.OnSO1.Value = Math.Round(Fields("OnSO").Value, 4)
                    End If
                End If
            End If
        End If

        ' Manufacture into Manufacture1; a whole number such as 40 stops at the first test.
        If Math.Round(Fields("Manufacture").Value, 0) = Fields("Manufacture").Value Then
            Me.Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 0)
        Else
            If Math.Round(Fields("Manufacture").Value, 1) = Fields("Manufacture").Value Then
                Me.Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 1)
            Else
                If Math.Round(Fields("Manufacture").Value, 2) = Fields("Manufacture").Value Then
                    Me.Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 2)
                Else
                    If Math.Round(Fields("Manufacture").Value, 3) = Fields("Manufacture").Value Then
                        Me.Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 3)
                    Else
                        Me.Manufacture1.Value = Math.Round(Fields("Manufacture").Value, 4)
                    End If
                End If
            End If
        End If

        ' EconomicOrderQty into EconomicOrderQty1, by the same steps.
        If Math.Round(Fields("EconomicOrderQty").Value, 0) = Fields("EconomicOrderQty").Value Then
            Me.EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 0)
        Else
            If Math.Round(Fields("EconomicOrderQty").Value, 1) = Fields("EconomicOrderQty").Value Then
                Me.EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 1)
            Else
                If Math.Round(Fields("EconomicOrderQty").Value, 2) = Fields("EconomicOrderQty").Value Then
                    Me.EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 2)
                Else
                    If Math.Round(Fields("EconomicOrderQty").Value, 3) = Fields("EconomicOrderQty").Value Then
                        Me.EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 3)
                    Else
                        Me.EconomicOrderQty1.Value = Math.Round(Fields("EconomicOrderQty").Value, 4)
                    End If
                End If
            End If
        End If

        ' MinimumOrderQuantity into MinimumOrderQuantity1, by the same steps.
        If Math.Round(Fields("MinimumOrderQuantity").Value, 0) = Fields("MinimumOrderQuantity").Value Then
            Me.MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 0)
        Else
            If Math.Round(Fields("MinimumOrderQuantity").Value, 1) = Fields("MinimumOrderQuantity").Value Then
                Me.MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 1)
            Else
                If Math.Round(Fields("MinimumOrderQuantity").Value, 2) = Fields("MinimumOrderQuantity").Value Then
                    Me.MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 2)
                Else
                    If Math.Round(Fields("MinimumOrderQuantity").Value, 3) = Fields("MinimumOrderQuantity").Value Then
                        Me.MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 3)
                    Else
                        Me.MinimumOrderQuantity1.Value = Math.Round(Fields("MinimumOrderQuantity").Value, 4)
                    End If
                End If
            End If
        End If

        ' MinLevel and MaxLevel are rounded separately, so each can keep a different number of
        ' decimals on the same row.
        If Math.Round(Fields("MinLevel").Value, 0) = Fields("MinLevel").Value Then
            Me.MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 0)
        Else
            If Math.Round(Fields("MinLevel").Value, 1) = Fields("MinLevel").Value Then
                Me.MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 1)
            Else
                If Math.Round(Fields("MinLevel").Value, 2) = Fields("MinLevel").Value Then
                    Me.MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 2)
                Else
                    If Math.Round(Fields("MinLevel").Value, 3) = Fields("MinLevel").Value Then
                        Me.MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 3)
                    Else
                        Me.MinLevel1.Value = Math.Round(Fields("MinLevel").Value, 4)
                    End If
                End If
            End If
        End If

        If Math.Round(Fields("MaxLevel").Value, 0) = Fields("MaxLevel").Value Then
            Me.MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 0)
        Else
            If Math.Round(Fields("MaxLevel").Value, 1) = Fields("MaxLevel").Value Then
                Me.MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 1)
            Else
                If Math.Round(Fields("MaxLevel").Value, 2) = Fields("MaxLevel").Value Then
                    Me.MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 2)
                Else
                    If Math.Round(Fields("MaxLevel").Value, 3) = Fields("MaxLevel").Value Then
                        Me.MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 3)
                    Else
                        Me.MaxLevel1.Value = Math.Round(Fields("MaxLevel").Value, 4)
                    End If
                End If
            End If
        End If

        ' ToOrder into ToOrder1. A negative value goes through the same tests, and -2.5 rounded to
        ' 0 places gives -2, so it falls through to the 1-place match.
        If Math.Round(Fields("ToOrder").Value, 0) = Fields("ToOrder").Value Then
            Me.ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 0)
        Else
            If Math.Round(Fields("ToOrder").Value, 1) = Fields("ToOrder").Value Then
                Me.ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 1)
            Else
                If Math.Round(Fields("ToOrder").Value, 2) = Fields("ToOrder").Value Then
                    Me.ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 2)
                Else
                    If Math.Round(Fields("ToOrder").Value, 3) = Fields("ToOrder").Value Then
                        Me.ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 3)
                    Else
                        Me.ToOrder1.Value = Math.Round(Fields("ToOrder").Value, 4)
                    End If
                End If
            End If
        End If

        ' TransferOrder into TransferOrder1, by the same steps.
        If Math.Round(Fields("TransferOrder").Value, 0) = Fields("TransferOrder").Value Then
            Me.TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 0)
        Else
            If Math.Round(Fields("TransferOrder").Value, 1) = Fields("TransferOrder").Value Then
                Me.TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 1)
            Else
                If Math.Round(Fields("TransferOrder").Value, 2) = Fields("TransferOrder").Value Then
                    Me.TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 2)
                Else
                    If Math.Round(Fields("TransferOrder").Value, 3) = Fields("TransferOrder").Value Then
                        Me.TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 3)
                    Else
                        Me.TransferOrder1.Value = Math.Round(Fields("TransferOrder").Value, 4)
                    End If
                End If
            End If
        End If

        ' Last quantity block, which rounds GoodsInTransit into GoodsInTransit1.
        If Math.Round(Fields("GoodsInTransit").Value, 0) = Fields("GoodsInTransit").Value Then
            Me.GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 0)
        Else
            If Math.Round(Fields("GoodsInTransit").Value, 1) = Fields("GoodsInTransit").Value Then
                Me.GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 1)
            Else
                If Math.Round(Fields("GoodsInTransit").Value, 2) = Fields("GoodsInTransit").Value Then
                    Me.GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 2)
                Else
                    If Math.Round(Fields("GoodsInTransit").Value, 3) = Fields("GoodsInTransit").Value Then
                        Me.GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 3)
                    Else
                        Me.GoodsInTransit1.Value = Math.Round(Fields("GoodsInTransit").Value, 4)
                    End If
                End If
            End If
        End If

        ' These zero tests read the box's Value after rounding, not the raw field, so they must
        ' stay after the cascades. A quantity such as 0.00004 was rounded to 0 above and shows as
        ' a dash here, although the field itself is not zero.
        If Me.TotalOnHand1.Value = 0 Then
            ' Setting Text replaces the formatted zero with a dash, so a zero quantity prints as -
            ' rather than 0.
            Me.TotalOnHand1.Text = "-"
        End If

        ' Same zero check for OnOrder1. Only an exact zero after rounding matches, so 0.0001 still
        ' prints as a number.
        If Me.OnOrder1.Value = 0 Then
            Me.OnOrder1.Text = "-"
        End If

        If Me.OnSO1.Value = 0 Then
            Me.OnSO1.Text = "-"
        End If

        ' Same zero check for Manufacture1.
        If Me.Manufacture1.Value = 0 Then
            Me.Manufacture1.Text = "-"
        End If

        If Me.EconomicOrderQty1.Value = 0 Then
            Me.EconomicOrderQty1.Text = "-"
        End If

        ' Same zero check for MinimumOrderQuantity1.
        If Me.MinimumOrderQuantity1.Value = 0 Then
            Me.MinimumOrderQuantity1.Text = "-"
        End If

        If Me.MinLevel1.Value = 0 Then
            Me.MinLevel1.Text = "-"
        End If

        ' Same zero check for MaxLevel1; a zero MinLevel1 above does not affect this box.
        If Me.MaxLevel1.Value = 0 Then
            Me.MaxLevel1.Text = "-"
        End If

        If Me.ToOrder1.Value = 0 Then
            Me.ToOrder1.Text = "-"
        End If

        ' Same zero check for TransferOrder1.
        If Me.TransferOrder1.Value = 0 Then
            Me.TransferOrder1.Text = "-"
        End If

        ' Last of the eleven zero checks. Each box is tested on its own, so a single row can mix
        ' dashes and numbers.
        If Me.GoodsInTransit1.Value = 0 Then
            Me.GoodsInTransit1.Text = "-"
        End If

    End Sub
End Class
End Namespace
