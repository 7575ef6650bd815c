' Formats an asset listing report. At report start, a currency-decimal setting decides whether the
' four money fields show two decimals or whole numbers. Each detail row then shows its quantity
' with as few decimals as keep its value, up to three, and puts a dash in place of any zero. A
' group header with a blank location reads "No Location".
Option Explicit On

Imports GrapeCity.ActiveReports

Namespace NorreLio.PalladiumEnterprise
Public Class arAssetListing

    Private Sub arAssetListing_ReportStart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart

        ' Only a setting of exactly 2 gives two decimals; any other value, including 3, falls
        ' through to whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then

            decPurchasePrice1.OutputFormat = "#,##0.00"
            decReplacementValue1.OutputFormat = "#,##0.00"
            decSalvageValue1.OutputFormat = "#,##0.00"
            decInsuredValue1.OutputFormat = "#,##0.00"
        Else
            decPurchasePrice1.OutputFormat = "#,##0"
            decReplacementValue1.OutputFormat = "#,##0"
            decSalvageValue1.OutputFormat = "#,##0"
            decInsuredValue1.OutputFormat = "#,##0"
        End If

    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format

        ' Tries 0, 1, then 2 decimals and keeps the first rounding that equals the field.
        ' Otherwise it rounds to 3, so 2.50 shows as 2.5 and 1.23456 as 1.235.
        If Math.Round(Me.Fields("decQuantity").Value, 0) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 0)
        ElseIf Math.Round(Me.Fields("decQuantity").Value, 1) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 1)
        ElseIf Math.Round(Me.Fields("decQuantity").Value, 2) = Me.Fields("decQuantity").Value Then
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 2)
        Else
            Me.decQuantity1.Value = Math.Round(Me.Fields("decQuantity").Value, 3)
        End If

        ' These run after the quantity is set, so a zero quantity or amount shows a dash instead
        ' of its formatted text.
        If Me.decQuantity1.Value = 0 Then Me.decQuantity1.Text = "-"
        If Me.decPurchasePrice1.Value = 0 Then Me.decPurchasePrice1.Text = "-"
        If Me.decReplacementValue1.Value = 0 Then Me.decReplacementValue1.Text = "-"
        If Me.decSalvageValue1.Value = 0 Then Me.decSalvageValue1.Text = "-"
        If Me.decInsuredValue1.Value = 0 Then Me.decInsuredValue1.Text = "-"


    End Sub

    Private Sub GroupHeaderSection2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupHeaderSection2.Format

        If Me.GroupNamestrLocation1.Text = "" Then Me.GroupNamestrLocation1.Text = "No Location"

    End Sub

End Class
End Namespace
