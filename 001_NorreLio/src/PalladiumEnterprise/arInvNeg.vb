' Lays out an ActiveReports negative inventory corrections summary. At report start, money columns
' get two decimals or none, based on a system currency setting. Each Section3 format shows the
' quantity with the fewest decimals (up to three) that hold its value, and shows a dash for zero
' quantity, value or COGS. Section2 writes a title with the start and finish date parameters.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise


Public Class arInvNeg

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arInvNeg_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Only a setting of exactly 2 gives two decimals; any other value gives whole numbers.
        If mSystemVariables.PL_CurrencyDecimal = 2 Then
            SumofCOGS1.OutputFormat = "#,##0.00"
            ValueIn1.OutputFormat = "#,##0.00"
            COGS1.OutputFormat = "#,##0.00"
        Else
            SumofCOGS1.OutputFormat = "#,##0"
            ValueIn1.OutputFormat = "#,##0"
            COGS1.OutputFormat = "#,##0"
        End If
    End Sub

    Private Sub Section3_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section3.Format
        ' Tries 0, then 1, then 2 decimals: 12.5 fails 0 and keeps "#,##0.0"; 1.23456 passes none
        ' and is rounded to 1.235.
        If Math.Round(fields("QtyIn").Value, 0) = fields("QtyIn").Value Then
            Me.QtyIn1.OutputFormat = "#,##0"
            Me.QtyIn1.Value = Math.Round(fields("QtyIn").Value, 0)
        Else
            If Math.Round(fields("QtyIn").Value, 1) = fields("QtyIn").Value Then
                Me.QtyIn1.OutputFormat = "#,##0.0"
                Me.QtyIn1.Value = Math.Round(fields("QtyIn").Value, 1)
            Else
                If Math.Round(fields("QtyIn").Value, 2) = fields("QtyIn").Value Then
                    Me.QtyIn1.OutputFormat = "#,##0.00"
                    Me.QtyIn1.Value = Math.Round(fields("QtyIn").Value, 2)
                Else
                    Me.QtyIn1.OutputFormat = "#,##0.000"
                    Me.QtyIn1.Value = Math.Round(fields("QtyIn").Value, 3)
                End If
            End If
        End If
        ' This runs after the quantity is rounded, so 0.0004 becomes 0 and shows "-".
        If Me.QtyIn1.Value = 0 Then Me.QtyIn1.Text = "-"
        If Me.ValueIn1.Value = 0 Then Me.ValueIn1.Text = "-"
        If Me.COGS1.Value = 0 Then Me.COGS1.Text = "-"
    End Sub

    Private Sub Section2_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Section2.Format
        ' The dates are joined in using their default string form.
        Me.Text12.Text = "Negative Inventory Corrections Summary Report " & Parameters("StartDate").Value & " to " & Parameters("FinishDate").Value
    End Sub

End Class
End Namespace
