Imports System.Data.SqlClient
Imports Palladium.DAL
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
        If btnRecord.Tag = "Record" And blnDiscountLine = False Then Exit Sub
        CalcTotals()
        For c As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(c, 1))) = 0 Or Len(CStr(flxSales(c, 4))) = 0 OrElse Len(CStr(flxSales(c, 2))) = 0 OrElse
                Len(CStr(flxSales(c, 10))) = 0 And oTaxCodes.TaxNotSetup = False Then
                Exit Sub
            End If
        Next
        flxSales.Rows.Count += 1
        flxSales.ShowCell(flxSales.Rows.Count - 1, 0)
    End Sub

    ''' <summary>
    ''' After a line is deleted, the BOM components of that line go and those of later lines
    ''' follow their line up.
    ''' </summary>
    Private Sub CorrectRowNumberForAddDeleteRow(ByVal row As Integer, ByVal isRowAdding As Boolean)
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
                If dr.Read() Then Return CBool(dr.Item(0)) Or CBool(dr.Item(1))
            End Using
            Return False
        Catch ex As Exception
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
        Dim cmd As New SqlCommand("SELECT tblInvPrice.decSelling, ISNULL(tblInvPrice.bitPromotionalPricing, 0), ISNULL(tblInvPrice.decPromotionalPrice, 0), tblInvPrice.dtePromotionalStartDate, tblInvPrice.dtePromotionalEndDate " &
                                  "FROM tblPriceListsByDate INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " &
                                  "INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber " &
                                  "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQPart OR tblInv.strBarCode2 = @SQPart) AND tblInvPrice.strPricelist = @SQPriceList " &
                                  "AND @SQDocDate >= tblPriceListsByDate.dteStartDate AND @SQDocDate <= tblPriceListsByDate.dteFinishDate ORDER BY tblPriceListsByDate.dteStartDate", cn)
        cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
        cmd.Parameters.AddWithValue("@SQPriceList", If(strCustomerPricelist, ""))
        cmd.Parameters.AddWithValue("@SQDocDate", CDate(strDocDate))
        Using rdr As SqlDataReader = cmd.ExecuteReader
            If Not rdr.Read() Then Return Nothing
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
        Dim cmd As New SqlCommand("SELECT ISNULL((SELECT decBuyoutMarkup FROM tblPricelistsCatBuyout WHERE strPricelist = tblPriceListsByDate.strPricelist AND strCategory = tblInv.strCategory AND tblPriceListsByDate.uidPriceBasedID = uidPriceBasedID), 0) " &
                                  "FROM tblPriceListsByDate INNER JOIN tblInvPrice ON tblInvPrice.uidPriceBasedID = tblPriceListsByDate.uidPriceBasedID " &
                                  "INNER JOIN tblInv ON tblInvPrice.strPartNumber = tblInv.strPartNumber " &
                                  "WHERE tblInvPrice.strPartNumber = @SQPart AND tblInvPrice.strPricelist = @SQPriceList " &
                                  "AND @SQDate >= tblPriceListsByDate.dteStartDate AND @SQDate <= tblPriceListsByDate.dteFinishDate ORDER BY tblPriceListsByDate.dteStartDate", cn)
        cmd.Parameters.AddWithValue("@SQPart", strPartNumber)
        cmd.Parameters.AddWithValue("@SQPriceList", If(strPriceList, ""))
        cmd.Parameters.AddWithValue("@SQDate", Date.Today)
        Dim oResult As Object = cmd.ExecuteScalar
        Return If(oResult Is Nothing OrElse IsDBNull(oResult), 0D, CDec(oResult))
    End Function

    ''' <summary>The quote currency's latest rate on or before the quote's date (1 for home).</summary>
    Private Sub LoadExchangeRate()
        Dim strCurrency As String = cboCurrencyCodes.Text
        If Len(strCurrency) = 0 Then Exit Sub
        If StrComp(strCurrency, PL_HomeCurrencyCode, CompareMethod.Text) = 0 Then
            nudExchange.Value = 1
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate = (SELECT MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency AND dteDate <= @SQTransDate)", cn)
            cmd.Parameters.AddWithValue("@SQCurrency", strCurrency)
            cmd.Parameters.AddWithValue("@SQTransDate", dtpDocDate.Value)
            Dim oRate As Object = cmd.ExecuteScalar
            If oRate IsNot Nothing AndAlso Not IsDBNull(oRate) Then nudExchange.Value = CDec(oRate)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>The twelve header fields' earlier values (tblAutoComplete, quote module).</summary>
    Private Sub LoadOptionalFieldsAutoComplete()
        Dim cboFields() As ComboBox = {cboField1, cboField2, cboField3, cboField4, cboField5, cboField6, cboField7, cboField8, cboField9, cboField10, cboField11, cboField12}
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            For Each cboField As ComboBox In cboFields
                cboField.Items.Clear()
                cboField.ResetText()
            Next
            Dim cmd As New SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
            cmd.Parameters.AddWithValue("@SQModule", mEntEnums.PL_AutoCompleteModule.SQuote).SqlDbType = SqlDbType.TinyInt
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    Dim intField As Integer = CInt(rdr(0))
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
            If Len(CStr(flxSales(i, 1))) > 0 Then blnItems = True
        Next
        If Not blnItems Then Return DialogResult.None
        Dim OptDialog As New frmOptDocLines(frmOptDocLines.LoadType.Sales, blnMandatory)
        For i As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(i, 1))) > 0 Then
                With OptDialog.flxOptional.Rows.Add
                    .Item(1) = CStr(flxSales(i, 1))
                    For f As Integer = 0 To 11
                        .Item(f + 2) = CStr(flxSales(i, 22 + f))
                    Next
                End With
            End If
        Next
        Dim blnSave As Boolean = Not btnRecord.Enabled
        If blnSave Then OptDialog.OK_Button.Text = "Save"
        If blnMandatory AndAlso OptDialog.GoodToGo Then Return DialogResult.None
        Dim result As DialogResult = OptDialog.ShowDialog(Me)
        If result <> DialogResult.OK Then Return result
        Dim r As Integer = 0
        For i As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(i, 1))) > 0 Then
                r += 1
                For f As Integer = 0 To 11
                    flxSales(i, 22 + f) = If(OptDialog.flxOptional(r, f + 2) Is Nothing, "", CStr(OptDialog.flxOptional(r, f + 2)))
                Next
            End If
        Next
        If blnSave Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Using trans As SqlTransaction = cn.BeginTransaction
                    Dim cmd As New SqlCommand("UPDATE tblOrderDocQDT SET strLineField1 = @F1, strLineField2 = @F2, strLineField3 = @F3, strLineField4 = @F4, strLineField5 = @F5, strLineField6 = @F6, strLineField7 = @F7, strLineField8 = @F8, strLineField9 = @F9, strLineField10 = @F10, strLineField11 = @F11, strLineField12 = @F12 WHERE strOrdDocID = @SQDocID AND intLineNo = @SQLineNo", cn, trans)
                    For i As Integer = 1 To flxSales.Rows.Count - 1
                        cmd.Parameters.Clear()
                        For f As Integer = 0 To 11
                            cmd.Parameters.AddWithValue("@F" & (f + 1), CStr(flxSales(i, 22 + f)))
                        Next
                        cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        cmd.Parameters.AddWithValue("@SQLineNo", CInt(flxSales(i, 0)))
                        cmd.ExecuteNonQuery()
                    Next
                    trans.Commit()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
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
            If oTaxCodes.TaxNotSetup OrElse Not oTaxCodes.CodeExists(CStr(flxSales.Item(row, colTaxCode))) Then Exit Sub
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim taxExempt As New NorreLio.Palladium.Common.Tax.clTaxExemptions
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
            flxSales.Item(row, colTaxObject) = taxLine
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
    ''' Records the quote. Its tables in the company schema (tblOrderDocQ/DT) lack most of the
    ''' columns LoadDocument reads back, so recording is refused until they and this save are
    ''' written.
    ''' </summary>
    Private Sub ProcessDocument()
        ErrorDialog.Show(New InvalidUserOperationException("Recording a freehand quote is not available."), Me)
    End Sub

End Class
End Namespace
