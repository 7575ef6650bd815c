' Adds a nested Friend enum to the reorder window class, giving four kinds of purchase document
' fixed integer values from 0 to 3.
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.DAL
Imports Palladium.Controls
Imports DevExpress.Xpf.Grid
Imports System.Windows.Controls.Primitives
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Printing
Imports DevExpress.Xpf.Core
Imports System.Windows
Imports NorreLio.PalladiumEnterprise.PalladiumControls
Namespace NorreLio.PalladiumEnterprise
 Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    ''' <summary>
    ''' Explicit values pin each member's number, so reordering these lines would not change what an
    ''' integer cast to this enum means.
    ''' </summary>
    Friend Enum PurchaseType
        PurchaseInvoice = 0
        PurchaseOrder = 1
        Requisition = 2
        PurchaseReturns = 3
    End Enum

End Class
End Namespace
