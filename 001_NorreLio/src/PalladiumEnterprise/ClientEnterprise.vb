Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The client of the card-processing service that the sales form holds for client-side card
''' payments (frmSales.oClientRetail / oClientTest); no code here calls it.
''' </summary>
Public Class ClientEnterprise
End Class
End Namespace
