' Builds a new sales document on this form from an existing order document. It copies the header,
' the chosen detail lines, their costs, serial and lot assignments, dimensions and
' bill-of-material data into the form controls and the flxSales grid. The work runs in stages, and
' each stage opens the shared connection and closes it in Finally: header and detail load, then
' per-row availability, image, dimension and serial lookups, then a second pass that rereads item
' settings and rebuilds tax lines. For invoices and credit notes, pick tickets on
' strExistingSoNumber then adjust quantities and serials. Form flags mark the conversion, and a
' failing stage shows an error and clears the form.
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers pass frmSalesDocPicker only when a subset of lines is to be converted. Without it,
    ''' or when TransType is not the form's current TransactionType, every source line whose
    ''' remaining quantity is non-zero is loaded. The method reads and writes many form-level
    ''' fields, so it relies on the form already being set to the target document type before it is
    ''' called.
    ''' </summary>
    Friend Sub LoadDocumentForConversion(ByVal DocNumber As String, Optional ByVal myFormSalesDocPicker As frmSalesDocPicker = Nothing, _
                                         Optional ByVal TransType As frmSales.SalesType = frmSales.SalesType.Invoice)
        '############################################################################
        'Purpose: To load a new document from an existing one (usually Quote->Inv/SO, SO->Inv).
        'Arguments:  DocNumber = Document number of the original document.
        '            myFormSalesDocPicker = picker holding the selected lines and quantities.
        '            TransType = type of the new document.
        'Assumes: Validation already done.
        'Returns: nothing
        '############################################################################
        Try
            ' Failures while setting the attachment button state are only logged, so a problem
            ' with the paperclip image or the file lookup never stops the conversion itself.
            Call General.SetExistingFiles(DocNumber, mSysVariables.PL_CurrentConnectionString, btnFiles, My.Resources.Paperclip.ToBitmap, My.Resources.PaperclipHot.ToBitmap)
        Catch ex As Exception
            InteropHelper.LogError(ex)
        End Try
        ' Set once a stored tax object fails with one specific conversion message. From then on,
        ' no further row attempts deserialization, and once every row is loaded
        ' ReCalcuateTaxObject is run on all grid rows.
        Dim blnTaxObjectFound As Boolean = False
        Dim intErrorLine As Int32 = 500

        'Transaction Vars
        Dim blnFX As Boolean
        ' Keeps the source delivery location code so it can be selected again after
        ' RetrieveCustomerLocations has refilled cboDelLocations. The empty string means no
        ' location is selected.
        Dim strCustomerNum As String = ""
        ' Raised by any loaded item line whose tax-inclusive price, in the document currency, is
        ' zero. The warning it causes appears only after all pick-ticket handling is complete.
        Dim blnZeroSellingPrice As Boolean = False

        ' Both flags stay True for the whole conversion. They are set back to False at the normal
        ' end and in the pick-ticket error paths, but the first two Catch blocks and the
        ' unpicked-ticket cancel exit leave them as they are.
        blnLoadingOrConverting = True
        blnIsConvertingDoc = True
        ' Every query against the source tables below is parameterised with this value. DocNumber
        ' itself is used directly only for the file lookup and the dimension query.
        strExistingSOSQNumber = DocNumber

        ' Terms, delivery method and salesperson are captured here as Object while the header is
        ' read. They are applied to their combos only after the customer settings and the combo
        ' lists have been reloaded further down.
        Dim strTerms As Object = ""
        Dim strDelMethod As Object = ""
        Dim strSalesperson As Object = ""
        ' Maps each source line number ticked in frmSalesDocPicker to the quantity entered for it
        ' there. When it has entries, both the detail query and the grid quantities follow it
        ' instead of the remaining quantity.
        Dim dicLineIntType As New Dictionary(Of Int32, Decimal)
        ' Comma-separated list of the ticked source line numbers. It is built with a trailing
        ' comma, which is removed before the list becomes the @SQstrLineNos parameter.
        Dim strLineNumbersList As String = ""

        ' Reset for each conversion. oOrdersGlobal is later replaced by the pick comparison list
        ' if that dialog runs, and dicPickedItemsTotalQty is filled from picked tickets.
        oOrdersGlobal = New clWHOrders
        dicPickedItemsTotalQty = New Dictionary(Of String, Decimal)

        Try
            ' The picker's selection is used only when the requested type equals the form's
            ' current TransactionType. Otherwise the selection is ignored and all open source
            ' lines load.
            If TransType = TransactionType AndAlso myFormSalesDocPicker IsNot Nothing Then
                ' Row 0 of the picker grid is its header, so scanning starts at 1. Column 3 is the
                ' tick, column 11 the source line number and column 10 the quantity to convert.
                For intCount As Integer = 1 To myFormSalesDocPicker.flxSalesDoc.Rows.Count - 1
                    If CBool(myFormSalesDocPicker.flxSalesDoc(intCount, 3)) Then
                        ' If the same line number appears twice, Dictionary.Add throws. That
                        ' exception lands in the outer Catch, which shows the error and clears the
                        ' form.
                        dicLineIntType.Add(CInt(myFormSalesDocPicker.flxSalesDoc(intCount, 11)), CDec(myFormSalesDocPicker.flxSalesDoc(intCount, 10)))
                        strLineNumbersList = strLineNumbersList & CStr(myFormSalesDocPicker.flxSalesDoc(intCount, 11)) & ","
                    End If
                Next
            End If

            ' The shared connection may already be open, so it is opened only when needed. The
            ' Finally of this Try closes it again whether or not the load succeeds.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' blnDontCalcTotals suppresses totals recalculation while cells are filled one at a
            ' time. It is cleared in the Catch and after the Finally. blnPosted stays True during
            ' the load and is set to False afterwards.
            blnDontCalcTotals = True
            blnPosted = True
            ' Setting the count to 1 removes every data row and keeps only row 0. All later grid
            ' loops therefore start at 1.
            flxSales.Rows.Count = 1

            ' Retrieve the Data of the existing SO/Service Quote So we can populate the new Document.
            Dim cmdHead As New SqlCommand("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDocNumber", mSystemVariables.cn)
            ' The two versions of the detail query differ only in the extra intLineNo filter on
            ' @SQstrLineNos. Both skip lines whose decQtyRemaining is zero and return rows in
            ' intLineNo order, which is also the order of the grid rows.
            Dim cmdDetail As SqlCommand
            ' decGPCalc in this SQL: item type 4 takes standard cost. Otherwise @SQGPCalcLPP 0
            ' takes last purchase price, 1 standard cost, 2 the larger of last purchase price and
            ' average cost, and 3 average cost unless that is zero. Average is value divided by on
            ' hand, with zero on hand giving 0. It is taken per line location when
            ' @SQGPCalcInvLevel is 0, or from item totals when it is 1. The auto-build columns sum
            ' these figures over the tblInvBOM components.
            If dicLineIntType.Count > 0 Then
                cmdDetail = New SqlCommand("SELECT tblOrderDocDT.*, ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, " & _
                                                "tblInv.bitInvSerialType, " & _
                                                "CASE WHEN tblInv.intType = 4 " & _
                                                "THEN tblInv.decStandardCost ELSE " & _
                                                "CASE @SQGPCalcLPP " & _
                                                "WHEN 0 THEN tblInv.decLastPPUnit " & _
                                                "WHEN 1 THEN tblInv.decStandardCost " & _
                                                "WHEN 2 THEN " & _
                                                "CASE @SQGPCalcInvLevel " & _
                                                "WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) ELSE CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END END END " & _
                                                "WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END ELSE tblInv.decLastPPUnit END " & _
                                                "WHEN 3 THEN CASE @SQGPCalcInvLevel " & _
                                                "WHEN 0 THEN CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END " & _
                                                "WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END " & _
                                                "ELSE tblInv.decLastPPUnit END ELSE tblInv.decLastPPUnit END END AS decGPCalc, tblInv.bitVoucherEnabled, " & _
                                                "ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, tblInv.strDimProCode," & _
                                                "tblInv.strUnitOfMeasure, " & _
                                                "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " & _
                                                "tblInv.bitAutoBuild, " & _
                                                "tblInv.bitAutoBuildSameLoc, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE " & _
                                                "EXT.decValue / EXT.decOnHand END),0) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE " & _
                                                "EXT.decValue / EXT.decOnHand END),0) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE" & _
                                                " INV.decSumValue / INV.decSumOnHand END),0) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain, " & _
                                                "ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod " & _
                                                "FROM tblOrderDocDT INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN " & _
                                                "tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo " & _
                                                "= tblOrderDocDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND " & _
                                                "tblOrderDocDT.decQtyRemaining <> 0 AND tblOrderDocDT.intLineNo IN (SELECT * FROM fnSplitStringAsTable(@SQstrLineNos, ',')) ORDER BY tblOrderDocDT.intLineNo", mSystemVariables.cn)
            Else
                ' Variant used when no picker selection exists. It returns every line of the
                ' source document whose remaining quantity is not zero, with the same computed
                ' cost columns as the filtered version.
                cmdDetail = New SqlCommand("SELECT tblOrderDocDT.*, ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, " & _
                                                "tblInv.bitInvSerialType, " & _
                                                "CASE WHEN tblInv.intType = 4 " & _
                                                "THEN tblInv.decStandardCost ELSE " & _
                                                "CASE @SQGPCalcLPP " & _
                                                "WHEN 0 THEN tblInv.decLastPPUnit " & _
                                                "WHEN 1 THEN tblInv.decStandardCost " & _
                                                "WHEN 2 THEN " & _
                                                "CASE @SQGPCalcInvLevel " & _
                                                "WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) ELSE CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END END END " & _
                                                "WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END ELSE tblInv.decLastPPUnit END " & _
                                                "WHEN 3 THEN CASE @SQGPCalcInvLevel " & _
                                                "WHEN 0 THEN CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END " & _
                                                "WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END " & _
                                                "ELSE tblInv.decLastPPUnit END ELSE tblInv.decLastPPUnit END " & _
                                                "END AS decGPCalc, tblInv.bitVoucherEnabled, " & _
                                                "ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, tblInv.strDimProCode," & _
                                                "tblInv.strUnitOfMeasure, " & _
                                                "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " & _
                                                "tblInv.bitAutoBuild, " & _
                                                "tblInv.bitAutoBuildSameLoc, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE " & _
                                                "EXT.decValue / EXT.decOnHand END),0) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE " & _
                                                "EXT.decValue / EXT.decOnHand END),0) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " & _
                                                "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE" & _
                                                " INV.decSumValue / INV.decSumOnHand END),0) " & _
                                                "FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber " & _
                                                "WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain, " & _
                                                "ISNULL(tblInvSerialTypes.bitMethod,0) AS bitMethod " & _
                                                "FROM tblOrderDocDT INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN " & _
                                                "tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo " & _
                                                "= tblOrderDocDTPrj.intLineNo LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND " & _
                                                "tblOrderDocDT.decQtyRemaining <> 0 ORDER BY tblOrderDocDT.intLineNo", mSystemVariables.cn)
            End If


            ' Header and detail share the same source-number parameter. @SQLocName feeds only the
            ' auto-build average at the default inventory location.
            cmdHead.Parameters.AddWithValue("@SQDocNumber", strExistingSOSQNumber)
            cmdDetail.Parameters.AddWithValue("@SQDocNumber", strExistingSOSQNumber)
            ' GPCalcInvLevel and GPCalcLPP are the same settings that the auto-build Select Case
            ' tests later. The SQL cost and the VB auto-build cost therefore follow one
            ' configuration.
            cmdDetail.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            cmdDetail.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
            cmdDetail.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation)
            If dicLineIntType.Count > 0 Then
                ' Drops the final comma: for example "2,5," becomes "2,5". fnSplitStringAsTable
                ' then splits this into the two line numbers used by the IN filter.
                strLineNumbersList = strLineNumbersList.Remove(strLineNumbersList.LastIndexOf(","))
                cmdDetail.Parameters.AddWithValue("@SQstrLineNos", strLineNumbersList)
            End If

            ' The result of Read is not checked. If the source number has no header row, the first
            ' Item access throws and the outer Catch clears the form.
            Using drHead As DataTableReader = JSqlCommand.ExecuteReader(cmdHead)
                drHead.Read()
                ' bitIsForeign selects, for every amount loaded below, between the base-currency
                ' columns and the F-suffixed foreign-currency columns.
                blnFX = drHead.Item("bitIsForeign")
                'Populate relevant form controls with values from datareader.
                txtDocNumber.Text = drHead.Item("strOrdDocID")
                ' The source number sits in txtDocNumber only until GetNextDocNumber replaces it
                ' after the load. convertDocNum keeps the source number for later use.
                convertDocNum = drHead.Item("strOrdDocID")
                ' rennoLia lists the documents filed against the source number. Each one is saved
                ' again with its document number set to strTempGuid and its lngDocumentID cleared.
                Dim rennoLia As New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
                Dim docTemp As New Global.Palladium.DAL.Document
                docTemp.strDocumentNumber = drHead.Item("strOrdDocID")
                Dim lstDocument = rennoLia.Documents_Search(docTemp)
                For Each doc In lstDocument
                    doc.strDocumentNumber = strTempGuid
                    doc.lngDocumentID = Nothing
                    rennoLia.Documents_Save(doc)
                Next
                ' A source number beginning with "CR" marks a credit-request conversion. Later,
                ' that flag zeroes grid columns 60 and 61 and hides chkBookmark.
                If CStr(drHead.Item("strOrdDocID")).StartsWith("CR") Then
                    blnCreditRequestConvert = True
                Else
                    blnCreditRequestConvert = False
                End If
                ' Assigning a date outside MinDate to MaxDate throws. The Catch widens the range
                ' to the stored date and assigns again. A date after MaxDate raises MaxDate, and
                ' then MinDate is moved up to that same date. A date before MinDate simply lowers
                ' MinDate.
                Try
                    dtpReqDate.Value = drHead.Item("dteRequired")
                Catch
                    If dtpReqDate.MaxDate < drHead.Item("dteRequired") Then
                        dtpReqDate.MaxDate = drHead.Item("dteRequired")
                    End If
                    dtpReqDate.MinDate = drHead.Item("dteRequired")
                    dtpReqDate.Value = drHead.Item("dteRequired")
                End Try

                txtCustNumber.Text = drHead.Item("strCustName")
                txtCustomerInfo.Text = drHead.Item("strSoldTo")
                txtShipTo.Text = drHead.Item("strShipTo")

                ' An empty stored reference falls back to the source document number. For example,
                ' a blank reference on the source becomes its number here, so the new document
                ' carries a reference to it.
                If Len(CStr(drHead.Item("strReference"))) = 0 Then
                    txtReference.Text = strExistingSOSQNumber
                Else
                    txtReference.Text = drHead.Item("strReference")
                End If

                ' Subtotal, VAT and total are shown in the document currency. They come from the
                ' base amounts when bitIsForeign is False and from the F columns otherwise.
                If blnFX = False Then
                    nudSubTotal.Value = drHead.Item("decSubTotal")
                    nudVAT.Value = drHead.Item("decVAT")
                    nudTotal.Value = drHead.Item("decTotal")
                Else
                    nudSubTotal.Value = drHead.Item("decSubTotalF")
                    nudVAT.Value = drHead.Item("decVATF")
                    nudTotal.Value = drHead.Item("decTotalF")
                End If

                txtNotes.Text = drHead.Item("strNotes")

                ' A null salesperson clears the combo immediately. A non-null name is only
                ' remembered here and is matched with FindString after the lists are rebuilt.
                If Not IsDBNull(drHead.Item("strSalesName")) Then
                    strSalesperson = CStr(drHead.Item("strSalesName"))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If

                txtAddInfo.Text = drHead.Item("strAddInfo")
                nudExchange.Value = drHead.Item("decExchange")

                ' The term code is matched with FindStringExact on cboTerms only after
                ' RetrieveCustomerSettings has run.
                strTerms = CStr(drHead.Item("strTerm"))

                If Not IsDBNull(drHead.Item("intDept")) Then
                    ' Department items begin with a numeric code and a space; index 0 is None and
                    ' is skipped. For example, "12 Sales" matches department 12. A non-numeric
                    ' prefix makes CInt throw into the outer Catch, and with no match the
                    ' selection is left as it was.
                    For intCount = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(CStr(cboDepartment.Items(intCount)), " ")(0)) = CInt(drHead.Item("intDept")) Then cboDepartment.SelectedIndex = intCount
                    Next
                Else
                    cboDepartment.SelectedIndex = 0 ' Default department to None
                End If


                ' FindStringExact returns -1 for text that is not in the list. An unknown
                ' user-field value therefore leaves that combo with no selection.
                cboField1.SelectedIndex = cboField1.FindStringExact(drHead.Item("strField1"))
                cboField2.SelectedIndex = cboField2.FindStringExact(drHead.Item("strField2"))
                cboField3.SelectedIndex = cboField3.FindStringExact(drHead.Item("strField3"))
                cboField4.SelectedIndex = cboField4.FindStringExact(drHead.Item("strField4"))
                cboField5.SelectedIndex = cboField5.FindStringExact(drHead.Item("strField5"))
                cboField6.SelectedIndex = cboField6.FindStringExact(drHead.Item("strField6"))
                cboField7.SelectedIndex = cboField7.FindStringExact(drHead.Item("strField7"))
                cboField8.SelectedIndex = cboField8.FindStringExact(drHead.Item("strField8"))
                cboField9.SelectedIndex = cboField9.FindStringExact(drHead.Item("strField9"))
                cboField10.SelectedIndex = cboField10.FindStringExact(drHead.Item("strField10"))
                cboField11.SelectedIndex = cboField11.FindStringExact(drHead.Item("strField11"))
                cboField12.SelectedIndex = cboField12.FindStringExact(drHead.Item("strField12"))
                ' The two user date fields are assigned directly. Unlike dtpReqDate, they get no
                ' range widening if the stored value falls outside the picker's limits.
                dtpField13.Value = drHead.Item("dteField13")
                dtpField14.Value = drHead.Item("dteField14")

                ' blnIsDiscountSetOnCust is True only while nudDiscountPerc is being assigned from
                ' the source header. A stored percentage of zero skips the assignment entirely and
                ' leaves the control unchanged.
                If drHead.Item("decDiscPerc") > 0 Then
                    blnIsDiscountSetOnCust = True
                    nudDiscountPerc.Value = drHead.Item("decDiscPerc")
                    blnIsDiscountSetOnCust = False
                End If
                ' decOverallDisc takes the stored percentage even when it is zero. In contrast,
                ' nudDiscountPerc is assigned only for a positive percentage.
                decOverallDisc = CDec(drHead.Item("decDiscPerc"))
                If blnFX = True Then
                    nudDiscount.Value = drHead.Item("decDiscAmtF")
                Else
                    nudDiscount.Value = drHead.Item("decDiscAmt")
                End If
                ' When strOrdFQDocID is null, strSalesFQDocNumber keeps whatever value it already
                ' had before this call.
                If Not IsDBNull(drHead.Item("strOrdFQDocID")) Then strSalesFQDocNumber = drHead.Item("strOrdFQDocID")

                ' If spaces were padded to a string in the db, they are omitted as cboStatusType has autotrim set to true
                If Not IsDBNull(drHead.Item("strStatusTypeCode")) Then
                    ' SelectedValue is matched against the combo's value member. A null status
                    ' code clears the selection instead.
                    cboStatusType.SelectedValue = CStr(drHead.Item("strStatusTypeCode"))
                Else
                    cboStatusType.SelectedIndex = -1
                End If
                chkBookmark.Checked = drHead.Item("bitBookmark")

                If Not IsDBNull(drHead.Item("strCNReasonCode")) Then
                    ' FindString matches by prefix. The first reason whose text starts with the
                    ' stored code is selected, or none if nothing matches.
                    cboCNReason.SelectedIndex = cboCNReason.FindString(drHead.Item("strCNReasonCode"))
                Else
                    cboCNReason.SelectedIndex = -1
                End If

                ' As with the terms, the delivery method code is only held here and is selected
                ' after PopulateCboDelMethods has refilled the list.
                If Not IsDBNull(drHead.Item("strDelMethodCode")) Then strDelMethod = CStr(drHead.Item("strDelMethodCode"))

                ' The two weight totals are loaded only when processing documents are active.
                ' Otherwise the weight controls keep their current values.
                If blnActivateProcessingDoc Then
                    nudWeightCL.Value = drHead.Item("decTotalWeight")
                    nudVolumetricCL.Value = drHead.Item("decTotalVolWeight")
                End If

                ' The delivery cost, like the other amounts, comes from the base or foreign column
                ' according to bitIsForeign.
                If blnFX = False Then
                    nudDeliveryCost.Value = drHead.Item("decDeliveryCost")
                Else
                    nudDeliveryCost.Value = drHead.Item("decDeliveryCostF")
                End If

                ' Any exception while selecting the delivery location is ignored by the empty
                ' Catch. The same choice is applied again after RetrieveCustomerLocations, using
                ' strCustomerNum.
                Try
                    If Not IsDBNull(drHead.Item("strStoreNumber")) Then
                        strCustomerNum = drHead.Item("strStoreNumber")
                        If strCustomerNum <> "" Then
                            cboDelLocations.SelectedValue = strCustomerNum
                        Else
                            cboDelLocations.SelectedIndex = -1

                        End If
                    Else
                        cboDelLocations.SelectedIndex = -1
                    End If
                Catch
                End Try

                ' strEDI is a form-level value. A null column becomes the empty string.
                If Not IsDBNull(drHead.Item("strEDI")) Then
                    strEDI = drHead.Item("strEDI")
                Else
                    strEDI = ""
                End If

                drHead.Close()
            End Using

            ' Redraw is turned off for the bulk fill and turned back on in Finally, whether the
            ' load succeeds or fails.
            flxSales.Redraw = False
            Dim intLineCount As Integer = 0

            Using drDetail As DataTableReader = JSqlCommand.ExecuteReader(cmdDetail)

                While drDetail.Read
                    ' A grid row is added for every detail record before its kind is known.
                    ' Discount-tax and delivery-cost records remove that row again, so only item
                    ' lines stay in the grid.
                    Dim Row As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add

                    ' If we have a discount tax line simply populate the total incl tax into the discount tax cell.
                    If drDetail.Item("bitDiscountTax") Then

                        ' The discount-tax line only supplies nudDiscountVAT. Each item line below
                        ' sets nudDiscountVAT back to 0, so this value remains only if no item
                        ' line follows it in intLineNo order.
                        If blnFX = False Then
                            nudDiscountVAT.Value = drDetail.Item("decLineTaxAmt")
                        Else
                            nudDiscountVAT.Value = drDetail.Item("decLineTaxAmtF")
                        End If
                        flxSales.Rows.Remove(flxSales.Rows.Count - 1)

                        'Delivery Costs has been saved on the grid
                    ElseIf drDetail.Item("bitDelCost") Then
                        If blnFX = False Then
                            ' Delivery-cost lines go into dtDeliveryCosts already ticked. Each
                            ' carries part, description, tax-inclusive price in the document
                            ' currency, tax code and billing method.
                            dtDeliveryCosts.Rows.Add(New Object() {True, drDetail.Item("strPartNumber"),
                                                                   drDetail.Item("strPartDesc"), drDetail.Item("decPriceEaInc"), drDetail.Item("strTaxCode"), drDetail.Item("intBillingMethod")})
                        Else
                            dtDeliveryCosts.Rows.Add(New Object() {True, drDetail.Item("strPartNumber"),
                                                                   drDetail.Item("strPartDesc"), drDetail.Item("decEaIncTaxF"), drDetail.Item("strTaxCode"), drDetail.Item("intBillingMethod")})
                        End If
                        flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                    Else

                        intLineCount = intLineCount + 1
                        Row(0) = drDetail.Item("intLineNo")
                        Row(82) = intLineCount  ' Store invoice line number
                        Row(1) = drDetail.Item("strPartNumber")
                        Row(3) = drDetail.Item("strLocation")
                        ' Column 85 gets a second copy of the source line location, next to the
                        ' location in column 3.
                        Row(85) = drDetail.Item("strLocation")
                        Row(2) = drDetail.Item("strPartDesc")
                        ' With a picker selection, the picker quantity replaces the remaining
                        ' quantity in columns 4 and 83. The detail query was already filtered to
                        ' those line numbers, so each lookup finds its key.
                        If dicLineIntType.Count > 0 Then
                            Row(4) = dicLineIntType.Item(drDetail.Item("intLineNo"))
                            Row(83) = dicLineIntType.Item(drDetail.Item("intLineNo"))
                        Else
                            Row(4) = drDetail.Item("decQtyRemaining")
                            Row(83) = drDetail.Item("decQtyRemaining")
                        End If

                        ' Column 49 always keeps the source line's remaining quantity, even when
                        ' the picker supplied a different quantity for column 4.
                        Row(49) = drDetail.Item("decQtyRemaining")
                        Row(7) = drDetail.Item("strUnit")
                        Row(15) = drDetail.Item("intType")


                        ' Columns 8 and 44 both start with the same tax-inclusive unit price in
                        ' the document currency.
                        If blnFX = False Then
                            Row(8) = drDetail.Item("decPriceEaInc")
                            Row(44) = drDetail.Item("decPriceEaInc")

                            ' A single zero-priced line is enough to trigger the zero selling
                            ' price warning at the end.
                            If drDetail.Item("decPriceEaInc") = 0 Then blnZeroSellingPrice = True

                        Else
                            Row(8) = drDetail.Item("decEaIncTaxF")
                            Row(44) = drDetail.Item("decEaIncTaxF")

                            If drDetail.Item("decEaIncTaxF") = 0 Then blnZeroSellingPrice = True
                        End If

                        ' A null tax code is stored as an empty string, so later CStr calls and
                        ' tax setup see text rather than DBNull.
                        If Not IsDBNull(drDetail.Item("strTaxCode")) Then
                            Row(11) = drDetail.Item("strTaxCode")
                        Else
                            Row(11) = ""
                        End If

                        ' Columns 12 and 13 receive the line tax and the tax-inclusive line total.
                        ' The second pass rebuilds the tax object from exactly these two values.
                        If blnFX = False Then
                            Row(12) = drDetail.Item("decLineTaxAmt")
                            Row(13) = drDetail.Item("decLineTotInc")
                        Else
                            Row(12) = drDetail.Item("decLineTaxAmtF")
                            Row(13) = drDetail.Item("decTotIncTaxF")
                        End If

                        ' Once blnTaxObjectFound is True, no later row tries to deserialize. Those
                        ' rows are left for the final recalculation.
                        If Not blnTaxObjectFound AndAlso Not IsDBNull(drDetail("imgTaxObj")) Then
                            Try
                                ' A SerializationException leaves column 14 unset. Any other
                                ' exception is also swallowed, and only the exact message compared
                                ' below sets blnTaxObjectFound.
                                Row(14) = modTxFunctions.TaxObjectDeserialize(drDetail("imgTaxObj"))
                            Catch serEx As System.Runtime.Serialization.SerializationException
                                ' Cannot load serialised data. Probably old object format from outdated exe.
                            Catch ex As Exception
                                Dim errorLocal = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                If ex.Message.Equals(errorLocal) Then blnTaxObjectFound = True
                            End Try
                        End If

                        ' Inventory user fields go into columns 18 to 23 and line user fields into
                        ' columns 24 to 35, in the same order as their database columns.
                        Row(18) = drDetail.Item("strInvField1")
                        Row(19) = drDetail.Item("strInvField2")
                        Row(20) = drDetail.Item("strInvField3")
                        Row(21) = drDetail.Item("strInvField4")
                        Row(22) = drDetail.Item("strInvField5")
                        Row(23) = drDetail.Item("strInvField6")

                        Row(24) = drDetail.Item("strLineField1")
                        Row(25) = drDetail.Item("strLineField2")
                        Row(26) = drDetail.Item("strLineField3")
                        Row(27) = drDetail.Item("strLineField4")
                        Row(28) = drDetail.Item("strLineField5")
                        Row(29) = drDetail.Item("strLineField6")
                        Row(30) = drDetail.Item("strLineField7")
                        Row(31) = drDetail.Item("strLineField8")
                        Row(32) = drDetail.Item("strLineField9")
                        Row(33) = drDetail.Item("strLineField10")
                        Row(34) = drDetail.Item("strLineField11")
                        Row(35) = drDetail.Item("strLineField12")

                        ' Columns 9 and 45 both start with the line discount percentage. Column 36
                        ' gets the discount amount in the document currency.
                        Row(9) = drDetail.Item("decLineDiscPerc")
                        Row(45) = drDetail.Item("decLineDiscPerc")
                        If blnFX = False Then
                            Row(36) = drDetail.Item("decLineDiscAmt")
                        Else
                            Row(36) = drDetail.Item("decLineDiscAmtF")
                        End If
                        ' Column 38 takes the project number from the LEFT JOIN, where a line with
                        ' no project row gets the empty string.
                        Row(37) = False
                        Row(38) = drDetail.Item("strProjNumber")
                        Row(39) = drDetail.Item("decStockQtyRemain")
                        Row(40) = drDetail.Item("strStockUnit")
                        Row(41) = drDetail.Item("decStockQty")
                        ' Column 43 flags lines that need serial or lot assignment. Because And is
                        ' evaluated before Or, the bitMethod test applies only to credit notes.
                        ' Invoices and sales orders take bitInvSerialType, and sales orders also
                        ' require bitDimensionExist.
                        If TransactionType = SalesType.Invoice Or _
                           TransactionType = SalesType.SalesOrder Or _
                           TransactionType = SalesType.CreditNote And CBool(drDetail.Item("bitMethod")) Then
                            If TransactionType = SalesType.SalesOrder Then
                                If drDetail.Item("bitDimensionExist") Then
                                    Row(43) = drDetail.Item("bitInvSerialType")
                                Else
                                    Row(43) = False
                                End If
                            Else
                                Row(43) = drDetail.Item("bitInvSerialType")
                            End If
                        Else
                            Row(43) = False
                        End If
                        ' Column 47 holds a second copy of the remaining stock quantity, next to
                        ' column 39.
                        Row(47) = drDetail.Item("decStockQtyRemain")
                        nudDiscountVAT.Value = 0
                        Row(89) = drDetail.Item("bitAutoBuild") 'added in order to know if the item is auto build
                        ' Column 48 holds the unit cost used for margin. Maintenance items use
                        ' their buyout cost and assemblies their standard cost. All other items
                        ' use decGPCalc from the query unless they are auto-built.
                        If CInt(Row(15)) = PL_InvItemType.rEnumMaintenanceItem Then
                            Row(48) = drDetail.Item("decBuyoutCost")
                        Else
                            If Row(15) = mEnums.PL_InvItemType.Assembly Then
                                Row(48) = drDetail.Item("decStandardCost")
                            Else
                                Dim decGPCalc As Decimal = 0
                                If drDetail.Item("bitAutoBuild") = False Then
                                    decGPCalc = drDetail.Item("decGPCalc")
                                Else
                                    ' Kits are auto-built too, but they always take the summed
                                    ' standard cost, whatever GPCalcLPP says.
                                    If CInt(Row(15)) = mEnums.PL_InvItemType.Kit Then
                                        'As Kit Items do not have a Legal Reference Cost (LRC), the SC should be used irrelevant of the preference settings
                                        decGPCalc = drDetail.Item("decAutoBuildSC")
                                    Else
                                        ' For other auto-built items, the cost follows GPCalcLPP
                                        ' using the BOM sums from the query. LRC takes
                                        ' decAutoBuildLRC and LSC takes decAutoBuildSC, and any
                                        ' setting not listed falls back to decAutoBuildLRC.
                                        Select Case GPCalcLPP
                                            Case PL_GPCalcLPP.LRC
                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                            Case PL_GPCalcLPP.LSC
                                                decGPCalc = drDetail.Item("decAutoBuildSC")
                                            Case PL_GPCalcLPP.MA
                                                ' Under MA, the larger of the LRC sum and the
                                                ' moving-average sum wins. When they are equal, the
                                                ' average is used unless it is zero. Example: LRC
                                                ' 12.50 and average 10.00 gives 12.50; LRC 8.00 and
                                                ' average 10.00 gives 10.00.
                                                Select Case GPCalcInvLevel
                                                    Case PL_GPCalcInvLevel.Default
                                                        ' Builds not at the same location use the component
                                                        ' averages at the default inventory location
                                                        ' (bitAutoBuildMALocDef). Same-location builds use
                                                        ' each BOM row's own location
                                                        ' (decAutoBuildMALocation).
                                                        If drDetail.Item("bitAutoBuildSameLoc") = False Then
                                                            If drDetail.Item("decAutoBuildLRC") > drDetail.Item("bitAutoBuildMALocDef") Then
                                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                            ElseIf drDetail.Item("decAutoBuildLRC") < drDetail.Item("bitAutoBuildMALocDef") Then
                                                                decGPCalc = drDetail.Item("bitAutoBuildMALocDef")
                                                            ElseIf drDetail.Item("bitAutoBuildMALocDef") = 0 Then
                                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                            Else
                                                                decGPCalc = drDetail.Item("bitAutoBuildMALocDef")
                                                            End If
                                                        Else
                                                            ' Same comparison against the per-BOM-location
                                                            ' average. Example: LRC 5.00 and average 0 gives
                                                            ' 5.00, the LRC sum.
                                                            If drDetail.Item("decAutoBuildLRC") > drDetail.Item("decAutoBuildMALocation") Then
                                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                            ElseIf drDetail.Item("decAutoBuildLRC") < drDetail.Item("decAutoBuildMALocation") Then
                                                                decGPCalc = drDetail.Item("decAutoBuildMALocation")
                                                            ElseIf drDetail.Item("decAutoBuildMALocation") = 0 Then
                                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                            Else
                                                                decGPCalc = drDetail.Item("decAutoBuildMALocation")
                                                            End If
                                                        End If
                                                    ' At Main level, the comparison uses averages built
                                                    ' from the item-wide value and on-hand totals
                                                    ' (bitAutoBuildMAMain).
                                                    Case PL_GPCalcInvLevel.Main
                                                        If drDetail.Item("decAutoBuildLRC") > drDetail.Item("bitAutoBuildMAMain") Then
                                                            decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                        ElseIf drDetail.Item("decAutoBuildLRC") < drDetail.Item("bitAutoBuildMAMain") Then
                                                            decGPCalc = drDetail.Item("bitAutoBuildMAMain")
                                                        ElseIf drDetail.Item("bitAutoBuildMAMain") = 0 Then
                                                            decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                        Else
                                                            decGPCalc = drDetail.Item("bitAutoBuildMAMain")
                                                        End If
                                                    Case Else
                                                        decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                End Select
                                            ' MAandLRC takes the average outright and falls back
                                            ' to the LRC sum only when the average is zero.
                                            ' Example: average 0 and LRC 7.00 gives 7.00; average
                                            ' 6.00 and LRC 7.00 gives 6.00.
                                            Case PL_GPCalcLPP.MAandLRC
                                                Select Case GPCalcInvLevel
                                                    Case PL_GPCalcInvLevel.Default
                                                        If drDetail.Item("bitAutoBuildSameLoc") = False Then
                                                            ' Default level here follows the same location
                                                            ' choice as under MA: the default-location average
                                                            ' unless the item builds at the same location.
                                                            If drDetail.Item("bitAutoBuildMALocDef") = 0 Then
                                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                            Else
                                                                decGPCalc = drDetail.Item("bitAutoBuildMALocDef")
                                                            End If
                                                        Else
                                                            If drDetail.Item("decAutoBuildMALocation") = 0 Then
                                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                            Else
                                                                decGPCalc = drDetail.Item("decAutoBuildMALocation")
                                                            End If
                                                        End If
                                                    Case PL_GPCalcInvLevel.Main
                                                        If drDetail.Item("bitAutoBuildMAMain") = 0 Then
                                                            decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                        Else
                                                            decGPCalc = drDetail.Item("bitAutoBuildMAMain")
                                                        End If
                                                    Case Else
                                                        decGPCalc = drDetail.Item("decAutoBuildLRC")
                                                End Select
                                            Case Else
                                                decGPCalc = drDetail.Item("decAutoBuildLRC")
                                        End Select

                                    End If
                                End If
                                ' decGPCalc starts at 0, but every branch above assigns it before
                                ' it reaches column 48.
                                Row(48) = decGPCalc
                            End If
                        End If

                        ' Line salespersons load only when line-level salespersons are enabled and
                        ' the source line has a name. Columns 52 and 63 get the same name.
                        If blnSPLineLevel AndAlso Not IsDBNull(drDetail.Item("strSalesName")) Then
                            Row(52) = drDetail.Item("strSalesName")
                            Row(63) = drDetail.Item("strSalesName")
                        End If
                        ' The margin is computed only after this row's price and cost columns are
                        ' filled, and it uses the row's index from the Add call above.
                        Row(10) = GetLineMarginPercentage(Row.Index, "", 0)
                        Row(53) = drDetail.Item("bitVoucherEnabled")
                        Row(54) = drDetail.Item("strVoucherCode")
                        Row(55) = drDetail.Item("strDimProCode")
                        ' Credit-request conversions put zero in columns 60 and 61 instead of
                        ' carrying over the source quantity and remaining quantity.
                        If blnCreditRequestConvert Then
                            Row(60) = 0D
                            Row(61) = 0D
                        Else
                            Row(60) = drDetail.Item("decQty")
                            Row(61) = drDetail.Item("decQtyRemaining")
                        End If

                        ' Column 62 takes the extended description as stored on the source line.
                        Row(62) = drDetail.Item("strPartExtendedDesc")

                        ' drDetail.Item(0) is the first column of tblOrderDocDT. Contains matches
                        ' anywhere in the text, not only at the start. When it holds "SO", "LB" or
                        ' "CR", the source number goes to column 66 with flag 64; otherwise it
                        ' goes to column 67 with flag 65.
                        If CStr(drDetail.Item(0)).Contains("SO") Or CStr(drDetail.Item(0)).Contains("LB") Or CStr(drDetail.Item(0)).Contains("CR") Then
                            Row(64) = True
                            Row(65) = False
                            Row(66) = drDetail.Item("strOrdDocID")
                            Row(67) = ""
                        Else
                            Row(64) = False
                            Row(65) = True
                            Row(66) = ""
                            Row(67) = drDetail.Item("strOrdDocID")
                        End If

                        ' Columns 91 to 94 are reset to fixed defaults for every converted line,
                        ' whatever the source held.
                        Row(91) = False
                        Row(92) = ""
                        Row(93) = 0
                        Row(94) = 0

                        Row(68) = True ' Dimensionable Flag. This helps determine which record is replicated to the dimension table (When doc dimension is refreshed)

                        ' Item and volumetric weights are copied only when processing documents
                        ' are active. Otherwise both columns are set to zero.
                        If blnActivateProcessingDoc Then
                            Row(70) = drDetail.Item("decItemWeight")
                            Row(71) = drDetail.Item("decVolumetricWeight")
                        Else
                            Row(70) = 0D
                            Row(71) = 0D
                        End If

                        ' Unit of measure comes from tblInv, not from the line's own unit in
                        ' column 7.
                        Row(72) = drDetail.Item("strUnitOfMeasure")

                        Row(73) = drDetail.Item("bitContainerItem")

                        ' Columns 74 and 75 always start False. Column 76 marks delivery-cost
                        ' lines, although such lines were already removed above.
                        Row(74) = False
                        Row(75) = False
                        Row(76) = drDetail.Item("bitDelCost")
                        Row(77) = CStr(drDetail.Item("intBillingMethod"))
                        Row(78) = drDetail.Item("bitDimensionExist")
                        ' A stored transaction field ID is reused unless it is null or equals the
                        ' literal compared here; in those cases the line gets a fresh Guid. With
                        ' And, both sides are evaluated, and DBNull's ToString returns an empty
                        ' string, so a null does not throw.
                        If Not IsDBNull(drDetail.Item("uidTransactionFieldID")) And drDetail.Item("uidTransactionFieldID").ToString <> "00000000-0000-0000-0000-000000000000" Then
                            Row(79) = Guid.Parse(drDetail.Item("uidTransactionFieldID").ToString)
                        Else
                            Row(79) = Guid.NewGuid
                        End If
                        ' Column 80 is set only when a container item ID exists. Otherwise the
                        ' cell keeps the default of the new row.
                        If Not IsDBNull(drDetail.Item("uidContainerItem")) Then
                            Row(80) = drDetail.Item("uidContainerItem")
                        End If
                    End If

                End While
                drDetail.Close()
            End Using
            ' Dimension profiles are rebuilt from scratch for this conversion, one for each grid
            ' row that has stored dimension rows.
            DimensionsList.Clear()
            For intCount = 1 To flxSales.Rows.Count - 1
                ' For sales orders whose setting is not Allow, stocked lines are checked against
                ' available stock at their location. Example: decAvail 5 against column 39 of 8
                ' gives -3, and under Stop_2 the exception aborts the whole conversion through the
                ' outer Catch. Any other setting lets the line through here.
                If (TransactionType = SalesType.SalesOrder And SOUnavailableOnHand <> PL_SOUnavailable.Allow) And flxSales(intCount, 15) = mEnums.PL_InvItemType.Stocked Then
                    Dim CurAvail As Decimal = 0
                    ' A failed or non-numeric lookup counts as zero available, which under Stop_2
                    ' stops the conversion for any positive remaining quantity.
                    Try
                        Dim cmdAvailOH As New SqlCommand("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", mSystemVariables.cn)
                        cmdAvailOH.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales(intCount, 1)))
                        cmdAvailOH.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales(intCount, 3)))
                        CurAvail = CDec(cmdAvailOH.ExecuteScalar)
                    Catch
                        CurAvail = 0
                    End Try

                    ' Column 39 is the remaining stock quantity loaded from decStockQtyRemain, so
                    ' the check compares stock units with stock units.
                    If CurAvail - CDec(flxSales(intCount, 39)) < 0 Then
                        If SOUnavailableOnHand = PL_SOUnavailable.Stop_2 Then
                            Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order. Transaction Cancelled." + vbCrLf + "Item (" + CStr(flxSales(intCount, 1)) + ")")
                        End If
                    End If

                End If

                ' Column 51 gets the number of pictures for the row's part. btnViewImages is set
                ' for each row in turn, so its final state follows the last row.
                Dim cmdManageCount As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                cmdManageCount.Parameters.AddWithValue("@SQPart", CStr(flxSales.GetData(intCount, 1)))
                Dim result = cmdManageCount.ExecuteScalar()

                Dim count As Integer = 0

                ' TryParse guards the conversion. If it fails, the row keeps its column 51 value
                ' and the button state is left as it was.
                If Integer.TryParse(result.ToString, count) Then
                    flxSales(intCount, 51) = count
                    btnViewImages.Enabled = count > 0
                End If

                ' Dimensions are read from tblInvoiceDocDimensions using DocNumber and the source
                ' line number held in column 0.
                Dim cmdGetDim As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", mSystemVariables.cn)
                cmdGetDim.Parameters.AddWithValue("@SQstrInvDocID", DocNumber)
                cmdGetDim.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxSales.GetData(intCount, 0)))
                Using drDimHead As SqlDataReader = cmdGetDim.ExecuteReader
                    If drDimHead.HasRows Then
                        ' The new Guid in column 69 links the grid row to its LineDimensionProfile
                        ' in DimensionsList.
                        flxSales(intCount, 69) = Guid.NewGuid
                        Dim PDim As New LineDimensionProfile
                        PDim.DocGUID = flxSales.GetData(intCount, 69)
                        While drDimHead.Read
                            Dim objDimensions As New Dimensions
                            ' Reader columns are read by position, in the order of the SELECT
                            ' list: line, column, value, heading, visibility and editability.
                            objDimensions.LineNo = drDimHead.Item(0)
                            objDimensions.ColNo = drDimHead.Item(1)
                            objDimensions.Value = drDimHead.Item(2)
                            objDimensions.ColHeading = drDimHead.Item(3)
                            objDimensions.Visible = drDimHead.Item(4)
                            objDimensions.AllowEditing = drDimHead.Item(5)
                            PDim.ProfileItems.Add(objDimensions)
                        End While
                        DimensionsList.Add(PDim)
                    End If
                End Using


            Next


            ' Margin totals are computed once every row has its cost and margin percentage.
            CalcMarginTotals()
            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                ' Only rows flagged in column 43 load their serial or lot assignments from the
                ' source document's tblOrderDocDTSerial rows.
                If flxSales(intCount, 43) Then
                    Dim cmdSerialLot As New SqlCommand("SELECT tblOrderDocDTSerial.*, " & _
                                                       "ISNULL((SELECT TYP.intType FROM tblOrderDocDT DTL INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber " & _
                                                       "INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType " & _
                                                       "WHERE DTL.strOrdDocID = tblOrderDocDTSerial.strOrdDocID AND DTL.intLineNo = tblOrderDocDTSerial.intLineNo),0), " & _
                                                       "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                       "CASE WHEN tblOrderDocDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END," & _
                                                       "lngBinID,strBinCode=(SELECT strBinCode From tblInvLocBin Where lngID=tblInvSerialExt.lngBinID) " & _
                                                       "FROM tblOrderDocDT INNER JOIN tblOrderDocDTSerial ON tblOrderDocDT.strOrdDocID = " & _
                                                       "tblOrderDocDTSerial.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTSerial.intLineNo " & _
                                                       "LEFT JOIN tblInvSerialExt ON tblOrderDocDT.strPartNumber = " & _
                                                       "tblInvSerialExt.strPartNumber AND tblOrderDocDTSerial.strSerialNumber = " & _
                                                       "tblInvSerialExt.strSerialNumber WHERE tblOrderDocDTSerial.strOrdDocID = @SQDocNumber AND " & _
                                                       "tblOrderDocDTSerial.intLineNo = @SQLineNo ORDER BY tblOrderDocDTSerial.lngID", mSystemVariables.cn)
                    cmdSerialLot.Parameters.AddWithValue("@SQDocNumber", strExistingSOSQNumber)
                    cmdSerialLot.Parameters.AddWithValue("@SQLineNo", CInt(flxSales(intCount, 0)))

                    ' oSerialNumbers is a form field. A fresh collection per row gives each row
                    ' its own list in UserData, and the field ends up holding the last row's list.
                    oSerialNumbers = New clSerialNumbers
                    Using dr As DataTableReader = JSqlCommand.ExecuteReader(cmdSerialLot)
                        While dr.Read = True
                            Dim objNewSerialLot = New clSerialNumber
                            ' LineNumber is the grid row index, not the source line number in
                            ' column 0. The location is taken from the grid, not from the serial
                            ' record.
                            objNewSerialLot.LineNumber = intCount
                            ' Indices follow the SELECT list: the table's own columns come first,
                            ' then the computed columns. The code reads 10 to 13 as dimension
                            ' flag, dimension text, bin ID and bin code.
                            objNewSerialLot.SerialNumber = dr.Item(2)
                            objNewSerialLot.Location = flxSales(intCount, 3)
                            objNewSerialLot.Quantity = dr.Item(3)
                            objNewSerialLot.Unit = dr.Item(4)
                            objNewSerialLot.ExpiryDateExists = dr.Item(6)
                            ' The expiry date is read only when the flag in column 6 is set.
                            ' Otherwise ExpiryDate is not assigned.
                            If dr.Item(6) Then
                                objNewSerialLot.ExpiryDate = dr.Item(7)
                            End If
                            objNewSerialLot.SerialLotType = dr.Item(8)
                            objNewSerialLot.DimensionExists = dr.Item(10)
                            objNewSerialLot.Dimension = dr.Item(11)
                            objNewSerialLot.BinID = dr.Item(12)
                            objNewSerialLot.Bin = dr.Item(13)
                            oSerialNumbers.Add(objNewSerialLot)
                        End While
                        dr.Close()
                    End Using
                    ' Column 42 shows "Assigned" when at least one serial or lot record was loaded
                    ' for the row, and "Unassigned" otherwise.
                    If oSerialNumbers.Count > 0 Then
                        flxSales.Rows(intCount).UserData = oSerialNumbers
                        flxSales(intCount, 42) = "Assigned"
                    Else
                        If flxSales(intCount, 43) Then
                            flxSales(intCount, 42) = "Unassigned"
                        End If
                    End If
                End If
            Next
            ' LoadBOM runs for every row that has a part number, after the serial assignments have
            ' been attached.
            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(intCount, 1))) > 0 Then
                    LoadBOM(intCount, True)
                End If
            Next

            ' When at least one item line was loaded, the location cell of the first line is
            ' selected.
            If flxSales.Rows.Count > 1 Then
                flxSales.Select(1, 3, True)
            End If
        Catch ex As Exception
            ' On any failure in the load stage, totals are re-enabled, the error is shown, the
            ' form is cleared and revision details are refreshed. Finally still closes the
            ' connection and restores Redraw before the method exits.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me, False)

            ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub
        Finally
            Try
                ' The Finally checks and closes cn, while the Try opened mSystemVariables.cn. Any
                ' exception from Close is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
            flxSales.Redraw = True
        End Try

        ' Totals are allowed again, and the form no longer counts as posted, before the new number
        ' and the customer data are applied.
        blnDontCalcTotals = False
        blnPosted = False

        ' The new document gets its own number here, replacing the source number shown during the
        ' load.
        txtDocNumber.Text = GetNextDocNumber(0)

        ' The remembered term is selected after RetrieveCustomerSettings, so it is the last choice
        ' made on cboTerms in this method.
        RetrieveCustomerSettings(True, False)
        cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(strTerms))

        ' RetrieveCustomerLocations and PopulateCboDelMethods refill the lists before the
        ' remembered delivery location and method are selected again. The method is restored only
        ' when cboDelMethods is visible.
        RetrieveCustomerLocations()
        PopulateCboDelMethods()
        If cboDelMethods.Visible Then cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(CStr(strDelMethod))

        ' Repeats the delivery location choice from the header, now against the refilled list. An
        ' empty code clears the selection.
        If strCustomerNum <> "" Then
            cboDelLocations.SelectedValue = strCustomerNum
        Else
            cboDelLocations.SelectedIndex = -1

        End If


        ' FindString selects the first salesperson whose text starts with the stored name.
        If strSalesperson <> "" Then cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(CStr(strSalesperson))

        ' The VAT number is set again once the customer settings have been applied.
        SetVATNumber(False)

        ' Payment terms are fetched for the customer only when the payment combo is enabled.
        If cboPayment.Enabled Then FetchPaymentTerms(txtCustNumber.Text)

        ' The customer stays fixed for a converted document: the lookup button is disabled, while
        ' delivery location and ship-to are reopened.
        cboDelLocations.Enabled = True
        txtShipTo.ReadOnly = False
        cboDelMethods.Enabled = PL_oCurrentUser.AREditDeliveryMethod
        cmdCustLookup.Enabled = False

        'Setting the Bookmark check box visible or not depending on the Credit request screen for doc revision on Conversion
        If blnCreditRequestConvert Then
            ' The bookmark box is hidden for credit-request conversions and shown for all others.
            chkBookmark.Visible = False
        Else
            chkBookmark.Visible = True
        End If

        ' Second pass over the filled grid. Each row gets its bins, its current item settings and
        ' a rebuilt tax line, using the new document number.
        Try

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            flxSales.Redraw = False
            flxSales.AllowAddNew = False
            For intCount As Integer = 1 To flxSales.Rows.Count - 1
                ' getAllBinItems runs for each row whose item type in column 15 is not 5, and
                ' receives the new document number.
                If CInt(flxSales(intCount, 15)) <> 5 Then getAllBinItems(CStr(flxSales(intCount, 1)), CStr(flxSales(intCount, 3)), intCount, CInt(flxSales(intCount, 15)), txtDocNumber.Text)

                ' Item type, price-change permission and decSellFromStock are read again from
                ' tblInv into columns 15, 16 and 46, so the line reflects the item's current
                ' settings rather than the source line's.
                Dim cmdfindType As New SqlCommand("SELECT intType," & _
                                                  "bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                ' The part parameter is typed NVarChar explicitly, not left for AddWithValue to
                ' infer.
                cmdfindType.Parameters.AddWithValue("@SQPart", CStr(flxSales(intCount, 1))).SqlDbType = SqlDbType.NVarChar

                Using dr As DataTableReader = JSqlCommand.ExecuteReader(cmdfindType)
                    ' Read is called before HasRows. A part missing from tblInv raises
                    ' InventoryNotFoundException, and the Catch shows it and clears the form.
                    dr.Read()   ' Advance to the first record.
                    If dr.HasRows Then
                        flxSales(intCount, 15) = dr.Item(0)
                        flxSales(intCount, 16) = dr.Item(1)
                        'Setting flxSales column 46 with decSellFromStock (sales order allowed onhand)
                        flxSales(intCount, 46) = dr.Item(2)
                    Else
                        Throw New InventoryNotFoundException("Item Not Found: " + CStr(flxSales(intCount, 1)))
                    End If
                    dr.Close()
                End Using

                ' When tax is not set up, the tax code column is blanked and no tax object is
                ' built for the row.
                If Not oTaxCodes.TaxNotSetup Then
                    Dim objExemptions As New clTaxExemptions

                    'Is the product exempt from this Tax Code.
                    Dim cmdExempt As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", mSystemVariables.cn)
                    ' Collects every tax name the product is exempt from. These are passed with
                    ' the customer's exemptions into the new tax line.
                    cmdExempt.Parameters.AddWithValue("@SQPart", CStr(flxSales(intCount, 1)))

                    Using rs As SqlDataReader = cmdExempt.ExecuteReader
                        While rs.Read
                            objExemptions.Add(rs.Item(0))
                        End While
                        rs.Close()
                    End Using

                    ' clTaxLine combines the form's tax codes, the customer's exemptions and this
                    ' product's exemptions. Its inputs come from columns 11 and 13.
                    Dim objTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, objExemptions)

                    objTaxLine.InputTaxCode = flxSales(intCount, 11)
                    objTaxLine.InputLineAmount = flxSales(intCount, 13)

                    ' The new tax line replaces whatever column 14 held from deserialization, so
                    ' every row leaves this pass with a freshly built object.
                    flxSales(intCount, 14) = objTaxLine

                    'Check to see if the value of line amount is zero and if it's not
                    'Need to force the tax amount
                    If objTaxLine.Count = 1 And (CDec(flxSales(intCount, 12)) <> 0) Then

                        ' With a single tax detail and a non-zero stored tax, the stored amount is
                        ' forced onto that detail. For example, a stored 15.00 stays 15.00 instead
                        ' of being recomputed from column 13. Otherwise column 12 takes the
                        ' computed total.
                        objTaxLine.DetailLine(0).EnterTaxAmount = flxSales(intCount, 12)
                        flxSales(intCount, 12) = objTaxLine.ReturnTotalTax

                    Else
                        flxSales(intCount, 12) = objTaxLine.ReturnTotalTax
                    End If
                Else
                    ' Without tax setup, the row's tax code is cleared and columns 12 and 14 keep
                    ' whatever they held.
                    flxSales(intCount, 11) = ""
                End If

            Next

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

            ClearForm(True, True)
            GetRevisionDetails()
            Exit Sub

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

            flxSales.Redraw = True
        End Try

        ' Terms can be changed only by users with credit-control rights.
        cboTerms.Enabled = PL_oCurrentUser.ARCreditControl


        ' The department combo ends up enabled only when departments are on and the user may
        ' change department. Every other combination disables it.
        If PL_DepartmentsEnabled Then
            If Not PL_oCurrentUser.ARChangeDept Then
                cboDepartment.Enabled = PL_oCurrentUser.ARChangeDept
            Else
                cboDepartment.Enabled = PL_DepartmentsEnabled
            End If

        Else
            cboDepartment.Enabled = PL_DepartmentsEnabled
        End If


        ' The remaining header fields and the grid are reopened for editing on the new document.
        nudExchange.Enabled = True
        cmdExchange.Enabled = True
        cboField1.Enabled = True
        cboField2.Enabled = True
        cboField3.Enabled = True
        cboField4.Enabled = True
        cboField5.Enabled = True
        cboField6.Enabled = True
        cboField7.Enabled = True
        cboField8.Enabled = True
        cboField9.Enabled = True
        cboField10.Enabled = True
        cboField11.Enabled = True
        cboField12.Enabled = True
        dtpField13.Enabled = True
        dtpField14.Enabled = True
        ' Grid deletes and edits are allowed here, but an IS term at the end locks them again.
        flxSales.AllowDelete = True
        flxSales.AllowEditing = True
        mnuViewConvDoc.Enabled = True
        chkBookmark.Enabled = True

        ' Pick ticket verification

        Dim blnPTNoPicked As Boolean = False
        ' Stays Nothing when no open pick tickets exist. That routes control into the Else branch,
        ' which still applies picked tickets.
        Dim ptfSalesPickTickets As frmSalesPickTickets = Nothing
        ' Pick-ticket handling applies only to invoices and credit notes with strExistingSoNumber
        ' set. This method reads that field but never assigns it.
        If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) And Len(strExistingSoNumber) > 0 Then
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' Open pick tickets are those neither cleared nor with bitDA set. Each becomes a
                ' list row showing journal date, picked date ("--" if none) and a Yes/No picked
                ' flag.
                Dim cmdPTVerify As New SqlCommand("SELECT strPkTkDocID,dteJournalDate,dtePicked,bitPicked FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitDA = 0", mSystemVariables.cn)
                cmdPTVerify.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)
                Using drPTVerify As SqlDataReader = cmdPTVerify.ExecuteReader
                    ' The dialog form is created only when at least one open ticket exists.
                    If drPTVerify.HasRows Then
                        ptfSalesPickTickets = New frmSalesPickTickets
                        While drPTVerify.Read
                            Dim lvwItem = ptfSalesPickTickets.lvwPickTickets.Items.Add(CStr(drPTVerify.Item(0)))
                            lvwItem.SubItems.Add(Format(CStr(drPTVerify.Item(1)), "SHORT DATE"))
                            If Not drPTVerify.IsDBNull(2) Then
                                lvwItem.SubItems.Add(Format(CStr(drPTVerify.Item(2)), "SHORT DATE"))
                            Else
                                lvwItem.SubItems.Add("--")
                            End If
                            If drPTVerify.Item(3) Then
                                lvwItem.SubItems.Add("Yes")
                            Else
                                lvwItem.SubItems.Add("No")
                                ' A single unpicked ticket is enough to raise the warning below.
                                blnPTNoPicked = True
                            End If
                        End While
                    Else  'pick ticket associated with the SO has been deleted we have not PT
                        ' No open tickets leaves the form Nothing, which sends control to the Else
                        ' branch further down.
                        ptfSalesPickTickets = Nothing
                    End If
                    drPTVerify.Close()
                End Using
            Catch ex As Exception
                ' On failure here the form is cleared and the method ends. Unlike the later error
                ' paths, this one does not reset the conversion flags.
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True, True)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
            If blnPTNoPicked Then
                ' Cancel abandons the conversion and clears the form. OK continues, counting only
                ' tickets already picked.
                If MessageBox.Show("This sales order has pick tickets associated with it that have not been picked yet. If you continue, the picking tickets associated with this order will not be completed properly. Any picking ticket that has not been picked will not be considered when the comparison is done." & vbCrLf & vbCrLf & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                    ClearForm(True, True)
                    Exit Sub
                End If
            End If
            If Not ptfSalesPickTickets Is Nothing Then
                ' The quantity comparison runs only when the user confirms the pick-ticket dialog.
                ' The line and serial adjustment after it runs either way.
                If ptfSalesPickTickets.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' oWHOrders is a fresh list kept separate from the quantities already applied.
                    ' It is later stored in oOrdersGlobal.
                    Dim oWHOrders As New clWHOrders
                    ' This creates a new list with no decrementation from the parent list so when the user
                    ' presses the KNIT button, the process will retrieve all the original values
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        ' Gives one entry per part with the total quantity picked across
                        ' uncleared, picked tickets that do not have bitDA set.
                        Dim cmdPTVerify As New SqlCommand("SELECT strPartNumber, SUM(decQtyPicked) FROM tblPickTicketsDT " & _
                                                          "WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID " & _
                                                          "AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) GROUP BY strPartNumber ORDER BY strPartNumber", mSystemVariables.cn)
                        cmdPTVerify.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)
                        Using drPTVerify As DataTableReader = JSqlCommand.ExecuteReader(cmdPTVerify)
                            While drPTVerify.Read
                                Dim objWHOrder As New clWHOrder
                                objWHOrder.PartNumber = drPTVerify.Item(0)
                                objWHOrder.TotalQuantity = CDec(drPTVerify.Item(1))
                                oWHOrders.Add(objWHOrder)
                            End While
                            drPTVerify.Close()
                        End Using
                        ' dicPickedItemsTotalQty takes the largest ordered quantity per part on
                        ' picked tickets. Unlike the query above, this one has no bitCleared
                        ' filter.
                        Dim cmdPTOrder As New SqlCommand("SELECT strPartNumber,Max(decQty) FROM tblPickTicketsDT " & _
                                                        "WHERE strPkTkDocID IN (SELECT strPkTkDocID " & _
                                                        "FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1 AND bitDA = 0) GROUP BY strPartNumber ORDER BY strPartNumber", mSystemVariables.cn)
                        cmdPTOrder.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)
                        Using drPTOrder As SqlDataReader = cmdPTOrder.ExecuteReader
                            If drPTOrder.HasRows Then
                                'Creating dictionary of all picked item quantities without the serially controlled items
                                While drPTOrder.Read
                                    ' The query groups by part, so each key is added only once and
                                    ' Add cannot meet a duplicate.
                                    dicPickedItemsTotalQty.Add(drPTOrder.Item(0), CDec(drPTOrder.Item(1)))
                                End While
                            End If
                            drPTOrder.Close()
                        End Using
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        blnLoadingOrConverting = False
                        blnIsConvertingDoc = False
                        Exit Sub
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch : End Try
                    End Try
                    ' Adds each grid line's quantity to its part's entry, matching parts
                    ' case-insensitively. Parts on the document that no picked ticket has are
                    ' added with TotalQuantity 0. GoTo NewLine skips that add when a match was
                    ' found.
                    Try ' substract value already on original and updated sales order
                        For intCount = 1 To flxSales.Rows.Count - 1
                            Dim strPartNumber As String = CStr(flxSales(intCount, 1))
                            If Len(strPartNumber) > 0 Then
                                For Each objWH As clWHOrder In oWHOrders
                                    ' StrComp with CompareMethod.Text ignores case, so "abc" and
                                    ' "ABC" count as the same part.
                                    If StrComp(objWH.PartNumber, strPartNumber, CompareMethod.Text) = 0 Then
                                        objWH.QuantityOnDocument += CDec(flxSales(intCount, 4))
                                        GoTo NewLine
                                    End If
                                Next
                                ' Reached only when no picked entry matched. Such a part shows as
                                ' on the document with nothing picked.
                                Dim objWHOrder As New clWHOrder
                                objWHOrder.PartNumber = strPartNumber
                                objWHOrder.TotalQuantity = 0
                                objWHOrder.QuantityOnDocument += CDec(flxSales(intCount, 4))
                                oWHOrders.Add(objWHOrder)
NewLine:
                                intErrorLine = 900
                            End If
                        Next
                        ' frmWHCompare shows one list item per part, with picked quantity,
                        ' document quantity and the difference.
                        Dim dlComp As New frmWHCompare

                        ' Each part gets icon 0 when picked and document quantities agree, and
                        ' icon 2 when the document has quantity but nothing was picked. Otherwise
                        ' it gets icon 1 with picked minus document. Example: picked 10 and
                        ' document 12 gives icon 1 and -2.
                        For Each objWHOrder In oWHOrders
                            If objWHOrder.TotalQuantity = objWHOrder.QuantityOnDocument Then
                                Dim exItem As ListViewItem = dlComp.lvwCompare.Items.Add(objWHOrder.PartNumber, 0)
                                exItem.SubItems.Add(Format(CDec(objWHOrder.TotalQuantity), "General Number"))
                                exItem.SubItems.Add(Format(CDec(objWHOrder.QuantityOnDocument), "General Number"))
                                exItem.SubItems.Add(Format("0", "General Number"))
                            ElseIf objWHOrder.QuantityOnDocument <> 0 And objWHOrder.TotalQuantity = 0 Then
                                Dim exItem As ListViewItem = dlComp.lvwCompare.Items.Add(objWHOrder.PartNumber, 2)
                                exItem.SubItems.Add(Format(CDec(objWHOrder.TotalQuantity), "General Number"))
                                exItem.SubItems.Add(Format(CDec(objWHOrder.QuantityOnDocument), "General Number"))
                                exItem.SubItems.Add(Format(CDec(objWHOrder.QuantityOnDocument), "General Number"))
                            Else
                                Dim exItem As ListViewItem = dlComp.lvwCompare.Items.Add(objWHOrder.PartNumber, 1)
                                exItem.SubItems.Add(Format(CDec(objWHOrder.TotalQuantity), "General Number"))
                                exItem.SubItems.Add(Format(CDec(objWHOrder.QuantityOnDocument), "General Number"))
                                exItem.SubItems.Add(Format(CDec(objWHOrder.TotalQuantity - objWHOrder.QuantityOnDocument), "General Number"))
                            End If
                        Next
                        'Saving the list to be used in the KNIT button if pressed on the SO
                        oOrdersGlobal = oWHOrders
                        ' The comparison list is stored in oOrdersGlobal before the dialog opens
                        ' and stays there whatever the user does in it.
                        dlComp.ShowDialog(Me)
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    End Try
                End If

                Dim DicPickTickets As New Dictionary(Of String, Decimal)
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    ' STUFF with FOR XML PATH joins the ticket numbers for each line and part with
                    ' commas and drops the leading one. Only uncleared, picked tickets without
                    ' bitDA are included.
                    Dim cmdPTOrder As New SqlCommand("SELECT intLineNo, strPartNumber, SUM(decQtyPicked), STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID " & _
                                                        "FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) A " & _
                                                        "WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID " & _
                                                        "FROM tblPickTicketsDT B WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets " & _
                                                        "WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitPicked = 1 AND bitDA = 0) GROUP BY intLineNo, strPartNumber", mSystemVariables.cn)
                    cmdPTOrder.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)
                    Using drPTOrder As DataTableReader = JSqlCommand.ExecuteReader(cmdPTOrder)
                        While drPTOrder.Read
                            ' A line and part pair occurs once per group, so each composite key is
                            ' unique within this result.
                            DicPickTickets.Add($"{CStr(drPTOrder(0))}|{CStr(drPTOrder(1))}|{CStr(drPTOrder(3))}", CDec(drPTOrder(2)))
                        End While
                        drPTOrder.Close()
                    End Using
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    blnLoadingOrConverting = False
                    blnIsConvertingDoc = False
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try

                ' Each grouped pick entry is matched to at most one grid row, then the BOM data
                ' for its tickets is reloaded.
                For Each kvpPT In DicPickTickets
                    ' pickTicket holds the first key part, the source line number, and is compared
                    ' with column 0. pickDocNo holds the comma-joined ticket numbers.
                    Dim pickTicket As String = kvpPT.Key.Split("|")(0)
                    Dim partNumber As String = kvpPT.Key.Split("|")(1)
                    Dim pickDocNo As String = kvpPT.Key.Split("|")(2)

                    For intCount = 1 To flxSales.Rows.Count - 1
                        ' Rows with no source line number are skipped, for example any blank row
                        ' that later edits may have added.
                        If flxSales(intCount, 0) IsNot Nothing Then
                            If Len(CStr(flxSales(intCount, 0))) > 0 Then
                                If pickTicket = CStr(flxSales(intCount, 0)) And partNumber = CStr(flxSales(intCount, 1)) Then
                                    ' A line picked as zero is removed by selecting it and calling
                                    ' the delete handler. Exit For stops the scan because the grid
                                    ' has changed.
                                    If kvpPT.Value = 0 Then
                                        flxSales.Select(intCount, 1, True)
                                        Call DeleteRowToolStripMenuItem_Click(Nothing, EventArgs.Empty)
                                        Exit For
                                    Else
                                        'Loading the bins from pick ticket to sales order bin dictionary to be using when hitting the save & exit button
                                        PrepareBinForAdjustStockPick(pickDocNo, CInt(pickTicket), intCount)

                                        ' Serialised rows rebuild their assignments from the pick
                                        ' tickets' serial records instead of the source order's
                                        ' records.
                                        If CBool(flxSales(intCount, 43)) Then
                                            Try
                                                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                                Dim TotalSelected As Decimal = 0
                                                ' The computed columns that follow the pick serial
                                                ' table's own columns are the stock held for the lot
                                                ' or serial at this row's location, bitMethod,
                                                ' dimension flag, dimension text and bin code. The
                                                ' code reads them as indices 10 to 14.
                                                Dim cmdPTSerial As New SqlCommand("SELECT tblPickTicketsDTSerial.*, " & _
                                                                                "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 " & _
                                                                                "THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt " & _
                                                                                "WHERE tblInvLotExt.strPartNumber = @SQPartNumber " & _
                                                                                "AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber " & _
                                                                                "AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                                                "ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt " & _
                                                                                "WHERE tblInvSerialExt.strPartNumber = @SQPartNumber " & _
                                                                                "AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber " & _
                                                                                "AND tblInvSerialExt.strLocName = @SQLocation),0) END, " & _
                                                                                "ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv INNER JOIN " & _
                                                                                "tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                                                "WHERE tblInv.strPartNumber = @SQPartNumber),0), " & _
                                                                                "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                                                "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' " & _
                                                                                "END,(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " & _
                                                                                "FROM tblPickTicketsDT INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = " & _
                                                                                "tblPickTicketsDTSerial.strPkTkDocID AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo " & _
                                                                                "LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = " & _
                                                                                "tblInvSerialExt.strPartNumber AND tblPickTicketsDTSerial.strSerialNumber = " & _
                                                                                "tblInvSerialExt.strSerialNumber WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) AND " & _
                                                                                "tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", mSystemVariables.cn)

                                                ' pickDocNo is already a comma list.
                                                ' fnSplitStringAsTable splits it, so serial records
                                                ' from every picked ticket for this line are
                                                ' included.
                                                cmdPTSerial.Parameters.AddWithValue("@SQDocNumber", String.Join(",", pickDocNo))
                                                cmdPTSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(intCount, 1)))
                                                cmdPTSerial.Parameters.AddWithValue("@SQLocation", CStr(flxSales(intCount, 3)))
                                                cmdPTSerial.Parameters.AddWithValue("@SQLineNo", CInt(pickTicket))

                                                ' A fresh collection for each matched row, so rows
                                                ' never share a serial list.
                                                oSerialNumbers = New clSerialNumbers
                                                Using dr As DataTableReader = JSqlCommand.ExecuteReader(cmdPTSerial)
                                                    While dr.Read = True
                                                        ' A record is kept when its quantity does not exceed
                                                        ' the stock found at the location, or when the
                                                        ' item's bitMethod is False.
                                                        If dr(3) <= dr(10) Or dr(11) = False Then
                                                            Dim objNewSerialLot = New clSerialNumber
                                                            objNewSerialLot.LineNumber = intCount
                                                            objNewSerialLot.SerialNumber = dr(2)
                                                            objNewSerialLot.Location = flxSales(intCount, 3)
                                                            objNewSerialLot.Quantity = dr(3)
                                                            objNewSerialLot.Unit = dr(4)
                                                            objNewSerialLot.ExpiryDateExists = dr(6)
                                                            If dr(6) Then
                                                                objNewSerialLot.ExpiryDate = dr(7)
                                                            End If

                                                            objNewSerialLot.SerialLotType = dr(8)
                                                            objNewSerialLot.DimensionExists = dr(12)
                                                            objNewSerialLot.Dimension = dr(13)
                                                            ' A row with a single bin gives every serial that
                                                            ' bin from columns 84 and 5. "<Multiple>" rows take
                                                            ' the bin recorded on each pick serial.
                                                            If flxSales(intCount, 5) <> "<Multiple>" Then
                                                                objNewSerialLot.BinID = flxSales(intCount, 84)
                                                                objNewSerialLot.Bin = flxSales(intCount, 5)
                                                            Else
                                                                objNewSerialLot.BinID = dr(9)
                                                                objNewSerialLot.Bin = dr(14)
                                                            End If
                                                            oSerialNumbers.Add(objNewSerialLot)
                                                            TotalSelected = TotalSelected + CDec(dr(3))
                                                        End If
                                                    End While
                                                    dr.Close()
                                                End Using
                                                ' SetDecimal is called for this row before
                                                ' intDecPlaces is used in the rounding below.
                                                SetDecimal(intCount)

                                                ' The row counts as assigned when the picked total
                                                ' equals the selected serial quantity divided by
                                                ' column 46, rounded to intDecPlaces. Example: 8
                                                ' selected, column 46 of 2 and 4 picked gives
                                                ' "Assigned". A zero in column 46 makes the decimal
                                                ' division throw, and the Catch ends the conversion.
                                                If kvpPT.Value = Math.Round(TotalSelected / CDec(flxSales(intCount, 46)), intDecPlaces) Then  'flxSales(Count, 46) is decconversion Field.
                                                    flxSales(intCount, 42) = "Assigned"
                                                    flxSales.Rows(intCount).UserData = oSerialNumbers
                                                Else
                                                    If oSerialNumbers.Count > 0 Then
                                                        flxSales.Rows(intCount).UserData = oSerialNumbers
                                                    End If
                                                    flxSales(intCount, 42) = "Unassigned"
                                                End If
                                            Catch ex As Exception
                                                ' On failure the error is shown and the conversion
                                                ' flags are reset, but the form is not cleared.
                                                ErrorDialog.Show(ex, Me, False)
                                                blnLoadingOrConverting = False
                                                blnIsConvertingDoc = False
                                                Exit Sub
                                            Finally
                                                Try
                                                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                                                        mSystemVariables.cn.Close()
                                                    End If
                                                Catch
                                                End Try
                                            End Try
                                        End If
                                    End If
                                    ' The document quantity is set to the picked total when the
                                    ' two differ. Column 83 gets the same value.
                                    If CDec(flxSales(intCount, 4)) <> kvpPT.Value Then
                                        flxSales(intCount, 4) = kvpPT.Value
                                        flxSales(intCount, 83) = kvpPT.Value   'To show Original Quantity as SO for searching
                                    End If
                                    Exit For
                                End If
                            End If
                        End If
                    Next
                    'Removing deleted rows
                    lstBOM.RemoveAll(Function(x) (x.strDocId = txtDocNumber.Text Or x.strDocId = strExistingSoNumber))
                    ' BOM and bin lists lose their entries for the new or source number, then
                    ' LoadBOMDoc reloads them from the pick tickets. This happens once for each
                    ' dictionary entry.
                    listInvBinExtRowIdBOM.RemoveAll(Function(x) (x.strDocId = txtDocNumber.Text Or x.strDocId = strExistingSoNumber))

                    ' "SP" is passed as the second argument for every pick-ticket BOM reload in
                    ' both branches.
                    LoadBOMDoc(pickDocNo, "SP")
                Next
            Else
                ' Without open tickets, picked tickets are still applied to serialised rows and
                ' their bins. However, zero-picked lines are not removed, quantities are not
                ' changed, and this query has no bitCleared filter.
                Dim DicPickTickets As New Dictionary(Of String, Decimal)
                Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                ' Same grouping and ticket-list joining as in the other branch, but it also
                ' includes cleared tickets.
                Dim cmdPTOrder As New SqlCommand("SELECT intLineNo, strPartNumber, SUM(decQtyPicked), STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID " & _
                                                    "FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1 AND bitDA = 0) A " & _
                                                    "WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID " & _
                                                    "FROM tblPickTicketsDT B WHERE strPkTkDocID IN (SELECT strPkTkDocID FROM tblPickTickets " & _
                                                    "WHERE strOrdDocID = @SQDocID AND bitPicked = 1 AND bitDA = 0) GROUP BY intLineNo, strPartNumber", mSystemVariables.cn)

                cmdPTOrder.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)
                Using drPTOrder As DataTableReader = JSqlCommand.ExecuteReader(cmdPTOrder)
                    While drPTOrder.Read
                        ' Keys keep the same "line|part|tickets" shape, so the matching loop below
                        ' splits them the same way.
                        DicPickTickets.Add($"{CStr(drPTOrder(0))}|{CStr(drPTOrder(1))}|{CStr(drPTOrder(3))}", CDec(drPTOrder(2)))
                    End While
                    drPTOrder.Close()
                End Using
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    blnLoadingOrConverting = False
                    blnIsConvertingDoc = False
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try
                End Try
                ' Each picked entry is matched against grid rows by source line number and part
                ' number.
                For Each kvpPT In DicPickTickets
                    Dim pickTicket As String = kvpPT.Key.Split("|")(0)
                    Dim partNumber As String = kvpPT.Key.Split("|")(1)
                    Dim pickDocNo As String = kvpPT.Key.Split("|")(2)

                    For intCount = 1 To flxSales.Rows.Count - 1
                        ' AndAlso skips rows with no source line number before CStr is applied.
                        If flxSales(intCount, 0) IsNot Nothing AndAlso Len(CStr(flxSales(intCount, 0))) > 0 Then
                            If pickTicket = CStr(flxSales(intCount, 0)) And partNumber = CStr(flxSales(intCount, 1)) Then
                                'Loading the bins from pick ticket to sales order bin dictionary to be using when hitting the save & exit button
                                PrepareBinForAdjustStockPick(pickDocNo, CInt(pickTicket), intCount)

                                ' Only serialised rows rebuild assignments here; the quantity in
                                ' column 4 is left unchanged.
                                If CBool(flxSales(intCount, 43)) Then
                                    Try
                                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                                        Dim TotalSelected As Decimal = 0
                                        ' Same serial query as in the other branch: computed
                                        ' stock, bitMethod, dimension data and bin code follow the
                                        ' table's own columns.
                                        Dim cmdPTSerial As New SqlCommand("SELECT tblPickTicketsDTSerial.*, " & _
                                                                        "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 " & _
                                                                        "THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) FROM tblInvLotExt " & _
                                                                        "WHERE tblInvLotExt.strPartNumber = @SQPartNumber " & _
                                                                        "AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber " & _
                                                                        "AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                                        "ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) FROM tblInvSerialExt " & _
                                                                        "WHERE tblInvSerialExt.strPartNumber = @SQPartNumber " & _
                                                                        "AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber " & _
                                                                        "AND tblInvSerialExt.strLocName = @SQLocation),0) END, " & _
                                                                        "ISNULL((SELECT tblInvSerialTypes.bitMethod FROM tblInv INNER JOIN " & _
                                                                        "tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                                        "WHERE tblInv.strPartNumber = @SQPartNumber),0), " & _
                                                                        "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) ELSE 0 END, " & _
                                                                        "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 THEN ISNULL(tblInvSerialExt.strDimension,'') ELSE '' END,(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " &
                                                                        "FROM tblPickTicketsDT INNER JOIN tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = " & _
                                                                        "tblPickTicketsDTSerial.strPkTkDocID AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo " & _
                                                                        "LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = " & _
                                                                        "tblInvSerialExt.strPartNumber AND tblPickTicketsDTSerial.strSerialNumber = " & _
                                                                        "tblInvSerialExt.strSerialNumber WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) AND " & _
                                                                        "tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", mSystemVariables.cn)

                                        cmdPTSerial.Parameters.AddWithValue("@SQDocNumber", String.Join(",", pickDocNo))
                                        cmdPTSerial.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales(intCount, 1)))
                                        cmdPTSerial.Parameters.AddWithValue("@SQLocation", CStr(flxSales(intCount, 3)))
                                        cmdPTSerial.Parameters.AddWithValue("@SQLineNo", CInt(pickTicket))

                                        ' A fresh list per matched row, assigned to UserData only
                                        ' when the row is assigned or the list has entries.
                                        oSerialNumbers = New clSerialNumbers
                                        Using dr As DataTableReader = JSqlCommand.ExecuteReader(cmdPTSerial)
                                            While dr.Read = True
                                                ' The keep rule matches the other branch: within
                                                ' location stock, or bitMethod False.
                                                If dr(3) <= dr(10) Or dr(11) = False Then
                                                    Dim objNewSerialLot = New clSerialNumber
                                                    objNewSerialLot.LineNumber = intCount
                                                    objNewSerialLot.SerialNumber = dr(2)
                                                    objNewSerialLot.Location = flxSales(intCount, 3)
                                                    ' Lot records (type 1) take the row's whole quantity
                                                    ' from column 4. Serial records keep their own
                                                    ' quantity. For example, a lot line with quantity 6
                                                    ' adds 6 to the selected total, whatever the pick
                                                    ' record holds.
                                                    If CInt(dr(8)) = 1 Then
                                                        objNewSerialLot.Quantity = flxSales(intCount, 4)
                                                        TotalSelected = TotalSelected + CDec(flxSales(intCount, 4))
                                                    Else
                                                        objNewSerialLot.Quantity = dr(3)
                                                        TotalSelected = TotalSelected + CDec(dr(3))
                                                    End If
                                                    objNewSerialLot.Unit = dr(4)
                                                    objNewSerialLot.ExpiryDateExists = dr(6)
                                                    If dr(6) Then
                                                        objNewSerialLot.ExpiryDate = dr(7)
                                                    End If
                                                    objNewSerialLot.SerialLotType = dr(8)
                                                    objNewSerialLot.DimensionExists = dr(12)
                                                    objNewSerialLot.Dimension = dr(13)
                                                    ' Bin choice follows the row: its own bin unless
                                                    ' column 5 reads "<Multiple>".
                                                    If flxSales(intCount, 5) <> "<Multiple>" Then
                                                        objNewSerialLot.BinID = flxSales(intCount, 84)
                                                        objNewSerialLot.Bin = flxSales(intCount, 5)
                                                    Else
                                                        objNewSerialLot.BinID = dr(9)
                                                        objNewSerialLot.Bin = dr(14)
                                                    End If
                                                    oSerialNumbers.Add(objNewSerialLot)
                                                End If
                                            End While
                                            dr.Close()
                                        End Using
                                        SetDecimal(intCount)

                                        ' Same assigned test as the other branch. The picked total
                                        ' must equal the selected quantity divided by column 46,
                                        ' rounded to intDecPlaces.
                                        If kvpPT.Value = Math.Round(TotalSelected / CDec(flxSales(intCount, 46)), intDecPlaces) Then  'flxSales(Count, 46) is decconversion Field.
                                            flxSales(intCount, 42) = "Assigned"
                                            flxSales.Rows(intCount).UserData = oSerialNumbers
                                        Else
                                            If oSerialNumbers.Count > 0 Then
                                                flxSales.Rows(intCount).UserData = oSerialNumbers
                                            End If
                                            flxSales(intCount, 42) = "Unassigned"
                                        End If
                                        ' Continue For moves on to the next grid row rather than
                                        ' stopping the scan. Finally still closes the connection.
                                        Continue For
                                    Catch ex As Exception
                                        ErrorDialog.Show(ex, Me, False)
                                        blnLoadingOrConverting = False
                                        blnIsConvertingDoc = False
                                        Exit Sub
                                    Finally
                                        Try
                                            If cn.State <> ConnectionState.Closed Then cn.Close()
                                        Catch : End Try
                                    End Try
                                End If
                            End If
                        End If
                    Next
                    lstBOM.RemoveAll(Function(x) (x.strDocId = txtDocNumber.Text Or x.strDocId = strExistingSoNumber))
                    listInvBinExtRowIdBOM.RemoveAll(Function(x) (x.strDocId = txtDocNumber.Text Or x.strDocId = strExistingSoNumber))
                    LoadBOMDoc(pickDocNo, "SP")
                Next
            End If
        End If
        ' End pick ticket verification

        blnSNLotCancelled = False
        ' The zero-price warning comes only after all loading and pick-ticket handling.
        If blnZeroSellingPrice Then
            MessageBox.Show("Warning: Some Items on this Document have a Zero Selling Price.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Each loaded line is passed through FlxAfterEdit on the quantity column, so values driven
        ' by quantity are recomputed after the pick-ticket changes.
        For intCount = 1 To flxSales.Rows.Count - 1
            If flxSales(intCount, 0) IsNot Nothing Then
                If Len(CStr(flxSales(intCount, 0))) > 0 Then
                    FlxAfterEdit(4, intCount, True, False, False, True, False, False, False, False, 1D, False, False, False)
                End If
            End If
        Next intCount

        ' blnSNLotCancelled is cleared again after the FlxAfterEdit pass, before
        ' ValidateGridAddNewIfNeeded runs.
        blnSNLotCancelled = False
        ' ValidateGridAddNewIfNeeded runs after every line has been edited and before the terms
        ' check.
        ValidateGridAddNewIfNeeded(False, False, False, False)

        ' An IS term locks the grid against edits and deletes, overriding the permissions set
        ' earlier.
        If IsISTermSelected() Then
            blnIsISTerm = True
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False

        Else
            blnIsISTerm = False
        End If

        ' Totals are computed once here, after blnDontCalcTotals was cleared and every line was
        ' processed.
        CalcTotals(False)

        ' Recalculate the tax objects when the stored ones could not be loaded.
        If blnTaxObjectFound Then
            ' ReCalcuateTaxObject runs on every row whenever any stored tax object failed with the
            ' tracked message.
            For intCount = 1 To flxSales.Rows.Count - 1
                ReCalcuateTaxObject(intCount, 1, 11, 14, 13, 12)
            Next
        End If


        ' For invoices and credit notes, focus moves to the quantity cell of the first line when
        ' the grid has any line.
        If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) Then
            If flxSales.Rows.Count - 1 > 0 Then
                flxSales.Focus()
                flxSales.Select(1, 4, True)
            End If
        End If
        ' The conversion flags are reset only on this normal path and in the pick-ticket error
        ' paths.
        blnLoadingOrConverting = False
        blnIsConvertingDoc = False
    End Sub


End Class
End Namespace
