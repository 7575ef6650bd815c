' Holds one sales document's header values and its lines in memory, with no database or
' calculation code of its own. Apart from StrField13 and StrField14, each property reads and
' writes one private field unchanged. Totals, VAT, discounts and weights therefore hold whatever a
' caller last set and are never derived from Lines or from each other. The constructor gives
' nearly every field an empty string, zero, False or the current time, so a new instance can be
' read without null checks. StrField13 and StrField14 keep their dates as text and convert on
' every read and write.
Namespace NorreLio.PalladiumEnterprise
Public Class clSalesDocument
    ''' <summary>
    ''' The constructor sets every string here to an empty string except stringReservedNumber. As a
    ''' result, strReservedNumber returns Nothing on a new instance.
    ''' </summary>
    Private strDocID, strCustAcct, strReference, strAddInfo, strCurrency, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strDelMethodCode, stringReservedNumber As String
    ''' <summary>
    ''' The constructor leaves only dteJournalDate alone, so JournalDate reads Date.MinValue until
    ''' it is set; the other four dates start at the construction time.
    ''' </summary>
    Private dteJournalDate, dteField13, dteField14, dteSystemDate, dteRequiredDate As Date
    ''' <summary>
    ''' bitPODRequired is not assigned in the constructor, but Boolean fields start False, so all
    ''' seven flags begin False.
    ''' </summary>
    Private bitCleared, bitIsForeign, boolReservedNumber, bitPrinted, bitEmailed, blnFromSO, bitPODRequired As Boolean
    ''' <summary>
    ''' All sixteen amounts start at zero. Each F-suffixed field is stored apart from its
    ''' counterpart, for example decSubTotal and decSubTotalF, and nothing here converts one into
    ''' the other with decExchange.
    ''' </summary>
    Private decSubTotal, decVAT, decTotal, decDelCost, decExchange, decDiscPerc, decDiscAmt, decTotalWeight, decTotalVolWeight, decSubTotalF, decVATF, decTotalF, decDelCostF, decDiscAmtF, decDiscAmtIncl, decDiscAmtInclF As Decimal
    ''' <summary>
    ''' Each document gets its own list from the constructor, and Lines hands out this same object
    ''' rather than a copy.
    ''' </summary>
    Private lineList As List(Of clSalesDocumentLine)
    Private strUserName, strCustName, strSoldTo, strShipTo, strSONumber, strSalesName, strTerm As String
    Private intlngJourID As Int64
    ''' <summary>
    ''' The constructor never sets this field, so StoreNumber returns Nothing until it is assigned.
    ''' A comparison with = "" still matches, because VB treats Nothing as an empty string there.
    ''' </summary>
    Private strStoreNumber As String
    Private intDept As Integer
    ''' <summary>
    ''' These fields hold dates as text for StrField13 and StrField14; an empty string stands for no
    ''' date.
    ''' </summary>
    Private stringField13, stringField14, strFreehandQuoteDocNumber, strstatusCode, strDelLocation As String

    Public Property DocID() As String
        Get
            Return strDocID
        End Get
        Set(ByVal Value As String)
            strDocID = Value
        End Set
    End Property

    Public Property CustAcct() As String
        Get
            Return strCustAcct
        End Get
        Set(ByVal Value As String)
            strCustAcct = Value
        End Set
    End Property

    Public Property JournalDate() As Date
        Get
            Return dteJournalDate
        End Get
        Set(ByVal Value As Date)
            dteJournalDate = Value
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return strReference
        End Get
        Set(ByVal Value As String)
            strReference = Value
        End Set
    End Property

    Public Property AddInfo() As String
        Get
            Return strAddInfo
        End Get
        Set(ByVal Value As String)
            strAddInfo = Value
        End Set
    End Property

    Public Property Cleared() As Boolean
        Get
            Return bitCleared
        End Get
        Set(ByVal Value As Boolean)
            bitCleared = Value
        End Set
    End Property

    ''' <summary>
    ''' IsForeign, Currency and Exchange are independent: setting one leaves the other two
    ''' unchanged.
    ''' </summary>
    Public Property IsForeign() As Boolean
        Get
            Return bitIsForeign
        End Get
        Set(ByVal Value As Boolean)
            bitIsForeign = Value
        End Set
    End Property

    Public Property Currency() As String
        Get
            Return strCurrency
        End Get
        Set(ByVal Value As String)
            strCurrency = Value
        End Set
    End Property

    ''' <summary>
    ''' SubTotal, VAT, Total and DelCost are plain stored values; changing Lines or the discount
    ''' properties does not update them.
    ''' </summary>
    Public Property SubTotal() As Decimal
        Get
            Return decSubTotal
        End Get
        Set(ByVal Value As Decimal)
            decSubTotal = Value
        End Set
    End Property

    Public Property VAT() As Decimal
        Get
            Return decVAT
        End Get
        Set(ByVal Value As Decimal)
            decVAT = Value
        End Set
    End Property

    Public Property Total() As Decimal
        Get
            Return decTotal
        End Get
        Set(ByVal Value As Decimal)
            decTotal = Value
        End Set
    End Property

    Public Property DelCost() As Decimal
        Get
            Return decDelCost
        End Get
        Set(ByVal Value As Decimal)
            decDelCost = Value
        End Set
    End Property


    ''' <summary>
    ''' SubTotalF, VATF, TotalF and DelCostF parallel SubTotal, VAT, Total and DelCost but are set
    ''' separately; no code here keeps a pair in step.
    ''' </summary>
    Public Property SubTotalF() As Decimal
        Get
            Return decSubTotalF
        End Get
        Set(ByVal Value As Decimal)
            decSubTotalF = Value
        End Set
    End Property

    Public Property VATF() As Decimal
        Get
            Return decVATF
        End Get
        Set(ByVal Value As Decimal)
            decVATF = Value
        End Set
    End Property

    Public Property TotalF() As Decimal
        Get
            Return decTotalF
        End Get
        Set(ByVal Value As Decimal)
            decTotalF = Value
        End Set
    End Property

    Public Property DelCostF() As Decimal
        Get
            Return decDelCostF
        End Get
        Set(ByVal Value As Decimal)
            decDelCostF = Value
        End Set
    End Property

    Public Property StoreNumber() As String
        Get
            Return strStoreNumber
        End Get
        Set(ByVal Value As String)
            strStoreNumber = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 from the constructor and has no other value until a caller assigns one.
    ''' </summary>
    Public Property Exchange() As Decimal
        Get
            Return decExchange
        End Get
        Set(ByVal Value As Decimal)
            decExchange = Value
        End Set
    End Property


    ''' <summary>
    ''' DiscPerc and DiscAmt are not linked; setting a percentage does not recalculate the amount or
    ''' the totals.
    ''' </summary>
    Public Property DiscPerc() As Decimal
        Get
            Return decDiscPerc
        End Get
        Set(ByVal Value As Decimal)
            decDiscPerc = Value
        End Set
    End Property

    Public Property DiscAmt() As Decimal
        Get
            Return decDiscAmt
        End Get
        Set(ByVal Value As Decimal)
            decDiscAmt = Value
        End Set
    End Property

    Public Property DiscAmtF() As Decimal
        Get
            Return decDiscAmtF
        End Get
        Set(ByVal Value As Decimal)
            decDiscAmtF = Value
        End Set
    End Property

    Public Property Field1() As String
        Get
            Return strField1
        End Get
        Set(ByVal Value As String)
            strField1 = Value
        End Set
    End Property

    Public Property Field2() As String
        Get
            Return strField2
        End Get
        Set(ByVal Value As String)
            strField2 = Value
        End Set
    End Property

    Public Property Field3() As String
        Get
            Return strField3
        End Get
        Set(ByVal Value As String)
            strField3 = Value
        End Set
    End Property

    Public Property Field4() As String
        Get
            Return strField4
        End Get
        Set(ByVal Value As String)
            strField4 = Value
        End Set
    End Property

    Public Property Field5() As String
        Get
            Return strField5
        End Get
        Set(ByVal Value As String)
            strField5 = Value
        End Set
    End Property

    Public Property Field6() As String
        Get
            Return strField6
        End Get
        Set(ByVal Value As String)
            strField6 = Value
        End Set
    End Property

    Public Property Field7() As String
        Get
            Return strField7
        End Get
        Set(ByVal Value As String)
            strField7 = Value
        End Set
    End Property

    Public Property Field8() As String
        Get
            Return strField8
        End Get
        Set(ByVal Value As String)
            strField8 = Value
        End Set
    End Property

    Public Property Field9() As String
        Get
            Return strField9
        End Get
        Set(ByVal Value As String)
            strField9 = Value
        End Set
    End Property

    Public Property Field10() As String
        Get
            Return strField10
        End Get
        Set(ByVal Value As String)
            strField10 = Value
        End Set
    End Property

    Public Property Field11() As String
        Get
            Return strField11
        End Get
        Set(ByVal Value As String)
            strField11 = Value
        End Set
    End Property

    Public Property Field12() As String
        Get
            Return strField12
        End Get
        Set(ByVal Value As String)
            strField12 = Value
        End Set
    End Property

    ''' <summary>
    ''' Field13 and Field14 are Date-backed and start at the construction time. They share no
    ''' storage with StrField13 and StrField14, which start empty and read as Date.MinValue.
    ''' </summary>
    Public Property Field13() As Date
        Get
            Return dteField13
        End Get
        Set(ByVal Value As Date)
            dteField13 = Value
        End Set
    End Property

    Public Property Field14() As Date
        Get
            Return dteField14
        End Get
        Set(ByVal Value As Date)
            dteField14 = Value
        End Set
    End Property

    Public Property DeliveryMethod() As String
        Get
            Return strDelMethodCode
        End Get
        Set(ByVal Value As String)
            strDelMethodCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the live list, so adding or removing items on the result changes this document
    ''' directly. The setter accepts any list, including Nothing, after which Lines returns Nothing
    ''' until it is replaced.
    ''' </summary>
    Public Property Lines() As List(Of clSalesDocumentLine)
        Get
            Return lineList
        End Get
        Set(ByVal Value As List(Of clSalesDocumentLine))
            lineList = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the totals, TotalWeight and TotalVolWeight are not summed from Lines; they hold
    ''' whatever was last assigned.
    ''' </summary>
    Public Property TotalWeight() As Decimal
        Get
            Return decTotalWeight
        End Get
        Set(ByVal Value As Decimal)
            decTotalWeight = Value
        End Set
    End Property

    Public Property TotalVolWeight() As Decimal
        Get
            Return decTotalVolWeight
        End Get
        Set(ByVal Value As Decimal)
            decTotalVolWeight = Value
        End Set
    End Property

    Public Property lngJourID() As Int64
        Get
            Return intlngJourID
        End Get
        Set(ByVal Value As Int64)
            intlngJourID = Value
        End Set
    End Property

    Public Property SystemDate() As Date
        Get
            Return dteSystemDate
        End Get
        Set(ByVal Value As Date)
            dteSystemDate = Value
        End Set
    End Property

    Public Property RequiredDate() As Date
        Get
            Return dteRequiredDate
        End Get
        Set(ByVal Value As Date)
            dteRequiredDate = Value
        End Set
    End Property

    ''' <summary>
    ''' bitReservedNumber and strReservedNumber are separate: the flag starts False and the text
    ''' starts as Nothing, and setting either leaves the other unchanged.
    ''' </summary>
    Public Property bitReservedNumber() As Boolean
        Get
            Return boolReservedNumber
        End Get
        Set(ByVal value As Boolean)
            boolReservedNumber = value
        End Set
    End Property

    Public Property strReservedNumber() As String
        Get
            Return stringReservedNumber
        End Get
        Set(ByVal value As String)
            stringReservedNumber = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return strUserName
        End Get
        Set(ByVal Value As String)
            strUserName = Value
        End Set
    End Property

    Public Property CustName() As String
        Get
            Return strCustName
        End Get
        Set(ByVal Value As String)
            strCustName = Value
        End Set
    End Property

    Public Property SoldTo() As String
        Get
            Return strSoldTo
        End Get
        Set(ByVal Value As String)
            strSoldTo = Value
        End Set
    End Property

    Public Property ShipTo() As String
        Get
            Return strShipTo
        End Get
        Set(ByVal Value As String)
            strShipTo = Value
        End Set
    End Property

    Public Property FromSO() As Boolean
        Get
            Return blnFromSO
        End Get
        Set(ByVal Value As Boolean)
            blnFromSO = Value
        End Set
    End Property

    Public Property SONumber() As String
        Get
            Return strSONumber
        End Get
        Set(ByVal Value As String)
            strSONumber = Value
        End Set
    End Property

    Public Property IsPrinted() As Boolean
        Get
            Return bitPrinted
        End Get
        Set(ByVal Value As Boolean)
            bitPrinted = Value
        End Set
    End Property
    Public Property IsEmailed() As Boolean
        Get
            Return bitEmailed
        End Get
        Set(ByVal Value As Boolean)
            bitEmailed = Value
        End Set
    End Property

    Public Property SalesName() As String
        Get
            Return strSalesName
        End Get
        Set(ByVal Value As String)
            strSalesName = Value
        End Set
    End Property

    Public Property Term() As String
        Get
            Return strTerm
        End Get
        Set(ByVal Value As String)
            strTerm = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes stringField13 as a Date: the text is parsed on each read and a Date is formatted on
    ''' each write, so no Date is kept between calls.
    ''' </summary>
    Public Property StrField13() As Date
        Get
            ' An empty backing string reads as Date.MinValue; a Nothing field also passes this
            ' test, because VB string comparison treats Nothing as empty. Any other text goes
            ' through CDate, which parses with the current culture.
            Return If(stringField13 = "", Date.MinValue, CDate(stringField13))
        End Get
        Set(ByVal Value As Date)
            ' CStr formats with the current culture and drops fractions of a second, so 750
            ' milliseconds set here are gone on the next read. Reading under a different culture
            ' than the one used for the write can parse differently or throw.
            stringField13 = CStr(Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same text-backed conversion as StrField13, applied to stringField14, with the same
    ''' rules for empty strings and culture.
    ''' </summary>
    Public Property StrField14() As Date
        Get
            Return If(stringField14 = "", Date.MinValue, CDate(stringField14))
        End Get
        Set(ByVal Value As Date)
            stringField14 = CStr(Value)
        End Set
    End Property

    Public Property Dept() As Integer
        Get
            Return intDept
        End Get
        Set(ByVal Value As Integer)
            intDept = Value
        End Set
    End Property
    Public Property FreehandQuoteDocNumber() As String
        Get
            Return strFreehandQuoteDocNumber
        End Get
        Set(ByVal value As String)
            strFreehandQuoteDocNumber = value
        End Set
    End Property
    Public Property statusCode() As String
        Get
            Return strstatusCode
        End Get
        Set(ByVal value As String)
            strstatusCode = value
        End Set
    End Property
    Public Property DelLocation() As String
        Get
            Return strDelLocation
        End Get
        Set(ByVal value As String)
            strDelLocation = value
        End Set
    End Property

    ''' <summary>
    ''' The constructor does not reset this flag, yet it reads False on a new instance because that
    ''' is a Boolean field's default.
    ''' </summary>
    Public Property IsPODRequired() As Boolean
        Get
            Return bitPODRequired
        End Get
        Set(ByVal Value As Boolean)
            bitPODRequired = Value
        End Set
    End Property
    ''' <summary>
    ''' DiscAmtIncl and DiscAmtInclF are stored beside DiscAmt and DiscAmtF, and nothing here
    ''' derives one from another.
    ''' </summary>
    Public Property DiscAmtIncl() As Decimal
        Get
            Return decDiscAmtIncl
        End Get
        Set(ByVal Value As Decimal)
            decDiscAmtIncl = Value
        End Set
    End Property

    Public Property DiscAmtInclF() As Decimal
        Get
            Return decDiscAmtInclF
        End Get
        Set(ByVal Value As Decimal)
            decDiscAmtInclF = Value
        End Set
    End Property

    ''' <summary>
    ''' Sets a known starting state: empty strings, zero amounts, False flags, an empty line list
    ''' and the current time for four dates. dteJournalDate, strStoreNumber, stringReservedNumber
    ''' and bitPODRequired are not assigned and keep their type defaults.
    ''' </summary>
    Public Sub New()
        strDocID = ""
        strCustAcct = ""
        strReference = ""
        strAddInfo = ""
        bitCleared = False
        bitIsForeign = False
        strCurrency = ""
        decSubTotal = 0
        decVAT = 0
        decTotal = 0
        decDelCost = 0
        decDelCostF = 0
        decSubTotalF = 0
        decVATF = 0
        decTotalF = 0
        decExchange = 0
        decDiscPerc = 0
        decDiscAmt = 0
        decDiscAmtF = 0
        strField1 = ""
        strField2 = ""
        strField3 = ""
        strField4 = ""
        strField5 = ""
        strField6 = ""
        strField7 = ""
        strField8 = ""
        strField9 = ""
        strField10 = ""
        strField11 = ""
        strField12 = ""
        ' Now() is read once per assignment, so dteField13, dteField14, dteSystemDate and
        ' dteRequiredDate can differ by the few ticks between these lines.
        dteField13 = Now()
        dteField14 = Now()
        ' A new list per instance keeps documents from sharing lines.
        lineList = New List(Of clSalesDocumentLine)
        strDelMethodCode = ""
        decTotalWeight = 0
        decTotalVolWeight = 0
        intlngJourID = 0

        dteSystemDate = Now()
        dteRequiredDate = Now()
        boolReservedNumber = False
        strUserName = ""
        strCustName = ""
        strSoldTo = ""
        strShipTo = ""
        blnFromSO = False
        strSONumber = ""
        bitPrinted = False
        bitEmailed = False
        strSalesName = ""
        strTerm = ""
        intDept = 0
        ' Empty text makes StrField13 and StrField14 read as Date.MinValue until they are set,
        ' unlike Field13 and Field14 above.
        stringField13 = ""
        stringField14 = ""
        strFreehandQuoteDocNumber = ""
        strstatusCode = ""
        strDelLocation = ""
        decDiscAmtIncl = 0
        decDiscAmtInclF = 0
    End Sub
End Class
End Namespace
