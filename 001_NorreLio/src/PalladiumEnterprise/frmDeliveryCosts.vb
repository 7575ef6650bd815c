Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The delivery costs of a sales document. Its callers (the sales form and the sales quote) fill
''' one row per cost (included, item, description, billing method, cost, tax
''' code) and, on OK, take back the included rows' costs; only the Include tick and the cost are
''' edited here.
''' </summary>
Public Class frmDeliveryCosts

    Public Sub New()
        InitializeComponent()
        flxDeliveryCosts.Cols(0).Caption = "Include"
        flxDeliveryCosts.Cols(0).DataType = GetType(Boolean)
        flxDeliveryCosts.Cols(1).Caption = "Item"
        flxDeliveryCosts.Cols(2).Caption = "Description"
        flxDeliveryCosts.Cols(3).Caption = "Billing Method"
        flxDeliveryCosts.Cols(4).Caption = "Cost"
        flxDeliveryCosts.Cols(4).DataType = GetType(Decimal)
        flxDeliveryCosts.Cols(5).Caption = "Tax Code"
        For c As Integer = 1 To 5
            flxDeliveryCosts.Cols(c).AllowEditing = (c = 4)
        Next
    End Sub

End Class
End Namespace
