Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' One instance covers one journal: it owns the pending line lists, the reserved tracking ID and
''' the two commit flags. Both commit methods refuse a second call, so a new journal needs a new
''' instance rather than a reused one.
''' </summary>
Friend Class clInvEntry

#Region "Declarations"
    ''' <summary>
    ''' Every command in the class runs on the shared connection cn with this transaction, so reads
    ''' see the class's own earlier updates. The class never commits or rolls back TRANS itself;
    ''' that stays with the caller.
    ''' </summary>
    Private TRANS As SqlClient.SqlTransaction
    ''' <summary>
    ''' Fixed at construction. It decides how Add and AddBinEntries route signs into the adding or
    ''' removing lists, and which tblInv update statement uCommitJournal runs for each line.
    ''' </summary>
    Private EntryType As InvEntryType
    ''' <summary>
    ''' Written to tblInv as the last purchase or last sale date, sent to the stored procedure as
    ''' the journal date, and used as the document date of the stock submission.
    ''' </summary>
    Private dteJournalDate As DateTime

    ''' <summary>
    ''' Lines that take stock out of a location, held with non-negative quantity. uCommitJournal
    ''' subtracts their quantity and AmountAsset from tblInvExt.
    ''' </summary>
    Private RemovingEntries As cl_RemovingEntries
    ''' <summary>
    ''' Lines that put stock into a location, held with non-negative quantity. uCommitJournal adds
    ''' their quantity and AmountAsset to tblInvExt.
    ''' </summary>
    Private AddingEntries As cl_AddingEntries

    'Bin Line Collections
    Private RemovingBinEntries As cl_RemovingBinEntries
    ''' <summary>
    ''' Bin-level counterparts filled by AddBinEntries. They carry quantities only, no values, and
    ''' reach the stored procedure, CheckStockForBin and the stock submission.
    ''' </summary>
    Private AddingBinEntries As cl_AddingBinEntries

    ''' <summary>
    ''' Set only after uCommitJournal has valued and written every line; uCommitInvTrans refuses to
    ''' run while it is False.
    ''' </summary>
    Private m_JournalCommitted As Boolean = False
    ''' <summary>
    ''' Set at the very end of uCommitInvTrans, after the stored procedure, the bin check and any
    ''' stock submission have all succeeded.
    ''' </summary>
    Private m_InvTransCommitted As Boolean = False
    ''' <summary>
    ''' Reserved in the constructor as one more than the current maximum under an update lock.
    ''' Another transaction that asks for an ID therefore waits until this one ends.
    ''' </summary>
    Private m_InvTrackID As Int64 = 0 'New object variable to store tbInvTracking.InvTrackID once AddInvTrackRecord is called.
    ''' <summary>
    ''' Overwritten in the constructor by the company option bitNegInv. When False, a removal that
    ''' would take on hand below zero throws unless the caller passes blnIgnoreNegInv, and
    ''' CheckStockForBin rejects negative bin quantities.
    ''' </summary>
    Private blnAllowNegInv As Boolean = True
    ''' <summary>
    ''' Overwritten in the constructor by the company option bitNegInvMovingAvg, which selects the
    ''' valuation rules for negative stock. uCommitJournal may switch it on for a single adding line
    ''' and restores it right after that line.
    ''' </summary>
    Private blnNegInvMovingAvg As Boolean = False
    ''' <summary>
    ''' Public copy of m_InvTrackID for callers; InvTrackingID returns the same number.
    ''' </summary>
    Public m_lngTrackId As Long = 0
    ''' <summary>
    ''' Inside Add, the optional parameter of the same name hides this field, so Add works on the
    ''' list the caller passes rather than on this one.
    ''' </summary>
    Public lstItemBOM As List(Of Global.Palladium.DAL.InvBOM)
    ''' <summary>
    ''' Replaced in the constructor by the stored defaults. Its IsESDEnabled and ESDCountry decide
    ''' whether uCommitInvTrans prepares and sends a stock submission.
    ''' </summary>
    Public DefaultOptions As New Global.Palladium.Entities.CoOptEntity

    ''' <summary>
    ''' Copied into sarTyCd of the stock submission built by FillDataForPurchaseSave.
    ''' </summary>
    Public eTIMSStockTypeValue As eTIMSStockType
#End Region

#Region "Enumerators"
    ''' <summary>
    ''' Enumerates the various Types of Inventory Transactions possible.
    ''' </summary>
    ''' <remarks></remarks>
    Enum InvEntryType
        ''' <summary>
        ''' These numeric values are sent to the uCommitInvTrans stored procedure, both as the
        ''' journal's own type and as four separate reference parameters, so renumbering them
        ''' changes what the procedure receives.
        ''' </summary>
        Purchases = 0
        Sales = 1
        Adjustments = 2
        ''' <summary>
        ''' Routed like Sales in Add, but it may carry a specified value. In uCommitJournal it skips
        ''' the sold-amount totals, and in moving-average mode it uses the line's own average with
        ''' no variance.
        ''' </summary>
        SalesDeliveryAdvice = 3
    End Enum

    ''' <summary>
    ''' The chosen member is passed through unchanged to the submission header; the constructor
    ''' defaults to Adjustment when the caller gives none.
    ''' </summary>
    Enum eTIMSStockType
        Import = 1
        Purchases = 2
        Debit = 3
        Adjustment = 6
        Sales = 11
        Credit = 12
    End Enum

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Must be called inside an open transaction on cn, because it immediately queries
    ''' tblInvTracking and tblCoOpts through that transaction before any line is added.
    ''' </summary>
    Friend Sub New(ByRef ActiveTrans As SqlClient.SqlTransaction,
                   ByVal CurrentEntryType As InvEntryType,
                   ByVal JournalDate As DateTime,
                   Optional StockTypeKenya As eTIMSStockType = eTIMSStockType.Adjustment)
        TRANS = ActiveTrans
        EntryType = CurrentEntryType
        ' The four lists start empty. Add and AddBinEntries fill them, and their insertion order
        ' is kept all the way to the table-valued parameters.
        RemovingEntries = New cl_RemovingEntries
        AddingEntries = New cl_AddingEntries
        'Bin collection initialization
        RemovingBinEntries = New cl_RemovingBinEntries
        AddingBinEntries = New cl_AddingBinEntries
        dteJournalDate = JournalDate

        ' MAX plus one under UPDLOCK and HOLDLOCK keeps the range locked for the rest of TRANS, so
        ' two journals in flight cannot reserve the same tracking ID. ISNULL makes the first ID 1
        ' on an empty table.
        Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngInvTrackID),0) + 1 FROM tblInvTracking WITH (UPDLOCK, HOLDLOCK)", cn, TRANS)
        m_InvTrackID = CLng(cmd.ExecuteScalar)
        ' Mirrors the reserved ID for callers that read the public field instead of InvTrackingID.
        m_lngTrackId = m_InvTrackID

        ' ExecuteScalar takes the first column of the first tblCoOpts row. Both negative-inventory
        ' options are read once here and stay fixed for the life of the object.
        cmd = New SqlClient.SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn, TRANS)
        blnAllowNegInv = CBool(cmd.ExecuteScalar)
        cmd = New SqlClient.SqlCommand("SELECT bitNegInvMovingAvg FROM tblCoOpts", cn, TRANS)
        ' A NULL in this option would make CBool throw here, before any line is added.
        blnNegInvMovingAvg = CBool(cmd.ExecuteScalar)

        Dim objDefault As New Global.Palladium.DataAccess.Repository.CommonAccessDB
        ' Replaces the empty entity created at the field declaration with the stored defaults,
        ' including the ESD settings.
        DefaultOptions = objDefault.GetDefaultNotesForVB()

        ' Only read when FillDataForPurchaseSave builds the stock submission in uCommitInvTrans.
        eTIMSStockTypeValue = StockTypeKenya
    End Sub
#End Region

#Region "Public Procedures"
    ''' <summary>
    ''' Allows code to add a Non-Bin Stock entry to the Inv Entry class.
    ''' </summary>
    ''' <param name="PartNumber" >Part Number of the stock item</param>
    ''' <param name="Location" >Inventory Location</param>
    ''' <param name="Quantity" >Quantity, which can be negative or positive</param>
    ''' <param name="LineNumber" >Sales/Purchase Line No.</param>
    ''' <param name="SpecifyValue" >Indicates whether to specify value.</param>
    ''' <param name="SpecifiedValueWithoutTax">If specifying value, then specify value's amount in here.</param>
    ''' <param name="PurchTransBuyUnitCost">B/U Cost for the entry if it affects Purchase Transactions.</param>
    ''' <param name="SellingPriceWithoutTax">Selling price without tax used to determine revenue in sales transactions.</param>
    ''' <remarks>Throws InvalidOperationException if Journal already commited.</remarks>
    Friend Sub Add(ByVal PartNumber As String,
                   ByVal Location As String,
                   ByVal Quantity As Decimal,
                   ByVal LineNumber As Integer,
                   Optional SpecifyValue As Boolean = False,
                   Optional SpecifiedValueWithoutTax As Decimal = 0,
                   Optional PurchTransBuyUnitCost As Decimal = 0,
                   Optional SellingPriceWithoutTax As Decimal = 0,
                   Optional DiscountTax As Boolean = False,
                   Optional StandardCost As Decimal = 0,
                   Optional LastReceivedCost As Decimal = 0,
                   Optional HasPriceChanged As Boolean = False,
                   Optional AdditionalCost As Decimal = 0,
                   Optional ZeroStockValue As Boolean = False,
                   Optional ReversingDA As Boolean = False,
                   Optional StockReturn As Boolean = False,
                   Optional lstItemBOM As List(Of Global.Palladium.DAL.InvBOM) = Nothing,
                   Optional StockRevaluation As Boolean = False)

        ' Len returns 0 for Nothing as well as for an empty string, so both a missing and a blank
        ' part number are rejected.
        If Len(PartNumber) = 0 Then
            Throw New ArgumentException("Inventory Controller expected Item Number which was not provided.")
        End If
        If Len(Location) = 0 Then
            Throw New ArgumentException("Inventory Controller expected Inventory Location which was not provided.")
        End If

        ' Zero quantity is allowed only for a stock revaluation, which moves value without moving
        ' units; every other line must move at least some quantity.
        If Quantity = 0 And StockRevaluation = False Then Throw New ArgumentException("Inventory Controller can't process lines with zero quantity.")

        ' Line numbers must be positive. The number is copied to MainLineNo, which kit components
        ' share and which the ReturnCOGS family uses to total a document line.
        If LineNumber <= 0 Then Throw New ArgumentException("Inventory Controller can't process lines with line number less than or equal to zero.")

        ' Purchases, adjustments and delivery advices may specify a value. Its sign must agree
        ' with the quantity; a zero value passes with either sign, and Sales may not specify one
        ' at all.
        If SpecifyValue Then
            If EntryType = InvEntryType.Sales Then
                Throw New ArgumentException("Inventory Controller Error: Sales module cannot specify value.")
            End If
            If Quantity > 0 And SpecifiedValueWithoutTax < 0 Then
                Throw New ArgumentException("Inventory Controller can't process lines with value less than zero and qty greater than zero.")
            End If
            If Quantity < 0 And SpecifiedValueWithoutTax > 0 Then
                Throw New ArgumentException("Inventory Controller can't process lines with value greater than zero and qty less than zero.")
            End If
        End If

        ' The selling price follows the same sign rule as the quantity, so when Add flips a
        ' negative sales line both become positive together.
        If Quantity > 0 And SellingPriceWithoutTax < 0 Then
            Throw New ArgumentException("Inventory Controller can't process lines with selling price less than zero and qty greater than zero.")
        End If
        If Quantity < 0 And SellingPriceWithoutTax > 0 Then
            Throw New ArgumentException("Inventory Controller can't process lines with selling price greater than zero and qty less than zero.")
        End If
        ' A non-zero price is accepted only on Sales and SalesDeliveryAdvice journals; all other
        ' entry types must pass zero.
        If SellingPriceWithoutTax <> 0 Then
            If EntryType <> InvEntryType.Sales And EntryType <> InvEntryType.SalesDeliveryAdvice Then
                Throw New ArgumentException("Inventory Controller can't process lines with selling price in non-sales transaction.")
            End If
        End If
        Dim newEntryLine As New clInvEntryLine()
        With newEntryLine
            .PartNumber = PartNumber
            .Location = Location
            .Qty = Quantity
            .LineNo = LineNumber
            .SpecifyValue = SpecifyValue
            ' Specified values are kept to cents. The variance below and all later value
            ' arithmetic in uCommitJournal use this rounded figure, not the caller's raw amount.
            .SpecifiedValue = Math.Round(SpecifiedValueWithoutTax, 2)
            .BuyUnitCost = PurchTransBuyUnitCost
            .SellingPrice = SellingPriceWithoutTax
            .DiscountTax = DiscountTax
            .StandardCost = StandardCost
            .LastReceivedCost = LastReceivedCost
            .ZeroStockValue = ZeroStockValue
            .ReversingDeliveryAdvice = ReversingDA
            .ReturnStock = StockReturn
            ' A plain line is its own main line. Kit components later receive the kit's LineNo as
            ' their MainLineNo, so per-line totals collect them under the kit.
            .MainLineNo = LineNumber

            ' With a price change, variance is the expected cost at buy unit cost minus the
            ' specified value: 10 units at 5.00 with 48.00 specified gives 2.00, booked as a
            ' debit. A zero or negative difference is booked as a credit of its absolute value.
            If HasPriceChanged Then
                Dim decVariance As Decimal = (Quantity * PurchTransBuyUnitCost) - .SpecifiedValue
                .AmountVariance = Math.Abs(decVariance)
                .AmountVarianceIsCredit = IIf(decVariance > 0, False, True)
            ElseIf AdditionalCost > 0 Then
                Dim decVariance As Decimal = AdditionalCost - .SpecifiedValue
                .AmountVariance = Math.Abs(decVariance)
                .AmountVarianceIsCredit = IIf(decVariance > 0, False, True)
            End If

            ' One query supplies item type, auto-build flags and revenue account for this part and
            ' location. The strLocName IS NULL branch lets a row without a location match as well;
            ' only the first row returned is read.
            Dim cmd As New SqlClient.SqlCommand("SELECT intType, bitAutoBuild, ISNULL(intGLRevenue,0), bitAutoBuildSameLoc FROM fnTblInvForLocJoin() tblInv LEFT JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName LEFT JOIN tblAccountSets ON  tblInvExt.strAcctSet = tblAccountSets.strAcctSet WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)", cn, TRANS)
            cmd.Parameters.AddWithValue("@SQPartNumber", .PartNumber)
            cmd.Parameters.AddWithValue("@SQstrLocName", .Location)
            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                If rd.HasRows = False Then
                    'Do your validation to verify the existing of the PartNumber and Location
                    'before it reaches this point in the Inventory Controller
                    Throw New Settings.InventoryNotFoundException("Part: " & .PartNumber)
                End If
                rd.Read()
                ' The item type decides below whether the line is accepted at all and, in
                ' uCommitJournal, which lookup and valuation rules apply.
                .Type = CType(rd.Item(0), mEnums.PL_InvItemType)
                ' Only stock items can auto-build. For every other type both flags are forced off,
                ' so those lines are never exploded into components.
                If .Type = mEnums.PL_InvItemType.Stock Then
                    .AutoBuild = rd.Item(1)
                    .AutoBuildSameLoc = rd.Item(3)
                Else
                    .AutoBuild = False
                    .AutoBuildSameLoc = False
                End If
                ' ISNULL in the query turns a missing account set into 0, so RevenueAccount is
                ' always set here. In integrated mode uCommitJournal keeps this value instead of
                ' the location's account set.
                .RevenueAccount = rd.Item(2)
                rd.Close()
            End Using

            ' Stock, service, journal and buy-out are the accepted item types; any other type
            ' throws at the end of this Select.
            Select Case .Type
                Case mEnums.PL_InvItemType.Stock, mEnums.PL_InvItemType.Service, mEnums.PL_InvItemType.Journal, mEnums.PL_InvItemType.BuyOut
                    Select Case EntryType
                        ' On a sales journal a negative quantity is a return and goes to the
                        ' adding list, while a positive quantity is a sale and goes to the
                        ' removing list.
                        Case InvEntryType.Sales, InvEntryType.SalesDeliveryAdvice
                            ' Along with the Item, also remove its BOM if grid contains any
                            If Quantity < 0 Then

                                ' Quantity and price become positive; membership in the adding
                                ' list alone records that the stock comes back in.
                                .Qty *= -1
                                .SellingPrice *= -1

                                If EntryType = InvEntryType.SalesDeliveryAdvice Then
                                    ' Only a delivery advice can carry a specified value on a
                                    ' sales journal, so only it needs the value flipped as well.
                                    .SpecifiedValue *= -1
                                End If

                                ' Add the Kit Items
                                If .AutoBuild Then
                                    ' A Visual Basic Collection is one-based, which is why the
                                    ' component loop further down runs from 1 to Count.
                                    Dim tmpCol As Collection = New Collection()
                                    ' Marks the first component, the only one that keeps the kit's
                                    ' selling price.
                                    Dim isFirstPart As Boolean = True
                                    ' Without a BOM list the collection stays empty and the kit
                                    ' falls through to the check below, which books it as a single
                                    ' line.
                                    If lstItemBOM IsNot Nothing Then
                                        ' Group the BOM parts Item wise
                                        ' Kit Components
                                        ' Item Component     -> Parthole/Bolts  6.5 Qty  1.99 selling price  intmainlineno - 0
                                        ' Item Sub Component -> Bolt B1         2     0.00                    intmainlineno - 1
                                        ' Item Sub Component -> Bolt B2         1     0.00                    intmainlineno - 1
                                        Dim linesCombined = From row In lstItemBOM
                                                     Group By row.intLineNo
                                                     Into invBOMGroup = Group
                                                     Select intLineNo, invBOMGroup

                                        ' Consider assigning sum qty - based on the GL cal
                                        ' Consider blanking out the prices for sub components(0)
                                        ' Keep the prices only for main kit item
                                        Dim combinedList As Object = (From p In linesCombined
                                                            Select p.intLineNo,
                                         p.invBOMGroup.ElementAtOrDefault(0).strPartNumber,
                                         p.invBOMGroup.ElementAtOrDefault(0).strDesc,
                                         p.invBOMGroup.ElementAtOrDefault(0).decBOMQty,
                                         p.invBOMGroup.ElementAtOrDefault(0).strUOM,
                                         decOldQty = p.invBOMGroup.Sum(Function(r) r.decQty),
                                         p.invBOMGroup.ElementAtOrDefault(0).decGLCalc,
                                         IsAutoBuildSameLoc = p.invBOMGroup.ElementAtOrDefault(0).IsAutoBuildSameLoc, 'This boolean is used to enable watch serial for POS 
                                         p.invBOMGroup.ElementAtOrDefault(0).strItemPartNumberDesc,
                                         p.invBOMGroup.ElementAtOrDefault(0).strLocName,
                                         p.invBOMGroup.ElementAtOrDefault(0).strItemPartNumber,
                                         decQty = p.invBOMGroup.Sum(Function(r) r.decQty),
                                         p.invBOMGroup.ElementAtOrDefault(0).intMainLineNo,
                                         strBinLocation = String.Join(",", p.invBOMGroup.Select(Function(b) b.strBinLocation).ToArray),
                                         lngBinId = String.Join(",", p.invBOMGroup.Select(Function(b) b.lngBinId.ToString()).ToArray)).ToList()

                                        ' Rows were grouped by intLineNo: quantities are summed,
                                        ' descriptive fields come from the first row, and bin
                                        ' locations and IDs are joined with commas. Two rows of
                                        ' 6.5 for the same line become one row of 13. The caller's
                                        ' list is then emptied and refilled with these grouped
                                        ' rows, so after Add it no longer holds the original rows.
                                        lstItemBOM.Clear()
                                        For i As Integer = 0 To combinedList.Count - 1
                                            Dim objInvBOM As Global.Palladium.DAL.InvBOM = New Global.Palladium.DAL.InvBOM()
                                            ' combinedList is typed Object, so Count and every
                                            ' member read here are late-bound and resolved at run
                                            ' time against the query's anonymous type; a renamed
                                            ' property in the query only fails when this code
                                            ' runs.
                                            objInvBOM.strPartNumber = combinedList(i).strPartNumber
                                            objInvBOM.strItemPartNumber = combinedList(i).strItemPartNumber
                                            objInvBOM.strDesc = combinedList(i).strDesc
                                            objInvBOM.decBOMQty = combinedList(i).decBOMQty
                                            objInvBOM.strUOM = combinedList(i).strUOM
                                            ' Totalized by Item Number. ex:- 6.5 + 6.5 for item parthole
                                            ' Totalized by Item Number. ex:- 2 + 2 for item bolt
                                            If combinedList(i).decOldQty < 0 Then
                                                ' Totals are stored as magnitudes, so a negative sum
                                                ' such as -13 becomes 13 and matches the positive
                                                ' parent quantity.
                                                objInvBOM.decOldQty = combinedList(i).decOldQty * -1
                                            Else
                                                objInvBOM.decOldQty = combinedList(i).decOldQty           'Existing pass in case of DA debit of purchase invoice
                                            End If

                                            objInvBOM.decGLCalc = combinedList(i).decGLCalc
                                            objInvBOM.IsAutoBuildSameLoc = combinedList(i).IsAutoBuildSameLoc
                                            objInvBOM.strItemPartNumberDesc = combinedList(i).strItemPartNumberDesc
                                            objInvBOM.strLocName = combinedList(i).strLocName
                                            If combinedList(i).decQty < 0 Then
                                                objInvBOM.decQty = combinedList(i).decQty * -1
                                            Else
                                                objInvBOM.decQty = combinedList(i).decQty
                                            End If
                                            objInvBOM.intMainLineNo = combinedList(i).intMainLineNo
                                            objInvBOM.strBinLocation = combinedList(i).strBinLocation

                                            ' A comma in the joined bin IDs means the BOM line
                                            ' drew on several bins, shown as <Multiple>; a single
                                            ' bin keeps its location text as the bin code.
                                            If combinedList(i).lngBinId.Contains(",") Then
                                                objInvBOM.strBinCode = "<Multiple>"
                                            Else
                                                objInvBOM.strBinCode = combinedList(i).strBinLocation
                                            End If

                                            objInvBOM.lngBinId = combinedList(i).lngBinId
                                            objInvBOM.intLineNo = combinedList(i).intLineNo
                                            lstItemBOM.Add(objInvBOM)
                                        Next

                                        ' Each grouped row becomes a component line at its own
                                        ' location. Its LineNo is the BOM line and its MainLineNo
                                        ' the kit's line, which is how the ReturnCOGS family
                                        ' totals a kit.
                                        For i = 0 To lstItemBOM.Count - 1
                                            Dim tmpTran As clInvEntryLine = New clInvEntryLine()
                                            tmpTran.PartNumber = lstItemBOM(i).strItemPartNumber
                                            tmpTran.Location = lstItemBOM(i).strLocName
                                            ' Component quantities are rounded to four decimals
                                            ' and made non-negative, so a component never reverses
                                            ' the direction chosen for the kit.
                                            If Convert.ToDecimal(lstItemBOM(i).decQty) < 0 Then
                                                tmpTran.Qty = Math.Round(Convert.ToDecimal(lstItemBOM(i).decQty), 4) * -1
                                            Else
                                                tmpTran.Qty = Math.Round(Convert.ToDecimal(lstItemBOM(i).decQty), 4)
                                            End If
                                            tmpTran.LineNo = lstItemBOM(i).intLineNo
                                            tmpTran.MainLineNo = .LineNo

                                            ' Only the first component carries the kit's price, so
                                            ' the kit's revenue is counted once; every later
                                            ' component is priced at zero.
                                            If isFirstPart Then
                                                tmpTran.SellingPrice = .SellingPrice
                                                isFirstPart = False
                                            Else
                                                tmpTran.SellingPrice = 0
                                            End If
                                            tmpCol.Add(tmpTran)
                                        Next
                                    End If

                                    ' If there is no BOM for the kit item, then include the kit item line
                                    If tmpCol.Count = 0 Then
                                        AddingEntries.Add(newEntryLine)
                                        Return
                                    End If


                                    ' Add the Kit Items
                                    For i = 1 To tmpCol.Count
                                        Dim tmpEntry As clInvEntryLine = CType(tmpCol(i), clInvEntryLine)
                                        ' Enrich the entry line with base data
                                        Dim cmdKit As New SqlClient.SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, TRANS)
                                        ' Each component is checked against tblInv on part number
                                        ' alone, so its type does not depend on location.
                                        cmdKit.Parameters.AddWithValue("@SQPartNumber", tmpEntry.PartNumber)
                                        Using rd As SqlClient.SqlDataReader = cmdKit.ExecuteReader
                                            If Not rd.HasRows Then
                                                ' The exception names the kit's part number, not the
                                                ' component that was missing from tblInv.
                                                Throw New Settings.InventoryNotFoundException("Part: " & newEntryLine.PartNumber)
                                            End If
                                            rd.Read()
                                            tmpEntry.Type = CType(rd.Item(0), mEnums.PL_InvItemType)
                                            rd.Close()
                                        End Using
                                        Select Case tmpEntry.Type
                                            ' Only stock components are accepted, and they take
                                            ' the kit's revenue account because the component
                                            ' lines replace the kit in the journal.
                                            Case mEnums.PL_InvItemType.Stock
                                                tmpEntry.RevenueAccount = newEntryLine.RevenueAccount
                                            Case mEnums.PL_InvItemType.BuyOut
                                                Throw New ArgumentException("Buyout Items are not allowed in bill of materials lists.")
                                            Case Else
                                                Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                                        End Select
                                        ' When components exist the kit line itself is never
                                        ' added; only the components move stock and carry amounts.
                                        AddingEntries.Add(tmpEntry)
                                    Next
                                    Return
                                Else
                                    ' A sales return of a non-kit item is booked directly as one
                                    ' adding line.
                                    AddingEntries.Add(newEntryLine)
                                    Return
                                End If

                            Else
                                ' Add the Kit Items
                                If .AutoBuild Then
                                    ' Same explosion as for returns, but components land in the
                                    ' removing list because a sale takes them out of stock.
                                    Dim tmpCol As Collection = New Collection()
                                    Dim isFirstPart As Boolean = True
                                    ' Without a BOM list the kit is taken out as a single line by
                                    ' the empty-collection check below.
                                    If lstItemBOM IsNot Nothing Then

                                        Dim linesCombined = From row In lstItemBOM
                                                     Group By row.intLineNo
                                                     Into invBOMGroup = Group
                                                     Select intLineNo, invBOMGroup

                                        ' Consider assigning sum qty - based on the GL cal
                                        ' Consider blanking out the prices for sub components(0)
                                        ' Keep the prices only for main kit item
                                        Dim combinedList As Object = (From p In linesCombined
                                                            Select p.intLineNo,
                                         p.invBOMGroup.ElementAtOrDefault(0).strPartNumber,
                                         p.invBOMGroup.ElementAtOrDefault(0).strDesc,
                                         p.invBOMGroup.ElementAtOrDefault(0).decBOMQty,
                                         p.invBOMGroup.ElementAtOrDefault(0).strUOM,
                                         decOldQty = p.invBOMGroup.Sum(Function(r) r.decQty),
                                         p.invBOMGroup.ElementAtOrDefault(0).decGLCalc,
                                         IsAutoBuildSameLoc = p.invBOMGroup.ElementAtOrDefault(0).IsAutoBuildSameLoc, 'This boolean is used to enable watch serial for POS
                                         p.invBOMGroup.ElementAtOrDefault(0).strItemPartNumberDesc,
                                         p.invBOMGroup.ElementAtOrDefault(0).strLocName,
                                         p.invBOMGroup.ElementAtOrDefault(0).strItemPartNumber,
                                         decQty = p.invBOMGroup.Sum(Function(r) r.decQty),
                                         p.invBOMGroup.ElementAtOrDefault(0).intMainLineNo,
                                         strBinLocation = String.Join(",", p.invBOMGroup.Select(Function(b) b.strBinLocation).ToArray),
                                         lngBinId = String.Join(",", p.invBOMGroup.Select(Function(b) b.lngBinId.ToString()).ToArray)).ToList()

                                        ' The caller's list is again emptied and replaced by the
                                        ' grouped rows, one per BOM line.
                                        lstItemBOM.Clear()
                                        For i As Integer = 0 To combinedList.Count - 1
                                            Dim objInvBOM As Global.Palladium.DAL.InvBOM = New Global.Palladium.DAL.InvBOM()
                                            objInvBOM.strPartNumber = combinedList(i).strPartNumber
                                            objInvBOM.strItemPartNumber = combinedList(i).strItemPartNumber
                                            objInvBOM.strDesc = combinedList(i).strDesc
                                            objInvBOM.decBOMQty = combinedList(i).decBOMQty
                                            objInvBOM.strUOM = combinedList(i).strUOM
                                            If combinedList(i).decOldQty < 0 Then
                                                objInvBOM.decOldQty = combinedList(i).decOldQty * -1
                                            Else
                                                objInvBOM.decOldQty = combinedList(i).decOldQty
                                            End If
                                            objInvBOM.decGLCalc = combinedList(i).decGLCalc
                                            objInvBOM.IsAutoBuildSameLoc = combinedList(i).IsAutoBuildSameLoc
                                            objInvBOM.strItemPartNumberDesc = combinedList(i).strItemPartNumberDesc
                                            objInvBOM.strLocName = combinedList(i).strLocName
                                            ' Only magnitudes are kept, so a negative component
                                            ' total still removes stock.
                                            If combinedList(i).decQty < 0 Then
                                                objInvBOM.decQty = combinedList(i).decQty * -1
                                            Else
                                                objInvBOM.decQty = combinedList(i).decQty
                                            End If
                                            objInvBOM.intMainLineNo = combinedList(i).intMainLineNo
                                            objInvBOM.strBinLocation = combinedList(i).strBinLocation

                                            ' A comma in the joined IDs marks a component drawn
                                            ' from several bins.
                                            If combinedList(i).lngBinId.Contains(",") Then
                                                objInvBOM.strBinCode = "<Multiple>"
                                            Else
                                                objInvBOM.strBinCode = combinedList(i).strBinLocation
                                            End If

                                            objInvBOM.lngBinId = combinedList(i).lngBinId
                                            objInvBOM.intLineNo = combinedList(i).intLineNo
                                            lstItemBOM.Add(objInvBOM)
                                        Next

                                        ' Components get MainLineNo equal to the kit's line, so
                                        ' the ReturnCOGS family can total the cost of the whole
                                        ' kit under that line number.
                                        For i = 0 To lstItemBOM.Count - 1
                                            Dim tmpTran As clInvEntryLine = New clInvEntryLine()
                                            tmpTran.PartNumber = lstItemBOM(i).strItemPartNumber
                                            tmpTran.Location = lstItemBOM(i).strLocName
                                            If Convert.ToDecimal(lstItemBOM(i).decQty) < 0 Then
                                                tmpTran.Qty = Math.Round(Convert.ToDecimal(lstItemBOM(i).decQty), 4) * -1
                                            Else
                                                tmpTran.Qty = Math.Round(Convert.ToDecimal(lstItemBOM(i).decQty), 4)
                                            End If
                                            tmpTran.LineNo = lstItemBOM(i).intLineNo
                                            tmpTran.MainLineNo = .LineNo
                                            ' The first component keeps the selling price; later
                                            ' components get zero, so revenue is not repeated.
                                            If isFirstPart Then
                                                tmpTran.SellingPrice = .SellingPrice
                                                isFirstPart = False
                                            Else
                                                tmpTran.SellingPrice = 0
                                            End If
                                            tmpCol.Add(tmpTran)
                                        Next
                                    End If

                                    ' If there is no BOM for the kit item, then include the kit item line
                                    If tmpCol.Count = 0 Then
                                        RemovingEntries.Add(newEntryLine)
                                        Return
                                    End If

                                    ' Add the Kit Items
                                    For i = 1 To tmpCol.Count
                                        Dim tmpEntry As clInvEntryLine = CType(tmpCol(i), clInvEntryLine)
                                        ' Enrich the entry line with base data
                                        Dim cmdKit As New SqlClient.SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, TRANS)
                                        cmdKit.Parameters.AddWithValue("@SQPartNumber", tmpEntry.PartNumber)
                                        Using rd As SqlClient.SqlDataReader = cmdKit.ExecuteReader
                                            If Not rd.HasRows Then
                                                ' Reports the kit's part number when a component
                                                ' cannot be found in tblInv.
                                                Throw New Settings.InventoryNotFoundException("Part: " & newEntryLine.PartNumber)
                                            End If
                                            rd.Read()
                                            tmpEntry.Type = CType(rd.Item(0), mEnums.PL_InvItemType)
                                            rd.Close()
                                        End Using
                                        Select Case tmpEntry.Type
                                            ' Stock components inherit the kit's revenue account,
                                            ' since they stand in for the kit.
                                            Case mEnums.PL_InvItemType.Stock
                                                tmpEntry.RevenueAccount = newEntryLine.RevenueAccount
                                            Case mEnums.PL_InvItemType.BuyOut
                                                Throw New ArgumentException("Buyout Items are not allowed in bill of materials lists.")
                                            Case Else
                                                Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                                        End Select
                                        ' Each component is removed at its own BOM location and
                                        ' grouped quantity.
                                        RemovingEntries.Add(tmpEntry)
                                    Next
                                    Return
                                Else
                                    ' A plain stock, service, journal or buy-out sale is removed
                                    ' as one line with its own figures.
                                    RemovingEntries.Add(newEntryLine)
                                    Return
                                End If

                            End If
                        ' Purchases: a positive quantity receives stock; a negative one is a
                        ' purchase return, flipped to positive quantity and value and put in the
                        ' removing list.
                        Case InvEntryType.Purchases
                            If Quantity < 0 Then
                                .Qty *= -1
                                .SpecifiedValue *= -1
                                RemovingEntries.Add(newEntryLine)
                                Return
                            Else
                                AddingEntries.Add(newEntryLine)
                                Return
                            End If
                        Case InvEntryType.Adjustments
                            ' A revaluation with a negative value goes to the removing list even
                            ' though its quantity is zero: 0 times -1 stays 0, and a value of -100
                            ' becomes 100.
                            If Quantity < 0 Or (StockRevaluation = True And .SpecifiedValue < 0) Then
                                .Qty *= -1
                                .SpecifiedValue *= -1
                                RemovingEntries.Add(newEntryLine)
                                Return
                            Else
                                AddingEntries.Add(newEntryLine)
                                Return
                            End If
                        Case Else
                            ' SalesDeliveryAdvice is handled together with Sales above, so this
                            ' only catches an entry type outside the enumeration.
                            Throw New ArgumentException("Inventory Controller was passed unknown entry type.")
                    End Select
                Case Else
                    ' Reached for any item type other than the four accepted ones.
                    Throw New ArgumentException("An unknown item type was passed into the inventory transaction.")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Allows code to add a Bin Stock entry to the Inv Entry class.
    ''' </summary>
    ''' <param name="PartNumber" >Part Number of the stock item</param>
    ''' <param name="Location" >Inventory Location</param>
    ''' <param name="Quantity" >Quantity, which can be negative or positive</param>
    ''' <param name="LineNumber" >Sales/Purchase Line No.</param>
    ''' <remarks>Throws InvalidOperationException if Journal already commited.</remarks>
    Friend Sub AddBinEntries(ByVal PartNumber As String,
                          ByVal Location As String,
                          ByVal Quantity As Decimal,
                          ByVal LineNumber As Integer,
                          ByVal lngBinId As Int64,
                          Optional lstItemBOMBin As List(Of Global.Palladium.DAL.InvBinExt) = Nothing)

        ' Validation mirrors Add, but bin lines carry no price or value, and zero quantity has no
        ' revaluation exception here.
        If Len(PartNumber) = 0 Then
            Throw New ArgumentException("Inventory Controller expected Item Number which was not provided.")
        End If
        If Len(Location) = 0 Then
            Throw New ArgumentException("Inventory Controller expected Inventory Location which was not provided.")
        End If
        If Quantity = 0 Then Throw New ArgumentException("Inventory Controller can't process lines with zero quantity.")
        If LineNumber <= 0 Then Throw New ArgumentException("Inventory Controller can't process lines with line number less than or equal to zero.")

        Dim newEntryLine As New clInvBinLine()
        With newEntryLine
            .PartNumber = PartNumber
            .Location = Location
            .Qty = Quantity
            .LineNo = LineNumber
            ' The bin ID selects the tblInvExtBin row that CheckStockForBin later rereads for this
            ' line.
            .BinId = lngBinId
            .MainLineNo = LineNumber

            ' Same item lookup as Add without the revenue column. AutoBuild is read as stored
            ' here, whatever the item type.
            Dim cmd As New SqlClient.SqlCommand("SELECT intType, bitAutoBuild FROM fnTblInvForLocJoin() tblInv LEFT JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName LEFT JOIN tblAccountSets ON tblInvExt.strAcctSet = tblAccountSets.strAcctSet WHERE tblInv.strPartNumber = @SQPartNumber AND (tblInv.strLocName = @SQstrLocName OR tblInv.strLocName IS NULL)", cn, TRANS)
            cmd.Parameters.AddWithValue("@SQPartNumber", .PartNumber)
            cmd.Parameters.AddWithValue("@SQstrLocName", .Location)
            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                If rd.HasRows = False Then
                    'Do your validation to verify the existing of the PartNumber and Location
                    'before it reaches this point in the Inventory Controller
                    Throw New Settings.InventoryNotFoundException("Part: " & .PartNumber)
                End If
                rd.Read()
                .Type = CType(rd.Item(0), mEnums.PL_InvItemType)
                .AutoBuild = rd.Item(1)
                rd.Close()
            End Using

            ' The bin's current quantity is captured now for the table-valued parameter. With no
            ' bin row, ExecuteScalar returns Nothing and CDec turns it into 0.
            Dim cmdOnHand As New SqlClient.SqlCommand("SELECT ISNULL(tblInvExtBin.decOnHand,0) FROM tblInvExtBin WHERE (tblInvExtBin.strPartNumber = @SQNumber) AND (tblInvExtBin.strLocName = @SQLocation) AND (tblInvExtBin.lngBinID = @SQlngBinId) ", cn, TRANS)
            cmdOnHand.Parameters.Add("@SQNumber", SqlDbType.NVarChar)
            cmdOnHand.Parameters.Add("@SQLocation", SqlDbType.NVarChar)
            cmdOnHand.Parameters.Add("@SQlngBinId", SqlDbType.NVarChar)

            cmdOnHand.Parameters("@SQNumber").Value = PartNumber
            cmdOnHand.Parameters("@SQLocation").Value = Location
            cmdOnHand.Parameters("@SQlngBinId").Value = lngBinId

            Dim OnHandQty As Decimal = CDec(cmdOnHand.ExecuteScalar)

            ' Only the parent line gets this figure; component bin lines built below leave
            ' OnHandQty unassigned.
            .OnHandQty = OnHandQty

            Select Case .Type
                Case mEnums.PL_InvItemType.Stock, mEnums.PL_InvItemType.Service, mEnums.PL_InvItemType.Journal, mEnums.PL_InvItemType.BuyOut
                    Select Case EntryType
                        Case InvEntryType.Sales, InvEntryType.SalesDeliveryAdvice
                            ' On a sales journal a negative quantity is made positive and booked
                            ' as a bin removal, and a positive quantity is booked as a bin
                            ' addition.
                            If Quantity < 0 Then
                                .Qty *= -1

                                If .AutoBuild Then
                                    Dim col As Collection = New Collection()
                                    ' Bin components come straight from the caller's rows with no
                                    ' grouping: one line per row, each with its own bin ID and its
                                    ' row number as LineNo.
                                    If lstItemBOMBin IsNot Nothing Then
                                        For i As Integer = 0 To lstItemBOMBin.Count - 1
                                            Dim lineItem1 As clInvBinLine = New clInvBinLine()
                                            lineItem1.PartNumber = lstItemBOMBin(i).strPartNumber
                                            lineItem1.Location = lstItemBOMBin(i).strLocName
                                            If lstItemBOMBin(i).decIssueQty < 0 Then
                                                ' Issue quantities are rounded to four decimals and
                                                ' made non-negative before they are booked.
                                                lineItem1.Qty = Math.Round(lstItemBOMBin(i).decIssueQty, 4) * -1
                                            Else
                                                lineItem1.Qty = Math.Round(lstItemBOMBin(i).decIssueQty, 4)
                                            End If
                                            lineItem1.LineNo = lstItemBOMBin(i).intRowId
                                            lineItem1.MainLineNo = .LineNo
                                            lineItem1.BinId = lstItemBOMBin(i).lngBinId
                                            col.Add(lineItem1)
                                        Next
                                    End If
                                    ' Without bin components the parent line itself is removed
                                    ' from its bin.
                                    If col.Count = 0 Then
                                        RemovingBinEntries.Add(newEntryLine)
                                        Return
                                    End If

                                    For i = 1 To col.Count
                                        Dim tmp1 As clInvBinLine = CType(col(i), clInvBinLine)
                                        ' Enrich the entry line with base data
                                        Dim cmdBin As New SqlClient.SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, TRANS)
                                        ' Component types are checked by part number only; the
                                        ' not-found message carries the kit's part number.
                                        cmdBin.Parameters.AddWithValue("@SQPartNumber", tmp1.PartNumber)
                                        Using rdBin As SqlClient.SqlDataReader = cmdBin.ExecuteReader
                                            If Not rdBin.HasRows Then
                                                Throw New Settings.InventoryNotFoundException("Part: " & newEntryLine.PartNumber)
                                            End If
                                            rdBin.Read()
                                            tmp1.Type = CType(rdBin.Item(0), mEnums.PL_InvItemType)
                                            rdBin.Close()
                                        End Using
                                        Select Case tmp1.Type
                                            ' Stock components pass with no further enrichment;
                                            ' buy-outs and every other type are rejected.
                                            Case mEnums.PL_InvItemType.Stock
                                            Case mEnums.PL_InvItemType.BuyOut
                                                Throw New ArgumentException("Buyout Items are not allowed in bill of materials lists.")
                                            Case Else
                                                Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                                        End Select
                                        ' When components exist the kit line is not booked in any
                                        ' bin; only its components are.
                                        RemovingBinEntries.Add(tmp1)
                                    Next
                                    Return
                                Else
                                    RemovingBinEntries.Add(newEntryLine)
                                    Return
                                End If
                            Else
                                ' Positive sales quantities follow the same explosion, but the
                                ' components are added to their bins.
                                If .AutoBuild Then
                                    Dim col As Collection = New Collection()
                                    If lstItemBOMBin IsNot Nothing Then
                                        For i = 0 To lstItemBOMBin.Count - 1
                                            Dim lineItem As clInvBinLine = New clInvBinLine()
                                            lineItem.PartNumber = lstItemBOMBin(i).strPartNumber
                                            lineItem.Location = lstItemBOMBin(i).strLocName
                                            If lstItemBOMBin(i).decIssueQty < 0 Then
                                                lineItem.Qty = Math.Round(lstItemBOMBin(i).decIssueQty, 4) * -1
                                            Else
                                                lineItem.Qty = Math.Round(lstItemBOMBin(i).decIssueQty, 4)
                                            End If
                                            lineItem.LineNo = lstItemBOMBin(i).intRowId
                                            lineItem.MainLineNo = .LineNo
                                            lineItem.BinId = lstItemBOMBin(i).lngBinId
                                            col.Add(lineItem)
                                        Next
                                    End If
                                    If col.Count = 0 Then
                                        ' Without components the kit line is added to its own bin.
                                        AddingBinEntries.Add(newEntryLine)
                                        Return
                                    End If

                                    For i = 1 To col.Count
                                        Dim tmp1 As clInvBinLine = CType(col(i), clInvBinLine)
                                        ' Enrich the entry line with base data
                                        Dim cmdBin As New SqlClient.SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, TRANS)
                                        cmdBin.Parameters.AddWithValue("@SQPartNumber", tmp1.PartNumber)
                                        Using rdBin As SqlClient.SqlDataReader = cmdBin.ExecuteReader
                                            If Not rdBin.HasRows Then
                                                Throw New Settings.InventoryNotFoundException("Part: " & newEntryLine.PartNumber)
                                            End If
                                            rdBin.Read()
                                            tmp1.Type = CType(rdBin.Item(0), mEnums.PL_InvItemType)
                                            rdBin.Close()
                                        End Using
                                        Select Case tmp1.Type
                                            Case mEnums.PL_InvItemType.Stock
                                            Case mEnums.PL_InvItemType.BuyOut
                                                Throw New ArgumentException("Buyout Items are not allowed in bill of materials lists.")
                                            Case Else
                                                Throw New ArgumentException("Service Items are not allowed in bill of materials lists.")
                                        End Select
                                        ' Each stock component is added to its own bin with its
                                        ' issue quantity.
                                        AddingBinEntries.Add(tmp1)
                                    Next
                                    Return
                                Else
                                    AddingBinEntries.Add(newEntryLine)
                                    Return
                                End If
                            End If
                        ' Purchases and adjustments route by sign: a positive quantity adds to the
                        ' bin, a negative one is flipped and removed.
                        Case InvEntryType.Purchases
                            If Quantity < 0 Then
                                .Qty *= -1
                                RemovingBinEntries.Add(newEntryLine)
                                Return
                            Else
                                AddingBinEntries.Add(newEntryLine)
                                Return
                            End If
                        Case InvEntryType.Adjustments
                            If Quantity < 0 Then
                                .Qty *= -1
                                RemovingBinEntries.Add(newEntryLine)
                                Return
                            Else
                                AddingBinEntries.Add(newEntryLine)
                                Return
                            End If
                        Case Else
                            ' Undefined entry types end here with an exception.
                            Throw New ArgumentException("Inventory Controller was passed unknown entry type.")
                    End Select
                Case Else
                    Throw New ArgumentException("An unknown item type was passed into the inventory transaction.")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Ensure that all transactions pass validation.
    ''' </summary>
    ''' <remarks>
    ''' This is a private routine called by the public routine uCommitInvTrans().
    ''' </remarks>
    Friend Sub uCommitJournal(Optional blnIgnoreNegInv As Boolean = False, Optional StockRevaluation As Boolean = False)
        'StockRevaluation defaults to False so that any caller other than the stock valuation adjustment
        'keeps the present behavior.
        If m_JournalCommitted Then Throw New InvalidOperationException("Inventory Journal has already been committed.")

        Global.Palladium.Controls.InteropHelper.SQLCnnString = Settings.mSysVariables.PL_CurrentConnectionString
        Dim oJcmd As New Global.Palladium.Controls.JSqlCommand

        'Prepare the DB connection and Command
        Dim cmdGetStockOnHandInfo As New SqlClient.SqlCommand("SELECT tblInvExt.decOnHand, tblInvExt.decValue, tblAccountSets.intGLAsset, tblAccountSets.intGLRevenue, tblAccountSets.intGLExpCOGS, tblAccountSets.intGLVariance, tblInv.decLastPPUnit, tblInv.decBuyToStock FROM tblAccountSets INNER JOIN fnTblInvForLocJoin() tblInv ON tblAccountSets.strAcctSet = tblInv.strAcctSet INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName WHERE (tblInv.strPartNumber = @SQNumber) AND (tblInvExt.strLocName = @SQLocation)", cn, TRANS)
        ' Prepared once with typed parameters; each adding stock line only changes the parameter
        ' values. Columns are read by ordinal below: 0 on hand, 1 value, 2 asset, 3 revenue, 4
        ' COGS expense, 5 variance, 6 decLastPPUnit, 7 decBuyToStock.
        cmdGetStockOnHandInfo.Parameters.Add("@SQNumber", SqlDbType.NVarChar)
        cmdGetStockOnHandInfo.Parameters.Add("@SQLocation", SqlDbType.NVarChar)
        'Prepare the DB Connection and Command for Delivery Advice Items Processing
        Dim SqlComGetDAAccounting As New SqlClient.SqlCommand("SELECT intGLRevenue,intGLExpCOGS,intGLAsset FROM tblAccountSets WHERE strAcctSet = dbo.fnAcctSetLocation(@SQPart,@SQLocation)", cn, TRANS)
        ' Account-only lookup: the account set comes from dbo.fnAcctSetLocation for the part and
        ' location, returning revenue, COGS expense and asset accounts.
        SqlComGetDAAccounting.Parameters.Add("@SQPart", SqlDbType.NVarChar)
        SqlComGetDAAccounting.Parameters.Add("@SQLocation", SqlDbType.NVarChar)
        'Prepare the DB Connection for Journal Code Processing
        Dim SqlComGetExpenseAcct As New SqlClient.SqlCommand("SELECT ISNULL(intExpAcct,0) FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, TRANS)
        ' Journal-code items post to their own intExpAcct from tblInv; ISNULL turns a missing
        ' account into 0.
        SqlComGetExpenseAcct.Parameters.Add("@SQPartNumber", SqlDbType.NVarChar)

        'Prepare command to process Additions
        'BE WARE: The following SQL Commands are prepared outside the loop for optimization purposes. We add new
        '  sets of parameters to the SQL Command with each iteration, and so if you change how any of these are used,
        '  you risk breaking the routine.
        Dim SqlComInvUpdate As New SqlClient.SqlCommand("UPDATE tblInvExt SET decAvail = decAvail + @SQAvail, decOnHand = decOnHand + @SQOH,decValue = decValue + @SQVal WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, TRANS)
        ' Purchase receipts also refresh the last purchase date and decLastPPUnit. A zero buy unit
        ' cost leaves the stored price unchanged through the CASE.
        Dim SqlComInvUpdatePurch As New SqlClient.SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decLastPPUnit = CASE WHEN @SQLPP = 0 THEN decLastPPUnit ELSE @SQLPP END, decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        ' Used for sales returns: stock comes back, so sold amount, sold quantity and COGS
        ' year-to-date are reduced by the returned figures.
        Dim SqlComInvUpdateSale As New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumAmtSoldYTD = decSumAmtSoldYTD - @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD - @SQSumQtySold, decSumCOGSYTD = decSumCOGSYTD - @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        ' Delivery-advice returns reduce COGS year-to-date but leave sold amount and sold quantity
        ' alone.
        Dim SqlComInvUpdateSaleDA As New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumCOGSYTD = decSumCOGSYTD - @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        ' Adjustments change stock sums and COGS year-to-date but not dates or the transaction
        ' count.
        Dim SqlComInvUpdateAdj As New SqlClient.SqlCommand("UPDATE tblInv SET decSumAvail = decSumAvail + @SQAvail, decSumOnHand = decSumOnHand + @SQOH, decSumValue = decSumValue + @SQVal, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        ' Service returns have no stock sums to change, so only the sales totals are reduced.
        Dim SqlComInvUpdateSaleService As New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAmtSoldYTD = decSumAmtSoldYTD - @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD - @SQSumQtySold, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        Dim SqlComInvUpdatePurchService As New SqlClient.SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decLastPPUnit = CASE WHEN @SQLPP = 0 THEN decLastPPUnit ELSE @SQLPP END, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        ' Used for buy-out sales returns: sold amount, sold quantity and COGS year-to-date are all
        ' reduced.
        Dim SqlComInvUpdateSaleDAService As New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAmtSoldYTD = decSumAmtSoldYTD - @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD - @SQSumQtySold, decSumCOGSYTD = decSumCOGSYTD - @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
        ' Buy-out receipts stamp the purchase date and add to COGS year-to-date; they do not touch
        ' stock sums.
        Dim SqlComInvUpdatePurchBuyout As New SqlClient.SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)

        'Add Entries.
        For i = 0 To AddingEntries.Count - 1

            ' Two passes per line: this first Select looks up balances and accounts, and the
            ' second one computes the amounts and writes the stock tables.
            Select Case AddingEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Exam DB for strAcctSet from tblInvExt
                    cmdGetStockOnHandInfo.Parameters("@SQNumber").Value = AddingEntries(i).PartNumber
                    cmdGetStockOnHandInfo.Parameters("@SQLocation").Value = AddingEntries(i).Location
                    ' SingleRow reads only the first location row, even if the join were to yield
                    ' more than one.
                    Using rdNumHands As SqlClient.SqlDataReader = cmdGetStockOnHandInfo.ExecuteReader(CommandBehavior.SingleRow)
                        If rdNumHands.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & AddingEntries(i).PartNumber)
                        Else
                            rdNumHands.Read()
                            ' These are the location's balances before this line, and they drive
                            ' every branch of the valuation below.
                            AddingEntries(i).OnHandQty = CDec(rdNumHands.Item(0))
                            AddingEntries(i).OnHandValue = CDec(rdNumHands.Item(1))
                            ' Non-integrated stock takes revenue and COGS expense accounts from
                            ' the account set. Integrated stock records the asset account and
                            ' keeps any revenue account already set by Add, filling it only when
                            ' blank.
                            If mSystemVariables.PL_NonIntegratedStock = True Then
                                AddingEntries(i).RevenueAccount = rdNumHands.Item(3)
                                AddingEntries(i).ExpenseAccount = rdNumHands.Item(4)
                            Else
                                AddingEntries(i).AssetAccount = rdNumHands.Item(2)
                                If String.IsNullOrWhiteSpace(AddingEntries(i).RevenueAccount) Then
                                    AddingEntries(i).RevenueAccount = rdNumHands.Item(3)
                                End If
                                AddingEntries(i).ExpenseAccount = rdNumHands.Item(4)
                            End If
                            AddingEntries(i).VarianceAccount = rdNumHands.Item(5)
                            ' With ZeroStockValue the fallback unit cost is LastReceivedCost
                            ' divided by decBuyToStock instead of decLastPPUnit divided by it;
                            ' 24.00 over 12 gives 2.00. A zero decBuyToStock raises a
                            ' divide-by-zero error.
                            If AddEntries(i).ZeroStockValue Then
                                AddingEntries(i).LPPPerStockUnit = Math.Round(AddingEntries(i).LastReceivedCost / CDec(rdNumHands.Item(7)), 2)
                            Else
                                AddingEntries(i).LPPPerStockUnit = Math.Round(CDec(rdNumHands.Item(6)) / CDec(rdNumHands.Item(7)), 2)
                            End If
                            rdNumHands.Close()
                        End If
                    End Using
                    ' Each account is classified through IsOperating, and the flags travel to the
                    ' stored procedure with the line.
                    AddingEntries(i).RevenueAccountIsOperating = Me.IsOperating(AddingEntries(i).RevenueAccount)
                    AddingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(AddingEntries(i).ExpenseAccount)
                    AddingEntries(i).VarianceAccountIsOperating = Me.IsOperating(AddingEntries(i).VarianceAccount)
                Case mEnums.PL_InvItemType.Service And EntryType <> InvEntryType.SalesDeliveryAdvice
                    'Lookup the Item's Revenue and Expense Accounts
                    SqlComGetDAAccounting.Parameters("@SQPart").Value = AddingEntries(i).PartNumber
                    SqlComGetDAAccounting.Parameters("@SQLocation").Value = AddingEntries(i).Location
                    Using rd As SqlClient.SqlDataReader = SqlComGetDAAccounting.ExecuteReader(CommandBehavior.SingleRow)
                        If rd.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & AddingEntries(i).PartNumber)
                        End If
                        rd.Read()
                        AddingEntries(i).RevenueAccount = rd.Item(0)
                        AddingEntries(i).ExpenseAccount = rd.Item(1)
                        AddingEntries(i).AssetAccount = rd.Item(2)
                        rd.Close()
                    End Using
                    AddingEntries(i).RevenueAccountIsOperating = Me.IsOperating(AddingEntries(i).RevenueAccount)
                    AddingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(AddingEntries(i).ExpenseAccount)
                ' Buy-outs fetch accounts only on sales and purchase journals; on other entry
                ' types the accounts stay unassigned.
                Case mEnums.PL_InvItemType.BuyOut
                    Select Case EntryType
                        Case InvEntryType.Sales
                            'Lookup the Item's Revenue and Expense Accounts
                            SqlComGetDAAccounting.Parameters("@SQPart").Value = AddingEntries(i).PartNumber
                            SqlComGetDAAccounting.Parameters("@SQLocation").Value = AddingEntries(i).Location
                            Using rd As SqlClient.SqlDataReader = SqlComGetDAAccounting.ExecuteReader(CommandBehavior.SingleRow)
                                If rd.HasRows = False Then
                                    'Do your validation to verify the existing of the PartNumber and Location
                                    'before it reaches this point in the Inventory Controller
                                    Throw New Settings.InventoryNotFoundException("Part: " & AddingEntries(i).PartNumber)
                                End If
                                rd.Read()
                                AddingEntries(i).RevenueAccount = rd.Item(0)
                                AddingEntries(i).ExpenseAccount = rd.Item(1)
                                AddingEntries(i).AssetAccount = rd.Item(2)
                                rd.Close()
                            End Using
                            AddingEntries(i).RevenueAccountIsOperating = Me.IsOperating(AddingEntries(i).RevenueAccount)
                            AddingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(AddingEntries(i).ExpenseAccount)
                        Case InvEntryType.Purchases
                            'Lookup the Item's Revenue and Expense Accounts
                            SqlComGetDAAccounting.Parameters("@SQPart").Value = AddingEntries(i).PartNumber
                            SqlComGetDAAccounting.Parameters("@SQLocation").Value = AddingEntries(i).Location
                            Using rd As SqlClient.SqlDataReader = SqlComGetDAAccounting.ExecuteReader(CommandBehavior.SingleRow)
                                If rd.HasRows = False Then
                                    'Do your validation to verify the existing of the PartNumber and Location
                                    'before it reaches this point in the Inventory Controller
                                    Throw New Settings.InventoryNotFoundException("Part: " & AddingEntries(i).PartNumber)
                                End If
                                rd.Read()
                                AddingEntries(i).RevenueAccount = rd.Item(0)
                                AddingEntries(i).ExpenseAccount = rd.Item(1)
                                AddingEntries(i).AssetAccount = rd.Item(2)
                                rd.Close()
                            End Using
                            AddingEntries(i).RevenueAccountIsOperating = Me.IsOperating(AddingEntries(i).RevenueAccount)
                            AddingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(AddingEntries(i).ExpenseAccount)
                    End Select
                Case mEnums.PL_InvItemType.Journal And Not EntryType = InvEntryType.SalesDeliveryAdvice
                    SqlComGetExpenseAcct.Parameters("@SQPartNumber").Value = AddingEntries(i).PartNumber
                    ' A missing item or missing account ends up blank or "0", and both are
                    ' rejected below.
                    Dim ExpAcct As String = CStr(SqlComGetExpenseAcct.ExecuteScalar)
                    If String.IsNullOrWhiteSpace(ExpAcct) OrElse ExpAcct = "0" Then
                        Throw New Settings.InventoryNotFoundException("Expense Account not found for item: " & AddingEntries(i).PartNumber)
                    End If
                    ' A journal code posts both sides of its line to the same expense account.
                    AddingEntries(i).RevenueAccount = ExpAcct
                    AddingEntries(i).ExpenseAccount = ExpAcct
                    AddingEntries(i).RevenueAccountIsOperating = Me.IsOperating(AddingEntries(i).RevenueAccount)
                    AddingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(AddingEntries(i).ExpenseAccount)
            End Select

            'Calculate each line's value
            Select Case AddingEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Stock Adjustment value entries
                    Dim islegacyneg As Boolean = blnNegInvMovingAvg
                    ' The override applies when the location is negative in both quantity and
                    ' value and this line brings both back to zero or above: on hand -5 worth -50
                    ' plus 10 units valued 100 lands at 5 and 50, so moving-average rules are used
                    ' for this line only.
                    If blnNegInvMovingAvg = False AndAlso AddingEntries(i).OnHandQty < 0 _
                        AndAlso AddingEntries(i).OnHandValue < 0 _
                        AndAlso (AddingEntries(i).OnHandQty + AddingEntries(i).Qty) >= 0 _
                        AndAlso (AddingEntries(i).OnHandValue + AddingEntries(i).SpecifiedValue) >= 0 Then
                        blnNegInvMovingAvg = True
                    End If

                    ' A location negative in both quantity and value blocks an addition unless
                    ' moving-average rules apply or the caller passed blnIgnoreNegInv.
                    If AddingEntries(i).OnHandQty < 0 AndAlso AddingEntries(i).OnHandValue < 0 Then
                        If blnNegInvMovingAvg = False Then
                            If blnIgnoreNegInv = False Then
                                Throw New Settings.InventoryUnbalancedException("Cannot adjust stock while stock VALUE is in the negatives. Item Number: " & AddingEntries(i).PartNumber)
                            End If
                        End If
                    End If
                    ' On a sales journal an adding line is a return, so its price is posted as a
                    ' revenue debit.
                    If EntryType = InvEntryType.Sales Then
                        AddingEntries(i).AmountRevenue = AddingEntries(i).SellingPrice
                        AddingEntries(i).AmountRevenueIsCredit = False
                    End If

                    Dim negCalcLastAvg As Decimal
                    ' Average of the negative balance: -80 over -10 gives 8.00. It is only needed
                    ' in moving-average mode with on hand below zero, and stays 0 otherwise.
                    If AddingEntries(i).OnHandQty < 0 AndAlso blnNegInvMovingAvg Then
                        negCalcLastAvg = AddingEntries(i).OnHandValue / AddingEntries(i).OnHandQty
                    End If

                    Dim RunningAvg As Decimal
                    Dim TotalValue As Decimal
                    ' A specified value becomes the line total. The unit average is derived from
                    ' it except for a revaluation, whose quantity may be zero and must not be
                    ' divided by.
                    If AddingEntries(i).SpecifyValue Then
                        'The entered value is dominant as far as GL entries are concerned
                        If StockRevaluation = False Then
                            RunningAvg = AddingEntries(i).SpecifiedValue / AddingEntries(i).Qty
                        End If
                        TotalValue = AddingEntries(i).SpecifiedValue
                    Else
                        ' Without a value, the location average prices the line when on hand is
                        ' positive: 55.00 over 10 units gives 5.50, so 3 units cost 16.50.
                        ' Otherwise the last purchase price per stock unit is used.
                        If AddingEntries(i).OnHandQty > 0 Then
                            'Normal Running Average is dominant as far as GL entries are concerned
                            RunningAvg = AddingEntries(i).OnHandValue / AddingEntries(i).OnHandQty
                        Else
                            RunningAvg = AddingEntries(i).LPPPerStockUnit
                        End If
                        TotalValue = RunningAvg * AddingEntries(i).Qty
                    End If
                    ' Every posted amount below derives from this cent-rounded total or from the
                    ' stored balances.
                    TotalValue = Math.Round(TotalValue, 2)

                    ' Quantity after the addition; together with the prior on-hand it chooses the
                    ' posting case.
                    Dim NewOnHand As Decimal = AddingEntries(i).OnHandQty + AddingEntries(i).Qty
                    'A positive value for variance credit indicates a debit to variance
                    'A negative value for variance credit indicates a credit to variance
                    If Not blnNegInvMovingAvg Then
                        If NewOnHand <= 0 Then
                            ' Standard mode with stock still zero or below after the addition. The
                            ' condition groups as (not Sales and not SalesDeliveryAdvice) or
                            ' ReversingDeliveryAdvice; those lines post the whole total to expense
                            ' and COGS, or to asset for a revaluation, and any other sales-side
                            ' line sets no amounts here.
                            If EntryType <> InvEntryType.Sales AndAlso EntryType <> InvEntryType.SalesDeliveryAdvice OrElse AddingEntries(i).ReversingDeliveryAdvice = True Then
                                If StockRevaluation = True Then
                                    AddingEntries(i).AmountAsset = TotalValue
                                    AddingEntries(i).AmountAssetIsCredit = False
                                Else
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = False
                                    AddingEntries(i).AmountCOGS = TotalValue
                                End If
                            End If
                        ElseIf AddingEntries(i).OnHandQty >= 0 Then
                            ' Stock was zero or positive and rises. The full total is an asset
                            ' debit; a sales return also records COGS and, in integrated mode,
                            ' credits expense to reverse cost of sales. Non-integrated non-sales
                            ' lines debit expense as well.
                            If EntryType <> InvEntryType.Sales Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = False
                                End If
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                            Else
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = True
                                End If
                                AddingEntries(i).AmountCOGS = TotalValue
                            End If
                        Else
                            ' Stock crosses from negative to positive: the part that fills the
                            ' hole goes to expense and only the rest to asset. On hand -4 plus 10
                            ' units at 5.00 gives total 50.00, hole 20.00, and 30.00 to asset, the
                            ' value of the 6 units left.
                            Dim CalcValueToNewOnHand As Decimal = Math.Round(AddingEntries(i).OnHandQty * -1 * RunningAvg, 2)
                            Dim VarianceAmt As Decimal = TotalValue - CalcValueToNewOnHand
                            ' Outside sales, asset is debited with that 30.00 either way; expense
                            ' gets the full 50.00 in non-integrated mode and only the 20.00 hole
                            ' in integrated mode.
                            If EntryType <> InvEntryType.Sales Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    AddingEntries(i).AmountExp = CalcValueToNewOnHand + VarianceAmt
                                    AddingEntries(i).AmountExpIsCredit = False
                                Else
                                    AddingEntries(i).AmountExp = CalcValueToNewOnHand
                                    AddingEntries(i).AmountExpIsCredit = False
                                End If

                                AddingEntries(i).AmountAsset = VarianceAmt
                                AddingEntries(i).AmountAssetIsCredit = False
                            Else
                                ' A sales return posts the remainder as asset and COGS, with an
                                ' expense credit of the same amount in integrated mode.
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    AddingEntries(i).AmountExp = VarianceAmt
                                    AddingEntries(i).AmountExpIsCredit = True
                                End If
                                AddingEntries(i).AmountAsset = VarianceAmt
                                AddingEntries(i).AmountAssetIsCredit = False
                                AddingEntries(i).AmountCOGS = VarianceAmt
                            End If
                        End If
                    Else
                        ' Moving-average mode with stock still zero or below: the line is valued
                        ' at the negative balance's average and the gap to its own cost goes to
                        ' variance. On hand -10 worth -80 plus 4 units specified at 24.00 gives
                        ' total 4 x 8 = 32.00 and variance 24.00 - 32.00 = -8.00, posted as an
                        ' 8.00 credit.
                        If NewOnHand <= 0 Then
                            Dim VarianceAmt As Decimal = 0
                            If Not StockRevaluation Then
                                ' Delivery advices keep the line's own average and post no
                                ' variance.
                                If EntryType = InvEntryType.SalesDeliveryAdvice Then
                                    TotalValue = Math.Round(RunningAvg * AddingEntries(i).Qty, 2)
                                Else
                                    TotalValue = Math.Round(negCalcLastAvg * AddingEntries(i).Qty, 2)
                                    VarianceAmt = (Math.Round(RunningAvg * AddingEntries(i).Qty, 2)) - TotalValue
                                End If
                            End If
                            ' The asset debit is the total at the negative average, so the
                            ' location keeps that average: -80 + 32 = -48 for 6 units short, still
                            ' 8.00 each.
                            If EntryType <> InvEntryType.Sales Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = False
                                End If
                                ' Skipping here for delivery advices and revaluations keeps any
                                ' variance Add computed from a price change or additional cost;
                                ' other lines replace it with this one.
                                If EntryType <> InvEntryType.SalesDeliveryAdvice AndAlso Not StockRevaluation Then
                                    If VarianceAmt < 0 Then
                                        AddingEntries(i).AmountVariance = VarianceAmt * -1
                                        AddingEntries(i).AmountVarianceIsCredit = True
                                    Else
                                        AddingEntries(i).AmountVariance = VarianceAmt
                                        AddingEntries(i).AmountVarianceIsCredit = False
                                    End If
                                End If
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                            Else
                                ' A sales return in this state debits asset and records COGS at
                                ' the negative-average total, crediting expense in integrated
                                ' mode.
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = True
                                End If
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                                AddingEntries(i).AmountCOGS = TotalValue
                            End If
                        ElseIf AddingEntries(i).OnHandQty >= 0 Then
                            ' Stock was not negative before, so postings match the standard-mode
                            ' rules for a rising positive balance.
                            If EntryType <> InvEntryType.Sales Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = False
                                End If
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                            Else
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = True
                                End If
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                                AddingEntries(i).AmountCOGS = TotalValue
                            End If
                        Else
                            ' Stock crosses from negative to positive. A revaluation just debits
                            ' its total to asset, and to expense too in non-integrated mode.
                            If StockRevaluation = True Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    AddingEntries(i).AmountExp = TotalValue
                                    AddingEntries(i).AmountExpIsCredit = False
                                End If
                                AddingEntries(i).AmountAsset = TotalValue
                                AddingEntries(i).AmountAssetIsCredit = False
                            Else
                                ' Otherwise the old negative value is cleared and the remaining
                                ' units are priced at the line's average: on hand -4 worth -40
                                ' plus 10 units specified at 60.00 gives 6 x 6.00 + 40.00 = 76.00
                                ' to asset, leaving the location at 36.00 for 6 units, with a
                                ' 16.00 variance credit for the gap to 60.00.
                                Dim oldQty As Decimal = AddingEntries(i).OnHandQty * -1
                                Dim oldVal As Decimal = AddingEntries(i).OnHandValue * -1
                                Dim CalcValueToNewOnHand As Decimal = Math.Round((AddingEntries(i).Qty - oldQty) * RunningAvg, 2) + oldVal
                                Dim VarianceAmt As Decimal = TotalValue - CalcValueToNewOnHand
                                ' Non-sales lines debit asset with that 76.00 and expense it as
                                ' well in non-integrated mode; the sign of the variance decides
                                ' its side.
                                If EntryType <> InvEntryType.Sales Then
                                    If mSystemVariables.PL_NonIntegratedStock = True Then
                                        AddingEntries(i).AmountExp = CalcValueToNewOnHand
                                        AddingEntries(i).AmountExpIsCredit = False
                                    End If
                                    If VarianceAmt < 0 Then
                                        AddingEntries(i).AmountVariance = VarianceAmt * -1
                                        AddingEntries(i).AmountVarianceIsCredit = True
                                    Else
                                        AddingEntries(i).AmountVariance = VarianceAmt
                                        AddingEntries(i).AmountVarianceIsCredit = False
                                    End If

                                    AddingEntries(i).AmountAsset = CalcValueToNewOnHand
                                    AddingEntries(i).AmountAssetIsCredit = False
                                Else
                                    ' A sales return posts the same amount as asset and COGS,
                                    ' crediting expense in integrated mode.
                                    AddingEntries(i).AmountAsset = CalcValueToNewOnHand
                                    AddingEntries(i).AmountAssetIsCredit = False
                                    If mSystemVariables.PL_NonIntegratedStock = False Then
                                        AddingEntries(i).AmountExp = CalcValueToNewOnHand
                                        AddingEntries(i).AmountExpIsCredit = True
                                    End If
                                    AddingEntries(i).AmountCOGS = CalcValueToNewOnHand
                                End If
                            End If
                        End If
                    End If

                    'Update tblInvExt
                    SqlComInvUpdate.Parameters.Clear()
                    ' Adding lines always debit asset, so tblInvExt value grows by AmountAsset
                    ' while quantity raises both available and on hand. Clearing the parameters
                    ' first is what lets the one prepared command serve every line.
                    SqlComInvUpdate.Parameters.AddWithValue("@SQAvail", AddingEntries(i).Qty)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQOH", AddingEntries(i).Qty)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQVal", AddingEntries(i).AmountAsset)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQLoc", AddingEntries(i).Location)
                    SqlComInvUpdate.ExecuteNonQuery()

                    'Update tblInv
                    Select Case EntryType
                        ' Purchases pass the same quantity and value to tblInv, plus the journal
                        ' date, the buy unit cost and the expense portion for COGS year-to-date.
                        Case InvEntryType.Purchases
                            SqlComInvUpdatePurch.Parameters.Clear()
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQLPP", AddingEntries(i).BuyUnitCost)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQAvail", AddingEntries(i).Qty)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQOH", AddingEntries(i).Qty)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQVal", AddingEntries(i).AmountAsset)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountExp)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdatePurch.ExecuteNonQuery()
                        ' A sales return reverses the sold totals with the returned price and
                        ' quantity and reduces COGS year-to-date by AmountExp.
                        Case InvEntryType.Sales
                            SqlComInvUpdateSale.Parameters.Clear()
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQAvail", AddingEntries(i).Qty)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQOH", AddingEntries(i).Qty)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQVal", AddingEntries(i).AmountAsset)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSumAmtSold", AddingEntries(i).AmountRevenue)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSumQtySold", AddingEntries(i).Qty)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountExp)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdateSale.ExecuteNonQuery()
                        ' Delivery-advice returns reverse COGS year-to-date only.
                        Case InvEntryType.SalesDeliveryAdvice
                            SqlComInvUpdateSaleDA.Parameters.Clear()
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQAvail", AddingEntries(i).Qty)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQOH", AddingEntries(i).Qty)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQVal", AddingEntries(i).AmountAsset)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountExp)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdateSaleDA.ExecuteNonQuery()
                        ' Adjustment additions change stock sums and add AmountExp to COGS
                        ' year-to-date.
                        Case InvEntryType.Adjustments
                            SqlComInvUpdateAdj.Parameters.Clear()
                            SqlComInvUpdateAdj.Parameters.AddWithValue("@SQAvail", AddingEntries(i).Qty)
                            SqlComInvUpdateAdj.Parameters.AddWithValue("@SQOH", AddingEntries(i).Qty)
                            SqlComInvUpdateAdj.Parameters.AddWithValue("@SQVal", AddingEntries(i).AmountAsset)
                            SqlComInvUpdateAdj.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountExp)
                            SqlComInvUpdateAdj.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdateAdj.ExecuteNonQuery()
                    End Select
                    ' Restores the company setting so the one-line override cannot carry over to
                    ' the next line.
                    blnNegInvMovingAvg = islegacyneg
                Case mEnums.PL_InvItemType.Service And EntryType <> InvEntryType.SalesDeliveryAdvice
                    Select Case EntryType
                        Case InvEntryType.Sales
                            ' A service return debits revenue with its price. In integrated mode
                            ' standard cost times quantity credits expense and debits asset, so 3
                            ' units at 4.00 gives 12.00 each side.
                            AddingEntries(i).AmountRevenue = AddingEntries(i).SellingPrice
                            AddingEntries(i).AmountRevenueIsCredit = False
                            If mSystemVariables.PL_NonIntegratedStock = False Then
                                AddingEntries(i).AmountExp = AddingEntries(i).StandardCost * AddingEntries(i).Qty
                                AddingEntries(i).AmountExpIsCredit = True
                                AddingEntries(i).AmountAsset = AddingEntries(i).StandardCost * AddingEntries(i).Qty
                                AddingEntries(i).AmountAssetIsCredit = False
                            End If
                            SqlComInvUpdateSaleService.Parameters.Clear()
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSumAmtSold", AddingEntries(i).AmountRevenue)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSumQtySold", AddingEntries(i).Qty)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdateSaleService.ExecuteNonQuery()
                        Case InvEntryType.Purchases
                            ' Service purchases expense their specified value; there is no stock
                            ' balance to update.
                            AddingEntries(i).AmountExp = AddingEntries(i).SpecifiedValue
                            AddingEntries(i).AmountExpIsCredit = False
                            SqlComInvUpdatePurchService.Parameters.Clear()
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQLPP", AddingEntries(i).BuyUnitCost)
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountExp)
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdatePurchService.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            ' Adjustments are refused for this item type.
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select
                Case mEnums.PL_InvItemType.BuyOut
                    Select Case EntryType
                        Case InvEntryType.Sales
                            ' Buy-out returns post like service returns; their tblInv update also
                            ' lowers COGS year-to-date by the standard-cost expense.
                            AddingEntries(i).AmountRevenue = AddingEntries(i).SellingPrice
                            AddingEntries(i).AmountRevenueIsCredit = False
                            If mSystemVariables.PL_NonIntegratedStock = False Then
                                AddingEntries(i).AmountExp = AddingEntries(i).StandardCost * AddingEntries(i).Qty
                                AddingEntries(i).AmountExpIsCredit = True
                                AddingEntries(i).AmountAsset = AddingEntries(i).StandardCost * AddingEntries(i).Qty
                                AddingEntries(i).AmountAssetIsCredit = False
                            End If

                            SqlComInvUpdateSaleDAService.Parameters.Clear()
                            SqlComInvUpdateSaleDAService.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSaleDAService.Parameters.AddWithValue("@SQSumAmtSold", AddingEntries(i).AmountRevenue)
                            SqlComInvUpdateSaleDAService.Parameters.AddWithValue("@SQSumQtySold", AddingEntries(i).Qty)
                            SqlComInvUpdateSaleDAService.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountExp)
                            SqlComInvUpdateSaleDAService.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdateSaleDAService.ExecuteNonQuery()
                        Case InvEntryType.Purchases
                            ' Buy-out receipts post the specified value to asset, and to expense
                            ' too in non-integrated mode; COGS year-to-date takes the asset
                            ' amount.
                            If mSystemVariables.PL_NonIntegratedStock = True Then
                                AddingEntries(i).AmountExp = AddingEntries(i).SpecifiedValue
                                AddingEntries(i).AmountExpIsCredit = False
                            End If
                            AddingEntries(i).AmountAsset = AddingEntries(i).SpecifiedValue
                            AddingEntries(i).AmountAssetIsCredit = False
                            SqlComInvUpdatePurchBuyout.Parameters.Clear()
                            SqlComInvUpdatePurchBuyout.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            SqlComInvUpdatePurchBuyout.Parameters.AddWithValue("@SQLPP", AddingEntries(i).BuyUnitCost)
                            SqlComInvUpdatePurchBuyout.Parameters.AddWithValue("@SQSumCOGS", AddingEntries(i).AmountAsset)
                            SqlComInvUpdatePurchBuyout.Parameters.AddWithValue("@SQPart", AddingEntries(i).PartNumber)
                            SqlComInvUpdatePurchBuyout.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Buyout Items.")
                    End Select
                Case mEnums.PL_InvItemType.Journal And EntryType <> InvEntryType.SalesDeliveryAdvice
                    Select Case EntryType
                        Case InvEntryType.Sales, InvEntryType.SalesDeliveryAdvice
                            ' Journal codes only carry amounts on the line; no stock table is
                            ' written for them.
                            AddingEntries(i).AmountRevenue = AddingEntries(i).SellingPrice
                            AddingEntries(i).AmountRevenueIsCredit = False
                        Case InvEntryType.Purchases
                            AddingEntries(i).AmountExp = AddingEntries(i).SpecifiedValue
                            AddingEntries(i).AmountExpIsCredit = False
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Journal Codes.")
                    End Select
            End Select
        Next

        'Remove Entries
        For i As Integer = 0 To RemovingEntries.Count - 1
            ' Removing lines follow the same two-step shape, but build fresh commands for each
            ' line instead of reusing prepared ones.
            Select Case RemovingEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Lookup the Item's Existing OnHand and Value
                    Dim SqlComGetStockOnHandInfo As SqlClient.SqlCommand
                    ' Same columns and ordinals as the prepared lookup used for additions.
                    SqlComGetStockOnHandInfo = New SqlClient.SqlCommand("SELECT tblInvExt.decOnHand, tblInvExt.decValue, tblAccountSets.intGLAsset, tblAccountSets.intGLRevenue, tblAccountSets.intGLExpCOGS, tblAccountSets.intGLVariance, tblInv.decLastPPUnit, tblInv.decBuyToStock FROM tblAccountSets INNER JOIN dbo.fnTblInvForLocJoin() tblInv ON tblAccountSets.strAcctSet = tblinv.strAcctSet INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber AND tblInv.strLocName = tblInvExt.strLocName WHERE (tblInv.strPartNumber = @SQNumber) AND (tblInvExt.strLocName = @SQLocation)", cn, TRANS)
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQNumber", RemovingEntries(i).PartNumber).SqlDbType = SqlDbType.NVarChar
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQLocation", RemovingEntries(i).Location).SqlDbType = SqlDbType.NVarChar
                    Using rdNumHands As SqlClient.SqlDataReader = SqlComGetStockOnHandInfo.ExecuteReader(CommandBehavior.SingleRow)
                        If rdNumHands.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & RemovingEntries(i).PartNumber)
                        Else
                            rdNumHands.Read()
                            RemovingEntries(i).OnHandQty = CDec(rdNumHands.Item(0))
                            RemovingEntries(i).OnHandValue = CDec(rdNumHands.Item(1))
                            ' Unlike additions, the asset account is recorded in both integrated
                            ' and non-integrated mode.
                            RemovingEntries(i).AssetAccount = rdNumHands.Item(2)
                            If mSystemVariables.PL_NonIntegratedStock = True Then
                                RemovingEntries(i).RevenueAccount = rdNumHands.Item(3)
                                RemovingEntries(i).ExpenseAccount = rdNumHands.Item(4)
                            Else
                                If String.IsNullOrWhiteSpace(RemovingEntries(i).RevenueAccount) Then
                                    RemovingEntries(i).RevenueAccount = rdNumHands.Item(3)
                                End If

                                RemovingEntries(i).ExpenseAccount = rdNumHands.Item(4)
                            End If
                            RemovingEntries(i).VarianceAccount = rdNumHands.Item(5)
                            ' Same fallback unit cost as for additions, with the same division by
                            ' decBuyToStock.
                            If RemoveEntries(i).ZeroStockValue Then
                                RemovingEntries(i).LPPPerStockUnit = Math.Round(RemoveEntries(i).LastReceivedCost / CDec(rdNumHands.Item(7)), 2)
                            Else
                                RemovingEntries(i).LPPPerStockUnit = Math.Round(CDec(rdNumHands.Item(6)) / CDec(rdNumHands.Item(7)), 2)
                            End If
                            rdNumHands.Close()
                        End If
                    End Using
                    RemovingEntries(i).RevenueAccountIsOperating = Me.IsOperating(RemovingEntries(i).RevenueAccount)
                    RemovingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(RemovingEntries(i).ExpenseAccount)
                    RemovingEntries(i).VarianceAccountIsOperating = Me.IsOperating(RemovingEntries(i).VarianceAccount)
                Case mEnums.PL_InvItemType.Service And EntryType <> InvEntryType.SalesDeliveryAdvice
                    'Lookup the Item's Revenue and Expense Accounts
                    SqlComGetDAAccounting = New SqlClient.SqlCommand("SELECT intGLRevenue,intGLExpCOGS,intGLAsset FROM tblAccountSets WHERE strAcctSet = dbo.fnAcctSetLocation(@SQPart,@SQLocation)", cn, TRANS)
                    SqlComGetDAAccounting.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber).SqlDbType = SqlDbType.NVarChar
                    SqlComGetDAAccounting.Parameters.AddWithValue("@SQLocation", RemovingEntries(i).Location).SqlDbType = SqlDbType.NVarChar
                    Using rd As SqlClient.SqlDataReader = SqlComGetDAAccounting.ExecuteReader(CommandBehavior.SingleRow)
                        If rd.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & RemovingEntries(i).PartNumber)
                        End If
                        rd.Read()
                        RemovingEntries(i).RevenueAccount = rd.Item(0)
                        RemovingEntries(i).ExpenseAccount = rd.Item(1)
                        RemovingEntries(i).AssetAccount = rd.Item(2)
                        rd.Close()
                    End Using
                    RemovingEntries(i).RevenueAccountIsOperating = Me.IsOperating(RemovingEntries(i).RevenueAccount)
                    RemovingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(RemovingEntries(i).ExpenseAccount)
                Case mEnums.PL_InvItemType.BuyOut
                    'Lookup the Item's Revenue and Expense Accounts
                    SqlComGetDAAccounting = New SqlClient.SqlCommand("SELECT intGLRevenue,intGLExpCOGS,intGLAsset FROM tblAccountSets WHERE strAcctSet = dbo.fnAcctSetLocation(@SQPart,@SQLocation)", cn, TRANS)
                    SqlComGetDAAccounting.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber).SqlDbType = SqlDbType.NVarChar
                    SqlComGetDAAccounting.Parameters.AddWithValue("@SQLocation", RemovingEntries(i).Location).SqlDbType = SqlDbType.NVarChar
                    Using rd As SqlClient.SqlDataReader = SqlComGetDAAccounting.ExecuteReader(CommandBehavior.SingleRow)
                        If rd.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & RemovingEntries(i).PartNumber)
                        End If
                        rd.Read()
                        RemovingEntries(i).RevenueAccount = rd.Item(0)
                        RemovingEntries(i).ExpenseAccount = rd.Item(1)
                        RemovingEntries(i).AssetAccount = rd.Item(2)
                        rd.Close()
                    End Using
                    RemovingEntries(i).RevenueAccountIsOperating = Me.IsOperating(RemovingEntries(i).RevenueAccount)
                    RemovingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(RemovingEntries(i).ExpenseAccount)
                Case mEnums.PL_InvItemType.Journal And EntryType <> InvEntryType.SalesDeliveryAdvice
                    ' Journal codes again post both sides to intExpAcct and reject a blank or "0"
                    ' account.
                    SqlComGetExpenseAcct = New SqlClient.SqlCommand("SELECT ISNULL(intExpAcct,0) FROM tblInv WHERE strPartNumber = @SQPartNumber", cn, TRANS)
                    SqlComGetExpenseAcct.Parameters.AddWithValue("@SQPartNumber", RemovingEntries(i).PartNumber)
                    Dim ExpAcct As String = CStr(SqlComGetExpenseAcct.ExecuteScalar)
                    If String.IsNullOrWhiteSpace(ExpAcct) OrElse ExpAcct = "0" Then
                        Throw New Settings.InventoryNotFoundException("Expense Account not found for item: " & RemovingEntries(i).PartNumber)
                    End If
                    RemovingEntries(i).RevenueAccount = ExpAcct
                    RemovingEntries(i).ExpenseAccount = ExpAcct
                    RemovingEntries(i).RevenueAccountIsOperating = Me.IsOperating(RemovingEntries(i).RevenueAccount)
                    RemovingEntries(i).ExpenseAccountIsOperating = Me.IsOperating(RemovingEntries(i).ExpenseAccount)
            End Select


            Select Case RemovingEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Stock Adjustment value entries
                    If RemovingEntries(i).OnHandQty < 0 AndAlso RemovingEntries(i).OnHandValue < 0 Then
                        ' Removals get no one-line moving-average override; a location negative in
                        ' both quantity and value blocks them unless moving-average mode is on or
                        ' blnIgnoreNegInv is set.
                        If blnNegInvMovingAvg = False Then
                            If blnIgnoreNegInv = False Then
                                Throw New Settings.InventoryUnbalancedException("Cannot adjust stock while stock VALUE is in the negatives. Item Number: " & RemovingEntries(i).PartNumber)
                            End If
                        End If
                    End If
                    ' A sale posts its price as a revenue credit.
                    If EntryType = InvEntryType.Sales Then
                        RemovingEntries(i).AmountRevenue = RemovingEntries(i).SellingPrice
                        RemovingEntries(i).AmountRevenueIsCredit = True
                    End If

                    Dim negCalcLastAvg As Decimal
                    ' Negative-balance average, as for additions: -16 over -2 gives 8.00.
                    If RemovingEntries(i).OnHandQty < 0 AndAlso blnNegInvMovingAvg Then
                        negCalcLastAvg = RemovingEntries(i).OnHandValue / RemovingEntries(i).OnHandQty
                    End If

                    Dim RunningAvg As Decimal
                    Dim TotalValue As Decimal
                    ' Same choice of total and unit average as for additions, including the
                    ' revaluation guard against dividing by zero quantity.
                    If RemovingEntries(i).SpecifyValue Then
                        'The entered value is dominant as far as GL entries are concerned
                        If StockRevaluation = False Then
                            RunningAvg = RemovingEntries(i).SpecifiedValue / RemovingEntries(i).Qty
                        End If
                        TotalValue = RemovingEntries(i).SpecifiedValue
                    Else
                        If RemovingEntries(i).OnHandQty > 0 Then
                            'Normal Running Average is dominant as far as GL entries are concerned
                            RunningAvg = RemovingEntries(i).OnHandValue / RemovingEntries(i).OnHandQty
                        Else
                            RunningAvg = RemovingEntries(i).LPPPerStockUnit
                        End If
                        TotalValue = RunningAvg * RemovingEntries(i).Qty
                    End If
                    TotalValue = System.Math.Round(TotalValue, 2)

                    ' Quantity left after the removal; positive, zero and negative each have their
                    ' own posting rules below.
                    Dim NewOnHand As Decimal = RemovingEntries(i).OnHandQty - RemovingEntries(i).Qty
                    'A positive value for variance credit indicates a debit to variance
                    'A negative value for variance credit indicates a credit to variance
                    If NewOnHand > 0 Then
                        ' Stock stays positive and no value was given: the average-based total is
                        ' credited to asset. Sales also record COGS and debit expense in
                        ' integrated mode, and non-integrated non-sales lines credit expense.
                        If RemovingEntries(i).SpecifyValue = False Then
                            If EntryType <> InvEntryType.Sales Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    RemovingEntries(i).AmountExp = TotalValue
                                    RemovingEntries(i).AmountExpIsCredit = True
                                End If
                                RemovingEntries(i).AmountAsset = TotalValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            Else
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    RemovingEntries(i).AmountExp = TotalValue
                                    RemovingEntries(i).AmountExpIsCredit = False
                                End If
                                RemovingEntries(i).AmountAsset = TotalValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                                RemovingEntries(i).AmountCOGS = TotalValue
                            End If
                        Else
                            ' With a specified value, asset is credited with it as long as the
                            ' location holds at least that much value. Otherwise asset takes the
                            ' stored value and the excess is a variance credit: value 40.00 with
                            ' 50.00 specified credits asset 40.00 and variance 10.00.
                            If RemovingEntries(i).OnHandValue >= RemovingEntries(i).SpecifiedValue Then
                                ' In non-integrated mode the matching expense, or revenue on a
                                ' sales journal, is credited as well.
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = TotalValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = TotalValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                RemovingEntries(i).AmountAsset = TotalValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            Else
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                RemovingEntries(i).AmountVariance = RemovingEntries(i).SpecifiedValue - RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountVarianceIsCredit = True
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            End If
                        End If
                    ElseIf NewOnHand = 0 Then
                        ' Stock reaches exactly zero without a specified value: the asset credit
                        ' is the whole stored value, so the location ends at zero value rather
                        ' than at a rounded product.
                        If RemovingEntries(i).SpecifyValue = False Then
                            If EntryType <> InvEntryType.Sales Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                    RemovingEntries(i).AmountExpIsCredit = True
                                End If
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            Else
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                    RemovingEntries(i).AmountExpIsCredit = False
                                End If
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                                RemovingEntries(i).AmountCOGS = RemovingEntries(i).OnHandValue
                            End If
                        ElseIf StockRevaluation = True Then
                            ' A revaluation that removes to zero credits its specified total to
                            ' asset.
                            If mSystemVariables.PL_NonIntegratedStock = True Then
                                RemovingEntries(i).AmountExp = TotalValue
                                RemovingEntries(i).AmountExpIsCredit = True
                            End If
                            RemovingEntries(i).AmountAsset = TotalValue
                            RemovingEntries(i).AmountAssetIsCredit = True
                        Else
                            'The value entered in the cost value text box matches with the system value
                            If RemovingEntries(i).OnHandValue = RemovingEntries(i).SpecifiedValue Then
                                ' The specified value matches the stored value exactly: asset is
                                ' credited with the stored value and no variance arises.
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            ElseIf RemovingEntries(i).OnHandValue < RemovingEntries(i).SpecifiedValue Then
                                'The value entered in the cost value text box is more compare to system value
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                ' Specified above stored value: asset takes the stored value,
                                ' leaving the location at zero, and the excess becomes a variance
                                ' credit.
                                RemovingEntries(i).AmountVariance = RemovingEntries(i).SpecifiedValue - RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountVarianceIsCredit = True
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            Else
                                'The value entered in the cost value text box is less compare to system value
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                ' Specified below stored value: asset still takes the stored value
                                ' and the shortfall becomes a variance debit; value 50.00 with
                                ' 45.00 specified gives a 5.00 debit.
                                RemovingEntries(i).AmountVariance = RemovingEntries(i).OnHandValue - RemovingEntries(i).SpecifiedValue
                                RemovingEntries(i).AmountVarianceIsCredit = False
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            End If
                        End If
                    Else
                        ' Going below zero is refused when the company disallows negative stock,
                        ' unless the caller passed blnIgnoreNegInv.
                        If blnAllowNegInv = False Then
                            If blnIgnoreNegInv = False Then
                                Throw New Settings.NoNegativeInventoryException("Item Number: " & RemovingEntries(i).PartNumber & " On Hand: " & RemovingEntries(i).OnHandQty)
                            End If
                        End If
                        ' Standard mode going negative: only the value actually held is removed,
                        ' and nothing is posted once on hand is already zero or below.
                        If blnNegInvMovingAvg = False Then
                            If RemovingEntries(i).SpecifyValue = False Then
                                If EntryType <> InvEntryType.Sales Then
                                    ' On hand 2 worth 20.00 removing 5 credits asset 20.00, so the
                                    ' location ends at -3 units with zero value.
                                    If RemovingEntries(i).OnHandQty > 0 Then
                                        If mSystemVariables.PL_NonIntegratedStock = True Then
                                            RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountExpIsCredit = True
                                        End If
                                        RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountAssetIsCredit = True
                                    End If
                                Else
                                    If RemovingEntries(i).OnHandQty > 0 Then
                                        If mSystemVariables.PL_NonIntegratedStock = False Then
                                            RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountExpIsCredit = False
                                        End If
                                        RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountAssetIsCredit = True
                                        RemovingEntries(i).AmountCOGS = RemovingEntries(i).OnHandValue
                                    End If
                                End If
                            Else
                                ' With a specified value and no stock on hand, the whole value
                                ' goes to a variance credit and asset is untouched.
                                If RemovingEntries(i).OnHandQty <= 0 Then
                                    'Use the specified value if departure from Start quanitity to 0
                                    RemovingEntries(i).AmountVariance = RemovingEntries(i).SpecifiedValue
                                    RemovingEntries(i).AmountVarianceIsCredit = True
                                ElseIf RemovingEntries(i).OnHandValue = RemovingEntries(i).SpecifiedValue Then
                                    'entered cost = value
                                    If mSystemVariables.PL_NonIntegratedStock = True Then
                                        If EntryType <> InvEntryType.Sales Then
                                            RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountExpIsCredit = True
                                        Else
                                            RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountRevenueIsCredit = True
                                        End If
                                    End If
                                    ' Positive stock whose stored value equals the specified
                                    ' value: the stored value is credited to asset.
                                    RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                    RemovingEntries(i).AmountAssetIsCredit = True
                                ElseIf RemovingEntries(i).OnHandValue < RemovingEntries(i).SpecifiedValue Then
                                    'entered cost > value
                                    If mSystemVariables.PL_NonIntegratedStock = True Then
                                        If EntryType <> InvEntryType.Sales Then
                                            RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountExpIsCredit = True
                                        Else
                                            RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountRevenueIsCredit = True
                                        End If
                                    End If
                                    ' Specified above stored value: asset takes the stored value
                                    ' and the excess is a variance credit.
                                    RemovingEntries(i).AmountVariance = RemovingEntries(i).SpecifiedValue - RemovingEntries(i).OnHandValue
                                    RemovingEntries(i).AmountVarianceIsCredit = True
                                    RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                    RemovingEntries(i).AmountAssetIsCredit = True
                                Else 'entered cost < value
                                    If mSystemVariables.PL_NonIntegratedStock = True Then
                                        If EntryType <> InvEntryType.Sales Then
                                            RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountExpIsCredit = True
                                        Else
                                            RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                            RemovingEntries(i).AmountRevenueIsCredit = True
                                        End If
                                    End If
                                    ' Specified below stored value: the difference becomes a
                                    ' variance debit while asset takes the full stored value.
                                    RemovingEntries(i).AmountVariance = RemovingEntries(i).OnHandValue - RemovingEntries(i).SpecifiedValue
                                    RemovingEntries(i).AmountVarianceIsCredit = False
                                    RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                    RemovingEntries(i).AmountAssetIsCredit = True
                                End If
                            End If
                        ElseIf Not RemovingEntries(i).SpecifyValue OrElse blnNegInvMovingAvg Then
                            ' Moving-average mode going negative. Outside sales, a line that
                            ' starts at zero or below keeps the negative balance at its average.
                            If EntryType <> InvEntryType.Sales Then
                                If RemovingEntries(i).OnHandQty <= 0 Then
                                    ' A revaluation just credits its total to asset, and to
                                    ' expense in non-integrated mode.
                                    If StockRevaluation Then
                                        If mSystemVariables.PL_NonIntegratedStock = True Then
                                            RemovingEntries(i).AmountExp = TotalValue
                                            RemovingEntries(i).AmountExpIsCredit = True
                                        End If
                                        RemovingEntries(i).AmountAsset = TotalValue
                                        RemovingEntries(i).AmountAssetIsCredit = True
                                    Else
                                        Dim VarianceAmt As Decimal = 0
                                        ' Delivery advices and lines starting at exactly zero use
                                        ' the line's own average with no variance; otherwise the
                                        ' negative average values the line. On hand -2 worth -16
                                        ' removing 3 specified at 27.00: total 3 x 8 = 24.00,
                                        ' variance 27.00 - 24.00 = 3.00 credit, and the location
                                        ' moves to -40.00 for -5 units.
                                        If EntryType = InvEntryType.SalesDeliveryAdvice OrElse RemovingEntries(i).OnHandQty = 0 Then
                                            TotalValue = Math.Round(RunningAvg * RemovingEntries(i).Qty, 2)
                                        Else
                                            TotalValue = Math.Round(negCalcLastAvg * RemovingEntries(i).Qty, 2)
                                            VarianceAmt = (Math.Round(RunningAvg * RemovingEntries(i).Qty, 2)) - TotalValue
                                        End If

                                        If mSystemVariables.PL_NonIntegratedStock = True Then
                                            ' A negative total is posted as a debit of its
                                            ' magnitude; a positive one as a credit.
                                            If TotalValue < 0 Then
                                                RemovingEntries(i).AmountExp = TotalValue * -1
                                                RemovingEntries(i).AmountExpIsCredit = False
                                            Else
                                                RemovingEntries(i).AmountExp = TotalValue
                                                RemovingEntries(i).AmountExpIsCredit = True
                                            End If
                                        End If

                                        ' Variance is credited when positive and debited when
                                        ' negative, replacing any variance Add computed.
                                        If VarianceAmt < 0 Then
                                            RemovingEntries(i).AmountVariance = VarianceAmt * -1
                                            RemovingEntries(i).AmountVarianceIsCredit = False
                                        Else
                                            RemovingEntries(i).AmountVariance = VarianceAmt
                                            RemovingEntries(i).AmountVarianceIsCredit = True
                                        End If
                                        If TotalValue < 0 Then
                                            RemovingEntries(i).AmountAsset = TotalValue * -1
                                            RemovingEntries(i).AmountAssetIsCredit = False
                                        Else
                                            RemovingEntries(i).AmountAsset = TotalValue
                                            RemovingEntries(i).AmountAssetIsCredit = True
                                        End If
                                    End If
                                Else
                                    ' Stock starts positive and ends negative: the negative
                                    ' remainder is valued at the last purchase price per stock
                                    ' unit. On hand 2 worth 20.00, removing 5 with LPP 12.00:
                                    ' VarianceAmt = -3 x 12.00 - 20.00 = -56.00, so asset is
                                    ' credited 56.00 and the location ends at -36.00; total 50.00
                                    ' plus -56.00 gives a 6.00 variance debit.
                                    Dim OnHand As Decimal = RemovingEntries(i).OnHandQty
                                    Dim OnHandVal As Decimal = RemovingEntries(i).OnHandValue
                                    Dim VarianceAmt As Decimal = Math.Round((OnHand - RemovingEntries(i).Qty) * RemovingEntries(i).LPPPerStockUnit, 2) - OnHandVal
                                    Dim CalcValueToNewOnHand As Decimal = TotalValue + VarianceAmt
                                    ' Non-integrated mode mirrors the asset movement in expense.
                                    If mSystemVariables.PL_NonIntegratedStock = True Then
                                        If VarianceAmt < 0 Then
                                            RemovingEntries(i).AmountExp = VarianceAmt * -1
                                            RemovingEntries(i).AmountExpIsCredit = True
                                        Else
                                            RemovingEntries(i).AmountExp = VarianceAmt
                                            RemovingEntries(i).AmountExpIsCredit = False
                                        End If
                                    End If

                                    If CalcValueToNewOnHand < 0 Then
                                        RemovingEntries(i).AmountVariance = CalcValueToNewOnHand * -1
                                        RemovingEntries(i).AmountVarianceIsCredit = False
                                    Else
                                        RemovingEntries(i).AmountVariance = CalcValueToNewOnHand
                                        RemovingEntries(i).AmountVarianceIsCredit = True
                                    End If

                                    If VarianceAmt < 0 Then
                                        RemovingEntries(i).AmountAsset = VarianceAmt * -1
                                        RemovingEntries(i).AmountAssetIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountAsset = VarianceAmt
                                        RemovingEntries(i).AmountAssetIsCredit = False
                                    End If
                                End If
                            Else
                                ' A sale in moving-average mode going negative credits asset with
                                ' the line total, records it as COGS and debits expense in
                                ' integrated mode.
                                If mSystemVariables.PL_NonIntegratedStock = False Then
                                    RemovingEntries(i).AmountExp = TotalValue
                                    RemovingEntries(i).AmountExpIsCredit = False
                                End If
                                RemovingEntries(i).AmountAsset = TotalValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                                RemovingEntries(i).AmountCOGS = TotalValue

                            End If
                        Else 'ignore negative cost
                            'Entered value >= cost
                            If RemovingEntries(i).OnHandValue >= RemovingEntries(i).SpecifiedValue Then
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = TotalValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = TotalValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                RemovingEntries(i).AmountAsset = TotalValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            Else
                                'Entered value < cost
                                If mSystemVariables.PL_NonIntegratedStock = True Then
                                    If EntryType <> InvEntryType.Sales Then
                                        RemovingEntries(i).AmountExp = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountExpIsCredit = True
                                    Else
                                        RemovingEntries(i).AmountRevenue = RemovingEntries(i).OnHandValue
                                        RemovingEntries(i).AmountRevenueIsCredit = True
                                    End If
                                End If
                                RemovingEntries(i).AmountVariance = RemovingEntries(i).SpecifiedValue - RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountVarianceIsCredit = True
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).OnHandValue
                                RemovingEntries(i).AmountAssetIsCredit = True
                            End If
                        End If
                    End If
                    'Update tblInvExt
                    SqlComInvUpdate = New SqlClient.SqlCommand("UPDATE tblInvExt SET decAvail = decAvail - @SQAvail, decOnHand = decOnHand - @SQOH,decValue = decValue - @SQVal WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, TRANS)
                    SqlComInvUpdate.Parameters.Clear()
                    SqlComInvUpdate.Parameters.AddWithValue("@SQAvail", RemovingEntries(i).Qty)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQOH", RemovingEntries(i).Qty)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQVal", RemovingEntries(i).AmountAsset)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                    SqlComInvUpdate.Parameters.AddWithValue("@SQLoc", RemovingEntries(i).Location)
                    SqlComInvUpdate.ExecuteNonQuery()

                    'Update tblInv
                    Select Case EntryType
                        ' Purchase returns only reduce stock sums and stamp the purchase date; the
                        ' last purchase price and COGS are left alone.
                        Case InvEntryType.Purchases
                            SqlComInvUpdatePurch = New SqlClient.SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            SqlComInvUpdatePurch.Parameters.Clear()
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQAvail", RemovingEntries(i).Qty)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQOH", RemovingEntries(i).Qty)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQVal", RemovingEntries(i).AmountAsset)
                            SqlComInvUpdatePurch.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdatePurch.ExecuteNonQuery()
                        ' A sale increases sold amount, sold quantity, COGS year-to-date and the
                        ' transaction count.
                        Case InvEntryType.Sales
                            SqlComInvUpdateSale = New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal, decSumAmtSoldYTD = decSumAmtSoldYTD + @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD + @SQSumQtySold, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            SqlComInvUpdateSale.Parameters.Clear()
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQAvail", RemovingEntries(i).Qty)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQOH", RemovingEntries(i).Qty)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQVal", RemovingEntries(i).AmountAsset)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSumAmtSold", RemovingEntries(i).AmountRevenue)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSumQtySold", RemovingEntries(i).Qty)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQSumCOGS", RemovingEntries(i).AmountExp)
                            SqlComInvUpdateSale.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdateSale.ExecuteNonQuery()
                        ' Delivery advices add to COGS year-to-date and the count, but not to sold
                        ' amount or quantity.
                        Case InvEntryType.SalesDeliveryAdvice
                            SqlComInvUpdateSaleDA = New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal, decSumCOGSYTD = decSumCOGSYTD + @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            SqlComInvUpdateSaleDA.Parameters.Clear()
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQAvail", RemovingEntries(i).Qty)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQOH", RemovingEntries(i).Qty)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQVal", RemovingEntries(i).AmountAsset)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQSumCOGS", RemovingEntries(i).AmountExp)
                            SqlComInvUpdateSaleDA.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdateSaleDA.ExecuteNonQuery()
                        ' Adjustment removals reduce stock sums only.
                        Case InvEntryType.Adjustments
                            Dim cmd As New SqlClient.SqlCommand("UPDATE tblInv SET decSumAvail = decSumAvail - @SQAvail, decSumOnHand = decSumOnHand - @SQOH, decSumValue = decSumValue - @SQVal, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            cmd.Parameters.AddWithValue("@SQAvail", RemovingEntries(i).Qty)
                            cmd.Parameters.AddWithValue("@SQOH", RemovingEntries(i).Qty)
                            cmd.Parameters.AddWithValue("@SQVal", RemovingEntries(i).AmountAsset)
                            cmd.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            cmd.ExecuteNonQuery()
                    End Select
                Case mEnums.PL_InvItemType.Service And EntryType <> InvEntryType.SalesDeliveryAdvice
                    Select Case EntryType
                        Case InvEntryType.Sales
                            ' A service sale credits revenue; in integrated mode standard cost
                            ' times quantity is debited to expense and credited to asset.
                            RemovingEntries(i).AmountRevenue = RemovingEntries(i).SellingPrice
                            RemovingEntries(i).AmountRevenueIsCredit = True
                            SqlComInvUpdateSaleService = New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAmtSoldYTD = decSumAmtSoldYTD + @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD + @SQSumQtySold, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            If mSystemVariables.PL_NonIntegratedStock = False Then
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).StandardCost * RemovingEntries(i).Qty
                                RemovingEntries(i).AmountAssetIsCredit = True
                                RemovingEntries(i).AmountExp = RemovingEntries(i).StandardCost * RemovingEntries(i).Qty
                                RemovingEntries(i).AmountExpIsCredit = False
                            End If
                            SqlComInvUpdateSaleService.Parameters.Clear()
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSumAmtSold", RemovingEntries(i).AmountRevenue)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSumQtySold", RemovingEntries(i).Qty)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdateSaleService.ExecuteNonQuery()
                        Case InvEntryType.Purchases
                            ' A service purchase return credits its specified value to expense and
                            ' reduces COGS year-to-date.
                            RemovingEntries(i).AmountExp = RemovingEntries(i).SpecifiedValue
                            RemovingEntries(i).AmountExpIsCredit = True
                            SqlComInvUpdatePurchService = New SqlClient.SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, decSumCOGSYTD = decSumCOGSYTD - @SQSumCOGS, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            SqlComInvUpdatePurchService.Parameters.Clear()
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQSumCOGS", RemovingEntries(i).AmountExp)
                            SqlComInvUpdatePurchService.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdatePurchService.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select
                Case mEnums.PL_InvItemType.BuyOut
                    Select Case EntryType
                        Case InvEntryType.Sales
                            ' Buy-out sales post like service sales and update only the sales
                            ' totals in tblInv.
                            RemovingEntries(i).AmountRevenue = RemovingEntries(i).SellingPrice
                            RemovingEntries(i).AmountRevenueIsCredit = True
                            If mSystemVariables.PL_NonIntegratedStock = False Then
                                RemovingEntries(i).AmountAsset = RemovingEntries(i).StandardCost * RemovingEntries(i).Qty
                                RemovingEntries(i).AmountAssetIsCredit = True
                                RemovingEntries(i).AmountExp = RemovingEntries(i).StandardCost * RemovingEntries(i).Qty
                                RemovingEntries(i).AmountExpIsCredit = False
                            End If
                            SqlComInvUpdateSaleService = New SqlClient.SqlCommand("UPDATE tblInv SET dteDateLastSale = @SQSaleDate, decSumAmtSoldYTD = decSumAmtSoldYTD + @SQSumAmtSold, decSumQtySoldYTD = decSumQtySoldYTD + @SQSumQtySold, intSumNumTransYTD = intSumNumTransYTD + 1, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            SqlComInvUpdateSaleService.Parameters.Clear()
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSaleDate", dteJournalDate)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSumAmtSold", RemovingEntries(i).AmountRevenue)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQSumQtySold", RemovingEntries(i).Qty)
                            SqlComInvUpdateSaleService.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdateSaleService.ExecuteNonQuery()
                        Case InvEntryType.Purchases
                            ' A buy-out purchase return credits asset with the specified value,
                            ' and expense too in non-integrated mode; only dates change in tblInv.
                            If mSystemVariables.PL_NonIntegratedStock = True Then
                                RemovingEntries(i).AmountExp = RemovingEntries(i).SpecifiedValue
                                RemovingEntries(i).AmountExpIsCredit = True
                            End If
                            RemovingEntries(i).AmountAsset = RemovingEntries(i).SpecifiedValue
                            RemovingEntries(i).AmountAssetIsCredit = True
                            SqlComInvUpdatePurchBuyout = New SqlClient.SqlCommand("UPDATE tblInv SET dteLastPurchase = @SQPurchDate, dteLastUpdated = GetDate() WHERE strPartNumber = @SQPart", cn, TRANS)
                            SqlComInvUpdatePurchBuyout.Parameters.Clear()
                            SqlComInvUpdatePurchBuyout.Parameters.AddWithValue("@SQPurchDate", dteJournalDate)
                            SqlComInvUpdatePurchBuyout.Parameters.AddWithValue("@SQPart", RemovingEntries(i).PartNumber)
                            SqlComInvUpdatePurchBuyout.ExecuteNonQuery()
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select
                Case mEnums.PL_InvItemType.Journal And EntryType <> InvEntryType.SalesDeliveryAdvice
                    Select Case EntryType
                        Case InvEntryType.Sales, InvEntryType.SalesDeliveryAdvice
                            ' Journal-code sales credit revenue and purchase returns credit
                            ' expense; no table is written.
                            RemovingEntries(i).AmountRevenue = RemovingEntries(i).SellingPrice
                            RemovingEntries(i).AmountRevenueIsCredit = True
                        Case InvEntryType.Purchases
                            RemovingEntries(i).AmountExp = RemovingEntries(i).SpecifiedValue
                            RemovingEntries(i).AmountExpIsCredit = True
                        Case InvEntryType.Adjustments
                            Throw New ArgumentException("Inventory Controller does not allow adjustments to Service Items.")
                    End Select
            End Select
        Next

        ' Reached only when every line has been valued and written. An exception earlier leaves
        ' the flag False while the updates already issued stay pending in TRANS.
        m_JournalCommitted = True 'We've processed all that we needed with the Journal.

    End Sub

    ''' <summary>
    ''' Actually commit changes to the Inventory Table and Write the Tracking record.
    ''' </summary>
    ''' <param name="JournalNumber" >Factored Journal Number to update Tracking record</param>
    ''' <param name="CallingModule" >Type of part of system performing this transaction.</param>
    ''' <remarks>
    ''' The term "Journal" does not necessarily eman a GL Journal, although it does apply
    ''' when called by the GL. It's more of a generic term representing this object's
    ''' handler called by a number of modules.
    ''' </remarks>
    ''' <remarks>Throws InvalidOperationException if Journal already commited.</remarks>
    Friend Sub uCommitInvTrans(ByVal JournalNumber As Int64, ByVal CallingModule As mEnums.PL_InvTrackingModuleTypes, ByVal Source As String, ByVal Comment As String)
        ' Enforces the call order: uCommitJournal must run first because the table-valued
        ' parameters carry the amounts it computed on each line.
        If m_JournalCommitted = False Then
            Throw New InvalidOperationException("Journal Transaction must be committed before Inventory Transactions.")
        End If
        ' A second call is refused so the tracking record and the line tables are sent only once.
        If m_InvTransCommitted Then
            Throw New InvalidOperationException("Inventory transaction has already been committed.")
        End If

        'Code here to commit the change to the Inventory table
        Dim dtAdd As DataTable = GetDataTable()
        ' Adding and removing lines get separate tables with the same layout, and the procedure
        ' receives both.
        Dim dtRemove As DataTable = GetDataTable()

        Dim dtAddBin As DataTable = GetDataTableBin()
        Dim dtRemoveBin As DataTable = GetDataTableBin()

        ' Each table is filled from its list in list order, so kit components appear where Add
        ' placed them.
        FillupDataTable(dtAdd, True)
        FillupDataTable(dtRemove, False)

        FillupBinDataTable(dtAddBin, True)
        FillupBinDataTable(dtRemoveBin, False)

        'Adding code for kenya purchase creation
        Dim objKenyaTransactionPurchase As New Global.Palladium.Entities.KenyaCountryTransactionHelperEntity
        ' The stock submission is prepared before the procedure runs, from the removing bin rows
        ' if there are any, otherwise from the adding bin rows; with no bin rows it stays the
        ' empty entity created above.
        If DefaultOptions.IsESDEnabled = True And DefaultOptions.ESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.KE.ToString() Then
            If dtRemoveBin.Rows.Count > 0 Then
                objKenyaTransactionPurchase = Me.FillDataForPurchaseSave(dtRemoveBin, Source, Comment, cn, TRANS)
            ElseIf dtAddBin.Rows.Count > 0 Then
                objKenyaTransactionPurchase = Me.FillDataForPurchaseSave(dtAddBin, Source, Comment, cn, TRANS)
            End If
        End If
        'End of code for adding kenya purchase

        Dim cmd As New SqlClient.SqlCommand("uCommitInvTrans", cn, TRANS)
        cmd.CommandType = Data.CommandType.StoredProcedure
        cmd.Parameters.Clear()
        ' The tracking ID reserved in the constructor identifies this journal's tracking record.
        cmd.Parameters.AddWithValue("@SQID", m_InvTrackID)
        ' The system date is today's date on this machine, separate from the journal date supplied
        ' at construction.
        cmd.Parameters.AddWithValue("@SQSysDate", Date.Today)
        cmd.Parameters.AddWithValue("@SQJourDate", dteJournalDate)
        cmd.Parameters.AddWithValue("@SQUser", mSystemVariables.PL_oCurrentUser.UserName)
        cmd.Parameters.AddWithValue("@SQJourID", JournalNumber)
        cmd.Parameters.AddWithValue("@SQModule", CallingModule)
        cmd.Parameters.AddWithValue("@SQSource", Source)
        cmd.Parameters.AddWithValue("@SQDesc", Comment)
        cmd.Parameters.AddWithValue("@SQInvEntryType", EntryType)
        ' The four entry-type values are sent as parameters alongside the journal's own type.
        cmd.Parameters.AddWithValue("@SQInvEntryTypeSales", InvEntryType.Sales)
        cmd.Parameters.AddWithValue("@SQInvEntryTypeSalesDeliveryAdvice", InvEntryType.SalesDeliveryAdvice)
        cmd.Parameters.AddWithValue("@SQInvEntryTypePurchases", InvEntryType.Purchases)
        cmd.Parameters.AddWithValue("@SQInvEntryTypeAdjustments", InvEntryType.Adjustments)
        ' SqlClient maps DataTable columns to the table type by position, so GetDataTable and
        ' GetDataTableBin fix the column order the procedure receives.
        cmd.Parameters.AddWithValue("@AddingEntries", dtAdd).SqlDbType = SqlDbType.Structured
        cmd.Parameters.AddWithValue("@RemovingEntries", dtRemove).SqlDbType = SqlDbType.Structured
        'Bin parameter are specified 
        cmd.Parameters.AddWithValue("@AddingBinEntries", dtAddBin).SqlDbType = SqlDbType.Structured
        cmd.Parameters.AddWithValue("@RemovingBinEntries", dtRemoveBin).SqlDbType = SqlDbType.Structured
        cmd.Parameters.Add("@MessageOUT", SqlDbType.VarChar, 1000).Direction = Data.ParameterDirection.Output

        ' All four tables go in one call inside TRANS, so this call and the stock updates from
        ' uCommitJournal commit or roll back together with the caller's transaction.
        cmd.ExecuteNonQuery()

        ' Bin quantities are checked after the procedure; a negative bin with negatives disallowed
        ' throws before the committed flag is set.
        CheckStockForBin()

        Dim lstTISType As Int64
        If DefaultOptions.IsESDEnabled = True And DefaultOptions.ESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.KE.ToString() Then
            ' Only the first configuration row is read; with no row the type keeps its default of
            ' 0.
            Dim cmdTisType As New SqlClient.SqlCommand("SELECT TOP 1 [intKenyaConfigurationType] AS KenyaConfigurationType FROM [dbo].[tblEFDRegisterConfigKenya]", cn, TRANS)

            Using rdTis As SqlClient.SqlDataReader = cmdTisType.ExecuteReader(CommandBehavior.SingleRow)
                If rdTis.HasRows Then
                    rdTis.Read()
                    lstTISType = rdTis.Item(0)
                    rdTis.Close()
                End If
            End Using
            ' The submission runs only for the TIMS configuration and uses the entity prepared
            ' before the procedure.
            If lstTISType = Global.Palladium.Common.Enums.KenyaTISType.TIMS Then
                Me.ProcessESDKenya(cn, TRANS, objKenyaTransactionPurchase)
            End If
        End If
        ' Set last, so any failure above leaves the object uncommitted.
        m_InvTransCommitted = True
    End Sub

    ' Purchase creation for item with BOMs
    ' Fill data for kenya purchase object
    Private Function FillDataForPurchaseSave(data As DataTable, Source As String, Comment As String, ByRef cnn As SqlClient.SqlConnection, ByRef ActiveTrans As SqlClient.SqlTransaction) As Global.Palladium.Entities.KenyaCountryTransactionHelperEntity
        ' Builds the submission header from the first row of the bin table and the line list from
        ' all its rows; address fields are left blank.
        Dim objEntity As New Global.Palladium.Entities.KenyaCountryTransactionHelperEntity
        ' An empty table yields Nothing; uCommitInvTrans only calls this with rows present.
        If data.Rows.Count = 0 Then
            Return Nothing
        End If
        Dim objData As DataRow = data.Rows(0)
        objEntity.Address = ""
        objEntity.Headquarters = ""
        objEntity.PostalCode = ""
        objEntity.CustomerDescription = objEntity.Address
        objEntity.CustomerName = objData.Item(0)
        ' The caller's Source string becomes the document number, and the journal date becomes the
        ' document date.
        objEntity.DocNumber = Source
        objEntity.ExemptionNo = ""
        objEntity.IsPOS = False
        objEntity.Total = objData.Item(4)
        objEntity.DocDate = dteJournalDate
        objEntity.sarTyCd = eTIMSStockTypeValue
        ' Lines come from every row of the same table, in table order.
        objEntity.Lines = CreateListOfDataConverionModelKenya(data, Comment, ActiveTrans)
        Return objEntity
    End Function

    ' Create list of Kenya Lines Entitiy
    Private Function CreateListOfDataConverionModelKenya(flxGrid As DataTable, Comment As String, ByRef ActiveTrans As SqlClient.SqlTransaction)
        ' Produces one submission line per table row, enriched from tblInvItemTax and tblInv
        ' inside the caller's transaction.
        Dim rows As Int32 = 0
        Dim lstKenyaLine As List(Of Global.Palladium.Entities.KenyaLinesEntity) = New List(Of Global.Palladium.Entities.KenyaLinesEntity)()
        For rows = 0 To flxGrid.Rows.Count - 1
            If Not IsNothing(flxGrid.Rows(rows)("PartNumber")) Then
                Dim objEntity As New Global.Palladium.Entities.KenyaLinesEntity()
                objEntity.PartNumber = flxGrid.Rows(rows)("PartNumber")
                ' The tax code comes from tblInvItemTax: blank when the column is NULL, and not
                ' assigned when the part has no row.
                Dim cmdITaxCode As New SqlClient.SqlCommand("select strKenyaItemTaxCode  from tblInvItemTax where strPartNumber = @SQstrPartNumber", cn, ActiveTrans)
                cmdITaxCode.Parameters.AddWithValue("@SQstrPartNumber", objEntity.PartNumber)
                Using rdClass As SqlClient.SqlDataReader = cmdITaxCode.ExecuteReader
                    If rdClass.HasRows Then
                        rdClass.Read()
                        If Not IsDBNull(rdClass("strKenyaItemTaxCode")) Then
                            objEntity.TaxCode = rdClass("strKenyaItemTaxCode")
                        Else
                            objEntity.TaxCode = ""
                        End If
                        rdClass.Close()
                    End If
                End Using
                ' Quantity and line number come straight from the bin row.
                objEntity.Qty = flxGrid.Rows(rows)("Qty")
                objEntity.LineNo = flxGrid.Rows(rows)("LineNo")
                objEntity.TaxRate = objEntity.TaxRate
                objEntity.IsInclusive = objEntity.IsInclusive
                ' HS code, HS description and item description, with ISNULL turning NULLs into
                ' empty strings; the NOLOCK hint reads tblInv without taking shared locks.
                Dim cmd As New SqlClient.SqlCommand("SELECT ISNULL(strHSCode,'') AS strHSCode,ISNULL(strHSDesc,'') AS strHSDesc, ISNULL(strDesc,'') AS strDesc FROM tblInv (nolock) WHERE strPartNumber=@SQPartNumber", cn, ActiveTrans)
                cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxGrid.Rows(rows)("PartNumber")))
                Using rdClass As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If rdClass.HasRows Then
                        rdClass.Read()
                        objEntity.HSCode = rdClass("strHSCode")
                        objEntity.HSDesc = rdClass("strHSDesc")
                        objEntity.Description = rdClass("strDesc")
                        rdClass.Close()
                    End If
                End Using
                lstKenyaLine.Add(objEntity)
            End If
        Next
        Return lstKenyaLine
    End Function

    ''' <summary>
    ''' Sends nothing unless ESD is enabled for KE; these checks repeat the ones made in
    ''' uCommitInvTrans.
    ''' </summary>
    Public Sub ProcessESDKenya(cnn As SqlClient.SqlConnection, transaction As SqlClient.SqlTransaction, kenyaTransacton As Global.Palladium.Entities.KenyaCountryTransactionHelperEntity)
        If DefaultOptions.IsESDEnabled = True Then
            If DefaultOptions.ESDCountry = Global.Palladium.Common.Enums.CountryTeleCodesEnum.KE.ToString Then
                Dim objKenyaTax As Global.Palladium.BusinessService.HelperService.KenyaTaxHelper
                objKenyaTax = New Global.Palladium.BusinessService.HelperService.KenyaTaxHelper()
                Dim objKenyaTransaction As Global.Palladium.Entities.ReceiptStatusEntity
                Try
                    ' Sends the entity as a stock receive entry through the helper on the same
                    ' connection and transaction.
                    objKenyaTransaction = objKenyaTax.KenyaCountryTransaction(kenyaTransacton, True, Global.Palladium.BusinessService.HelperService.KenyaTaxHelper.eTIMSDocType.eTIMS_STOCK_RECEIVE_ENTRY, cnn, transaction)
                Catch ex As Exception
                    Throw ex
                End Try
                If Not objKenyaTransaction Is Nothing Then
                    ' Any result code other than "000" throws, aborting uCommitInvTrans before it
                    ' marks itself committed.
                    If objKenyaTransaction.resultCd = "000" Then
                        'do nothing

                    Else
                        Throw New InvalidOperationException("e-TIMS stock entry was not accepted. Result code: " & objKenyaTransaction.resultCd)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when either the balance before or the balance after is negative: (5, -1) and (-2, 3)
    ''' both give True, and (0, 0) gives False.
    ''' </summary>
    Private Function IsNegTrans(ByVal Onhand As Decimal, ByVal NewOnHand As Decimal) As Boolean
        'Function checks if this inventory transaction book a negative stock and adjusts last average price accordingly
        If Onhand < 0 Then
            Return True
        ElseIf NewOnHand < 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Determines if the specified account is one of the "Operating accounts" (Revenue, Expense, Variance)
    ''' </summary>
    ''' <param name="AccountNumber" >GL account number</param>
    ''' <remarks>
    ''' Uses a shared database connection that has been setup prior to this procedure being used.
    ''' </remarks>
    Private Function IsOperating(ByVal AccountNumber As String) As Boolean
        Dim AccountType As Integer
        ' Looks up the account class of a GL number in tblAccounts.
        Dim cmdAccountType As New SqlClient.SqlCommand("SELECT intAccClass FROM tblAccounts WHERE intGLNumber = @SQGlNumber", cn, TRANS)
        cmdAccountType.Parameters.AddWithValue("@SQGlNumber", AccountNumber)
        ' With no matching account ExecuteScalar returns Nothing, which CInt turns into 0, so the
        ' account counts as not operating.
        AccountType = CInt(cmdAccountType.ExecuteScalar)
        If AccountType = 29 Then Return True  'Revenue - COGS - Adjustments to COGS
        If AccountType = 30 Then Return True  'Revenue - Other
        If AccountType = 35 Then Return True  'Expenses - Variances, etc.
        If AccountType = 36 Then Return True  'Expenses - Admin Parent
        Return False
    End Function

    ''' <summary>
    ''' Net COGS for one document line, valid after uCommitJournal: removing lines add their
    ''' AmountCOGS and adding lines subtract it, matched on MainLineNo so every component of a kit
    ''' counts toward the kit's line; service items are skipped. Two components removed at 12.00 and
    ''' 8.00 give 20.00, and a returned component at 5.00 on the same line brings it to 15.00.
    ''' </summary>
    Friend Function ReturnCOGS(ByVal LineNumber As Integer) As Decimal
        ReturnCOGS = 0

        'first adding
        For K = 0 To Me.AddingEntries.Count - 1
            If Me.AddingEntries(K).MainLineNo = LineNumber Then
                ' Buy-out lines are not services, so they are included in the total.
                If Me.AddingEntries(K).IsService = False Then
                    ReturnCOGS = ReturnCOGS + Me.AddingEntries(K).AmountCOGS * -1
                End If
            End If
        Next

        ' then removing
        For K = 0 To Me.RemovingEntries.Count - 1
            If Me.RemovingEntries(K).MainLineNo = LineNumber Then
                If Me.RemovingEntries(K).IsService = False Then
                    ReturnCOGS = ReturnCOGS + Me.RemovingEntries(K).AmountCOGS
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Same netting as ReturnCOGS, but over AmountAsset, the value that left or re-entered stock
    ''' for the line.
    ''' </summary>
    Friend Function ReturnDACOGS(ByVal LineNumber As Integer) As Decimal
        ReturnDACOGS = 0

        'first adding
        For K = 0 To Me.AddingEntries.Count - 1
            If Me.AddingEntries(K).MainLineNo = LineNumber Then
                If Me.AddingEntries(K).IsService = False Then
                    ReturnDACOGS = ReturnDACOGS + Me.AddingEntries(K).AmountAsset * -1
                End If
            End If
        Next

        ' then removing
        For K = 0 To Me.RemovingEntries.Count - 1
            If Me.RemovingEntries(K).MainLineNo = LineNumber Then
                If Me.RemovingEntries(K).IsService = False Then
                    ReturnDACOGS = ReturnDACOGS + Me.RemovingEntries(K).AmountAsset
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Same netting over AmountExp, the expense side of each line, so a kit's components sum under
    ''' the kit's line.
    ''' </summary>
    Friend Function ReturnCOGSKIT(ByVal LineNumber As Integer) As Decimal

        ReturnCOGSKIT = 0
        'first adding
        For K = 0 To Me.AddingEntries.Count - 1
            If Me.AddingEntries(K).MainLineNo = LineNumber Then
                If Me.AddingEntries(K).IsService = False Then
                    ReturnCOGSKIT = ReturnCOGSKIT + Me.AddingEntries(K).AmountExp * -1
                End If
            End If
        Next

        ' then removing
        For K = 0 To Me.RemovingEntries.Count - 1
            If Me.RemovingEntries(K).MainLineNo = LineNumber Then
                If Me.RemovingEntries(K).IsService = False Then
                    ReturnCOGSKIT = ReturnCOGSKIT + Me.RemovingEntries(K).AmountExp
                End If
            End If
        Next

    End Function
#End Region

    ''' <summary>
    ''' Reads each stock bin row's on hand, rejects a negative starting balance when negatives are
    ''' disallowed and not ignored, then adds or subtracts the line quantity in tblInvExtBin.
    ''' </summary>
    Private Function uCommitInvBinTrans(Optional blnIgnoreNegInv As Boolean = False)
        Global.Palladium.Controls.InteropHelper.SQLCnnString = Settings.mSysVariables.PL_CurrentConnectionString
        Dim oJcmd As New Global.Palladium.Controls.JSqlCommand

        Dim cmdGetStockOnHandInfoForBin As New SqlClient.SqlCommand("SELECT tblInvExtBin.decOnHand FROM tblInvExtBin WHERE (tblInvExtBin.strPartNumber = @SQNumber) AND (tblInvExtBin.strLocName = @SQLocation) AND (tblInvExtBin.lngBinID = @SQBinID)", cn, TRANS)
        cmdGetStockOnHandInfoForBin.Parameters.Add("@SQNumber", SqlDbType.NVarChar)
        cmdGetStockOnHandInfoForBin.Parameters.Add("@SQLocation", SqlDbType.NVarChar)
        cmdGetStockOnHandInfoForBin.Parameters.Add("@SQBinID", SqlDbType.BigInt)

        ' Prepared once for additions; its parameters are cleared and re-added for each line.
        Dim SqlComInvBinUpdate As New SqlClient.SqlCommand("UPDATE tblInvExtBin SET decAvail = decAvail + @SQAvail, decOnHand = decOnHand + @SQOH WHERE strPartNumber = @SQPart AND strLocName = @SQLoc AND lngBinID = @SQBinID", cn, TRANS)

        For i = 0 To AddingBinEntries.Count - 1
            Select Case AddingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    cmdGetStockOnHandInfoForBin.Parameters("@SQNumber").Value = AddingBinEntries(i).PartNumber
                    cmdGetStockOnHandInfoForBin.Parameters("@SQLocation").Value = AddingBinEntries(i).Location
                    cmdGetStockOnHandInfoForBin.Parameters("@SQBinID").Value = AddingBinEntries(i).BinId
                    Using rdNumHands As SqlClient.SqlDataReader = cmdGetStockOnHandInfoForBin.ExecuteReader(CommandBehavior.SingleRow)
                        If rdNumHands.HasRows = False Then
                            Throw New Settings.InventoryNotFoundException("Part: " & AddingBinEntries(i).PartNumber)
                        Else
                            rdNumHands.Read()
                            AddingBinEntries(i).OnHandQty = CDec(rdNumHands.Item(0))
                            rdNumHands.Close()
                        End If
                    End Using
            End Select
            Select Case AddingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    ' Only the starting bin balance is tested, not the balance after the quantity
                    ' is applied.
                    If AddingBinEntries(i).OnHandQty < 0 And blnAllowNegInv = False And blnIgnoreNegInv = False Then
                        Throw New Settings.InventoryUnbalancedException("Cannot adjust stock while stock VALUE is in the negatives. Item Number: " & AddingBinEntries(i).PartNumber)
                    End If
                    Dim NewOnHand As Decimal = AddingBinEntries(i).OnHandQty + AddingBinEntries(i).Qty

                    SqlComInvBinUpdate.Parameters.Clear()
                    SqlComInvBinUpdate.Parameters.AddWithValue("@SQAvail", AddingBinEntries(i).Qty)
                    SqlComInvBinUpdate.Parameters.AddWithValue("@SQOH", AddingBinEntries(i).Qty)
                    SqlComInvBinUpdate.Parameters.AddWithValue("@SQPart", AddingBinEntries(i).PartNumber)
                    SqlComInvBinUpdate.Parameters.AddWithValue("@SQLoc", AddingBinEntries(i).Location)
                    SqlComInvBinUpdate.Parameters.AddWithValue("@SQBinID", AddingBinEntries(i).BinId)
                    SqlComInvBinUpdate.ExecuteNonQuery()
            End Select
        Next
        'Remove Entries
        For i = 0 To RemovingBinEntries.Count - 1
            Select Case RemovingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Lookup the Item's Existing OnHand by bin code
                    Dim SqlComGetStockOnHandInfo As SqlClient.SqlCommand
                    SqlComGetStockOnHandInfo = New SqlClient.SqlCommand("SELECT tblInvExtBin.decOnHand FROM tblInvExtBin WHERE (tblInvExtBin.strPartNumber = @SQNumber) AND (tblInvExtBin.strLocName = @SQLocation) AND (tblInvExtBin.lngBinID = @SQBinID)", cn, TRANS)
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQNumber", RemovingBinEntries(i).PartNumber).SqlDbType = SqlDbType.NVarChar
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQLocation", RemovingBinEntries(i).Location).SqlDbType = SqlDbType.NVarChar
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQBinID", RemovingBinEntries(i).BinId).SqlDbType = SqlDbType.BigInt
                    Using rdNumHands As SqlClient.SqlDataReader = SqlComGetStockOnHandInfo.ExecuteReader(CommandBehavior.SingleRow)
                        If rdNumHands.HasRows = False Then
                            Throw New Settings.InventoryNotFoundException("Part: " & RemovingBinEntries(i).PartNumber)
                        Else
                            rdNumHands.Read()
                            RemovingBinEntries(i).OnHandQty = CDec(rdNumHands.Item(0))
                            rdNumHands.Close()
                        End If
                    End Using
            End Select
            Select Case RemovingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    If RemovingBinEntries(i).OnHandQty < 0 And blnAllowNegInv = False And blnIgnoreNegInv = False Then
                        Throw New Settings.InventoryUnbalancedException("Cannot adjust stock while stock VALUE is in the negatives. Item Number: " & RemovingBinEntries(i).PartNumber)
                    End If
                    Dim NewOnHand As Decimal = RemovingBinEntries(i).OnHandQty - RemovingBinEntries(i).Qty

                    Dim SQLBinUpdateObj As SqlClient.SqlCommand
                    ' Removals build a fresh subtracting command for each line.
                    SQLBinUpdateObj = New SqlClient.SqlCommand("UPDATE tblInvExtBin SET decAvail = decAvail - @SQAvail, decOnHand = decOnHand - @SQOH WHERE strPartNumber = @SQPart AND strLocName = @SQLoc AND lngBinId = @SQBinId", cn, TRANS)
                    SQLBinUpdateObj.Parameters.Clear()
                    SQLBinUpdateObj.Parameters.AddWithValue("@SQAvail", RemovingBinEntries(i).Qty)
                    SQLBinUpdateObj.Parameters.AddWithValue("@SQOH", RemovingBinEntries(i).Qty)
                    SQLBinUpdateObj.Parameters.AddWithValue("@SQPart", RemovingBinEntries(i).PartNumber)
                    SQLBinUpdateObj.Parameters.AddWithValue("@SQLoc", RemovingBinEntries(i).Location)
                    SQLBinUpdateObj.Parameters.AddWithValue("@SQBinId", RemovingBinEntries(i).BinId)
                    SQLBinUpdateObj.ExecuteNonQuery()
            End Select
        Next

    End Function

    ''' <summary>
    ''' Validation only: rereads each stock bin line's on hand inside TRANS and throws
    ''' NoNegativeBinInventoryException when it is negative and the company disallows negative
    ''' stock; blnIgnoreNegInv plays no part here.
    ''' </summary>
    Private Function CheckStockForBin()
        Global.Palladium.Controls.InteropHelper.SQLCnnString = Settings.mSysVariables.PL_CurrentConnectionString
        Dim oJcmd As New Global.Palladium.Controls.JSqlCommand

        ' One prepared lookup serves the adding lines; removing lines build their own command each
        ' time.
        Dim cmdGetStockOnHandInfoForBin As New SqlClient.SqlCommand("SELECT tblInvExtBin.decOnHand FROM tblInvExtBin WHERE (tblInvExtBin.strPartNumber = @SQNumber) AND (tblInvExtBin.strLocName = @SQLocation) AND (tblInvExtBin.lngBinID = @SQBinID)", cn, TRANS)
        cmdGetStockOnHandInfoForBin.Parameters.Add("@SQNumber", SqlDbType.NVarChar)
        cmdGetStockOnHandInfoForBin.Parameters.Add("@SQLocation", SqlDbType.NVarChar)
        cmdGetStockOnHandInfoForBin.Parameters.Add("@SQBinID", SqlDbType.BigInt)

        For i = 0 To AddingBinEntries.Count - 1
            Select Case AddingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    cmdGetStockOnHandInfoForBin.Parameters("@SQNumber").Value = AddingBinEntries(i).PartNumber
                    cmdGetStockOnHandInfoForBin.Parameters("@SQLocation").Value = AddingBinEntries(i).Location
                    cmdGetStockOnHandInfoForBin.Parameters("@SQBinID").Value = AddingBinEntries(i).BinId
                    Using rdNumHands As SqlClient.SqlDataReader = cmdGetStockOnHandInfoForBin.ExecuteReader(CommandBehavior.SingleRow)
                        If rdNumHands.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & AddingBinEntries(i).PartNumber)
                        Else
                            rdNumHands.Read()
                            ' The line's OnHandQty is overwritten with the figure read now; the
                            ' tables sent to the procedure were already built from the earlier
                            ' value.
                            AddingBinEntries(i).OnHandQty = CDec(rdNumHands.Item(0))
                            rdNumHands.Close()
                        End If
                    End Using
            End Select
            Select Case AddingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Stock Adjustment value entries
                    If AddingBinEntries(i).OnHandQty < 0 And blnAllowNegInv = False Then
                        'Encountered a Negative Inventory, but user does not want to record any
                        Throw New Settings.NoNegativeBinInventoryException("Transaction would leave the Bin with a Negative Quantity." & Environment.NewLine &
                         "Item Number: " & AddingBinEntries(i).PartNumber)
                    End If
                    Dim NewOnHand As Decimal = AddingBinEntries(i).OnHandQty + AddingBinEntries(i).Qty
            End Select
        Next
        'Remove Entries
        For i = 0 To RemovingBinEntries.Count - 1
            Select Case RemovingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Lookup the Item's Existing OnHand by bin code
                    Dim SqlComGetStockOnHandInfo As SqlClient.SqlCommand
                    SqlComGetStockOnHandInfo = New SqlClient.SqlCommand("SELECT tblInvExtBin.decOnHand FROM tblInvExtBin WHERE (tblInvExtBin.strPartNumber = @SQNumber) AND (tblInvExtBin.strLocName = @SQLocation) AND (tblInvExtBin.lngBinID = @SQBinID)", cn, TRANS)
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQNumber", RemovingBinEntries(i).PartNumber).SqlDbType = SqlDbType.NVarChar
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQLocation", RemovingBinEntries(i).Location).SqlDbType = SqlDbType.NVarChar
                    SqlComGetStockOnHandInfo.Parameters.AddWithValue("@SQBinID", RemovingBinEntries(i).BinId).SqlDbType = SqlDbType.BigInt
                    Using rdNumHands As SqlClient.SqlDataReader = SqlComGetStockOnHandInfo.ExecuteReader(CommandBehavior.SingleRow)
                        If rdNumHands.HasRows = False Then
                            'Do your validation to verify the existing of the PartNumber and Location
                            'before it reaches this point in the Inventory Controller
                            Throw New Settings.InventoryNotFoundException("Part: " & RemovingBinEntries(i).PartNumber)
                        Else
                            rdNumHands.Read()
                            RemovingBinEntries(i).OnHandQty = CDec(rdNumHands.Item(0))
                            rdNumHands.Close()
                        End If
                    End Using
            End Select
            Select Case RemovingBinEntries(i).Type
                Case mEnums.PL_InvItemType.Stock
                    'Stock Adjustment value entries
                    If RemovingBinEntries(i).OnHandQty < 0 And blnAllowNegInv = False Then
                        'Encountered a Negative Inventory, but user does not want to record any
                        Throw New Settings.NoNegativeBinInventoryException("Item Number: " & RemovingBinEntries(i).PartNumber)
                    End If
                    Dim NewOnHand As Decimal = RemovingBinEntries(i).OnHandQty - RemovingBinEntries(i).Qty
            End Select
        Next

    End Function
    ''' <summary>
    ''' Gets the list of entries and returns it as a datatable to pass as parameter to the 
    ''' Stored procedure uCommitInvTrans
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataTable() As DataTable
        ' Column names and order form the row layout of the @AddingEntries and @RemovingEntries
        ' parameters; adding, removing or reordering a column changes what the procedure receives.
        Dim dtInvEntries As New DataTable
        With dtInvEntries
            .Columns.Add("PartNumber", GetType(System.String))
            .Columns.Add("Location", GetType(System.String))
            .Columns.Add("LineNo", GetType(System.Int32))
            .Columns.Add("Qty", GetType(System.Decimal))
            .Columns.Add("AmountAsset", GetType(System.Decimal))
            .Columns.Add("AmountRevenue", GetType(System.Decimal))
            .Columns.Add("AmountExp", GetType(System.Decimal))
            .Columns.Add("AmountVarianceIsCredit", GetType(System.Boolean))
            .Columns.Add("AmountVariance", GetType(System.Decimal))
            .Columns.Add("OnHandQty", GetType(System.Decimal))
            .Columns.Add("RevenueAccountIsOperating", GetType(System.Boolean))
            .Columns.Add("ExpenseAccountIsOperating", GetType(System.Boolean))
            .Columns.Add("VarianceAccountIsOperating", GetType(System.Boolean))
            .Columns.Add("DiscountTax", GetType(System.Boolean))
            .Columns.Add("StandardCost", GetType(System.Decimal))
            .Columns.Add("LastReceivedCost", GetType(System.Decimal))
            .Columns.Add("IsService", GetType(System.Boolean))
            .Columns.Add("IsBuyout", GetType(System.Boolean))
            .Columns.Add("MainLineNo", GetType(System.Int32))
            .Columns.Add("AmountCOGS", GetType(System.Decimal))
        End With
        Return dtInvEntries
    End Function

    ''' <summary>
    ''' Gets the list of bin entries and returns it as a datatable to pass as parameter to the 
    ''' Stored procedure uCommitInvTrans
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDataTableBin() As DataTable
        ' Layout of the two bin parameters. FillDataForPurchaseSave reads columns of this table by
        ' position, so reordering here also changes the submission header.
        Dim dtInvEntries As New DataTable
        With dtInvEntries
            .Columns.Add("lngBinID", GetType(System.Int64))
            .Columns.Add("LineNo", GetType(System.Int32))
            .Columns.Add("Qty", GetType(System.Decimal))
            .Columns.Add("OnHandQty", GetType(System.Decimal))
            .Columns.Add("IsService", GetType(System.Boolean))
            .Columns.Add("IsBuyout", GetType(System.Boolean))
            .Columns.Add("PartNumber", GetType(System.String))
            .Columns.Add("Location", GetType(System.String))
            .Columns.Add("MainLineNo", GetType(System.Int32))
        End With
        Return dtInvEntries
    End Function

    Private Sub FillupDataTable(ByRef dtInvEntries As DataTable, ByVal IsAdding As Boolean)
        ' IIf evaluates both lists and returns the chosen one as Object; For Each then walks it in
        ' insertion order and casts each item to clInvEntryLine.
        For Each item As clInvEntryLine In IIf(IsAdding, AddingEntries, RemovingEntries)
            Dim dr As DataRow

            dr = dtInvEntries.NewRow()
            dr.Item("PartNumber") = item.PartNumber
            dr.Item("Location") = item.Location
            dr.Item("LineNo") = item.LineNo
            dr.Item("Qty") = item.Qty
            dr.Item("AmountAsset") = item.AmountAsset
            dr.Item("AmountRevenue") = item.AmountRevenue
            dr.Item("AmountExp") = item.AmountExp
            dr.Item("AmountVarianceIsCredit") = item.AmountVarianceIsCredit
            dr.Item("AmountVariance") = item.AmountVariance
            dr.Item("OnHandQty") = item.OnHandQty
            dr.Item("RevenueAccountIsOperating") = item.RevenueAccountIsOperating
            dr.Item("ExpenseAccountIsOperating") = item.ExpenseAccountIsOperating
            dr.Item("VarianceAccountIsOperating") = item.VarianceAccountIsOperating
            dr.Item("DiscountTax") = item.DiscountTax
            dr.Item("StandardCost") = item.StandardCost
            dr.Item("LastReceivedCost") = item.LastReceivedCost
            dr.Item("IsService") = item.IsService()
            dr.Item("IsBuyout") = item.IsBuyout()
            dr.Item("MainLineNo") = item.MainLineNo
            dr.Item("AmountCOGS") = item.AmountCOGS

            dtInvEntries.Rows.Add(dr)
        Next
    End Sub

    Private Sub FillupBinDataTable(ByRef dtInvBinEntries As DataTable, ByVal IsAdding As Boolean)
        ' Same pattern for bin lines. OnHandQty is the figure captured in AddBinEntries for parent
        ' lines, since CheckStockForBin runs only after the tables are built.
        For Each item As clInvBinLine In IIf(IsAdding, AddingBinEntries, RemovingBinEntries)
            Dim dr As DataRow

            dr = dtInvBinEntries.NewRow()
            dr.Item("LineNo") = item.LineNo
            dr.Item("Qty") = item.Qty
            dr.Item("lngBinID") = item.BinId
            dr.Item("OnHandQty") = item.OnHandQty
            dr.Item("IsService") = item.IsService()
            dr.Item("IsBuyout") = item.IsBuyout()
            dr.Item("PartNumber") = item.PartNumber
            dr.Item("Location") = item.Location
            dr.Item("MainLineNo") = item.MainLineNo
            dtInvBinEntries.Rows.Add(dr)
        Next
    End Sub

#Region "Private Classes"
    ''' <summary>
    ''' Typed wrapper over CollectionBase: Add appends, and the default indexer casts back to
    ''' clInvEntryLine, so RemovingEntries(i) reads naturally in the loops.
    ''' </summary>
    Private Class cl_RemovingEntries
        Inherits CollectionBase

        Friend Sub Add(ByVal EntryObject As clInvEntryLine)
            InnerList.Add(EntryObject)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvEntryLine
            Get
                ' An index outside 0 to Count - 1 throws from the underlying ArrayList.
                Return CType(InnerList.Item(Index), clInvEntryLine)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same wrapper for the adding list; items keep their insertion order.
    ''' </summary>
    Private Class cl_AddingEntries
        Inherits CollectionBase

        Friend Sub Add(ByVal EntryObject As clInvEntryLine)
            InnerList.Add(EntryObject)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvEntryLine
            Get
                Return CType(InnerList.Item(Index), clInvEntryLine)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Bin-line version of the removing wrapper.
    ''' </summary>
    Private Class cl_RemovingBinEntries
        Inherits CollectionBase

        Friend Sub Add(ByVal EntryObject As clInvBinLine)
            InnerList.Add(EntryObject)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvBinLine
            Get
                Return CType(InnerList.Item(Index), clInvBinLine)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Bin-line version of the adding wrapper.
    ''' </summary>
    Private Class cl_AddingBinEntries
        Inherits CollectionBase

        Friend Sub Add(ByVal EntryObject As clInvBinLine)
            InnerList.Add(EntryObject)
        End Sub

        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvBinLine
            Get
                Return CType(InnerList.Item(Index), clInvBinLine)
            End Get
        End Property
    End Class
#End Region

    Default Friend ReadOnly Property Item(ByVal Index As Integer) As clInvEntryLine
        Get
            If Index <= AddingEntries.Count - 1 Then
                Return AddingEntries(Index)
            Else
                Return RemovingEntries(Index - AddingEntries.Count)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Count matching the range of the Item indexer.
    ''' </summary>
    Friend ReadOnly Property EntriesCount() As Integer
        Get
            Return AddingEntries.Count + RemovingEntries.Count
        End Get
    End Property

    ''' <summary>
    ''' Direct access to the adding list; uCommitJournal itself reads ZeroStockValue through this
    ''' property.
    ''' </summary>
    Friend ReadOnly Property AddEntries(ByVal Index As Integer) As clInvEntryLine
        Get
            Return AddingEntries(Index)
        End Get
    End Property

    Friend ReadOnly Property AddEntriesCount() As Integer
        Get
            Return AddingEntries.Count
        End Get
    End Property

    ''' <summary>
    ''' Direct access to the removing list, also used by uCommitJournal for ZeroStockValue and
    ''' LastReceivedCost.
    ''' </summary>
    Friend ReadOnly Property RemoveEntries(ByVal Index As Integer) As clInvEntryLine
        Get
            Return RemovingEntries(Index)
        End Get
    End Property

    Friend ReadOnly Property RemoveEntriesCount() As Integer
        Get
            Return RemovingEntries.Count
        End Get
    End Property

    ''' <summary>
    ''' Same value as m_lngTrackId: the ID reserved in the constructor and sent to the stored
    ''' procedure.
    ''' </summary>
    Friend ReadOnly Property InvTrackingID() As Int64
        Get
            Return m_InvTrackID
        End Get
    End Property

End Class
End Namespace
