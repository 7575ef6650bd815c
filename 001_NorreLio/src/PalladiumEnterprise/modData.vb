' Holds plain data records for sales document lines, their bin allocations and serial or lot
' entries, scale import rows and SMS messages, along with typed collections over those records and
' a converter of class codes. A clSalesDocumentLine owns one list of clSalesDocumentLineBin and
' two separate clSerialNumbers collections, each created together with the line. clSerialNumbers
' adds case-insensitive lookups, and a filter on IsNewLotNumber, over its clSerialNumber items. No
' property in these records computes or validates anything, so totals, quantities and the links
' between records stay consistent only through the code that fills them. clSimplyGL keeps no state
' apart from a constant and maps an account type plus a source class code to one target number
' through nested Select Case tables.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Class clSalesDocumentLine
''' </summary>
Public Class clSalesDocumentLine
    ''' <summary>
    ''' Private Variable intLineNo
    ''' </summary>
    Private intLineNo As Integer = 0
    ''' <summary>
    ''' Private Variable strPartNumber
    ''' </summary>
    Private strPartNumber As String = ""
    ''' <summary>
    ''' Private Variable strLocation
    ''' </summary>
    Private strLocation As String = ""
    ''' <summary>
    ''' Private Variable decQty
    ''' </summary>
    Private decQty As Decimal = 0
    ''' <summary>
    ''' Private Variable strUnit
    ''' </summary>
    Private strUnit As String = ""
    ''' <summary>
    ''' Private Variable intType
    ''' </summary>
    Private intType As Integer = 1
    ''' <summary>
    ''' Private Variable strTaxCode
    ''' </summary>
    Private strTaxCode As String = ""
    ''' <summary>
    ''' Private Variable decPriceEaExc
    ''' </summary>
    Private decPriceEaExc As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineTotExc
    ''' </summary>
    Private decLineTotExc As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineTaxAmt
    ''' </summary>
    Private decLineTaxAmt As Decimal = 0
    ''' <summary>
    ''' Private Variable decPriceEaInc
    ''' </summary>
    Private decPriceEaInc As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineTotInc
    ''' </summary>
    Private decLineTotInc As Decimal = 0
    ''' <summary>
    ''' Private Variable decPriceEaExcF
    ''' </summary>
    Private decPriceEaExcF As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineTotExcF
    ''' </summary>
    Private decLineTotExcF As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineTaxAmtF
    ''' </summary>
    Private decLineTaxAmtF As Decimal = 0
    ''' <summary>
    ''' Private Variable decEaIncTaxF
    ''' </summary>
    Private decEaIncTaxF As Decimal = 0
    ''' <summary>
    ''' Private Variable decTotIncTaxF
    ''' </summary>
    Private decTotIncTaxF As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineDiscPerc
    ''' </summary>
    Private decLineDiscPerc As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineDiscAmt
    ''' </summary>
    Private decLineDiscAmt As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineDiscAmtF
    ''' </summary>
    Private decLineDiscAmtF As Decimal = 0
    ''' <summary>
    ''' Private Variable strInvField1
    ''' </summary>
    Private strInvField1 As String = ""
    ''' <summary>
    ''' Private Variable strInvField2
    ''' </summary>
    Private strInvField2 As String = ""
    ''' <summary>
    ''' Private Variable strInvField3
    ''' </summary>
    Private strInvField3 As String = ""
    ''' <summary>
    ''' Private Variable strInvField4
    ''' </summary>
    Private strInvField4 As String = ""
    ''' <summary>
    ''' Private Variable strInvField5
    ''' </summary>
    Private strInvField5 As String = ""
    ''' <summary>
    ''' Private Variable strInvField6
    ''' </summary>
    Private strInvField6 As String = ""
    ''' <summary>
    ''' Private Variable strLineField1
    ''' </summary>
    Private strLineField1 As String = ""
    ''' <summary>
    ''' Private Variable strLineField2
    ''' </summary>
    Private strLineField2 As String = ""
    ''' <summary>
    ''' Private Variable strLineField3
    ''' </summary>
    Private strLineField3 As String = ""
    ''' <summary>
    ''' Private Variable strLineField4
    ''' </summary>
    Private strLineField4 As String = ""
    ''' <summary>
    ''' Private Variable strLineField5
    ''' </summary>
    Private strLineField5 As String = ""
    ''' <summary>
    ''' Private Variable strLineField6
    ''' </summary>
    Private strLineField6 As String = ""
    ''' <summary>
    ''' Private Variable strLineField7
    ''' </summary>
    Private strLineField7 As String = ""
    ''' <summary>
    ''' Private Variable strLineField8
    ''' </summary>
    Private strLineField8 As String = ""
    ''' <summary>
    ''' Private Variable strLineField9
    ''' </summary>
    Private strLineField9 As String = ""
    ''' <summary>
    ''' Private Variable strLineField10
    ''' </summary>
    Private strLineField10 As String = ""
    ''' <summary>
    ''' Private Variable strLineField11
    ''' </summary>
    Private strLineField11 As String = ""
    ''' <summary>
    ''' Private Variable strLineField12
    ''' </summary>
    Private strLineField12 As String = ""
    ''' <summary>
    ''' Private Variable strPartExtendedDesc
    ''' </summary>
    Private strPartExtendedDesc As String = ""
    ''' <summary>
    ''' Backing field for BuyoutCost. Like the other Decimal amounts on the line it starts at 0, so
    ''' an amount that was never set cannot be told apart from a real zero.
    ''' </summary>
    Private decBuyoutCost As Decimal = 0
    ''' <summary>
    ''' Private Variable decItemWeight
    ''' </summary>
    Private decItemWeight As Decimal = 0
    ''' <summary>
    ''' Private Variable decVolumetricWeight
    ''' </summary>
    Private decVolumetricWeight As Decimal = 0
    ''' <summary>
    ''' Private Variable bitContainerItem
    ''' </summary>
    Private bitContainerItem As Boolean
    ''' <summary>
    ''' Private Variable strPartDesc
    ''' </summary>
    Private strPartDesc As String = ""
    ''' <summary>
    ''' Private Variable decUnitPriceIncIF
    ''' </summary>
    Private decUnitPriceIncIF As Decimal = 0
    ''' <summary>
    ''' Private Variable decLineTotalIncIF
    ''' </summary>
    Private decLineTotalIncIF As Decimal = 0
    ''' <summary>
    ''' Private Variable objTaxOject
    ''' </summary>
    Private objTaxOject As Object = ""
    ''' <summary>
    ''' Private Variable boolDiscTax
    ''' </summary>
    Private boolDiscTax As Boolean = False
    ''' <summary>
    ''' Private Variable lstLineBin
    ''' </summary>
    Private lstLineBin As New List(Of clSalesDocumentLineBin)
    ''' <summary>
    ''' Private Variable decSellFromStock
    ''' </summary>
    Private decSellFromStock As Decimal
    ''' <summary>
    ''' Private Variable bitInventorySerialNumber
    ''' </summary>
    Private bitInventorySerialNumber As Boolean = False
    ''' <summary>
    ''' Private Variable bitDelCost
    ''' </summary>
    Private bitDelCost As Boolean
    ''' <summary>
    ''' Private Variable intBillingMethod
    ''' </summary>
    Private intBillingMethod As Integer
    ''' <summary>
    ''' Private Variable lstSerialLot
    ''' </summary>
    Private lstSerialLot As New clSerialNumbers
    ''' <summary>
    ''' Private Variable ListSingleRecodSerialLot
    ''' </summary>
    Private ListSingleRecodSerialLot As New clSerialNumbers
    ''' <summary>
    ''' Private Variable objUserData
    ''' </summary>
    Private objUserData As Object
    ''' <summary>
    ''' Private Variable intActualGridNoForImport
    ''' </summary>
    Private intActualGridNoForImport As Integer = 0

    ''' <summary>
    ''' Property LineNo
    ''' </summary>
    Property LineNo() As Integer
        Get
            ' Inside a Get, assigning to the property's own name sets the value returned, just as
            ' Return would. Every accessor of this class uses that form, and each getter or setter
            ' only reads or writes its one private field, with no validation or derived
            ' calculation.
            LineNo = intLineNo
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted here, including zero and negatives. Nothing in this class
            ' renumbers other lines or checks that line numbers are unique.
            intLineNo = value
        End Set
    End Property

    ''' <summary>
    ''' Property PartNumber
    ''' </summary>
    Property PartNumber() As String
        Get
            PartNumber = strPartNumber
        End Get
        Set(ByVal value As String)
            strPartNumber = value
        End Set
    End Property

    ''' <summary>
    ''' Property Location
    ''' </summary>
    Property Location() As String
        Get
            Location = strLocation
        End Get
        Set(ByVal value As String)
            strLocation = value
        End Set
    End Property

    ''' <summary>
    ''' Property Qty
    ''' </summary>
    Property Qty() As Decimal
        Get
            ' Qty is stored apart from the bin quantities in LineBin and the quantities in the
            ' serial and lot collections. Setting it neither updates nor checks those, so the
            ' caller must keep them in agreement.
            Qty = decQty
        End Get
        Set(ByVal value As Decimal)
            decQty = value
        End Set
    End Property

    ''' <summary>
    ''' Property Unit
    ''' </summary>
    Property Unit() As String
        Get
            Unit = strUnit
        End Get
        Set(ByVal value As String)
            strUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Property Type
    ''' </summary>
    Property Type() As Integer
        Get
            ' A new line reports Type 1, not 0, because intType is initialised to 1. Every other
            ' Integer field on this class starts at 0.
            Type = intType
        End Get
        Set(ByVal value As Integer)
            intType = value
        End Set
    End Property

    ''' <summary>
    ''' Property TaxCode
    ''' </summary>
    Property TaxCode() As String
        Get
            TaxCode = strTaxCode
        End Get
        Set(ByVal value As String)
            strTaxCode = value
        End Set
    End Property

    ''' <summary>
    ''' Property PriceEaExc
    ''' </summary>
    Property PriceEaExc() As Decimal
        Get
            PriceEaExc = decPriceEaExc
        End Get
        Set(ByVal value As Decimal)
            decPriceEaExc = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineTotExc
    ''' </summary>
    Property LineTotExc() As Decimal
        Get
            ' Setting PriceEaExc or Qty does not recompute LineTotExc, and none of the line's
            ' amount properties derive from one another, so whoever fills the line must set each
            ' total and tax figure itself. For example, Qty 3 with PriceEaExc 10 still leaves
            ' LineTotExc at 0 until it is assigned.
            LineTotExc = decLineTotExc
        End Get
        Set(ByVal value As Decimal)
            decLineTotExc = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineTaxAmt
    ''' </summary>
    Property LineTaxAmt() As Decimal
        Get
            LineTaxAmt = decLineTaxAmt
        End Get
        Set(ByVal value As Decimal)
            decLineTaxAmt = value
        End Set
    End Property

    ''' <summary>
    ''' Property PriceEaInc
    ''' </summary>
    Property PriceEaInc() As Decimal
        Get
            PriceEaInc = decPriceEaInc
        End Get
        Set(ByVal value As Decimal)
            decPriceEaInc = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineTotInc
    ''' </summary>
    Property LineTotInc() As Decimal
        Get
            LineTotInc = decLineTotInc
        End Get
        Set(ByVal value As Decimal)
            decLineTotInc = value
        End Set
    End Property

    ''' <summary>
    ''' Property PriceEaExcF
    ''' </summary>
    Property PriceEaExcF() As Decimal
        Get
            ' The F-suffixed amounts are stored independently of their unsuffixed counterparts. No
            ' conversion or copying between PriceEaExc and PriceEaExcF, or between any other such
            ' pair, happens in this class.
            PriceEaExcF = decPriceEaExcF
        End Get
        Set(ByVal value As Decimal)
            decPriceEaExcF = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineTotExcF
    ''' </summary>
    Property LineTotExcF() As Decimal
        Get
            LineTotExcF = decLineTotExcF
        End Get
        Set(ByVal value As Decimal)
            decLineTotExcF = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineTaxAmtF
    ''' </summary>
    Property LineTaxAmtF() As Decimal
        Get
            LineTaxAmtF = decLineTaxAmtF
        End Get
        Set(ByVal value As Decimal)
            decLineTaxAmtF = value
        End Set
    End Property

    ''' <summary>
    ''' Property EaIncTaxF
    ''' </summary>
    Property EaIncTaxF() As Decimal
        Get
            EaIncTaxF = decEaIncTaxF
        End Get
        Set(ByVal value As Decimal)
            decEaIncTaxF = value
        End Set
    End Property

    ''' <summary>
    ''' Property TotIncTaxF
    ''' </summary>
    Property TotIncTaxF() As Decimal
        Get
            TotIncTaxF = decTotIncTaxF
        End Get
        Set(ByVal value As Decimal)
            decTotIncTaxF = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineDiscPerc
    ''' </summary>
    Property LineDiscPerc() As Decimal
        Get
            ' LineDiscPerc and LineDiscAmt are independent fields. Setting the percentage does not
            ' fill in the amount, and neither value is bounded, so a percentage above 100 or below
            ' 0 is kept exactly as given.
            LineDiscPerc = decLineDiscPerc
        End Get
        Set(ByVal value As Decimal)
            decLineDiscPerc = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineDiscAmt
    ''' </summary>
    Property LineDiscAmt() As Decimal
        Get
            LineDiscAmt = decLineDiscAmt
        End Get
        Set(ByVal value As Decimal)
            decLineDiscAmt = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineDiscAmtF
    ''' </summary>
    Property LineDiscAmtF() As Decimal
        Get
            LineDiscAmtF = decLineDiscAmtF
        End Get
        Set(ByVal value As Decimal)
            decLineDiscAmtF = value
        End Set
    End Property

    ''' <summary>
    ''' Property InvField1
    ''' </summary>
    Property InvField1() As String
        Get
            ' InvField1 to InvField6 and LineField1 to LineField12 are free text slots that start
            ' as empty strings. An unset slot therefore reads as an empty string rather than
            ' Nothing, unless a caller assigns Nothing.
            InvField1 = strInvField1
        End Get
        Set(ByVal value As String)
            strInvField1 = value
        End Set
    End Property

    ''' <summary>
    ''' Property InvField2
    ''' </summary>
    Property InvField2() As String
        Get
            InvField2 = strInvField2
        End Get
        Set(ByVal value As String)
            strInvField2 = value
        End Set
    End Property

    ''' <summary>
    ''' Property InvField3
    ''' </summary>
    Property InvField3() As String
        Get
            InvField3 = strInvField3
        End Get
        Set(ByVal value As String)
            strInvField3 = value
        End Set
    End Property

    ''' <summary>
    ''' Property InvField4
    ''' </summary>
    Property InvField4() As String
        Get
            InvField4 = strInvField4
        End Get
        Set(ByVal value As String)
            strInvField4 = value
        End Set
    End Property

    ''' <summary>
    ''' Property InvField5
    ''' </summary>
    Property InvField5() As String
        Get
            InvField5 = strInvField5
        End Get
        Set(ByVal value As String)
            strInvField5 = value
        End Set
    End Property

    ''' <summary>
    ''' Property InvField6
    ''' </summary>
    Property InvField6() As String
        Get
            InvField6 = strInvField6
        End Get
        Set(ByVal value As String)
            strInvField6 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField1
    ''' </summary>
    Property LineField1() As String
        Get
            LineField1 = strLineField1
        End Get
        Set(ByVal value As String)
            strLineField1 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField2
    ''' </summary>
    Property LineField2() As String
        Get
            LineField2 = strLineField2
        End Get
        Set(ByVal value As String)
            strLineField2 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField3
    ''' </summary>
    Property LineField3() As String
        Get
            LineField3 = strLineField3
        End Get
        Set(ByVal value As String)
            strLineField3 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField4
    ''' </summary>
    Property LineField4() As String
        Get
            LineField4 = strLineField4
        End Get
        Set(ByVal value As String)
            strLineField4 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField5
    ''' </summary>
    Property LineField5() As String
        Get
            LineField5 = strLineField5
        End Get
        Set(ByVal value As String)
            strLineField5 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField6
    ''' </summary>
    Property LineField6() As String
        Get
            LineField6 = strLineField6
        End Get
        Set(ByVal value As String)
            strLineField6 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField7
    ''' </summary>
    Property LineField7() As String
        Get
            LineField7 = strLineField7
        End Get
        Set(ByVal value As String)
            strLineField7 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField8
    ''' </summary>
    Property LineField8() As String
        Get
            LineField8 = strLineField8
        End Get
        Set(ByVal value As String)
            strLineField8 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField9
    ''' </summary>
    Property LineField9() As String
        Get
            LineField9 = strLineField9
        End Get
        Set(ByVal value As String)
            strLineField9 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField10
    ''' </summary>
    Property LineField10() As String
        Get
            LineField10 = strLineField10
        End Get
        Set(ByVal value As String)
            strLineField10 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField11
    ''' </summary>
    Property LineField11() As String
        Get
            LineField11 = strLineField11
        End Get
        Set(ByVal value As String)
            strLineField11 = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineField12
    ''' </summary>
    Property LineField12() As String
        Get
            LineField12 = strLineField12
        End Get
        Set(ByVal value As String)
            strLineField12 = value
        End Set
    End Property

    ''' <summary>
    ''' Property PartExtendedDesc
    ''' </summary>
    Property PartExtendedDesc() As String
        Get
            PartExtendedDesc = strPartExtendedDesc
        End Get
        Set(ByVal value As String)
            strPartExtendedDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Property BuyoutCost
    ''' </summary>
    Property BuyoutCost() As Decimal
        Get
            BuyoutCost = decBuyoutCost
        End Get
        Set(ByVal value As Decimal)
            decBuyoutCost = value
        End Set
    End Property

    ''' <summary>
    ''' Property ItemWeight
    ''' </summary>
    Property ItemWeight() As Decimal
        Get
            ItemWeight = decItemWeight
        End Get
        Set(ByVal value As Decimal)
            decItemWeight = value
        End Set
    End Property

    ''' <summary>
    ''' Property VolumetricWeight
    ''' </summary>
    Property VolumetricWeight() As Decimal
        Get
            VolumetricWeight = decVolumetricWeight
        End Get
        Set(ByVal value As Decimal)
            decVolumetricWeight = value
        End Set
    End Property

    ''' <summary>
    ''' Property ContainerItem
    ''' </summary>
    Property ContainerItem() As Boolean
        Get
            ' bitContainerItem has no initializer, so a new line reports False, the Boolean
            ' default.
            ContainerItem = bitContainerItem
        End Get
        Set(ByVal value As Boolean)
            bitContainerItem = value
        End Set
    End Property

    ''' <summary>
    ''' Property PartDesc
    ''' </summary>
    Property PartDesc() As String
        Get
            PartDesc = strPartDesc
        End Get
        Set(ByVal value As String)
            strPartDesc = value
        End Set
    End Property

    ''' <summary>
    ''' Property UnitPriceIncIF
    ''' </summary>
    Property UnitPriceIncIF() As Decimal
        Get
            ' UnitPriceIncIF and LineTotalIncIF are stored alone and are not derived from the
            ' other price or total fields; a caller must set both.
            UnitPriceIncIF = decUnitPriceIncIF
        End Get
        Set(ByVal value As Decimal)
            decUnitPriceIncIF = value
        End Set
    End Property

    ''' <summary>
    ''' Property LineTotalIncIF
    ''' </summary>
    Property LineTotalIncIF() As Decimal
        Get
            LineTotalIncIF = decLineTotalIncIF
        End Get
        Set(ByVal value As Decimal)
            decLineTotalIncIF = value
        End Set
    End Property

    ''' <summary>
    ''' Property ActualGridNoForImport
    ''' </summary>
    Property ActualGridNoForImport() As Integer
        Get
            ' Starts at 0 and is stored separately from LineNo, so the two numbers are not kept
            ' equal by this class.
            ActualGridNoForImport = intActualGridNoForImport
        End Get
        Set(value As Integer)
            intActualGridNoForImport = value
        End Set
    End Property

    ''' <summary>
    ''' Property TaxOject
    ''' </summary>
    Property TaxOject() As Object
        Get
            ' objTaxOject starts as an empty String rather than Nothing, so an Is Nothing test on
            ' a new line's TaxOject gives False. Code that reads it must cope with a String as
            ' well as whatever object a caller later assigns.
            TaxOject = objTaxOject
        End Get
        Set(value As Object)
            objTaxOject = value
        End Set
    End Property
    ''' <summary>
    ''' boolDiscTax is initialised to False, so a new line reports False until it is set. The flag
    ''' is not linked to the discount amounts and changes none of them.
    ''' </summary>
    Property IsDiscountTax() As Boolean
        Get
            IsDiscountTax = boolDiscTax
        End Get
        Set(value As Boolean)
            boolDiscTax = value
        End Set
    End Property
    ''' <summary>
    ''' The list is created with the line, so it is empty rather than Nothing by default. The getter
    ''' hands back that same list, so Add calls through LineBin change the line's bins directly. The
    ''' setter replaces the whole list and accepts Nothing.
    ''' </summary>
    Property LineBin() As List(Of clSalesDocumentLineBin)
        Get
            LineBin = Me.lstLineBin
        End Get
        Set(value As List(Of clSalesDocumentLineBin))
            lstLineBin = value
        End Set
    End Property
    ''' <summary>
    ''' decSellFromStock has no initializer, but a Decimal defaults to 0. It is kept apart from Qty
    ''' and from the bin quantities, with no check that it stays within either.
    ''' </summary>
    Property SellFromStock() As Decimal
        Get
            SellFromStock = decSellFromStock
        End Get
        Set(value As Decimal)
            decSellFromStock = value
        End Set
    End Property
    ''' <summary>
    ''' Each line creates its own clSerialNumbers, so this returns an empty collection until items
    ''' are added. The getter returns that same collection, so items added through it land on the
    ''' line. The setter swaps the collection wholesale.
    ''' </summary>
    Property ListSerialLot() As clSerialNumbers
        Get
            ListSerialLot = lstSerialLot
        End Get
        Set(value As clSerialNumbers)
            lstSerialLot = value
        End Set
    End Property

    ''' <summary>
    ''' bitInventorySerialNumber starts False. This flag does not change or check the contents of
    ''' ListSerialLot or SingleRecodSerialLot.
    ''' </summary>
    Public Property InventorySerialNumber As Boolean
        Get
            InventorySerialNumber = bitInventorySerialNumber
        End Get
        Set(value As Boolean)
            bitInventorySerialNumber = value
        End Set
    End Property
    ''' <summary>
    ''' bitDelCost has no initializer, so IsDelCost is False on a new line.
    ''' </summary>
    Property IsDelCost() As Boolean
        Get
            IsDelCost = bitDelCost
        End Get
        Set(value As Boolean)
            bitDelCost = value
        End Set
    End Property
    ''' <summary>
    ''' This is a second clSerialNumbers owned by the line, separate from ListSerialLot. Entries
    ''' added to one collection do not appear in the other.
    ''' </summary>
    Property SingleRecodSerialLot() As clSerialNumbers
        Get
            SingleRecodSerialLot = ListSingleRecodSerialLot
        End Get
        Set(value As clSerialNumbers)
            ListSingleRecodSerialLot = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike TaxOject, objUserData has no initializer, so UserData is Nothing until a caller
    ''' assigns it.
    ''' </summary>
    Property UserData() As Object
        Get
            UserData = objUserData
        End Get
        Set(value As Object)
            objUserData = value
        End Set
    End Property
    ''' <summary>
    ''' intBillingMethod has no initializer, so BillingMethod is 0 on a new line; any Integer is
    ''' accepted.
    ''' </summary>
    Property BillingMethod() As Integer
        Get
            BillingMethod = intBillingMethod
        End Get
        Set(value As Integer)
            intBillingMethod = value
        End Set
    End Property
End Class
''' <summary>
''' Holds one bin allocation: the line and document it belongs to through LineNumber and InvDocId,
''' the bin by code and id, and a quantity. The type itself neither ties LineNumber to a
''' clSalesDocumentLine nor checks that bin quantities add up to the line's Qty.
''' </summary>
Public Class clSalesDocumentLineBin

    Private strInvDocId As String = ""
    Private intLineNumber As Integer = 0
    Private strBinCode As String = ""
    Private decQty As Decimal = 0
    Private intBinId As Integer

    ''' <summary>
    ''' The constructor goes through the BinId property and leaves it at 0, the same value an
    ''' Integer field holds by default. The string fields already start empty and Qty at 0.
    ''' </summary>
    Sub New()
        BinId = 0
    End Sub

    Property Qty() As Decimal
        Get
            Qty = decQty
        End Get
        Set(ByVal value As Decimal)
            decQty = value
        End Set
    End Property
    Property BinCode() As String
        Get
            BinCode = strBinCode
        End Get
        Set(ByVal value As String)
            strBinCode = value
        End Set
    End Property
    Property LineNumber() As Integer
        Get
            LineNumber = intLineNumber
        End Get
        Set(ByVal value As Integer)
            intLineNumber = value
        End Set
    End Property
    Property InvDocId() As String
        Get
            InvDocId = strInvDocId
        End Get
        Set(ByVal value As String)
            strInvDocId = value
        End Set
    End Property
    ''' <summary>
    ''' BinId is an Integer here, while clSalesDocumentSerialLot.BinID, clSerialNumber.BinID and
    ''' clSerialNumberAdjust.BinID are Long. Moving a Long id into this property narrows it and
    ''' fails on values beyond the Integer range.
    ''' </summary>
    Property BinId() As Integer
        Get
            BinId = intBinId
        End Get
        Set(ByVal value As Integer)
            intBinId = value
        End Set
    End Property

End Class
''' <summary>
''' Holds one serial or lot record for a document line: document id, line number, serial number,
''' quantity, bin id and an optional expiry. This type is separate from clSerialNumber, and no
''' conversion between the two exists in this file.
''' </summary>
Public Class clSalesDocumentSerialLot

    Private strInvDocID As String = ""
    Private intLineNo As Integer = 0
    Private strSerialNumber As String = ""
    Private decQty As Decimal = 0
    Private bitExpiryDate As Boolean = False
    ''' <summary>
    ''' Each instance takes the time it was constructed as its expiry, even while bitExpiryDate is
    ''' False. ExpiryDate is therefore meaningful only when IsExpiryDate is True.
    ''' </summary>
    Private dteExpiryDate As Date = Date.Now
    Private lngBinID As Long = 0
    Private _UserData As System.Object

    ''' <summary>
    ''' Overridable, so a derived class can replace how UserData is stored. It starts as Nothing,
    ''' and unlike the other accessors in this class it uses the Return form.
    ''' </summary>
    Public Overridable Property UserData() As Object
        Get
            Return _UserData
        End Get
        Set(ByVal Value As Object)
            _UserData = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 and accepts any Long; nothing here checks that the id matches a
    ''' clSalesDocumentLineBin.
    ''' </summary>
    Property BinID() As Long
        Get
            BinID = lngBinID
        End Get
        Set(ByVal value As Long)
            lngBinID = value
        End Set
    End Property
    Property ExpiryDate() As Date
        Get
            ExpiryDate = dteExpiryDate
        End Get
        Set(ByVal value As Date)
            dteExpiryDate = value
        End Set
    End Property
    ''' <summary>
    ''' This flag is the only indication of whether ExpiryDate holds a real value, because the date
    ''' field is never left empty.
    ''' </summary>
    Property IsExpiryDate() As Boolean
        Get
            IsExpiryDate = bitExpiryDate
        End Get
        Set(ByVal value As Boolean)
            bitExpiryDate = value
        End Set
    End Property
    Property Qty() As Decimal
        Get
            Qty = decQty
        End Get
        Set(ByVal value As Decimal)
            decQty = value
        End Set
    End Property
    Property SerialNumber() As String
        Get
            SerialNumber = strSerialNumber
        End Get
        Set(ByVal value As String)
            strSerialNumber = value
        End Set
    End Property
    Property LineNo() As Integer
        Get
            LineNo = intLineNo
        End Get
        Set(ByVal value As Integer)
            intLineNo = value
        End Set
    End Property
    Property InvDocID() As String
        Get
            InvDocID = strInvDocID
        End Get
        Set(ByVal value As String)
            strInvDocID = value
        End Set
    End Property

End Class
''' <summary>
''' Class clScaleImport
''' </summary>
Public Class clScaleImport

    ''' <summary>
    ''' Backing fields for the properties below. The constructor assigns each one through its
    ''' property, so a new instance has empty strings, zero quantity, False flags, a serial/lot type
    ''' of 0 and the current date and time as expiry.
    ''' </summary>
    Dim _strPartNumber As String
    Dim _strSerialLotNum As String
    Dim _dteExpiryDate As Date
    Dim _decScaleQty As Decimal
    Dim _strUnit As String
    Dim _blnInvSerialType As Boolean
    Dim _intSerialLotType As Integer
    Dim _blnExpiryDate As Boolean

    Sub New()
        strPartNumber = String.Empty
        strSerialLotNum = String.Empty
        ' The expiry defaults to the moment of construction even though blnExpiryDate is False.
        ' Read dteExpiryDate only when blnExpiryDate is True.
        dteExpiryDate = Date.Now
        decScaleQty = Decimal.Zero
        strUnit = String.Empty
        blnInvSerialType = False
        intSerialLotType = 0
        blnExpiryDate = False

    End Sub
    ''' <summary>
    ''' The properties keep the prefixed names of the values they carry and do a plain get or set
    ''' with no validation. A zero or negative decScaleQty, or an empty strPartNumber, is stored as
    ''' given.
    ''' </summary>
    Property strPartNumber As String
        Get
            Return _strPartNumber
        End Get
        Set(ByVal value As String)
            _strPartNumber = value
        End Set
    End Property
    Property strSerialLotNum As String
        Get
            Return _strSerialLotNum
        End Get
        Set(value As String)
            _strSerialLotNum = value
        End Set
    End Property
    Property dteExpiryDate As Date
        Get
            Return _dteExpiryDate
        End Get
        Set(value As Date)
            _dteExpiryDate = value
        End Set
    End Property
    Property decScaleQty As Decimal
        Get
            Return _decScaleQty
        End Get
        Set(ByVal value As Decimal)
            _decScaleQty = value
        End Set

    End Property
    Property strUnit As String
        Get
            Return _strUnit
        End Get
        Set(ByVal value As String)
            _strUnit = value
        End Set
    End Property
    Property blnInvSerialType As Boolean
        Get
            Return _blnInvSerialType
        End Get
        Set(ByVal value As Boolean)
            _blnInvSerialType = value
        End Set
    End Property
    ''' <summary>
    ''' This Integer code is held alongside blnInvSerialType, and the class does not check that the
    ''' two agree.
    ''' </summary>
    Property intSerialLotType As Integer
        Get
            Return _intSerialLotType
        End Get
        Set(value As Integer)
            _intSerialLotType = value
        End Set
    End Property
    Property blnExpiryDate As Boolean
        Get
            Return _blnExpiryDate
        End Get
        Set(value As Boolean)
            _blnExpiryDate = value
        End Set
    End Property
End Class

''' <summary>
''' A typed collection of clSerialNumber built on CollectionBase, which supplies Count, Clear and
''' RemoveAt. Both lookups are linear scans in insertion order, so their cost grows with the number
''' of entries.
''' </summary>
Public Class clSerialNumbers
    Inherits CollectionBase

    ''' <summary>
    ''' Appends at the end without checking for duplicates. Call SerialNumberExists first if a
    ''' serial may already be present.
    ''' </summary>
    Public Sub Add(ByVal MessageObject As clSerialNumber)
        InnerList.Add(MessageObject)
    End Sub

    ''' <summary>
    ''' As the default property, it lets a collection be indexed like col(0). An index outside 0 to
    ''' Count - 1 throws ArgumentOutOfRangeException from the underlying ArrayList, and DirectCast
    ''' throws InvalidCastException if something other than a clSerialNumber was added through
    ''' CollectionBase.List.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As clSerialNumber
        Get
            Return DirectCast(InnerList(Index), clSerialNumber)
        End Get
    End Property

    ''' <summary>
    ''' Scans in order and stops at the first match. CompareMethod.Text makes the comparison
    ''' case-insensitive, so "ab12" matches an entry "AB12". An empty collection returns False.
    ''' </summary>
    Public Function SerialNumberExists(ByVal SerialNumber As String) As Boolean
        For i As Integer = 0 To InnerList.Count - 1
            Dim sr As clSerialNumber = DirectCast(InnerList(i), clSerialNumber)
            If StrComp(SerialNumber, sr.SerialNumber, CompareMethod.Text) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Builds a new List holding the entries whose IsNewLotNumber is True, in collection order. The
    ''' entries are the same objects held in the collection, so changing one through the returned
    ''' list changes it here too, while adding to or removing from that list leaves the collection
    ''' alone. When nothing matches, it returns an empty list, never Nothing.
    ''' </summary>
    Public Function GetNewLotNumbers() As List(Of clSerialNumber)
        Dim returnList As New List(Of clSerialNumber)
        For i As Integer = 0 To InnerList.Count - 1
            Dim SerLot As clSerialNumber = DirectCast(InnerList(i), clSerialNumber)
            If SerLot.IsNewLotNumber = True Then
                returnList.Add(SerLot)
            End If
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' Uses the same case-insensitive comparison as SerialNumberExists, against each entry's
    ''' SerialNumber field. It returns the position of the first match, or -1 when there is no match
    ''' or the collection is empty.
    ''' </summary>
    Public Function GetIndexOfLotNumber(lotNumber As String) As Integer
        For i As Integer = 0 To InnerList.Count - 1
            Dim SerLot As clSerialNumber = DirectCast(InnerList(i), clSerialNumber)
            If StrComp(lotNumber, SerLot.SerialNumber, CompareMethod.Text) = 0 Then
                ' IndexOf compares with Equals, which clSerialNumber does not override, so it
                ' finds this exact object, and because the scan stops at its first match the
                ' result equals i. For example, with entries "A", "B", "c" and lotNumber "C", the
                ' loop matches at i = 2 and IndexOf returns 2.
                Return InnerList.IndexOf(SerLot)
            End If
        Next
        Return -1
    End Function

End Class

''' <summary>
''' A mutable record of one serial or lot entry. SerialNumber, Location and Unit have no initializer
''' and start as Nothing, Quantity starts at 0 and ExpiryDate at the Date default, so readers must
''' not assume these strings are non-Nothing.
''' </summary>
Public Class clSerialNumber
    Public SerialNumber As String
    Public Location As String
    Public Quantity As Decimal
    Public Unit As String
    ''' <summary>
    ''' ExpiryDateExists starts False and is the only marker of whether ExpiryDate was filled in.
    ''' </summary>
    Public ExpiryDateExists As Boolean
    Public ExpiryDate As Date
    Public LastDoc As String = ""
    Public LastStatus As Integer = 0
    Public SerialLotType As Integer = 0
    Public LineNumber As Integer = 0
    Public DimensionExists As Boolean = False
    Public Dimension As String = ""

    ''' <summary>
    ''' The Old fields mirror the current ones but are separate storage. Nothing in this class
    ''' copies current values into them, so they hold whatever a caller last assigned; OldQuantity
    ''' and OldExpiryDate start at their type defaults.
    ''' </summary>
    Public OldSerialNumber As String = ""
    Public OldSerialNumberGRV As String = ""
    Public OldLocation As String = ""
    Public OldQuantity As Decimal
    Public OldExpiryDate As Date
    Public OldLastDoc As String = ""
    Public OldLastStatus As Integer = 0
    Public OldSerialLotType As Integer = 0
    Public OldLineNumber As Integer = 0
    Public InvSerialType As String = ""
    Public BinID As Long = 0
    Public Bin As String = ""
    Public DocId As String = ""

    ''' <summary>
    ''' clSerialNumbers.GetNewLotNumbers reads this flag to choose entries. It defaults to False, so
    ''' only entries a caller has flagged are returned.
    ''' </summary>
    Public IsNewLotNumber As Boolean = False

End Class

''' <summary>
''' The same typed-collection pattern as clSerialNumbers: Add appends without a duplicate check, and
''' the default indexer casts back to clSerialNumberAdjust. It has no lookup helpers, so searching
''' means looping over the indexer.
''' </summary>
Public Class clSerialNumbersAdjusts
    Inherits CollectionBase

    Public Sub Add(ByVal MessageObject As clSerialNumberAdjust)
        InnerList.Add(MessageObject)
    End Sub

    Default Public ReadOnly Property SerialNumberAdjust(ByVal Index As Integer) As clSerialNumberAdjust
        Get
            Return DirectCast(InnerList(Index), clSerialNumberAdjust)
        End Get
    End Property
End Class

''' <summary>
''' Unlike clSerialNumber, this record carries its own PartNumber. Its string fields start empty
''' rather than Nothing, while ExpiryDate and BinID stay at their type defaults until assigned.
''' </summary>
Public Class clSerialNumberAdjust
    Public PartNumber As String = ""
    Public SerialNumber As String = ""
    Public LineNumber As Integer = 0
    Public Location As String = ""
    Public Quantity As Decimal = 0
    Public Unit As String = ""
    Public ExpiryDateExists As Boolean = False
    Public ExpiryDate As Date
    Public LastDoc As String = ""
    Public LastStatus As Integer = 0
    Public SerialLotType As Integer = 0
    Public DimensionExists As Boolean = False
    Public Dimension As String = ""
    Public BinID As Long
    Public Bin As String = ""
End Class

''' <summary>
''' Maps an account type and a source class code to a single target class number. The only shared
''' value is a constant, so one instance can serve any number of calls. Each converter matches codes
''' from 0 upward and codes from CL_PROVERSION upward as two separate blocks.
''' </summary>
Friend Class clSimplyGL


    ''' <summary>
    ''' Base of the second block of source codes, so CL_PROVERSION + 2 is 22. Source codes 10 to 19
    ''' have no explicit case in any converter and fall to Case Else.
    ''' </summary>
    Private Const CL_PROVERSION As Integer = 20

    ''' <summary>
    ''' Dispatches on AccountType 1 to 5. Any other AccountType matches no case, so the return value
    ''' is never assigned and the function returns 0, the Integer default. Example: ConvertClass(3,
    ''' 20) goes to ConvertSimplyEquity and returns 26.
    ''' </summary>
    Friend Function ConvertClass(ByVal AccountType As Integer, ByVal SimplyClass As Integer) As Integer

        Select Case AccountType
            Case 1
                ConvertClass = ConvertSimplyAsset(SimplyClass)
            Case 2
                ConvertClass = ConvertSimplyLiablility(SimplyClass)
            Case 3
                ConvertClass = ConvertSimplyEquity(SimplyClass)
            Case 4
                ConvertClass = ConvertSimplyRevenue(SimplyClass)
            Case 5
                ConvertClass = ConvertSimplyExpense(SimplyClass)
        End Select

    End Function

    ''' <summary>
    ''' Results lie between 0 and 9. Several source codes share a result, since 0, 3 and 7 all give
    ''' 0. Unmatched codes, including 10 to 19, negatives and anything above 27, give 9. Example:
    ''' 22, which is CL_PROVERSION + 2, returns 4.
    ''' </summary>
    Private Function ConvertSimplyAsset(ByVal SimplyClass As Integer) As Integer

        Select Case SimplyClass
            Case 0
                ConvertSimplyAsset = 0
            Case 1
                ConvertSimplyAsset = 1
            Case 2
                ConvertSimplyAsset = 2
            Case 3
                ConvertSimplyAsset = 0
            Case 4
                ConvertSimplyAsset = 3
            Case 5
                ConvertSimplyAsset = 9
            Case 6
                ConvertSimplyAsset = 5
            Case 7
                ConvertSimplyAsset = 0
            Case 8
                ConvertSimplyAsset = 7
            Case 9
                ConvertSimplyAsset = 9
            Case CL_PROVERSION
                ConvertSimplyAsset = 9
            Case CL_PROVERSION + 1
                ConvertSimplyAsset = 6
            Case CL_PROVERSION + 2
                ConvertSimplyAsset = 4
            Case CL_PROVERSION + 3
                ConvertSimplyAsset = 9
            Case CL_PROVERSION + 4
                ConvertSimplyAsset = 9
            Case CL_PROVERSION + 5
                ConvertSimplyAsset = 6
            Case CL_PROVERSION + 6
                ConvertSimplyAsset = 8
            Case CL_PROVERSION + 7
                ConvertSimplyAsset = 9
            Case Else
                ConvertSimplyAsset = 9
        End Select

    End Function

    ''' <summary>
    ''' Results lie between 10 and 20. Codes 0, 7, 8, 25 and 27 all give 10, and explicit cases run
    ''' up to CL_PROVERSION + 9, which is 29. Anything unmatched gives 14, the same as 5 and 9.
    ''' Example: 26, which is CL_PROVERSION + 6, returns 20.
    ''' </summary>
    Private Function ConvertSimplyLiablility(ByVal SimplyClass As Integer) As Integer

        Select Case SimplyClass

            Case 0
                ConvertSimplyLiablility = 10
            Case 1
                ConvertSimplyLiablility = 11
            Case 2
                ConvertSimplyLiablility = 11
            Case 3
                ConvertSimplyLiablility = 12
            Case 4
                ConvertSimplyLiablility = 13
            Case 5
                ConvertSimplyLiablility = 14
            Case 6
                ConvertSimplyLiablility = 19
            Case 7
                ConvertSimplyLiablility = 10
            Case 8
                ConvertSimplyLiablility = 10
            Case 9
                ConvertSimplyLiablility = 14
            Case CL_PROVERSION
                ConvertSimplyLiablility = 15
            Case CL_PROVERSION + 1
                ConvertSimplyLiablility = 16
            Case CL_PROVERSION + 2
                ConvertSimplyLiablility = 17
            Case CL_PROVERSION + 3
                ConvertSimplyLiablility = 18
            Case CL_PROVERSION + 4
                ConvertSimplyLiablility = 19
            Case CL_PROVERSION + 5
                ConvertSimplyLiablility = 10
            Case CL_PROVERSION + 6
                ConvertSimplyLiablility = 20
            Case CL_PROVERSION + 7
                ConvertSimplyLiablility = 10
            Case CL_PROVERSION + 8
                ConvertSimplyLiablility = 14
            Case CL_PROVERSION + 9
                ConvertSimplyLiablility = 14
            Case Else
                ConvertSimplyLiablility = 14


        End Select

    End Function

    ''' <summary>
    ''' Results lie between 21 and 28. Only codes 0 to 8 and 20 have explicit cases, so 9, 21 and
    ''' higher fall to Case Else and return 21, the same as code 0. Example: 7 returns 27 while 20
    ''' returns 26.
    ''' </summary>
    Private Function ConvertSimplyEquity(ByVal SimplyClass As Integer) As Integer

        Select Case SimplyClass
            Case 0
                ConvertSimplyEquity = 21
            Case 1
                ConvertSimplyEquity = 22
            Case 2
                ConvertSimplyEquity = 22
            Case 3
                ConvertSimplyEquity = 22
            Case 4
                ConvertSimplyEquity = 23
            Case 5
                ConvertSimplyEquity = 24
            Case 6
                ConvertSimplyEquity = 25
            Case 7
                ConvertSimplyEquity = 27
            Case 8
                ConvertSimplyEquity = 28
            Case CL_PROVERSION
                ConvertSimplyEquity = 26
            Case Else
                ConvertSimplyEquity = 21
        End Select

    End Function

    ''' <summary>
    ''' Results lie between 29 and 33. Only 0, 1 and 20 to 24 are explicit, and Case Else returns
    ''' 31, the same as CL_PROVERSION + 1. Example: 1 returns 32, while 2 has no case and returns
    ''' 31.
    ''' </summary>
    Private Function ConvertSimplyRevenue(ByVal SimplyClass As Integer) As Integer

        Select Case SimplyClass
            Case 0
                ConvertSimplyRevenue = 29
            Case 1
                ConvertSimplyRevenue = 32
            Case CL_PROVERSION
                ConvertSimplyRevenue = 30
            Case CL_PROVERSION + 1
                ConvertSimplyRevenue = 31
            Case CL_PROVERSION + 2
                ConvertSimplyRevenue = 30
            Case CL_PROVERSION + 3
                ConvertSimplyRevenue = 33
            Case CL_PROVERSION + 4
                ConvertSimplyRevenue = 33
            Case Else
                ConvertSimplyRevenue = 31
        End Select

    End Function

    ''' <summary>
    ''' Results lie between 34 and 45 but are not in source-code order; for example, 2 gives 41
    ''' while 3 gives 37. Case Else returns 44, the same as CL_PROVERSION + 6. Example: 28, which is
    ''' CL_PROVERSION + 8, returns 45, as does 27.
    ''' </summary>
    Private Function ConvertSimplyExpense(ByVal SimplyClass As Integer) As Integer
        Select Case SimplyClass
            Case 0
                ConvertSimplyExpense = 34
            Case 1
                ConvertSimplyExpense = 35
            Case 2
                ConvertSimplyExpense = 41
            Case 3
                ConvertSimplyExpense = 37
            Case CL_PROVERSION
                ConvertSimplyExpense = 36
            Case CL_PROVERSION + 1
                ConvertSimplyExpense = 38
            Case CL_PROVERSION + 2
                ConvertSimplyExpense = 39
            Case CL_PROVERSION + 3
                ConvertSimplyExpense = 40
            Case CL_PROVERSION + 4
                ConvertSimplyExpense = 42
            Case CL_PROVERSION + 5
                ConvertSimplyExpense = 43
            Case CL_PROVERSION + 6
                ConvertSimplyExpense = 44
            Case CL_PROVERSION + 7
                ConvertSimplyExpense = 45
            Case CL_PROVERSION + 8
                ConvertSimplyExpense = 45
            Case Else
                ConvertSimplyExpense = 44
        End Select

    End Function

End Class
''' <summary>
''' A typed collection of clSMSMessage in the same pattern as clSerialNumbers. Add appends without a
''' duplicate check, and the default Item indexer throws on an index outside 0 to Count - 1.
''' </summary>
Public Class clSMS
    Inherits CollectionBase

    Public Sub Add(ByVal MessageObject As clSMSMessage)
        InnerList.Add(MessageObject)
    End Sub

    Default Public ReadOnly Property Item(ByVal Index As Integer) As clSMSMessage
        Get
            Return DirectCast(InnerList(Index), clSMSMessage)
        End Get
    End Property
End Class
''' <summary>
''' CellNumber and Message have no initializer and start as Nothing, while ServerResponse starts
''' empty and Sent starts False. DatabaseID is 0 until assigned, and no code in this class sends a
''' message or sets Sent.
''' </summary>
Public Class clSMSMessage
    Public DatabaseID As Long
    Public ServerResponse As String = ""
    Public CellNumber As String
    Public Message As String
    Public Sent As Boolean = False
End Class
End Namespace
