' Declares, as part of the partial form class, a private enumeration that gives 21 named members
' fixed integer values 0 through 20, so code in the class can refer to positions by name instead
' of bare numbers.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Export.Pdf

Imports System.ComponentModel
Imports System.Windows.Forms

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports System

Imports C1.Win.C1Schedule

Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHStockPick
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Values run consecutively from 0 with no gaps, so inserting or reordering a member shifts
   ''' every later value.
   ''' </summary>
   Private Enum FlxStockPickCols
      Col0 = 0
      Number = 1
      Description = 2
      Location = 3
      Order = 4
      Unit = 5
      Picked = 6
      BinCode = 7
      SerialLot = 8
      InventorySerialNumber = 9
      SerialLotType = 10
      SerialDimentionFlag = 11
      StockQty = 12
      SellFromStock = 13
      BinId = 14
      RowId = 15
      OldQty = 16
      Bin = 17
      PickBinId = 18
      Type = 19
      DiscountTax = 20
   End Enum

End Class
End Namespace
