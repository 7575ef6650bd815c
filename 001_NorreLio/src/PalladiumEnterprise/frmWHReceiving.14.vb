' Declares, inside the form class, a private enumeration that gives 64 named fields fixed integer
' positions from 1 to 64.
#Region " Imports "
Imports DevComponents.DotNetBar
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.PalladiumEnterprise.frmMain
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
   Inherits System.Windows.Forms.Form

	 ''' <summary>
	 ''' Values start at 1 and rise by one per member, so a value equals the member's place in the
	 ''' list; inserting a member mid-list shifts every later value. No member has value 0, so an
	 ''' unassigned GRVGrid variable, which defaults to 0, matches no name.
	 ''' </summary>
	 Private Enum GRVGrid
      PartNumber = 1
      Description = 2
      Location = 3
      ReceivedQty = 4
      BinCode = 5
      RemainQty = 6
      Unit = 7
      RecdStockQty = 8
      Unit1 = 9
      Price = 10
      TaxCode = 11
      Tax = 12
      Amount = 13
      TaxObj = 14
      BuyToStock = 15
      OrgPOQty = 16
      RemainPOStockQty = 17
      LPPBuyUnit = 18
      FixedCost = 19
      UseLPP = 20
      ItemType = 21
      InvField1 = 22
      InvField2 = 23
      InvField3 = 24
      InvField4 = 25
      InvField5 = 26
      InvField6 = 27
      LineField1 = 28
      LineField2 = 29
      LineField3 = 30
      LineField4 = 31
      LineField5 = 32
      LineField6 = 33
      LineField7 = 34
      LineField8 = 35
      LineField9 = 36
      LineField10 = 37
      LineField11 = 38
      LineField12 = 39
      ProjectName = 40
      CopiedDoc = 41
      CopiedDoc1 = 42
      BookmarkType = 43
      SerialLotNo = 44
      InventorySerial = 45
      DiscPer = 46
      DiscAmt = 47
      DiscAmtF = 48
      DiscTax = 49
      OrgRecdQty = 50
      Weight = 51
      VolumetricWeight = 52
      UOMWeight = 53
      DimensionProfile = 54
      DimensionGuid = 55
      SerialDimension = 56
      UidTransactionId = 57
      ExtendedDescription = 58
      BinId = 59
      RowId = 60
      OldQty = 61
      OldLocation = 62
      Bin = 63
      ''' <summary>
      ''' This member holds the highest value, 64; a new member appended after it keeps the sequence
      ''' unbroken only if given 65.
      ''' </summary>
      SODocItemLineNo = 64
   End Enum

End Class
End Namespace
