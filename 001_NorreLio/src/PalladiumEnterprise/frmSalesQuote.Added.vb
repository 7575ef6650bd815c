' Adds the sales quote form's database work: setup on load, the price, buy-out markup, exchange
' rate and tax lookups for quote lines, the line-field dialog, recording the quote, and passing a
' recorded quote on to sales or purchase documents. Most methods share the form connection cn,
' opening it when it is closed. They read the grid flxSales by the fixed column layout described
' below, so moving a column means changing ProcessDocument, OptionalFields and ConvertAP with it.
' Load fills the option fields, oTaxCodes and the combo lists that later methods rely on, then
' calls ClearForm for a new quote. ProcessDocument numbers the quote and writes its header, lines,
' BOM components and autocomplete values in one transaction, then locks the form. OptionalFields
' and the Transfer and Convert menus then work from the recorded number in txtDocNumber.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesQuote
    Inherits System.Windows.Forms.Form

    ' The quote's grid (as LoadDocument fills it): 0 line, 1 part, 2 location, 3 description,
    ' 4 quantity, 5 unit, 6 cost, 7 markup %, 8 price, 9 discount %, 10 tax code, 11 tax, 12 line
    ' total, 13 tax object, 14 total cost, 16-21 item fields, 22-33 line fields, 34 discount
    ' amount, 35 supplier, 36 the discount line, 37 project.

    ' tblDeliveryMethodRatesServices' billing method and rate type, as the sales import numbers
    ' them (frmSalesImportExport.12: 1 every band, 2 weight, 3 volumetric, 4 the larger of both,
    ' 6 distance, 7 pallets; rate 2 the band's amount once, 3 the amount per unit).
    Private Enum dDeliveryMethodBillingType
        BillingMethodNone = 1
        BillingMethodWeight = 2
        BillingMethodVolumetric = 3
        BillingMethodHighestWeightVolumetric = 4
        BillingMethodValue = 5
        BillingMethodDistance = 6
        BillingMethodPallets = 7
    End Enum

    Private Enum dDeliveryRateType
        DeliveryRateSingle = 2
        DeliveryRateMultiple = 3
    End Enum

    ''' <summary>
    ''' Totals the quote, then adds a blank line when every line has its part, location, quantity
    ''' and (where tax is set up) tax code, as the sales form does.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded(Optional ByVal blnIsDiscountCheck As Boolean = False)
        ' A recorded quote (button tagged "Record") gets no new line unless a discount line is
        ' being handled.
        If btnRecord.Tag = "Record" And blnDiscountLine = False Then Exit Sub
        ' Totals are recalculated before the completeness check, so they are current even when no
        ' line is added.
        CalcTotals()
        For c As Integer = 1 To flxSales.Rows.Count - 1
            ' And binds tighter than Or and OrElse, so the tax-code test counts only when tax is
            ' set up. Any row with an empty part, quantity or location, or an empty tax code under
            ' set-up tax, ends the method before a row is added. The loop starts at row 1, past
            ' the heading row.
            If Len(CStr(flxSales(c, 1))) = 0 Or Len(CStr(flxSales(c, 4))) = 0 OrElse Len(CStr(flxSales(c, 2))) = 0 OrElse
                Len(CStr(flxSales(c, 10))) = 0 And oTaxCodes.TaxNotSetup = False Then
                Exit Sub
            End If
        Next
        ' This is reached only when every existing line is complete, so at most one blank line
        ' sits at the bottom. For example, with rows 1-3 complete, Rows.Count grows from 4 to 5.
        flxSales.Rows.Count += 1
        flxSales.ShowCell(flxSales.Rows.Count - 1, 0)
    End Sub

    ''' <summary>
    ''' After a line is deleted, the BOM components of that line go and those of later lines
    ''' follow their line up.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(ByVal row As Integer, ByVal isRowAdding As Boolean)
        ' Without BOM components there are no line numbers to shift.
        If lstBOM Is Nothing Then Exit Sub
        If Not isRowAdding Then
            lstBOM.RemoveAll(Function(x) x.intMainLineNo = row)
            For Each oBOM As InvBOM In lstBOM.Where(Function(x) x.intMainLineNo > row)
                oBOM.intMainLineNo -= 1
            Next
        Else
            For Each oBOM As InvBOM In lstBOM.Where(Function(x) x.intMainLineNo >= row)
                oBOM.intMainLineNo += 1
            Next
        End If
    End Sub

    ''' <summary>True when the item's tax is MTV-based or overridden (tblInvItemTax).</summary>
    Private Function CheckIsMTVorOverrideTaxItem(strPartNumber As String) As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT bitOverrideTax, bitUseMTV FROM tblInvItemTax WHERE strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
            Using dr = cmd.ExecuteReader
                ' Only the first matching row counts, and either flag set gives True: override 0
                ' with MTV 1 returns True. A part with no tblInvItemTax row falls through to
                ' False.
                If dr.Read() Then Return CBool(dr.Item(0)) Or CBool(dr.Item(1))
            End Using
            Return False
        Catch ex As Exception
            ' On any read or conversion error the dialog shows it and the item is treated as
            ' neither MTV-based nor overridden.
            ErrorDialog.Show(ex, Me, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The customer's price list price of the part on the quote's date (the promotional price
    ''' while its promotion runs), or Nothing when no dated price list covers the date.
    ''' </summary>
    Private Function GetPricebyDocDate(ByVal strPartNumber As String, ByVal strDocDate As String) As Decimal?
        If cn.State <> ConnectionState.Open Then cn.Open()
        ' The part is matched by part number or either bar code, on the customer's price list,
        ' within dated periods that cover the quote date. ORDER BY dteStartDate makes the
        ' earliest-starting period win when several overlap.
        Dim cmd As New SqlCommand("SELECT tblInvPrice.decSelling, ISNULL(tblInvPrice.bitPromotionalPricing, 0), ISNULL(tblInvPrice.decPromotionalPrice, 0), tblInvPrice.dtePromotionalStartDate, tblInvPrice.dtePromotionalEndDate " &
                                  "FROM tblPriceListsByDate INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " &
                                  "INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber " &
                                  "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart OR tblInv.strBarCode2 = @SQPart) AND tblInvPrice.strPricelist = @SQPriceList " &
                                  "AND @SQDocDate >= tblPriceListsByDate.dteStartDate AND @SQDocDate <= tblPriceListsByDate.dteFinishDate ORDER BY tblPriceListsByDate.dteStartDate", cn)
        cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
        cmd.Parameters.AddWithValue("@SQPriceList", If(strCustomerPricelist, ""))
        ' strDocDate must parse as a date. CDate throws otherwise, and with no Try here the error
        ' reaches the caller.
        cmd.Parameters.AddWithValue("@SQDocDate", CDate(strDocDate))
        Using rdr As SqlDataReader = cmd.ExecuteReader
            ' Nothing, not 0, tells the caller that no dated price list applies, as distinct from
            ' a price of 0.
            If Not rdr.Read() Then Return Nothing
            ' The promotional price needs the flag and both promotion dates, with the quote date
            ' inside them, inclusive. With a promotion running from day 1 to day 15, a quote on
            ' day 15 gets the promotional price and one on day 16 gets decSelling. A missing
            ' promotion date also falls back to decSelling.
            If CBool(rdr(1)) AndAlso Not IsDBNull(rdr(3)) AndAlso Not IsDBNull(rdr(4)) AndAlso CDate(strDocDate) >= CDate(rdr(3)) AndAlso CDate(strDocDate) <= CDate(rdr(4)) Then Return CDec(rdr(2))
            Return CDec(rdr(0))
        End Using
    End Function

    ''' <summary>
    ''' The buy-out markup % of the part's category on the price list (tblPricelistsCatBuyout) for
    ''' the dated price list period covering today, as frmBuyoutCost reads it; 0 when none does.
    ''' </summary>
    Private Function GetBuyOutPricebyDocDate(strPartNumber As String, strPriceList As String) As Decimal?
        If cn.State <> ConnectionState.Open Then cn.Open()
        ' The markup comes from a correlated subquery on the part's category, the same price list
        ' and the same price-based period. ISNULL turns a missing category row into 0.
        Dim cmd As New SqlCommand("SELECT ISNULL((SELECT decBuyoutMarkup FROM tblPricelistsCatBuyout WHERE strPricelist = tblPriceListsByDate.strPricelist AND strCategory = tblInv.strCategory AND tblPriceListsByDate.uidPriceBasedID = uidPriceBasedID), 0) " &
                                  "FROM tblPriceListsByDate INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " &
                                  "INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber " &
                                  "WHERE tblInvPrice.strPartNumber = @SQPart AND tblInvPrice.strPricelist = @SQPriceList " &
                                  "AND @SQDate >= tblPriceListsByDate.dteStartDate AND @SQDate <= tblPriceListsByDate.dteFinishDate ORDER BY tblPriceListsByDate.dteStartDate", cn)
        cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
        cmd.Parameters.AddWithValue("@SQPriceList", If(strPriceList, ""))
        ' Unlike GetPricebyDocDate, the period here is chosen by today's date, not the quote's
        ' date.
        cmd.Parameters.AddWithValue("@SQDate", Date.Today)
        Dim oResult As Object = cmd.ExecuteScalar
        ' With no covering period there is no row, ExecuteScalar returns Nothing, and that maps to
        ' 0 as well. So a Decimal always comes back despite the nullable return type.
        Return If(oResult Is Nothing OrElse IsDBNull(oResult), 0D, CDec(oResult))
    End Function

    ''' <summary>The currency's code follows the currency chosen (both lists hold the currencies in the same order).</summary>
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        ' The index match holds because Load adds each currency's name and code in the same read
        ' loop. Sorting either list on its own would pair names with the wrong codes.
        cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
    End Sub

    ''' <summary>The quote currency's latest rate on or before the quote's date (1 for home).</summary>
    Private Sub LoadExchangeRate()
        Dim strCurrency As String = cboCurrencyCodes.Text
        ' With no currency chosen, the current rate is left as it is.
        If Len(strCurrency) = 0 Then Exit Sub
        ' The home currency is compared case-insensitively and gets rate 1 without a query.
        If StrComp(strCurrency, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The subquery picks the latest dated rate not after the quote date. With rates on day
            ' 1 and day 20 and a quote on day 15, the day-1 rate is used.
            Dim cmd As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)
            cmd.Parameters.AddWithValue("@SQCurrency", strCurrency)
            cmd.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)
            Dim oRate As Object = cmd.ExecuteScalar
            ' With no earlier rate, nudExchange keeps its previous value rather than being reset.
            ' A rate outside the control's Minimum–Maximum range raises an error that the Catch
            ' below shows.
            If oRate IsNot Nothing AndAlso Not IsDBNull(oRate) Then nudExchange.Value = CDec(oRate)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The twelve header fields' earlier values (tblAutoComplete, quote module).</summary>
    Private Sub LoadOptionalFieldsAutoComplete()
        ' Index i holds field i+1, the same order ProcessDocument uses for strField1-12.
        Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            For Each cboField As ComboBox In cboFields
                ' Lists and text are cleared first, so a reload neither duplicates values nor
                ' keeps the previous quote's text.
                cboField.Items.Clear()
                cboField.ResetText()
            Next
            Dim cmd As New SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
            cmd.Parameters.AddWithValue("@SQModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim intField As Integer = CInt(rdr(0))
                    ' intField is 1-based, so field 3 fills cboFields(2). Values outside 1-12 are
                    ' skipped rather than indexing past the array.
                    If intField >= 1 AndAlso intField <= cboFields.Length Then cboFields(intField - 1).Items.Add(CStr(rdr(1)))
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The line fields dialog over the quote's item lines (line fields in columns 22-33), as the
    ''' sales form's; on a recorded quote its OK saves them to tblOrderDocQDT.
    ''' </summary>
    Private Function OptionalFields(Optional blnMandatory As Boolean = False) As DialogResult
        Dim blnItems As Boolean = False
        For i As Integer = 1 To flxSales.Rows.Count - 1
            ' Only rows with a part number are item lines. Blank rows, including the trailing new
            ' line, are left out of the dialog.
            If Len(CStr(flxSales(i, 1))) > 0 Then blnItems = True
        Next
        If Not blnItems Then Return DialogResult.None
        Dim OptDialog As New frmOptDocLines(frmOptDocLines.LoadType.Sales, blnMandatory)
        For i As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(i, 1))) > 0 Then
                With OptDialog.flxOptional.Rows.Add
                    ' Dialog column 1 shows the part, and columns 2-13 show the twelve line fields
                    ' from grid columns 22-33.
                    .Item(1) = CStr(flxSales(i, 1))
                    For f As Integer = 0 To 11
                        .Item(f + 2) = CStr(flxSales(i, 22 + f))
                    Next
                End With
            End If
        Next
        ' A disabled Record button marks a recorded quote. In that case OK is relabelled "Save"
        ' and edits are written to tblOrderDocQDT below.
        Dim blnSave As Boolean = Not btnRecord.Enabled
        If blnSave Then OptDialog.OK_Button.Text = "Save"
        ' In mandatory mode, the dialog is not shown when GoodToGo already holds, and None is
        ' returned, as for a quote without items.
        If blnMandatory AndAlso OptDialog.GoodToGo Then Return DialogResult.None
        Dim result As DialogResult = OptDialog.ShowDialog(Me)
        ' Cancel or any other non-OK result leaves both the grid and the database untouched.
        If result <> DialogResult.OK Then Return result
        ' r counts only item lines, so dialog row r maps back to the r-th grid row with a part, in
        ' the order they were added. For example, grid rows 1 and 3 with parts map to dialog rows
        ' 1 and 2.
        Dim r As Integer = 0
        For i As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(i, 1))) > 0 Then
                r += 1
                For f As Integer = 0 To 11
                    ' An empty dialog cell comes back as an empty string, never Nothing, so the
                    ' CStr in the UPDATE loop always sees text.
                    flxSales(i, 22 + f) = If(OptDialog.flxOptional(r, f + 2) Is Nothing, "", CStr(OptDialog.flxOptional(r, f + 2)))
                Next
            End If
        Next
        If blnSave Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' All line updates commit together. An error before Commit leaves the transaction
                ' uncommitted, and disposing it at End Using rolls it back.
                Using trans As SqlTransaction = cn.BeginTransaction
                    Dim cmd As New SqlCommand("UPDATE tblOrderDocQDT SET strLineField1 = @F1, strLineField2 = @F2, strLineField3 = @F3, strLineField4 = @F4, strLineField5 = @F5, strLineField6 = @F6, strLineField7 = @F7, strLineField8 = @F8, strLineField9 = @F9, strLineField10 = @F10, strLineField11 = @F11, strLineField12 = @F12 WHERE strOrdDocID = @SQDocID AND intLineNo = @SQLineNo", cn, trans)
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        If Len(CStr(flxSales(i, 1))) = 0 Then Continue For
                        ' One command is reused for every line, so its parameters are cleared
                        ' before each line's are added.
                        cmd.Parameters.Clear()
                        For f As Integer = 0 To 11
                            cmd.Parameters.AddWithValue("@F" & (f + 1), CStr(flxSales(i, 22 + f)))
                        Next
                        cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        ' Each row finds its stored line by the line number in grid column 0 and
                        ' the quote number in txtDocNumber.
                        cmd.Parameters.AddWithValue("@SQLineNo", CInt(flxSales(i, 0)))
                        cmd.ExecuteNonQuery()
                    Next
                    trans.Commit()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' The connection is closed whatever happened, and a failure to close is
                    ' swallowed so it cannot replace the error already shown.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
        Return result
    End Function

    ''' <summary>
    ''' Rebuilds a line's tax object from its tax code, the customer's and the part's exemptions,
    ''' keeping an entered tax on a one-tax line, as the sales form does.
    ''' </summary>
    Private Sub ReCalcuateTaxObject(ByVal row As Integer, ByVal colPartNumber As Integer, ByVal colTaxCode As Integer, ByVal colTaxObject As Integer, ByVal colLineAmount As Integer, ByVal colTax As Integer)
        Try
            ' If tax is not set up, or the code is not in oTaxCodes, the line's tax object and tax
            ' amount stay as they are.
            If oTaxCodes.TaxNotSetup OrElse Not oTaxCodes.CodeExists(CStr(flxSales.Item(row, colTaxCode))) Then Exit Sub
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim taxExempt As New NorreLio.Palladium.Common.Tax.clTaxExemptions
            ' The part's own exemptions (tax names in tblInvEx) join the customer's
            ' oCustomerExemptions in the new tax line.
            Dim cmd As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
            cmd.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(row, colPartNumber)))
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    taxExempt.Add(CStr(rdr.Item(0)))
                End While
            End Using
            Dim taxLine As New NorreLio.Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, taxExempt)
            taxLine.InputTaxCode = CStr(flxSales.Item(row, colTaxCode))
            taxLine.InputLineAmount = CDec(flxSales.Item(row, colLineAmount))
            ' The tax line is stored in the grid before any entered tax is applied to it, and the
            ' tax cell is then rewritten from it.
            flxSales.Item(row, colTaxObject) = taxLine
            ' Only a code with exactly one tax keeps a tax the user typed: a nonzero tax cell
            ' becomes that detail line's entered amount. With several taxes or a zero cell, the
            ' tax comes from the tax line built from the code and the line amount.
            If taxLine.Count = 1 And CDec(flxSales.Item(row, colTax)) <> 0D Then taxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(row, colTax))
            flxSales.Item(row, colTax) = taxLine.ReturnTotalTax
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The form's setup, as the delivery advice form and the sales form load theirs: the company's
    ''' quote options from tblCoOpts (with the freehand quote's price list, approval and markup or
    ''' margin), the optional fields' captions and which are required, the sales tax codes, the
    ''' terms, currencies (codes and names in the same order), departments, sales persons, status
    ''' types and delivery methods, then a new quote (ClearForm: its number).
    ''' </summary>
    Private Sub frmSalesQuote_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The date pickers default to a range from one month before the session date up to the
        ' current year end.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The column order of this SELECT fixes every rdr(n) index below, so inserting a
            ' column shifts all those after it. Only the first tblCoOpts row is read; with no row,
            ' the options keep their current values.
            Using rdr As SqlDataReader = New SqlCommand("SELECT strAutoQU, intReqRec, bitARSalesPersonLevel, intSalesPersonReq, intRDepartmentReq, bitProjFHQuotes, bitARClearDocs, intGPCalcInvLevel, intGPCalcLPP, bitActivateProcessingDocument, bitARDefSP, " &
                                                        "ISNULL(strFHQPricelist, ''), bitFHQRequireApproval, bitQSUseMarkup, decQSPct FROM tblCoOpts", cn).ExecuteReader
                If rdr.Read Then
                    strAutoQu = CStr(rdr(0))
                    intReqDays = CInt(rdr(1))
                    blnSPLineLevel = CBool(rdr(2))
                    SalesPersonRequired = CType(rdr(3), PL_SalesPersonReq)
                    DepartmentRequired = CType(rdr(4), PL_DepartmentReq)
                    blnAutoProjects = CBool(rdr(5))
                    blnARClearDocs = CBool(rdr(6))
                    GPCalcInvLevel = CType(rdr(7), PL_GPCalcInvLevel)
                    GPCalcLPP = CType(rdr(8), PL_GPCalcLPP)
                    blnActivateProcessingDoc = CBool(rdr(9))
                    blnARDefSP = CBool(rdr(10))
                    ' ISNULL turns a missing freehand price list into text, so CStr never meets
                    ' DBNull.
                    strDefaultPricelist = CStr(rdr(11))
                    ' ProcessDocument records a quote as approved exactly when this flag is False.
                    blnRequireApproval = CBool(rdr(12))
                    blnUseMarkup = CBool(rdr(13))
                    decMarkMargPercent = CDec(rdr(14))
                End If
            End Using

            dicMandatoryFields = New Dictionary(Of String, Boolean)
            ' Columns 0-11 hold the twelve captions and 12-23 the matching required flags, so
            ' field n's flag is rdr(n + 11). Field 3's caption is rdr(2) and its flag rdr(14).
            Using rdr As SqlDataReader = New SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12 FROM tblOptFields", cn).ExecuteReader
                While rdr.Read
                    For intField As Integer = 1 To 12
                        ' Only fields with a caption are relabelled and entered in
                        ' dicMandatoryFields. A field without a caption keeps its label and has no
                        ' required entry.
                        If Len(rdr(intField - 1).ToString()) > 0 Then
                            Controls.Find("lblField" & intField, True)(0).Text = CStr(rdr(intField - 1)) & ":"
                            dicMandatoryFields.Add("cboField" & intField, CBool(rdr(intField + 11)))
                        End If
                    Next
                End While
            End Using

            ' oTaxCodes holds the sales tax codes that ReCalcuateTaxObject and
            ' ValidateGridAddNewIfNeeded test against.
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)

            cboTerms.Items.Clear()
            ' DISTINCT lists each allowed term name once, however many tblTerms rows share it.
            Using rdr As SqlDataReader = New SqlCommand("SELECT DISTINCT strTerm FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2) AND intTermType <> 2", cn).ExecuteReader
                While rdr.Read
                    cboTerms.Items.Add(CStr(rdr(0)))
                End While
            End Using
            cboCurrency.Items.Clear()
            cboCurrencyCodes.Items.Clear()
            ' Name and code are added in the same loop, which keeps the two lists index-aligned
            ' for cboCurrency_SelectedIndexChanged.
            Using rdr As SqlDataReader = New SqlCommand("SELECT strCurrency, strCurrName FROM tblCurrency ORDER BY strCurrName", cn).ExecuteReader
                While rdr.Read
                    cboCurrency.Items.Add(CStr(rdr(1)))
                    cboCurrencyCodes.Items.Add(CStr(rdr(0)))
                End While
            End Using
            cboDepartment.Items.Clear()
            ' The blank first item means no department. ProcessDocument sends a department only
            ' when SelectedIndex is above 0.
            cboDepartment.Items.Add("")
            Using rdr As SqlDataReader = New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn).ExecuteReader
                While rdr.Read
                    ' Each item is the department number, a space, then the description.
                    ' ProcessDocument splits on the space to get the number back, so "12 Sales"
                    ' gives 12.
                    cboDepartment.Items.Add(CType(rdr(0), String) & " " & CType(rdr(1), String))
                End While
            End Using
            cboSalesPerson.Items.Clear()
            ' Inactive sales persons and workshop technicians are left out of the list.
            Using rdr As SqlDataReader = New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn).ExecuteReader
                While rdr.Read
                    cboSalesPerson.Items.Add(CStr(rdr(0)))
                End While
            End Using
            Dim dtStatus As New DataTable
            Using rdr As SqlDataReader = New SqlCommand("SELECT strStatusTypeCode, strStatusTypeDesc FROM tblStatusTypes WHERE bitInactive = 0 ORDER BY strStatusTypeCode", cn).ExecuteReader
                dtStatus.Load(rdr)
            End Using
            ' With no active status types the combo is not bound. ProcessDocument then stores a
            ' null status whenever SelectedValue is Nothing.
            If dtStatus.Rows.Count > 0 Then
                cboStatusType.DataSource = dtStatus
                cboStatusType.DisplayMember = "strStatusTypeDesc"
                cboStatusType.ValueMember = "strStatusTypeCode"
            End If
            PopulateCboDelMethods()
        Catch ex As Exception
            ' A load error is shown but does not close the form, and the lists read before the
            ' error stay filled.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' ClearForm runs after the Finally, so a new quote is set up even when loading failed, and
        ' it starts with the connection already closed.
        ClearForm(True)
    End Sub

    ''' <summary>An edited cell goes through the quote's own after-edit handling, as on the sales form.</summary>
    Private Sub flxSales_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit
        ' FlxAfterEdit takes the column first and the row second, the reverse of the grid's (row,
        ' col) cell order.
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' Records the quote as LoadDocument reads it back, in one transaction: the next quote-system
    ''' number from tblLastIDs (lngQuSysNumber, which moves on), the header (tblOrderDocQ), one line
    ''' per item row (tblOrderDocQDT, with its tax object, and its project in tblOrderDocQDTPrj),
    ''' the discount's tax as a bitDiscountTax line, the delivery costs as bitDelCost lines, the BOM
    ''' components and the new optional field values. A quote posts nothing. On success the form
    ''' shows the quote as recorded; on a failure nothing is written and the error is shown.
    ''' </summary>
    Private Sub ProcessDocument()
        Dim Trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command below joins this transaction, so the numbering, header, lines,
            ' projects, BOM and autocomplete values commit or roll back together.
            Trans = cn.BeginTransaction()

            ' The next number is the current lngQuSysNumber plus 1, or 1 when tblLastIDs has no
            ' row.
            lngNextQuoteSystemNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngQuSysNumber), 0) + 1 FROM tblLastIDs", cn, Trans).ExecuteScalar())
            Dim strDocNumber As String = GetNextDocNumber("QS", 0)
            Dim cmdLastID As New SqlCommand("UPDATE tblLastIDs SET lngQuSysNumber = @SQNumber", cn, Trans)
            cmdLastID.Parameters.AddWithValue("@SQNumber", lngNextQuoteSystemNumber)
            ' If no row was updated, tblLastIDs was empty, so its counter row is created with the
            ' new number.
            If cmdLastID.ExecuteNonQuery() = 0 Then
                cmdLastID.CommandText = "INSERT INTO tblLastIDs (lngQuSysNumber) VALUES (@SQNumber)"
                cmdLastID.ExecuteNonQuery()
            End If
            txtDocNumber.Text = strDocNumber

            Dim strCurrency As String = cboCurrencyCodes.Text
            ' A quote counts as foreign only when multicurrency is on and its currency differs
            ' from the home code, compared case-insensitively.
            Dim blnIsForeign As Boolean = PL_MulticurrencyEnabled AndAlso StrComp(strCurrency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0
            Dim decRate As Decimal = If(blnIsForeign, nudExchange.Value, 1D)
            ' Home converts a foreign amount by the rate and rounds it to two places: 200.00 at
            ' rate 1.25 gives 250.00. On a home quote, amounts pass through unchanged whatever the
            ' rate field shows.
            Dim Home As Func(Of Decimal, Decimal) = Function(decValue As Decimal) If(blnIsForeign, Math.Round(decValue * decRate, 2), decValue)
            ' Foreign keeps the quote-currency amount on a foreign quote and writes 0 on a home
            ' one: 200.00 stays 200.00 when foreign and becomes 0 when home.
            Dim Foreign As Func(Of Decimal, Decimal) = Function(decValue As Decimal) If(blnIsForeign, decValue, 0D)

            Dim cmdHead As New SqlCommand("INSERT INTO tblOrderDocQ (strOrdDocID, dteJournalDate, dteRequired, strReference, bitIsForeign, decTotal, bitCleared, strCustName, strUserName, strSoldTo, strShipTo, decTotalF, strCurrency, bitApproved, bitDeclined, dteSystemDate, bitPrinted, strSalesName, " &
                "decSubTotal, decVAT, decSubTotalF, decVATF, strNotes, strAddInfo, decExchange, strTerm, intDept, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, " &
                "decTotalCost, decTotalMarkup, decDiscPerc, decDiscAmt, decDiscAmtF, strStatusTypeCode, decTotalWeight, decTotalVolWeight, decDeliveryCost, decDeliveryCostF, strDelMethodCode) " &
                "VALUES (@SQDoc, @SQDate, @SQReq, @SQRef, @SQForeign, @SQTotal, 0, @SQCust, @SQUser, @SQSoldTo, @SQShipTo, @SQTotalF, @SQCurrency, @SQApproved, 0, GETDATE(), 0, @SQSales, " &
                "@SQSub, @SQVAT, @SQSubF, @SQVATF, @SQNotes, @SQAddInfo, @SQExchange, @SQTerm, @SQDept, @SQF1, @SQF2, @SQF3, @SQF4, @SQF5, @SQF6, @SQF7, @SQF8, @SQF9, @SQF10, @SQF11, @SQF12, " &
                "@SQCost, @SQMarkup, @SQDiscPerc, @SQDiscAmt, @SQDiscAmtF, @SQStatus, @SQWeight, @SQVolWeight, @SQDelCost, @SQDelCostF, @SQDelMethod)", cn, Trans)
            With cmdHead.Parameters
                .AddWithValue("@SQDoc", strDocNumber)
                .AddWithValue("@SQDate", dtpDocDate.Value)
                .AddWithValue("@SQReq", dtpReqDate.Value)
                .AddWithValue("@SQRef", txtReference.Text)
                .AddWithValue("@SQForeign", blnIsForeign)
                .AddWithValue("@SQTotal", Home(nudTotal.Value))
                ' An empty customer number is stored as null, not as empty text.
                .AddWithValue("@SQCust", If(Len(txtCustNumber.Text) > 0, CObj(txtCustNumber.Text), DBNull.Value))
                .AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                .AddWithValue("@SQSoldTo", txtCustomerInfo.Text)
                .AddWithValue("@SQShipTo", txtShipTo.Text)
                .AddWithValue("@SQTotalF", Foreign(nudTotal.Value))
                .AddWithValue("@SQCurrency", strCurrency)
                ' A quote the company does not ask to approve is recorded approved.
                .AddWithValue("@SQApproved", Not blnRequireApproval)
                ' A sales person typed rather than picked (SelectedIndex -1) is stored as null.
                .AddWithValue("@SQSales", If(cboSalesPerson.SelectedIndex < 0, DBNull.Value, CObj(cboSalesPerson.Text)))
                .AddWithValue("@SQSub", Home(nudSubTotal.Value))
                .AddWithValue("@SQVAT", Home(nudVAT.Value))
                .AddWithValue("@SQSubF", Foreign(nudSubTotal.Value))
                .AddWithValue("@SQVATF", Foreign(nudVAT.Value))
                .AddWithValue("@SQNotes", txtNotes.Text)
                .AddWithValue("@SQAddInfo", txtAddInfo.Text)
                ' The rate is stored as shown, even on a home quote whose amounts ignore it.
                .AddWithValue("@SQExchange", nudExchange.Value)
                .AddWithValue("@SQTerm", cboTerms.Text)
                ' Takes the number before the first space of the department item built in Load.
                .AddWithValue("@SQDept", If(cboDepartment.SelectedIndex > 0, CObj(CInt(Split(CStr(cboDepartment.SelectedItem), " ")(0))), DBNull.Value))
                Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
                For i As Integer = 0 To 11
                    .AddWithValue("@SQF" & (i + 1), cboFields(i).Text)
                Next
                ' Cost, markup, discount %, weight and volumetric weight are stored as entered,
                ' without currency conversion.
                .AddWithValue("@SQCost", nudTotalCost.Value)
                .AddWithValue("@SQMarkup", nudTotalMarkup.Value)
                .AddWithValue("@SQDiscPerc", nudDiscountPerc.Value)
                .AddWithValue("@SQDiscAmt", Home(nudDiscount.Value))
                .AddWithValue("@SQDiscAmtF", Foreign(nudDiscount.Value))
                .AddWithValue("@SQStatus", If(cboStatusType.SelectedValue Is Nothing, DBNull.Value, cboStatusType.SelectedValue))
                .AddWithValue("@SQWeight", nudWeightCL.Value)
                .AddWithValue("@SQVolWeight", nudVolumetricCL.Value)
                .AddWithValue("@SQDelCost", Home(nudDeliveryCost.Value))
                .AddWithValue("@SQDelCostF", Foreign(nudDeliveryCost.Value))
                .AddWithValue("@SQDelMethod", If(cboDelMethods.SelectedIndex < 0, DBNull.Value, CObj(cboDelMethods.Text)))
            End With
            cmdHead.ExecuteNonQuery()

            Dim cmdLine As New SqlCommand("INSERT INTO tblOrderDocQDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, decCost, decMarkUp, decPriceEaExc, decPriceEaExcF, decPriceEaInc, decEaIncTaxF, strTaxCode, decLineTaxAmt, decLineTaxAmtF, " &
                "decLineTotExc, decLineTotExcF, decLineTotInc, decTotIncTaxF, imgTaxObj, decTotalCost, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, " &
                "strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, strVendName, strSalesName, strPartExtendedDesc, decItemWeight, decVolumetricWeight, bitContainerItem, uidContainerItem, " &
                "bitDiscountTax, bitDelCost, intBillingMethod, strCurrency) " &
                "VALUES (@SQDoc, @SQLine, @SQPart, @SQLoc, @SQDesc, @SQQty, @SQUnit, @SQCost, @SQMarkup, @SQPriceExc, @SQPriceExcF, @SQPrice, @SQPriceF, @SQTaxCode, @SQTax, @SQTaxF, " &
                "@SQTotExc, @SQTotExcF, @SQTot, @SQTotF, @SQTaxObj, @SQTotalCost, @SQI1, @SQI2, @SQI3, @SQI4, @SQI5, @SQI6, @SQL1, @SQL2, @SQL3, @SQL4, @SQL5, @SQL6, @SQL7, @SQL8, @SQL9, @SQL10, @SQL11, @SQL12, " &
                "@SQDiscPerc, @SQDiscAmt, @SQDiscAmtF, @SQVend, @SQSales, @SQExtDesc, @SQWeight, @SQVolWeight, @SQContainer, @SQContainerItem, @SQDiscTax, @SQDelCost, @SQBilling, @SQCurrency)", cn, Trans)
            Dim cmdProject As New SqlCommand("INSERT INTO tblOrderDocQDTPrj (strOrdDocID, intLineNo, strProjNumber) VALUES (@SQDoc, @SQLine, @SQProject)", cn, Trans)
            ' NullText and Amount let the discount-tax and delivery lines, whose arrays hold
            ' Nothing in most positions, be written as empty text and 0.
            Dim NullText As Func(Of Object, String) = Function(oValue As Object) If(oValue Is Nothing OrElse IsDBNull(oValue), "", CStr(oValue))
            Dim Amount As Func(Of Object, Decimal) = Function(oValue As Object) If(oValue IsNot Nothing AndAlso Not IsDBNull(oValue) AndAlso IsNumeric(oValue), CDec(oValue), 0D)
            ' One line, each grid column in the field LoadDocument reads it back from (the line
            ' amount, column 12, in decLineTotInc; before tax, from its tax line, in decLineTotExc).
            Dim AddLine As Action(Of Integer, Object(), Boolean, Boolean) =
                Sub(intLineNo As Integer, oValues() As Object, blnDiscountTax As Boolean, blnDelCost As Boolean)
                    Dim decQty As Decimal = Amount(oValues(4))
                    Dim oTaxLine As clTaxLine = TryCast(oValues(13), clTaxLine)
                    ' The amount before tax comes from the tax line's subtotal when the row has a
                    ' tax object, and otherwise from the line total in column 12.
                    Dim decTotExc As Decimal = If(oTaxLine IsNot Nothing, oTaxLine.ReturnSubTotal, Amount(oValues(12)))
                    cmdLine.Parameters.Clear()
                    With cmdLine.Parameters
                        .AddWithValue("@SQDoc", strDocNumber)
                        .AddWithValue("@SQLine", intLineNo)
                        .AddWithValue("@SQPart", NullText(oValues(1)))
                        .AddWithValue("@SQLoc", NullText(oValues(2)))
                        .AddWithValue("@SQDesc", NullText(oValues(3)))
                        .AddWithValue("@SQQty", decQty)
                        .AddWithValue("@SQUnit", NullText(oValues(5)))
                        .AddWithValue("@SQCost", Amount(oValues(6)))
                        .AddWithValue("@SQMarkup", Amount(oValues(7)))
                        ' The unit price before tax is the total before tax divided by quantity,
                        ' rounded to 4 places, then converted: 100.00 over 3 gives 33.3333, which
                        ' Home turns into 41.67 at rate 1.25. A quantity of 0 gives 0 instead of a
                        ' division error; that covers the discount-tax and delivery lines, which
                        ' have no quantity.
                        .AddWithValue("@SQPriceExc", If(decQty = 0, 0D, Home(Math.Round(decTotExc / decQty, 4))))
                        .AddWithValue("@SQPriceExcF", If(decQty = 0, 0D, Foreign(Math.Round(decTotExc / decQty, 4))))
                        .AddWithValue("@SQPrice", Home(Amount(oValues(8))))
                        .AddWithValue("@SQPriceF", Foreign(Amount(oValues(8))))
                        .AddWithValue("@SQTaxCode", NullText(oValues(10)))
                        .AddWithValue("@SQTax", Home(Amount(oValues(11))))
                        .AddWithValue("@SQTaxF", Foreign(Amount(oValues(11))))
                        .AddWithValue("@SQTotExc", Home(decTotExc))
                        .AddWithValue("@SQTotExcF", Foreign(decTotExc))
                        .AddWithValue("@SQTot", Home(Amount(oValues(12))))
                        .AddWithValue("@SQTotF", Foreign(Amount(oValues(12))))
                        ' The tax object is stored serialized in an image column, and lines
                        ' without one store null.
                        .AddWithValue("@SQTaxObj", If(oTaxLine Is Nothing, DBNull.Value, CObj(modTxFunctions.TaxObjectSerialize(oTaxLine)))).SqlDbType = SqlDbType.Image
                        .AddWithValue("@SQTotalCost", Amount(oValues(14)))
                        ' Item fields come from columns 16-21 and line fields from columns 22-33,
                        ' the same positions the grid layout above gives them.
                        For i As Integer = 1 To 6
                            .AddWithValue("@SQI" & i, NullText(oValues(15 + i)))
                        Next
                        For i As Integer = 1 To 12
                            .AddWithValue("@SQL" & i, NullText(oValues(21 + i)))
                        Next
                        .AddWithValue("@SQDiscPerc", Amount(oValues(9)))
                        .AddWithValue("@SQDiscAmt", Home(Amount(oValues(34))))
                        .AddWithValue("@SQDiscAmtF", Foreign(Amount(oValues(34))))
                        ' An empty supplier (column 35) or line sales person (column 40) is stored
                        ' as null.
                        .AddWithValue("@SQVend", If(Len(NullText(oValues(35))) = 0, DBNull.Value, CObj(NullText(oValues(35)))))
                        .AddWithValue("@SQSales", If(Len(NullText(oValues(40))) = 0, DBNull.Value, CObj(NullText(oValues(40)))))
                        .AddWithValue("@SQExtDesc", NullText(oValues(45)))
                        .AddWithValue("@SQWeight", Amount(oValues(47)))
                        .AddWithValue("@SQVolWeight", Amount(oValues(48)))
                        ' Column 50 marks a container item; Nothing or DBNull counts as False.
                        .AddWithValue("@SQContainer", oValues(50) IsNot Nothing AndAlso Not IsDBNull(oValues(50)) AndAlso CBool(oValues(50)))
                        ' Only a Guid in column 55 is stored as the container link; any other
                        ' value stores null.
                        .AddWithValue("@SQContainerItem", If(TypeOf oValues(55) Is Guid, oValues(55), DBNull.Value))
                        .AddWithValue("@SQDiscTax", blnDiscountTax)
                        .AddWithValue("@SQDelCost", blnDelCost)
                        ' The billing method is stored only on delivery-cost lines, taken from
                        ' position 54, which the delivery loop fills from the cost row's column 5.
                        .AddWithValue("@SQBilling", If(blnDelCost, CObj(CInt(Amount(oValues(54)))), DBNull.Value))
                        .AddWithValue("@SQCurrency", strCurrency)
                    End With
                    cmdLine.ExecuteNonQuery()
                    ' A project row is written only for a line with a project in column 37, under
                    ' the same line number.
                    If Len(NullText(oValues(37))) > 0 Then
                        cmdProject.Parameters.Clear()
                        cmdProject.Parameters.AddWithValue("@SQDoc", strDocNumber)
                        cmdProject.Parameters.AddWithValue("@SQLine", intLineNo)
                        cmdProject.Parameters.AddWithValue("@SQProject", NullText(oValues(37)))
                        cmdProject.ExecuteNonQuery()
                    End If
                End Sub

            Dim intLine As Integer = 0
            For r As Integer = 1 To flxSales.Rows.Count - 1
                ' Lines without a part, and rows whose column 53 is True, are skipped. intLine
                ' numbers the rest from 1 without gaps, so stored line numbers can differ from
                ' grid row numbers.
                If Len(CStr(flxSales(r, 1))) = 0 OrElse (flxSales(r, 53) IsNot Nothing AndAlso CBool(flxSales(r, 53))) Then Continue For
                intLine += 1
                ' The whole row is copied, so AddLine reads every value by its grid column index.
                Dim oValues(flxSales.Cols.Count - 1) As Object
                For c As Integer = 0 To flxSales.Cols.Count - 1
                    oValues(c) = flxSales(r, c)
                Next
                AddLine(intLine, oValues, False, False)
            Next
            ' Throwing here rolls back everything done so far, including the tblLastIDs update,
            ' and the message is shown by the Catch.
            If intLine = 0 Then Throw New InvalidUserOperationException("The quote has no lines to record.")
            ' A nonzero discount VAT gets its own line after the items, with only the tax
            ' (position 11) set; everything else is written as empty or 0.
            If nudDiscountVAT.Value <> 0 Then
                Dim oValues(flxSales.Cols.Count - 1) As Object
                oValues(11) = nudDiscountVAT.Value
                intLine += 1
                AddLine(intLine, oValues, True, False)
            End If
            If dtDeliveryCosts IsNot Nothing Then
                For Each oRow As DataRow In dtDeliveryCosts.Rows
                    ' Column 0 of dtDeliveryCosts selects a cost, and unselected costs are not
                    ' recorded.
                    If Not CBool(oRow(0)) Then Continue For
                    Dim oValues(flxSales.Cols.Count - 1) As Object
                    ' The cost row's columns 1-5 go to the positions AddLine reads for part,
                    ' description, price, tax code and billing method.
                    oValues(1) = oRow(1)
                    oValues(3) = oRow(2)
                    oValues(8) = oRow(3)
                    oValues(10) = oRow(4)
                    oValues(54) = oRow(5)
                    intLine += 1
                    AddLine(intLine, oValues, False, True)
                Next
            End If

            ' BOM components and the new autocomplete values are written inside the same
            ' transaction, before the commit.
            SaveSoftBOMItem(Trans, False)
            SaveOptionalFieldsAutoComplete(Trans)
            Trans.Commit()
            ' strTempGuid takes the recorded number only after the commit has succeeded.
            strTempGuid = strDocNumber
            LockDownAfterRecord()
        Catch ex As Exception
            Try
                ' The rollback has its own Try, so a failure there does not replace the original
                ' error shown next.
                If Trans IsNot Nothing Then Trans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Transfer AR: the recorded quote is taken onto a new sales quote, order or invoice of the
    ''' sales form, for its customer (frmSales' freehand conversion), which the user then records.
    ''' </summary>
    Private Sub TransferAR(ByVal TransType As frmSales.SalesType)
        Dim frm As New frmSales(TransType, False, False, False, "", "")
        ' The new sales form is shown first, then given this quote's customer, then loaded from
        ' the recorded quote number.
        frm.Show()
        frm.txtCustNumber.Text = txtCustNumber.Text
        frm.SetCustomer(False)
        frm.LoadFreehandQuoteForConversion(txtDocNumber.Text)
    End Sub

    Private Sub mnuSalesQuote_Click(sender As Object, e As EventArgs) Handles mnuSalesQuote.Click, mnuFileTransferSQ.Click
        TransferAR(frmSales.SalesType.Quote)
    End Sub

    Private Sub mnuSalesOrder_Click(sender As Object, e As EventArgs) Handles mnuSalesOrder.Click, mnuFileTransferSO.Click
        TransferAR(frmSales.SalesType.SalesOrder)
    End Sub

    Private Sub mnuSalesInvoice_Click(sender As Object, e As EventArgs) Handles mnuSalesInvoice.Click, mnuFileTransferSI.Click
        TransferAR(frmSales.SalesType.Invoice)
    End Sub

    ''' <summary>
    ''' Convert AP: the recorded quote becomes purchase requisitions (PQ), orders (PO) or invoices
    ''' (PI), one for each supplier on its lines (column 35, its currency check in column 38), as
    ''' the WPF quote window hands its lines to clWPFOptions.OpenConvertAPFromFreehandQuotes.
    ''' </summary>
    Private Sub ConvertAP(ByVal strTransferType As String)
        Dim lstLines As New List(Of Global.Palladium.Entities.FreehandQuotesEntity)
        For r As Integer = 1 To flxSales.Rows.Count - 1
            ' Every grid row is passed on, each with its supplier from column 35 and its
            ' currency-difference flag from column 38.
            lstLines.Add(New Global.Palladium.Entities.FreehandQuotesEntity With {.VendName = CStr(flxSales(r, 35)), .IsCurrencyDifferes = CBool(flxSales(r, 38))})
        Next
        ' The purchase document type code, the lines, the quote number and the customer number are
        ' handed to clWPFOptions.OpenConvertAPFromFreehandQuotes.
        Call New clWPFOptions().OpenConvertAPFromFreehandQuotes(strTransferType, lstLines, txtDocNumber.Text, txtCustNumber.Text)
    End Sub

    Private Sub mnuPurchaseQuote_Click(sender As Object, e As EventArgs) Handles mnuPurchaseQuote.Click, mnuFileConvertPQ.Click
        ConvertAP("PQ")
    End Sub

    Private Sub mnuPurchaseOrder_Click(sender As Object, e As EventArgs) Handles mnuPurchaseOrder.Click, mnuFileConvertPO.Click
        ConvertAP("PO")
    End Sub

    Private Sub mnuPurchaseInvoice_Click(sender As Object, e As EventArgs) Handles mnuPurchaseInvoice.Click, mnuFileConvertPI.Click
        ConvertAP("PI")
    End Sub

End Class
End Namespace
