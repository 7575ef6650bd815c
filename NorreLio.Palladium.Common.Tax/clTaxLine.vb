''' <summary>
''' One tax of a document line: its status for this customer/vendor and item, rate, whether the
''' price includes it, its GL account, and its amount (worked out, or entered by hand through
''' EnterTaxAmount).
''' </summary>
<Serializable()>
Public Class clTaxDetailLine

    Private ReadOnly oLine As clTaxLine
    Private eDefinitionStatus As modTxFunctions.PL_TaxStatus
    Private decManualTax As Decimal?

    Friend Sub New(ByVal Line As clTaxLine, ByVal Definition As clTaxDefinition)
        oLine = Line
        DefinitionName = Definition.DefinitionName
        Rate = Definition.Rate
        Included = Definition.Included
        LinkedAccount = Definition.LinkedAccount
        eDefinitionStatus = Definition.Status
    End Sub

    Public ReadOnly Property DefinitionName As String
    Public ReadOnly Property Rate As Decimal
    Public Property Included As Boolean
    Public ReadOnly Property LinkedAccount As String
    ''' <summary>The item is exempt from this tax.</summary>
    Public Property ItemIsExempt As Boolean
    ''' <summary>The customer or vendor is exempt from this tax.</summary>
    Public Property SourceIsExempt As Boolean

    ''' <summary>Non taxable when the code says so, exempt when the item or the source is exempt, else taxable; a status set on the line stands instead of the code's.</summary>
    Public Property Status As modTxFunctions.PL_TaxStatus
        Get
            If eDefinitionStatus <> modTxFunctions.PL_TaxStatus.Taxable Then Return eDefinitionStatus
            If ItemIsExempt OrElse SourceIsExempt Then Return modTxFunctions.PL_TaxStatus.Exempt
            Return modTxFunctions.PL_TaxStatus.Taxable
        End Get
        Set(value As modTxFunctions.PL_TaxStatus)
            eDefinitionStatus = value
        End Set
    End Property

    ''' <summary>A tax amount entered by hand; it replaces the worked-out amount until the tax code is set again.</summary>
    Public Property EnterTaxAmount As Decimal
        Get
            Return If(decManualTax, 0D)
        End Get
        Set(value As Decimal)
            decManualTax = value
        End Set
    End Property

    Friend ReadOnly Property IsManual As Boolean
        Get
            Return decManualTax.HasValue
        End Get
    End Property

    ''' <summary>The tax amount: the one entered by hand, or the rate on the line's amount before tax (2 decimals).</summary>
    Public Function ReturnTaxAmount() As Decimal
        If decManualTax.HasValue Then Return decManualTax.Value
        If Status <> modTxFunctions.PL_TaxStatus.Taxable Then Return 0D
        Return Math.Round(oLine.AmountBeforeTax * Rate / 100D, 2, MidpointRounding.AwayFromZero)
    End Function

End Class

''' <summary>
''' The tax of one document line. Give it the tax code (InputTaxCode) and the line amount
''' (InputLineAmount); it splits the code into its taxes (DetailLine), applies the customer's or
''' vendor's and the item's exemptions, and returns the tax, the amount without tax (SubTotal)
''' and with it (Total). Where the code's taxes are included in the price, the line amount holds
''' them: 115.00 with an included 15% tax gives 100.00 + 15.00; otherwise 100.00 gives
''' 100.00 + 15.00 = 115.00. An unknown or empty code makes the line not valid (no tax).
''' </summary>
<Serializable()>
Public Class clTaxLine

    <NonSerialized()> Private ReadOnly oTaxCodes As clTaxCodes
    Private ReadOnly oSourceExemptions As clTaxExemptions
    Private ReadOnly oItemExemptions As clTaxExemptions
    Private ReadOnly lstLines As New List(Of clTaxDetailLine)
    Private strTaxCode As String = ""
    Private decAmount As Decimal
    Private blnNotValid As Boolean = True

    Public Sub New(ByRef TaxCodes As clTaxCodes, ByRef SourceExemptions As clTaxExemptions, Optional ByRef ItemExemptions As clTaxExemptions = Nothing)
        oTaxCodes = TaxCodes
        oSourceExemptions = SourceExemptions
        oItemExemptions = ItemExemptions
    End Sub

    ''' <summary>Sets the tax code and splits it into its taxes again (entered tax amounts are dropped).</summary>
    Public WriteOnly Property InputTaxCode As String
        Set(value As String)
            strTaxCode = If(value, "")
            lstLines.Clear()
            Dim oCode As clTaxCode = If(oTaxCodes Is Nothing OrElse strTaxCode.Length = 0, Nothing, oTaxCodes.Code(strTaxCode))
            blnNotValid = (oCode Is Nothing)
            If blnNotValid Then Exit Property
            For Each oDef As clTaxDefinition In oCode.lstDefinitions
                Dim oDetail As New clTaxDetailLine(Me, oDef)
                oDetail.SourceIsExempt = oSourceExemptions IsNot Nothing AndAlso oSourceExemptions.Contains(oDef.DefinitionName)
                oDetail.ItemIsExempt = oItemExemptions IsNot Nothing AndAlso oItemExemptions.Contains(oDef.DefinitionName)
                lstLines.Add(oDetail)
            Next
        End Set
    End Property

    ''' <summary>The line amount the tax is worked out on (including the taxes that prices include).</summary>
    Public WriteOnly Property InputLineAmount As Decimal
        Set(value As Decimal)
            decAmount = value
        End Set
    End Property

    Public ReadOnly Property ReadTaxCode As String
        Get
            Return strTaxCode
        End Get
    End Property

    ''' <summary>True when no tax code is set or the code is not one of the company's codes.</summary>
    Public ReadOnly Property LineNotValid As Boolean
        Get
            Return blnNotValid
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return lstLines.Count
        End Get
    End Property

    Public ReadOnly Property DetailLine(ByVal Index As Integer) As clTaxDetailLine
        Get
            Return lstLines(Index)
        End Get
    End Property

    ''' <summary>The line amount without the included taxes' rates: 115.00 with 15% included gives 100.00.</summary>
    Friend ReadOnly Property AmountBeforeTax As Decimal
        Get
            Dim decIncludedRate As Decimal = lstLines.Where(Function(l) l.Included AndAlso l.Status = modTxFunctions.PL_TaxStatus.Taxable).Sum(Function(l) l.Rate)
            Return decAmount * 100D / (100D + decIncludedRate)
        End Get
    End Property

    Public Function ReturnTotalTax() As Decimal
        Return lstLines.Sum(Function(l) l.ReturnTaxAmount)
    End Function

    ''' <summary>The line amount without tax.</summary>
    Public Function ReturnSubTotal() As Decimal
        Return decAmount - lstLines.Where(Function(l) l.Included).Sum(Function(l) l.ReturnTaxAmount)
    End Function

    ''' <summary>The line amount with all its taxes.</summary>
    Public Function ReturnTotal() As Decimal
        Return ReturnSubTotal() + ReturnTotalTax()
    End Function

    ''' <summary>True when prices include the code's taxes.</summary>
    Public Function ReturnTaxIncluded() As Boolean
        Return lstLines.Exists(Function(l) l.Included)
    End Function

    ''' <summary>Sum of the rates of the taxes that apply (taxable ones).</summary>
    Public Function ReturnTotalRate() As Decimal
        Return lstLines.Where(Function(l) l.Status = modTxFunctions.PL_TaxStatus.Taxable).Sum(Function(l) l.Rate)
    End Function

    ''' <summary>True when a tax amount of the line was entered by hand.</summary>
    Public Function ReturnManualTax() As Boolean
        Return lstLines.Exists(Function(l) l.IsManual)
    End Function

    ''' <summary>Drops the code, its taxes and the amount.</summary>
    Public Sub Clear()
        strTaxCode = ""
        lstLines.Clear()
        decAmount = 0D
        blnNotValid = True
    End Sub

End Class
