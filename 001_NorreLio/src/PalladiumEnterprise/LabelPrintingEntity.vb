' Two plain data holders for label printing: LabelPrintingEntity carries one stock item's label
' fields (part, location, price, received quantity, serial/lot, bin and bin quantities), and
' BulkPrintingData carries header fields for a goods-received batch. String members start as empty
' strings rather than Nothing, while SerialUserData and BinQty start as Nothing.
#Region " Imports "
#End Region
Namespace NorreLio.PalladiumEnterprise
Public Class LabelPrintingEntity
#Region " Public Properties "
    Public Property PartNumber As String = ""
    Public Property Description As String = ""
    Public Property Location As String = ""
    Public Property Price As Decimal
    Public Property RecdStockQty As Decimal
    Public Property ItemType As String = ""
    Public Property SerialLotNo As String = ""
    Public Property InventorySerial As Boolean
    Public Property Bin As String = ""
    Public Property SerialUserData As clSerialNumbers
    Public Property BinQty As List(Of Global.Palladium.DAL.InvBinExt)
#End Region
End Class

Public Class BulkPrintingData
    Public GRVDocNumber As String = ""
    Public PONumber As String = ""
    ''' <summary>
    ''' These dates are nullable, so a missing date reads as Nothing instead of a default Date
    ''' value.
    ''' </summary>
    Public GRVDate As Date?
    Public ReqDate As Date?
    Public DeliveryNoteNumber As String = ""
    Public GRVField1 As String = ""
    Public GRVField2 As String = ""
    Public GRVField3 As String = ""
    Public GRVField4 As String = ""
    Public GRVField5 As String = ""
    Public GRVField6 As String = ""
    Public GRVField7 As String = ""
    Public GRVField8 As String = ""
    Public GRVField9 As String = ""
    Public GRVField10 As String = ""
    Public GRVField11 As String = ""
    Public GRVField12 As String = ""
    Public BarCode As Integer = 0
End Class
End Namespace
