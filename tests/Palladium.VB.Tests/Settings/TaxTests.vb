' The tax of a document line (clTaxLine) over the company's tax codes read from its database.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Tax
Imports Xunit

Namespace Settings

    ''' <summary>
    ''' Collection("VBSqlServer") puts these tests in the xUnit collection that shares the
    ''' SqlServerFixture. Tests in one collection run one after another, never in parallel with each
    ''' other.
    ''' </summary>
    <Collection("VBSqlServer")>
    Public Class TaxTests

        ' VAT15: one 15% tax; VATINC: the same tax included in prices; MIXED: 15% VAT and a non
        ' taxable levy; PURCH: a purchases-only code.
        Private Shared ReadOnly strTaxSetup() As String = {
            "IF OBJECT_ID('tblTaxCodes') IS NULL CREATE TABLE tblTaxCodes (strTaxCode nvarchar(10) NOT NULL, strDescription nvarchar(255) NULL, intAllowedJournals int NOT NULL DEFAULT 0)",
            "IF OBJECT_ID('tblTaxCodeExt') IS NULL CREATE TABLE tblTaxCodeExt (strTaxCode nvarchar(10) NOT NULL, strTaxName nvarchar(50) NOT NULL, decRate decimal(18,4) NOT NULL, bitIncluded bit NOT NULL, intStatus int NOT NULL)",
            "IF OBJECT_ID('tblTaxDef') IS NULL CREATE TABLE tblTaxDef (strTaxName nvarchar(50) NOT NULL, intPurchAcct nvarchar(50) NULL, intSalesAcct nvarchar(50) NULL, dteSystemDate datetime NULL)",
            "INSERT INTO tblTaxDef (strTaxName, intPurchAcct, intSalesAcct) VALUES ('VAT', '1400', '2400'), ('LEVY', '1410', '2410')",
            "INSERT INTO tblTaxCodes (strTaxCode, strDescription, intAllowedJournals) VALUES ('VAT15', 'Standard', 0), ('VATINC', 'Included', 1), ('MIXED', 'With levy', 1), ('PURCH', 'Purchases', 2)",
            "INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, decRate, bitIncluded, intStatus) VALUES ('VAT15', 'VAT', 15, 0, 0), ('VATINC', 'VAT', 15, 1, 0), ('MIXED', 'VAT', 15, 0, 0), ('MIXED', 'LEVY', 5, 0, 1), ('PURCH', 'VAT', 15, 0, 0)"}

        ''' <summary>
        ''' These are the sales codes that Line builds every tax line over. xUnit makes a new
        ''' instance of the class for each test, so each test reads them from a company of its own.
        ''' </summary>
        Private ReadOnly oSalesCodes As clTaxCodes
        Private ReadOnly strConnection As String

        Public Sub New(ByVal server As SqlServerFixture)
            ' The company returned here holds the tables and rows of strTaxSetup. The tests depend
            ' on exactly those four codes and two tax definitions.
            strConnection = server.CreateCompany(strTaxSetup)
            ' The connection is passed to clTaxCodes without being opened here.
            Dim cn As New SqlConnection(strConnection)
            oSalesCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)
        End Sub

        ''' <summary>
        ''' With no exemptions given, an empty clTaxExemptions is passed, so the customer is exempt
        ''' from nothing. The amount is set before the code.
        ''' EnteredTaxReplacesTheRateUntilTheCodeIsSetAgain shows that setting the code works the
        ''' details out again from the rates.
        ''' </summary>
        Private Function Line(ByVal strCode As String, ByVal decAmount As Decimal, Optional ByVal oCustomerEx As clTaxExemptions = Nothing) As clTaxLine
            Dim oLine As New clTaxLine(oSalesCodes, If(oCustomerEx, New clTaxExemptions()), Nothing)
            oLine.InputLineAmount = decAmount
            oLine.InputTaxCode = strCode
            Return oLine
        End Function

        <Fact>
        Public Sub SalesCodesAreTheOnesAllowedInSales()
            ' The codes come back in alphabetical order, and PURCH is left out of the sales list.
            ' The "vat15" check shows that a code is found regardless of case.
            Assert.Equal({"MIXED", "VAT15", "VATINC"}, oSalesCodes.Select(Function(c) c.Code).ToArray())
            Assert.False(oSalesCodes.CodeExists("PURCH"))
            Assert.True(oSalesCodes.CodeExists("vat15"))
            Assert.False(oSalesCodes.TaxNotSetup)
        End Sub

        <Fact>
        Public Sub ExcludedTaxIsAddedToTheLine()
            ' VAT15 keeps the tax out of the price, so 100 × 15% = 15 is added on top, giving 115.
            ' The linked account 2400 is VAT's intSalesAcct in tblTaxDef.
            Dim oLine As clTaxLine = Line("VAT15", 100D)
            Assert.False(oLine.LineNotValid)
            Assert.Equal(15D, oLine.ReturnTotalTax())
            Assert.Equal(100D, oLine.ReturnSubTotal())
            Assert.Equal(115D, oLine.ReturnTotal())
            Assert.Equal(15D, oLine.ReturnTotalRate())
            Assert.False(oLine.ReturnTaxIncluded())
            Assert.Equal("2400", oLine.DetailLine(0).LinkedAccount)
        End Sub

        <Fact>
        Public Sub IncludedTaxIsTakenOutOfTheLine()
            ' VATINC's price already holds the tax: 115 × 15 / 115 = 15. That leaves a subtotal of
            ' 100, and the total stays at 115.
            Dim oLine As clTaxLine = Line("VATINC", 115D)
            Assert.True(oLine.ReturnTaxIncluded())
            Assert.Equal(15D, oLine.ReturnTotalTax())
            Assert.Equal(100D, oLine.ReturnSubTotal())
            Assert.Equal(115D, oLine.ReturnTotal())
        End Sub

        <Fact>
        Public Sub ExemptCustomerAndNonTaxableLevyPayNoTax()
            ' The exemption is given as "vat" in lower case, yet it still exempts the VAT row. The
            ' match on tax name is therefore expected to ignore case.
            Dim oEx As New clTaxExemptions()
            oEx.Add("vat")
            Dim oLine As clTaxLine = Line("MIXED", 200D, oEx)
            ' There is one detail per tblTaxCodeExt row of MIXED. Here the levy is expected at
            ' index 0 and VAT at index 1. Neither pays, so the rate and tax are 0 and the total
            ' stays 200.
            Assert.Equal(2, oLine.Count)
            Assert.Equal(modTxFunctions.PL_TaxStatus.Exempt, oLine.DetailLine(1).Status)
            Assert.True(oLine.DetailLine(1).SourceIsExempt)
            Assert.Equal(modTxFunctions.PL_TaxStatus.NonTaxable, oLine.DetailLine(0).Status)
            Assert.Equal(0D, oLine.ReturnTotalTax())
            Assert.Equal(0D, oLine.ReturnTotalRate())
            Assert.Equal(200D, oLine.ReturnTotal())
        End Sub

        <Fact>
        Public Sub EnteredTaxReplacesTheRateUntilTheCodeIsSetAgain()
            Dim oLine As clTaxLine = Line("VAT15", 100D)
            ' Entering 14.5 over the computed 15 marks the tax as manual, so the total becomes 100
            ' + 14.5 = 114.5.
            oLine.DetailLine(0).EnterTaxAmount = 14.5D
            Assert.True(oLine.ReturnManualTax())
            Assert.Equal(114.5D, oLine.ReturnTotal())
            ' Setting a code again, even the same one, drops the entered amount and brings back
            ' the 15 worked out from the rate.
            oLine.InputTaxCode = "VAT15"
            Assert.False(oLine.ReturnManualTax())
            Assert.Equal(15D, oLine.ReturnTotalTax())
        End Sub

        <Fact>
        Public Sub UnknownCodeMakesTheLineNotValid()
            ' PURCH is not among the sales codes. The line is therefore not valid, has no details
            ' and no tax, and its total is just the amount.
            Dim oLine As clTaxLine = Line("PURCH", 100D)
            Assert.True(oLine.LineNotValid)
            Assert.Equal(0, oLine.Count)
            Assert.Equal(0D, oLine.ReturnTotalTax())
            Assert.Equal(100D, oLine.ReturnTotal())
        End Sub

        <Fact>
        Public Sub StoredTaxObjectReadsBackWithItsAmounts()
            ' At 15%, 80 would give 12, but 12.01 is entered. Reading back 12.01 and a total of
            ' 92.01 shows the round trip keeps the entered amount instead of working the tax out
            ' again.
            Dim oLine As clTaxLine = Line("VAT15", 80D)
            oLine.DetailLine(0).EnterTaxAmount = 12.01D
            Dim oBack As clTaxLine = modTxFunctions.TaxObjectDeserialize(modTxFunctions.TaxObjectSerialize(oLine))
            Assert.Equal("VAT15", oBack.ReadTaxCode)
            Assert.Equal(12.01D, oBack.ReturnTotalTax())
            Assert.Equal(92.01D, oBack.ReturnTotal())
            ' A NULL column value reads back as Nothing.
            Assert.Null(modTxFunctions.TaxObjectDeserialize(DBNull.Value))
        End Sub

        <Fact>
        Public Sub PurchaseCodesUseThePurchaseAccounts()
            ' The purchase codes are read from the same company: PURCH and VAT15. PURCH's VAT
            ' detail takes intPurchAcct 1400, not the sales account 2400.
            Dim oCodes As New clTaxCodes(modTxFunctions.PL_TaxType.Purchase, New SqlConnection(strConnection))
            Assert.Equal({"PURCH", "VAT15"}, oCodes.Select(Function(c) c.Code).ToArray())
            Assert.Equal("1400", oCodes.Code("PURCH").Definition(0).LinkedAccount)
        End Sub

    End Class

End Namespace
