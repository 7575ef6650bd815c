' Adds two nested types to the item picker form: an enumeration of the kinds of inventory record a
' search can be limited to, and a structure carrying one chosen item's code, description and
' quantity, with no logic or shared state.
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DAL.CLASS_CB_TRANS_TYPE
Imports Palladium.DAL.Class_POS
Imports System.Data.SqlClient
Imports Palladium.Entities
Imports PalladiumControls
Imports NorreLio.Palladium.DataAccess
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.Views
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPickerNew
    Inherits System.Windows.Forms.Form

#Region "Public Enum and Structure"
    ''' <summary>
    ''' Values are set explicitly and skip 6 and 7, so integers map by these numbers, not by
    ''' declaration order.
    ''' </summary>
    Enum InvTypeFind
        ItemService = 0
        Item = 1
        Service = 2
        Journal = 3
        BOMItemsOnly = 4
        ItemServiceAndJournal = 5
        NoExpenseNoBarcode = 8
        NoBarcodeInvItemsOnly = 9
        SNLotTracking = 10
        Buyout = 11
        ItemServiceBuyout = 12
        ItemBuyout = 13
    End Enum

    Structure SelectedItem
        Public ItemCode As String
        Public ItemDescription As String
        Public Quantity As Decimal
    End Structure
#End Region

End Class
End Namespace
