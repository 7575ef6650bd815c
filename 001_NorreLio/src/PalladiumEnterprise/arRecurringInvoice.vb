' When the report starts, the display format of three price columns is chosen from DecimalPlaces:
' two decimals when it holds 2, whole numbers otherwise.
Imports System
Imports System.Windows.Forms
Imports DDCssLib
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Namespace NorreLio.PalladiumEnterprise
Partial Public Class arRecurringInvoice

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub arRecurringInvoice_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        ' Any other value, such as 0 or 3, takes the whole-number format, so 1234.5 shows as
        ' 1,235.
        If CType(Me.DecimalPlaces.Value, Double) = 2 Then
            Me.PriceExcl2.OutputFormat = "#,##0.00"
            Me.Tax3.OutputFormat = "#,##0.00"
            Me.Price_Incl4.OutputFormat = "#,##0.00"

        Else
            Me.PriceExcl2.OutputFormat = "#,##0"
            Me.Tax3.OutputFormat = "#,##0"
            Me.Price_Incl4.OutputFormat = "#,##0"
        End If
    End Sub


End Class
End Namespace
