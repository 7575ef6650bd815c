' Loads a sales order together with the lines received on one GRV into the sales form, so that
' they can be saved as a new document. LoadDocumentForConversionGRV copies the order header from
' tblOrderDoc into the form controls. It then builds one grid row per order line that also appears
' on the GRV, choosing a line cost and attaching BOM, dimension, serial/lot and bin data. After
' that connection block closes, it assigns a new document number, reapplies customer, delivery and
' tax settings, and rebuilds every line's tax object in a second block. For invoices and credit
' notes it then compares and adjusts lines against picked pick tickets, replays quantity edits and
' recalculates totals. Grid columns are addressed by fixed indexes shared with the rest of the
' form; column 0 carries the GRV line number, and several later steps match on it.
Imports System.Data.SqlClient
Imports Palladium.Entities
Imports Palladium.DAL
Imports Palladium.Controls
Imports Palladium.Controls.General
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' DocNumber is the sales order whose header and lines are read; it also keys the
    ''' attached-files button and the dimension lookup. GRVDocNumber selects which tblOrderDocPGDT
    ''' rows, bins and serials feed the grid. Branching on the kind of document uses the form's
    ''' TransactionType field throughout the body.
    ''' </summary>
    Friend Sub LoadDocumentForConversionGRV(ByVal DocNumber As String, ByVal GRVDocNumber As String, Optional ByVal TransType As SalesType = SalesType.Invoice)

        ' The attached-files lookup runs in its own Try, so a failure there is only logged and the
        ' conversion still goes ahead.
        Try
            Global.Palladium.Controls.General.SetExistingFiles(DocNumber, Settings.mSysVariables.PL_CurrentConnectionString, btnFiles,
                                                My.Resources.Paperclip.ToBitmap(), My.Resources.PaperclipHot.ToBitmap())
        Catch ex As Exception
            Global.Palladium.Controls.InteropHelper.LogError(ex)
        End Try

        ' Set when a stored tax object fails to deserialise with one particular type-conversion
        ' message. Once set, no further stored objects are deserialised, and near the end every
        ' line's tax object is rebuilt instead of the load being aborted.
        Dim blnTaxObjectDeserialisationError As Boolean = False

        ' Becomes True as soon as any kept line has a zero inclusive unit price. The user gets a
        ' single warning after all processing, not one per line.
        Dim blnSellingIsZero As Boolean = False

500:
        ' Both flags stay True until the closing statements of the method. The pick-ticket error
        ' handlers also reset them before returning.
        blnLoadingOrConverting = True
        blnIsConvertingDoc = True

        ' The order number is held in strExistingSOSQNumber. It parameterises the header and line
        ' queries and both LoadBOMDoc calls, and it is the fallback reference text.
        strExistingSOSQNumber = DocNumber

        ' Declared as Object so the terms and delivery-method text read from the header survive
        ' the first block. They are applied only after the terms and delivery-method combos have
        ' been refilled near the end.
        Dim strTermNo As Object = ""
        Dim strDelMethNo As Object = ""
        ' Delivery location from strStoreNumber. It is applied once inside the first block and
        ' again after RetrieveCustomerLocations has refilled cboDelLocations.
        Dim strLocNo As String = ""
        ' Maps a GRV line number to a quantity. When it has entries, the line query is limited to
        ' strLineNos and each row's quantity comes from this map instead of decBuyGRVQtyRemain.
        Dim dicGRVBins As New Dictionary(Of Integer, Decimal)
        ' Comma-separated order line numbers for @SQstrLineNos. The trailing comma is trimmed
        ' before the parameter is added.
        Dim strLineNos As String = ""

        Try
            ' cn is a form-level connection. It is opened here only when needed, and the Finally
            ' of this block closes it again whether or not an error occurred.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Keeps totals from being recalculated while rows are being added. It is cleared after
            ' this block, or in its Catch, and CalcTotals is called explicitly near the end.
            blnDontCalcTotals = True

            ' Held True only while the grid is being filled; it is reset to False straight after
            ' this block completes.
            blnPosted = True

            'Flag to indicate SO To DA Conversion with GRV
            blnIsSOGRVtoDAConv = True

            'Assign SO Number and GRV Numbers
            strSODocNumberGRV = DocNumber
            ' strExistingSoNumber must hold the order number before the pick-ticket queries
            ' further down run, because they filter tblPickTickets by it.
            strGRVDocNumber = GRVDocNumber
            strExistingSoNumber = strSODocNumberGRV
            ' Keeps only the fixed header row 0, so every data loop below starts at row 1 and ends
            ' at Rows.Count - 1.
            flxSales.Rows.Count = 1

            ' Header query. It is read once, and every header field is copied from that single
            ' record.
            Dim cmdSQConv As New SqlCommand("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDocNumber", cn)
            Dim cmdDTSQ As SqlCommand

            'Build Command Command Object - For Selected Lines Only            
            If dicGRVBins.Count > 0 Then

                ' Each returned line carries a precomputed cost, decGPCalc, chosen by @SQGPCalcLPP
                ' and @SQGPCalcInvLevel. Type 4 items always use standard cost. Setting 0 uses
                ' last purchase price and 1 uses standard cost. Setting 2 takes the larger of last
                ' purchase price and the average value (location average decValue/decOnHand at the
                ' line's location for level 0, company decSumValue/decSumOnHand for level 1); for
                ' example, 12 against 10 gives 12 and 8 against 10 gives 10. Setting 3 takes the
                ' average unless it is zero. A zero on-hand gives an average of 0, so the query
                ' never divides by zero.
                cmdDTSQ = New SqlCommand("SELECT tblOrderDocDT.*, " &
                                         "ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, " &
                                         "tblInv.bitInvSerialType, " &
                                         "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE CASE @SQGPCalcLPP WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost " &
                                            "WHEN 2 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN tblInv.decLastPPUnit ELSE " &
                                                "CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) ELSE " &
                                                    "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END END END " &
                                            "WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE " &
                                                "CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE " &
                                                    "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END " &
                                            "ELSE tblInv.decLastPPUnit END " &
                                         "WHEN 3 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END " &
                                            "WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END " &
                                            "ELSE tblInv.decLastPPUnit END " &
                                        "ELSE tblInv.decLastPPUnit END END AS decGPCalc, " &
                                         "tblInv.bitVoucherEnabled, " &
                                         "ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, " &
                                         "tblInv.strDimProCode," &
                                         "tblInv.strUnitOfMeasure, " &
                                         "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " &
                                         "tblInv.bitAutoBuild, " &
                                         "tblInv.bitAutoBuildSameLoc, " &
                                         "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " &
                                         "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " &
                                         "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " &
                                         "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " &
                                         "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain," &
                                         "tblOrderDocPGDT.strLocation AS strLocationGRV, tblOrderDocPGDT.intLineNo AS intLineNoGRV," &
                                         "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin" & vbTab & "WHERE tblInvLocBin.lngId IN " &
                                         "(SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo )FOR XML PATH('')), 1, 1, ''), '') AS strBinCodeGRV ," &
                                         "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin" & vbTab & "WHERE tblInvLocBin.lngId IN " &
                                         "(SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID" & vbTab & "AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo)FOR XML PATH('')), 1, 1, ''), '') AS lngBinIdGRV," &
                                         "tblOrderDocPGDT.decBuyGRVQtyRemain,tblOrderDocPGDT.decStockGRVQtyRemain,tblOrderDocPGDT.decBuyQtyRemain,tblOrderDocPGDT.decStockQtyRemain,tblOrderDocPGDT.decBuyQty,tblOrderDocPGDT.decStockQty FROM tblOrderDocDT INNER JOIN " &
                                         "tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN " &
                                         "tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND " &
                                         "tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo LEFT JOIN " &
                                         "tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                         "INNER JOIN tblOrderDocPGDT ON tblOrderDocDT.strOrdDocID=tblOrderDocPGDT.strOrdSODocID and tblOrderDocDT.strPartNumber=tblOrderDocPGDT.strPartNumber AND tblOrderDocDT.intLineNo = tblOrderDocPGDT.intSODocItemLineNo WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.decQtyRemaining <> 0 AND tblOrderDocPGDT.decBuyGRVQtyRemain <> 0 AND tblOrderDocPGDT.strOrdPGDocID=@SQDocGRVNumber AND " &
                                         "tblOrderDocDT.intLineNo IN (SELECT * FROM fnSplitStringAsTable(@SQstrLineNos, ',')) " &
                                         "ORDER BY tblOrderDocDT.intLineNo", cn)

            Else

                ' Same columns and joins as the filtered query, without the fnSplitStringAsTable
                ' line filter. It returns every order line with nonzero decQtyRemaining that is
                ' joined to this GRV on order id, part and intSODocItemLineNo and has nonzero
                ' decBuyGRVQtyRemain. decAutoBuildLRC and decAutoBuildSC sum last purchase price
                ' and standard cost over the item's BOM components. The three averages sum
                ' component averages at @SQLocName, at each BOM row's own location, and
                ' company-wide. The GRV bin codes and ids come back as comma lists built with FOR
                ' XML PATH, with STUFF removing the leading comma.
                cmdDTSQ = New SqlCommand("SELECT tblOrderDocDT.*, " &
                   "ISNULL(tblOrderDocDTPrj.strProjNumber,'') AS strProjNumber, " &
                   "tblInv.bitInvSerialType, " &
                   "CASE WHEN tblInv.intType = 4 THEN tblInv.decStandardCost ELSE CASE @SQGPCalcLPP WHEN 0 THEN tblInv.decLastPPUnit WHEN 1 THEN tblInv.decStandardCost " &
                            "WHEN 2 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN tblInv.decLastPPUnit ELSE " &
                                "CASE WHEN tblInv.decLastPPUnit < ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) THEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) ELSE " &
                                    "CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END END END " &
                            "WHEN 1 THEN CASE WHEN tblInv.decLastPPUnit > ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN tblInv.decLastPPUnit ELSE " &
                                "CASE WHEN tblInv.decLastPPUnit < ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) THEN ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) ELSE " &
                                    "CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END END END " &
                            "ELSE tblInv.decLastPPUnit END " &
                        "WHEN 3 THEN CASE @SQGPCalcInvLevel WHEN 0 THEN CASE WHEN ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((SELECT CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END FROM tblInvExt EXT WHERE EXT.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = tblOrderDocDT.strLocation),0) END " &
                            "WHEN 1 THEN CASE WHEN CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END = 0 THEN tblInv.decLastPPUnit ELSE ISNULL((CASE tblInv.decSumOnHand WHEN 0 THEN 0 ELSE tblInv.decSumValue / tblInv.decSumOnHand END),0) END " &
                            "ELSE tblInv.decLastPPUnit END " &
                    "ELSE tblInv.decLastPPUnit END END AS decGPCalc, " &
                   "tblInv.bitVoucherEnabled, " &
                   "ISNULL(tblInv.strVoucherCode, '') AS strVoucherCode, " &
                   "tblInv.strDimProCode," &
                   "tblInv.strUnitOfMeasure, " &
                   "ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitDimensionExist, " &
                   "tblInv.bitAutoBuild, " &
                   "tblInv.bitAutoBuildSameLoc, " &
                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decLastPPUnit ) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildLRC, " &
                   "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT SUM(INV.decStandardCost) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildSC, " &
                       "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber AND EXT.strLocName = @SQLocName),0) END AS bitAutoBuildMALocDef, " &
                       "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE EXT.decOnHand WHEN 0 THEN 0 ELSE EXT.decValue / EXT.decOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber INNER JOIN tblInvExt EXT ON INV.strPartNumber = EXT.strPartNumber AND BOM.strLocName = EXT.strLocName WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS decAutoBuildMALocation, " &
                       "CASE WHEN tblInv.bitAutoBuild = 0 THEN 0 ELSE ISNULL((SELECT ISNULL(SUM(CASE INV.decSumOnHand WHEN 0 THEN 0 ELSE INV.decSumValue / INV.decSumOnHand END),0) FROM tblInvBOM BOM INNER JOIN tblInv INV ON BOM.strPartItemNumber = INV.strPartNumber WHERE BOM.strPartNumber = tblInv.strPartNumber),0) END AS bitAutoBuildMAMain, " &
                   "tblOrderDocPGDT.strLocation AS strLocationGRV, tblOrderDocPGDT.intLineNo AS intLineNoGRV," &
                   "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.strBinCode AS VARCHAR(MAX)) FROM tblInvLocBin" & vbTab & "WHERE tblInvLocBin.lngId IN " &
                   "(SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo )FOR XML PATH('')), 1, 1, ''), '') AS strBinCodeGRV ," &
                   "ISNULL(STUFF((SELECT ',' + CAST(tblInvLocBin.lngId AS VARCHAR(MAX)) FROM tblInvLocBin" & vbTab & "WHERE tblInvLocBin.lngId IN " &
                   "(SELECT lngBinId FROM tblOrderDocPGDTBin WHERE tblOrderDocPGDTBin.strOrdPGDocID = tblOrderDocPGDT.strOrdPGDocID" & vbTab & "AND tblOrderDocPGDTBin.intLineNo = tblOrderDocPGDT.intLineNo)FOR XML PATH('')), 1, 1, ''), '') AS lngBinIdGRV," &
                   "tblOrderDocPGDT.decBuyGRVQtyRemain,tblOrderDocPGDT.decStockGRVQtyRemain,tblOrderDocPGDT.decBuyQtyRemain,tblOrderDocPGDT.decStockQtyRemain,tblOrderDocPGDT.decBuyQty,tblOrderDocPGDT.decStockQty FROM tblOrderDocDT INNER JOIN " &
                   "tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN " &
                   "tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND " &
                   "tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo LEFT JOIN " &
                   "tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType INNER JOIN tblOrderDocPGDT ON tblOrderDocDT.strOrdDocID=tblOrderDocPGDT.strOrdSODocID and tblOrderDocDT.strPartNumber=tblOrderDocPGDT.strPartNumber AND tblOrderDocDT.intLineNo = tblOrderDocPGDT.intSODocItemLineNo WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.decQtyRemaining <> 0 AND tblOrderDocPGDT.decBuyGRVQtyRemain <> 0 AND tblOrderDocPGDT.strOrdPGDocID=@SQDocGRVNumber " &
                   "ORDER BY tblOrderDocDT.intLineNo", cn)

            End If

            ' The header and line commands both get the same order number. The line command also
            ' gets the form's GP settings, the default inventory location used only by the
            ' auto-build default-location average, and the GRV number.
            cmdSQConv.Parameters.AddWithValue("@SQDocNumber", strExistingSOSQNumber)
            cmdDTSQ.Parameters.AddWithValue("@SQDocNumber", strExistingSOSQNumber)
            cmdDTSQ.Parameters.AddWithValue("@SQGPCalcInvLevel", GPCalcInvLevel)
            cmdDTSQ.Parameters.AddWithValue("@SQGPCalcLPP", GPCalcLPP)
            cmdDTSQ.Parameters.AddWithValue("@SQLocName", strDefaultInvLocation)
            cmdDTSQ.Parameters.AddWithValue("@SQDocGRVNumber", GRVDocNumber)

            If dicGRVBins.Count > 0 Then
                ' Drops the trailing comma, so "3,5,8," becomes "3,5,8". If the string holds no
                ' comma, LastIndexOf gives -1 and Remove throws, which the outer Catch reports
                ' before clearing the form.
                strLineNos = strLineNos.Remove(strLineNos.LastIndexOf(","))
                cmdDTSQ.Parameters.AddWithValue("@SQstrLineNos", strLineNos)
            End If

            Dim dreDocSQConv As DataTableReader
            ' The header reader is advanced once without checking the result. If the order is not
            ' found, the first Item access throws and the outer Catch clears the form.
            dreDocSQConv = JSqlCommand.ExecuteReader(cmdSQConv)
            dreDocSQConv.Read()

            Dim blnIsForeign As Boolean

            ' Decides, for the header totals and for every line, whether the F-suffixed
            ' foreign-currency columns or the plain columns are read.
            blnIsForeign = dreDocSQConv.Item("bitIsForeign")

            Dim objTempDAL As Global.Palladium.DAL.DAL
            Dim objTempDocument As Global.Palladium.DAL.Document
            Dim lstTempDataTable As List(Of Global.Palladium.DAL.Document)

            ' The order number is shown here only for now; after the first block, txtDocNumber is
            ' replaced by GetNextDocNumber.
            txtDocNumber.Text = dreDocSQConv.Item("strOrdDocID")
            convertDocNum = dreDocSQConv.Item("strOrdDocID")

            ' Attachment records stored under the order number are looked up through the DAL with
            ' its own connection string, independent of cn.
            objTempDAL = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            objTempDocument = New Global.Palladium.DAL.Document
            objTempDocument.strDocumentNumber = dreDocSQConv.Item("strOrdDocID")

            lstTempDataTable = objTempDAL.Documents_Search(objTempDocument)

            ' Each found attachment record is saved again with strTempGuid as its document number
            ' and lngDocumentID set to Nothing. The loop variable reuses objTempDocument, so the
            ' search template object is replaced on the first pass.
            For Each objTempDocument In lstTempDataTable
                objTempDocument.strDocumentNumber = strTempGuid
                objTempDocument.lngDocumentID = Nothing
                objTempDAL.Documents_Save(objTempDocument)
            Next

            'CR convert
            If CStr(dreDocSQConv.Item("strOrdDocID")).StartsWith("CR") Then

                ' Order numbers starting with CR mark a credit-request conversion. Their lines get
                ' zero ordered and remaining quantities in columns 60 and 61, and the bookmark box
                ' is hidden afterwards.
                blnCreditRequestConvert = True

            Else

                blnCreditRequestConvert = False

            End If

            ' Assigning a date outside MinDate..MaxDate throws. The Catch first raises MaxDate
            ' when needed, then sets MinDate to the stored date, which keeps MinDate no greater
            ' than MaxDate, and assigns it again. After this path, dates earlier than the stored
            ' one can no longer be picked.
            Try
                dtpReqDate.Value = dreDocSQConv.Item("dteRequired")
            Catch
                If dtpReqDate.MaxDate < dreDocSQConv.Item("dteRequired") Then
                    dtpReqDate.MaxDate = dreDocSQConv.Item("dteRequired")
                End If

                dtpReqDate.MinDate = dreDocSQConv.Item("dteRequired")
                dtpReqDate.Value = dreDocSQConv.Item("dteRequired")
            End Try

            ' Customer, sold-to and ship-to text come straight from the order. The customer lookup
            ' button is disabled later, so the customer stays the one from the order.
            txtCustNumber.Text = dreDocSQConv.Item("strCustName")
            txtCustomerInfo.Text = dreDocSQConv.Item("strSoldTo")
            txtShipTo.Text = dreDocSQConv.Item("strShipTo")

            ' An empty reference falls back to the order number, so the new document's reference
            ' always names a source.
            If Len(CStr(dreDocSQConv.Item("strReference"))) = 0 Then
                txtReference.Text = strExistingSOSQNumber
            Else
                txtReference.Text = dreDocSQConv.Item("strReference")
            End If

            ' Header subtotal, VAT and total are copied as stored. They are recomputed later by
            ' CalcTotals once every line is in place.
            If blnIsForeign = False Then
                nudSubTotal.Value = dreDocSQConv.Item("decSubTotal")
                nudVAT.Value = dreDocSQConv.Item("decVAT")
                nudTotal.Value = dreDocSQConv.Item("decTotal")
            Else
                nudSubTotal.Value = dreDocSQConv.Item("decSubTotalF")
                nudVAT.Value = dreDocSQConv.Item("decVATF")
                nudTotal.Value = dreDocSQConv.Item("decTotalF")
            End If
            txtNotes.Text = dreDocSQConv.Item("strNotes")
            ' FindString is a prefix match and returns -1 when nothing matches, which leaves no
            ' salesperson selected, the same as a null value.
            If Not IsDBNull(dreDocSQConv.Item("strSalesName")) Then
                cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(CStr(dreDocSQConv.Item("strSalesName")))
            Else
                cboSalesPerson.SelectedIndex = -1
            End If

            txtAddInfo.Text = dreDocSQConv.Item("strAddInfo")
            nudExchange.Value = dreDocSQConv.Item("decExchange")
            strTermNo = CStr(dreDocSQConv.Item("strTerm"))

            If Not IsDBNull(dreDocSQConv.Item("intDept")) Then
                ' Index 0 is skipped. Each item's text up to the first space must convert to an
                ' integer, or CInt throws. If several items match, the last one stays selected.
                For Idx As Integer = 1 To cboDepartment.Items.Count - 1
                    If CInt(Split(CStr(cboDepartment.Items(Idx)), " ")(0)) = CInt(dreDocSQConv.Item("intDept")) Then cboDepartment.SelectedIndex = Idx
                Next
            Else
                ' A null department selects item 0, the one entry the matching loop never tests.
                cboDepartment.SelectedIndex = 0
            End If
            ' FindStringExact returns -1 for a stored value not in the list, which leaves that
            ' user field unselected instead of failing.
            cboField1.SelectedIndex = cboField1.FindStringExact(dreDocSQConv.Item("strField1"))
            cboField2.SelectedIndex = cboField2.FindStringExact(dreDocSQConv.Item("strField2"))
            cboField3.SelectedIndex = cboField3.FindStringExact(dreDocSQConv.Item("strField3"))
            cboField4.SelectedIndex = cboField4.FindStringExact(dreDocSQConv.Item("strField4"))
            cboField5.SelectedIndex = cboField5.FindStringExact(dreDocSQConv.Item("strField5"))
            cboField6.SelectedIndex = cboField6.FindStringExact(dreDocSQConv.Item("strField6"))
            cboField7.SelectedIndex = cboField7.FindStringExact(dreDocSQConv.Item("strField7"))
            cboField8.SelectedIndex = cboField8.FindStringExact(dreDocSQConv.Item("strField8"))
            cboField9.SelectedIndex = cboField9.FindStringExact(dreDocSQConv.Item("strField9"))
            cboField10.SelectedIndex = cboField10.FindStringExact(dreDocSQConv.Item("strField10"))
            cboField11.SelectedIndex = cboField11.FindStringExact(dreDocSQConv.Item("strField11"))
            cboField12.SelectedIndex = cboField12.FindStringExact(dreDocSQConv.Item("strField12"))
            ' Both date fields are assigned directly, without the MinDate/MaxDate recovery used
            ' for the required date.
            dtpField13.Value = dreDocSQConv.Item("dteField13")
            dtpField14.Value = dreDocSQConv.Item("dteField14")

            ' blnIsDiscountSetOnCust is True only for the duration of this assignment, so any code
            ' reacting to a change of nudDiscountPerc sees it set. A percentage of zero or less
            ' leaves the control untouched.
            If CDec(dreDocSQConv.Item("decDiscPerc")) > 0 Then
                blnIsDiscountSetOnCust = True
                nudDiscountPerc.Value = dreDocSQConv.Item("decDiscPerc")
                blnIsDiscountSetOnCust = False
            End If

            ' decOverallDisc always receives the stored percentage, including zero, unlike the
            ' control above.
            decOverallDisc = dreDocSQConv.Item("decDiscPerc")

            If blnIsForeign = False Then
                ' The overall discount amount comes from the local or the F-suffixed column
                ' according to blnIsForeign.
                nudDiscount.Value = dreDocSQConv.Item("decDiscAmt")
            Else
                nudDiscount.Value = dreDocSQConv.Item("decDiscAmtF")
            End If

            ' Kept only when present; otherwise strSalesFQDocNumber keeps whatever value it
            ' already had.
            If Not IsDBNull(dreDocSQConv.Item("strOrdFQDocID")) Then strSalesFQDocNumber = dreDocSQConv.Item("strOrdFQDocID")


            If Not IsDBNull(dreDocSQConv.Item("strStatusTypeCode")) Then
                ' SelectedValue goes through the combo's value member, so the status code rather
                ' than its display text must match.
                cboStatusType.SelectedValue = CStr(dreDocSQConv.Item("strStatusTypeCode"))
            Else
                cboStatusType.SelectedIndex = -1
            End If
            chkBookmark.Checked = dreDocSQConv.Item("bitBookmark")
            If Not IsDBNull(dreDocSQConv.Item("strCNReasonCode")) Then
                ' Prefix match on the credit-note reason code; no match gives -1, which clears the
                ' selection.
                cboCNReason.SelectedIndex = cboCNReason.FindString(CStr(dreDocSQConv.Item("strCNReasonCode")))
            Else
                cboCNReason.SelectedIndex = -1
            End If
            If Not IsDBNull(dreDocSQConv.Item("strDelMethodCode")) Then

                ' Only stored for now; it is applied after PopulateCboDelMethods has refilled
                ' cboDelMethods, and only if that combo is visible.
                strDelMethNo = CStr(dreDocSQConv.Item("strDelMethodCode"))

            End If

            'Weight
            If blnActivateProcessingDoc Then
                ' Header weights are loaded only when processing documents are active; otherwise
                ' the weight controls keep their current values.
                nudWeightCL.Value = dreDocSQConv.Item("decTotalWeight")
                nudVolumetricCL.Value = dreDocSQConv.Item("decTotalVolWeight")
            End If


            If blnIsForeign = False Then
                ' Delivery cost follows the same local or foreign column choice as the other
                ' header amounts.
                nudDeliveryCost.Value = dreDocSQConv.Item("decDeliveryCost")
            Else
                nudDeliveryCost.Value = dreDocSQConv.Item("decDeliveryCostF")
            End If
            ' Any failure while selecting the delivery location, such as a value the combo does
            ' not hold, is swallowed here. strLocNo is applied again after the customer's
            ' locations have been reloaded.
            Try

                If Not IsDBNull(dreDocSQConv.Item("strStoreNumber")) Then
                    strLocNo = CStr(dreDocSQConv.Item("strStoreNumber"))

                    If (strLocNo <> "") Then
                        cboDelLocations.SelectedValue = strLocNo
                    Else
                        cboDelLocations.SelectedIndex = -1
                    End If
                Else
                    cboDelLocations.SelectedIndex = -1
                End If
            Catch
            End Try

            If Not IsDBNull(dreDocSQConv.Item("strEDI")) Then
                ' A null EDI value becomes an empty string, so strEDI is never left as DBNull.
                strEDI = dreDocSQConv.Item("strEDI")
            Else
                strEDI = ""
            End If
            ' The header reader is closed before the line reader is opened on the same connection.
            dreDocSQConv.Close()

            ' Grid painting is suspended until this block's Finally turns it back on, whether the
            ' load succeeds or fails.
            flxSales.Redraw = False
            Dim intLineNo As Integer = 0

            Dim dreDocDTSO As DataTableReader
            dreDocDTSO = JSqlCommand.ExecuteReader(cmdDTSQ)

            Do While dreDocDTSO.Read
                ' A grid row is added for every record and removed again for the two special
                ' kinds, so Rows.Count - 1 always names the row just added.
                Dim NewRow As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add()

                ' A discount-tax record only sets nudDiscountVAT from the local or foreign tax
                ' column and leaves no grid row.
                If dreDocDTSO.Item("bitDiscountTax") = True Then
                    If blnIsForeign = False Then
                        nudDiscountVAT.Value = dreDocDTSO.Item("decLineTaxAmt")
                    Else
                        nudDiscountVAT.Value = dreDocDTSO.Item("decLineTaxAmtF")
                    End If

                    flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                    'Do not add if it is flagged for discount tax
                ElseIf dreDocDTSO.Item("bitDelCost") = True Then

                    If blnIsForeign = False Then
                        dtDeliveryCosts.Rows.Add(New Object() {
                                          True,
                                          CStr(dreDocDTSO.Item("strPartNumber")),
                                          CStr(dreDocDTSO.Item("strPartDesc")),
                                          CDec(dreDocDTSO.Item("decPriceEaInc")),
                                          CStr(dreDocDTSO.Item("strTaxCode")),
                                          CStr(dreDocDTSO.Item("intBillingMethod"))
                                          })
                    Else
                        dtDeliveryCosts.Rows.Add(New Object() {
                                         True,
                                         CStr(dreDocDTSO.Item("strPartNumber")),
                                         CStr(dreDocDTSO.Item("strPartDesc")),
                                         CDec(dreDocDTSO.Item("decEaIncTaxF")),
                                         CStr(dreDocDTSO.Item("strTaxCode")),
                                         CStr(dreDocDTSO.Item("intBillingMethod"))
                                         })
                    End If

                    flxSales.Rows.Remove(flxSales.Rows.Count - 1)
                Else
                    ' Column 0 holds the GRV line number rather than the order line; the order
                    ' line goes to column 94 further down. Column 82 holds the position among kept
                    ' lines.
                    intLineNo = intLineNo + 1
                    NewRow.Item(0) = CInt(dreDocDTSO.Item("intLineNoGRV"))
                    NewRow.Item(82) = intLineNo
                    NewRow.Item(1) = CStr(dreDocDTSO.Item("strPartNumber"))
                    ' The location comes from the GRV line, not the order line, and is kept both
                    ' in column 3 and in column 85.
                    NewRow.Item(3) = CStr(dreDocDTSO.Item("strLocationGRV"))
                    NewRow.Item(85) = CStr(dreDocDTSO.Item("strLocationGRV"))

                    'Adding Bin Items
                    NewRow.Item(2) = CStr(dreDocDTSO.Item("strPartDesc"))
                    ' The quantity in column 4, with a copy in column 83, comes from the map when
                    ' it has entries. Otherwise it is the GRV's remaining buy quantity. The
                    ' order's own remaining quantity goes to column 49.
                    If dicGRVBins.Count > 0 Then
                        NewRow.Item(4) = dicGRVBins.Item(CInt(dreDocDTSO.Item("intLineNoGRV")))
                        NewRow.Item(83) = dicGRVBins.Item(CInt(dreDocDTSO.Item("intLineNoGRV")))
                    Else
                        NewRow.Item(4) = CDec(dreDocDTSO.Item("decBuyGRVQtyRemain"))
                        NewRow.Item(83) = CDec(dreDocDTSO.Item("decBuyGRVQtyRemain"))
                    End If

                    NewRow.Item(49) = CDec(dreDocDTSO.Item("decQtyRemaining"))

                    NewRow.Item(7) = CStr(dreDocDTSO.Item("strUnit"))
                    NewRow.Item(15) = CInt(dreDocDTSO.Item("intType"))

                    ' The inclusive unit price goes to column 8 and to column 44 as a second copy.
                    ' A zero price in either currency sets the zero-price warning flag.
                    If blnIsForeign = False Then
                        NewRow.Item(8) = CDec(dreDocDTSO.Item("decPriceEaInc"))
                        NewRow.Item(44) = CDec(dreDocDTSO.Item("decPriceEaInc"))
                        If CDec(dreDocDTSO.Item("decPriceEaInc")) = 0 Then blnSellingIsZero = True
                    Else
                        NewRow.Item(8) = CDec(dreDocDTSO.Item("decEaIncTaxF"))
                        NewRow.Item(44) = CDec(dreDocDTSO.Item("decEaIncTaxF"))
                        If CDec(dreDocDTSO.Item("decEaIncTaxF")) = 0 Then blnSellingIsZero = True
                    End If

                    ' A null tax code is stored as an empty string, so later CStr reads of column
                    ' 11 do not fail.
                    If Not IsDBNull(dreDocDTSO.Item("strTaxCode")) Then
                        NewRow.Item(11) = CStr(dreDocDTSO.Item("strTaxCode"))
                    Else
                        NewRow.Item(11) = ""
                    End If
                    ' Line tax and inclusive line total use the same local or foreign choice as
                    ' the price.
                    If blnIsForeign = False Then
                        NewRow.Item(12) = CDec(dreDocDTSO.Item("decLineTaxAmt"))
                        NewRow.Item(13) = CDec(dreDocDTSO.Item("decLineTotInc"))
                    Else
                        NewRow.Item(12) = CDec(dreDocDTSO.Item("decLineTaxAmtF"))
                        NewRow.Item(13) = CDec(dreDocDTSO.Item("decTotIncTaxF"))
                    End If
                    ' Stored tax objects are deserialised into column 14 until the first failure
                    ' carrying the Int32-to-String message. A SerializationException leaves column
                    ' 14 empty for that row and the load continues. Any other exception also
                    ' leaves it empty and sets the rebuild flag only when its message matches.
                    If blnTaxObjectDeserialisationError = False Then

                        If Not IsDBNull(dreDocDTSO.Item("imgTaxObj")) Then
                            Try
                                NewRow.Item(14) = modTxFunctions.TaxObjectDeserialize(dreDocDTSO.Item("imgTaxObj"))
                            Catch ex As SerializationException
                            Catch ex As Exception
                                Dim strMessage As String = "Object of type 'System.Int32' cannot be converted to type 'System.String'."
                                If ex.Message.Equals(strMessage) Then
                                    blnTaxObjectDeserialisationError = True
                                End If
                            End Try
                        End If
                    End If
                    ' Inventory fields 1-6 and line fields 1-12 are copied into consecutive
                    ' columns starting at column 18.
                    NewRow.Item(18) = CStr(dreDocDTSO.Item("strInvField1"))
                    NewRow.Item(19) = CStr(dreDocDTSO.Item("strInvField2"))
                    NewRow.Item(20) = CStr(dreDocDTSO.Item("strInvField3"))
                    NewRow.Item(21) = CStr(dreDocDTSO.Item("strInvField4"))
                    NewRow.Item(22) = CStr(dreDocDTSO.Item("strInvField5"))
                    NewRow.Item(23) = CStr(dreDocDTSO.Item("strInvField6"))
                    NewRow.Item(24) = CStr(dreDocDTSO.Item("strLineField1"))
                    NewRow.Item(25) = CStr(dreDocDTSO.Item("strLineField2"))
                    NewRow.Item(26) = CStr(dreDocDTSO.Item("strLineField3"))
                    NewRow.Item(27) = CStr(dreDocDTSO.Item("strLineField4"))
                    NewRow.Item(28) = CStr(dreDocDTSO.Item("strLineField5"))
                    NewRow.Item(29) = CStr(dreDocDTSO.Item("strLineField6"))
                    NewRow.Item(30) = CStr(dreDocDTSO.Item("strLineField7"))
                    NewRow.Item(31) = CStr(dreDocDTSO.Item("strLineField8"))
                    NewRow.Item(32) = CStr(dreDocDTSO.Item("strLineField9"))
                    NewRow.Item(33) = CStr(dreDocDTSO.Item("strLineField10"))
                    NewRow.Item(34) = CStr(dreDocDTSO.Item("strLineField11"))
                    NewRow.Item(35) = CStr(dreDocDTSO.Item("strLineField12"))
                    ' The line discount percentage goes to column 9 with a copy in column 45. The
                    ' amount in column 36 follows the currency choice.
                    NewRow.Item(9) = CDec(dreDocDTSO.Item("decLineDiscPerc"))
                    NewRow.Item(45) = CDec(dreDocDTSO.Item("decLineDiscPerc"))
                    If blnIsForeign = False Then
                        NewRow.Item(36) = CDec(dreDocDTSO.Item("decLineDiscAmt"))
                    Else
                        NewRow.Item(36) = CDec(dreDocDTSO.Item("decLineDiscAmtF"))
                    End If
                    NewRow.Item(37) = False
                    NewRow.Item(38) = CStr(dreDocDTSO.Item("strProjNumber"))
                    ' Columns 39 and 47 both get the GRV's remaining stock quantity, and column 41
                    ' the GRV stock quantity. Column 39 is later compared with stock available
                    ' when a sales order is checked.
                    NewRow.Item(39) = CDec(dreDocDTSO.Item("decStockQtyRemain"))
                    NewRow.Item(40) = CStr(dreDocDTSO.Item("strStockUnit"))
                    NewRow.Item(41) = CDec(dreDocDTSO.Item("decStockQty"))

                    ' Column 43 decides whether serials or lots are tracked. Invoices and credit
                    ' notes follow the item's serial-type flag. Sales orders follow it only when
                    ' the serial type has dimensions. Every other transaction type stores False.
                    If TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote Or TransactionType = SalesType.SalesOrder Then
                        If TransactionType = SalesType.SalesOrder Then

                            If dreDocDTSO.Item("bitDimensionExist") = True Then
                                NewRow.Item(43) = CBool(dreDocDTSO.Item("bitInvSerialType"))
                            Else
                                NewRow.Item(43) = False
                            End If
                        Else
                            NewRow.Item(43) = CBool(dreDocDTSO.Item("bitInvSerialType"))
                        End If
                    Else
                        NewRow.Item(43) = False
                    End If

                    NewRow.Item(47) = CDec(dreDocDTSO.Item("decStockQtyRemain"))
                    nudDiscountVAT.Value = 0

                    ' Auto-build flag in column 89; the cost selection below also reads it from
                    ' the record.
                    NewRow.Item(89) = CBool(dreDocDTSO.Item("bitAutoBuild"))

                    ' Printing items take the buyout cost as their line cost in column 48.
                    If CInt(NewRow.Item(15)) = PL_InvItemType.iPrintingItem Then
                        NewRow.Item(48) = CDec(dreDocDTSO.Item("decBuyoutCost"))
                    ElseIf NewRow.Item(15) = PL_InvItemType.iPrintingItem Then
                        NewRow.Item(48) = CDec(dreDocDTSO.Item("decStandardCost"))
                    Else
                        ' For other items, the line cost is decGPCalc from the query unless the
                        ' item is auto-built. In that case the cost is chosen here from the
                        ' component sums, following the same rules the SQL uses for single items.
                        Dim decLineRecCostEx As Decimal = 0
                        '// IF AUTO BUILD
                        If dreDocDTSO.Item("bitAutoBuild") = False Then
                            'Get Normal Result
                            decLineRecCostEx = dreDocDTSO.Item("decGPCalc")
                        Else
                            'AUTO BUILD

                            If CInt(NewRow.Item(15)) = PL_InvItemType.iKit Then
                                ' Auto-built kits always use the summed component standard cost,
                                ' whatever the GP setting.
                                decLineRecCostEx = dreDocDTSO.Item("decAutoBuildSC")
                            Else
                                ' Last received cost and standard cost map to the LRC and SC
                                ' component sums. MovingAverage takes the larger of the LRC sum
                                ' and the chosen average, for example LRC 40 against average 55
                                ' gives 55 and 60 against 55 gives 60. When the two are equal, the
                                ' average is used unless it is zero.
                                Select Case GPCalcLPP
                                    Case PL_GPCalcLPP.LastReceivedCost
                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                    Case PL_GPCalcLPP.StandardCost
                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildSC")
                                    Case PL_GPCalcLPP.MovingAverage
                                        Select Case GPCalcInvLevel
                                            Case PL_GPCalcInvLevel.Location
                                                ' When bitAutoBuildSameLoc is False, the component
                                                ' averages at the default location are used; when
                                                ' True, the averages at each BOM row's own location.
                                                If dreDocDTSO.Item("bitAutoBuildSameLoc") = False Then
                                                    If CDec(dreDocDTSO.Item("decAutoBuildLRC")) > CDec(dreDocDTSO.Item("bitAutoBuildMALocDef")) Then
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                    ElseIf CDec(dreDocDTSO.Item("decAutoBuildLRC")) < CDec(dreDocDTSO.Item("bitAutoBuildMALocDef")) Then
                                                        decLineRecCostEx = dreDocDTSO.Item("bitAutoBuildMALocDef")
                                                    Else
                                                        If CDec(dreDocDTSO.Item("bitAutoBuildMALocDef")) = 0 Then
                                                            decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                        Else
                                                            decLineRecCostEx = dreDocDTSO.Item("bitAutoBuildMALocDef")
                                                        End If
                                                    End If
                                                Else
                                                    If CDec(dreDocDTSO.Item("decAutoBuildLRC")) > CDec(dreDocDTSO.Item("decAutoBuildMALocation")) Then
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                    ElseIf CDec(dreDocDTSO.Item("decAutoBuildLRC")) < CDec(dreDocDTSO.Item("decAutoBuildMALocation")) Then
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildMALocation")
                                                    Else
                                                        If CDec(dreDocDTSO.Item("decAutoBuildMALocation")) = 0 Then
                                                            decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                        Else
                                                            decLineRecCostEx = dreDocDTSO.Item("decAutoBuildMALocation")
                                                        End If
                                                    End If

                                                End If
                                            ' Company level compares the LRC sum with the
                                            ' company-wide component averages using the same
                                            ' larger-of rule.
                                            Case PL_GPCalcInvLevel.Company
                                                If CDec(dreDocDTSO.Item("decAutoBuildLRC")) > CDec(dreDocDTSO.Item("bitAutoBuildMAMain")) Then
                                                    decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                ElseIf CDec(dreDocDTSO.Item("decAutoBuildLRC")) < CDec(dreDocDTSO.Item("bitAutoBuildMAMain")) Then
                                                    decLineRecCostEx = dreDocDTSO.Item("bitAutoBuildMAMain")
                                                Else
                                                    If CDec(dreDocDTSO.Item("bitAutoBuildMAMain")) = 0 Then
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                    Else
                                                        decLineRecCostEx = dreDocDTSO.Item("bitAutoBuildMAMain")
                                                    End If
                                                End If
                                            Case Else
                                                decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                        End Select
                                    ' PreferedSupplierCost has no larger-of comparison. It takes
                                    ' the relevant average when that is nonzero and the LRC sum
                                    ' otherwise, for example average 0 with LRC 40 gives 40.
                                    Case PL_GPCalcLPP.PreferedSupplierCost
                                        Select Case GPCalcInvLevel
                                            Case PL_GPCalcInvLevel.Location
                                                If dreDocDTSO.Item("bitAutoBuildSameLoc") = False Then
                                                    If CDec(dreDocDTSO.Item("bitAutoBuildMALocDef")) = 0 Then
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                    Else
                                                        decLineRecCostEx = dreDocDTSO.Item("bitAutoBuildMALocDef")
                                                    End If
                                                Else
                                                    If CDec(dreDocDTSO.Item("decAutoBuildMALocation")) = 0 Then
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                    Else
                                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildMALocation")
                                                    End If
                                                End If
                                            Case PL_GPCalcInvLevel.Company
                                                If CDec(dreDocDTSO.Item("bitAutoBuildMAMain")) = 0 Then
                                                    decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                                Else
                                                    decLineRecCostEx = dreDocDTSO.Item("bitAutoBuildMAMain")
                                                End If
                                            Case Else
                                                decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                        End Select
                                    ' Any other GP setting falls back to the LRC component sum.
                                    Case Else
                                        decLineRecCostEx = dreDocDTSO.Item("decAutoBuildLRC")
                                End Select

                            End If
                        End If

                        ' Column 48 now holds the line cost that the margin calculation and the
                        ' totals work from.
                        NewRow.Item(48) = decLineRecCostEx
                    End If

                    ' The per-line salesperson goes to columns 52 and 63, only when line-level
                    ' salespeople are enabled and the stored value is not null.
                    If blnSPLineLevel Then
                        If Not IsDBNull(dreDocDTSO.Item("strSalesName")) Then
                            NewRow.Item(52) = CStr(dreDocDTSO.Item("strSalesName"))
                            NewRow.Item(63) = CStr(dreDocDTSO.Item("strSalesName"))
                        End If
                    End If
                    ' Placed after the price and cost columns are filled. The call receives only
                    ' this row's index, with an empty string and 0 for its other arguments.
                    NewRow.Item(10) = GetLineMarginPercentage(NewRow.Index, "", 0)

                    ' Voucher flag, voucher code and dimension profile code come from tblInv
                    ' rather than from the order line.
                    NewRow.Item(53) = CBool(dreDocDTSO.Item("bitVoucherEnabled"))
                    NewRow.Item(54) = CStr(dreDocDTSO.Item("strVoucherCode"))
                    NewRow.Item(55) = CStr(dreDocDTSO.Item("strDimProCode"))

                    'CR convert
                    If blnCreditRequestConvert = True Then

                        ' Credit-request conversions carry zero ordered and remaining quantities,
                        ' so nothing is treated as outstanding from the source.
                        NewRow.Item(60) = 0D
                        NewRow.Item(61) = 0D

                    Else

                        NewRow.Item(60) = CDec(dreDocDTSO.Item("decQty"))
                        NewRow.Item(61) = CDec(dreDocDTSO.Item("decQtyRemaining"))

                    End If

                    ' Extended description, copied as stored.
                    NewRow.Item(62) = CStr(dreDocDTSO.Item("strPartExtendedDesc"))

                    ' Tests the first column returned by tblOrderDocDT.*. If its text contains SO,
                    ' LB or CR, the row is marked with the order flag in column 64 and the id in
                    ' column 66; otherwise with the flag in column 65 and the id in column 67. The
                    ' BOM loop below matches on column 66.
                    If CStr(dreDocDTSO.Item(0)).Contains("SO") Or CStr(dreDocDTSO.Item(0)).Contains("LB") Or CStr(dreDocDTSO.Item(0)).Contains("CR") Then

                        NewRow.Item(64) = True
                        NewRow.Item(65) = False
                        NewRow.Item(66) = CStr(dreDocDTSO.Item("strOrdDocID"))
                        NewRow.Item(67) = ""

                    Else

                        NewRow.Item(64) = False
                        NewRow.Item(65) = True
                        NewRow.Item(66) = ""
                        NewRow.Item(67) = CStr(dreDocDTSO.Item("strOrdDocID"))

                    End If

                    'Set GRV Values
                    NewRow.Item(91) = True
                    ' Columns 91 to 94 tie the row to its source: the GRV flag, the GRV number,
                    ' the GRV line number and the order line number.
                    NewRow.Item(92) = GRVDocNumber
                    NewRow.Item(93) = CInt(dreDocDTSO.Item("intLineNoGRV"))
                    NewRow.Item(94) = CInt(dreDocDTSO.Item("intLineNo"))

                    'GRV
                    NewRow.Item(86) = CStr(dreDocDTSO.Item("strBinCodeGRV"))
                    If CStr(dreDocDTSO.Item("strBinCodeGRV")).Contains(",") Then
                        NewRow.Item(5) = "<Multiple>"
                    Else
                        NewRow.Item(5) = CStr(dreDocDTSO.Item("strBinCodeGRV"))
                    End If

                    ' The query already turns missing bin ids into an empty string, so the
                    ' whitespace test is what stores "" in column 84 when the GRV line has no
                    ' bins.
                    If Not (IsNothing(dreDocDTSO.Item("lngBinIdGRV"))) And Not String.IsNullOrWhiteSpace(CStr(dreDocDTSO.Item("lngBinIdGRV"))) Then
                        NewRow.Item(84) = CStr(dreDocDTSO.Item("lngBinIdGRV"))
                    Else
                        NewRow.Item(84) = ""
                    End If

                    'Line Composite Product NO Trigger
                    NewRow.Item(68) = True

                    If blnActivateProcessingDoc Then
                        ' Item and volumetric weights are copied only when processing documents
                        ' are active; otherwise both are zero.
                        NewRow.Item(70) = CDec(dreDocDTSO.Item("decItemWeight"))
                        NewRow.Item(71) = CDec(dreDocDTSO.Item("decVolumetricWeight"))
                    Else
                        NewRow.Item(70) = 0D
                        NewRow.Item(71) = 0D
                    End If
                    ' Unit of measure from tblInv, independent of the order line's sell unit in
                    ' column 7.
                    NewRow.Item(72) = CStr(dreDocDTSO.Item("strUnitOfMeasure"))

                    'Container (could be used with Processing, Flagging says to reset (Manage Container Items))
                    NewRow.Item(73) = CBool(dreDocDTSO.Item("bitContainerItem"))
                    ' Columns 74 and 75 always start False for converted lines.
                    NewRow.Item(74) = False
                    NewRow.Item(75) = False

                    'Mark As Delivery Cost
                    NewRow.Item(76) = CBool(dreDocDTSO.Item("bitDelCost"))
                    ' Billing method is stored as text, matching the delivery-cost table above.
                    NewRow.Item(77) = CStr(dreDocDTSO.Item("intBillingMethod"))

                    'Dimension SerialNumber
                    NewRow.Item(78) = CBool(dreDocDTSO.Item("bitDimensionExist"))

                    ' A stored transaction-field ID is parsed into column 79. A null or blank one
                    ' is replaced with a newly generated GUID.
                    If Not IsDBNull(dreDocDTSO.Item("uidTransactionFieldID")) And dreDocDTSO.Item("uidTransactionFieldID").ToString <> "00000000-0000-0000-0000-000000000000" Then
                        NewRow.Item(79) = Guid.Parse(dreDocDTSO.Item("uidTransactionFieldID").ToString)
                    Else
                        NewRow.Item(79) = Guid.NewGuid()
                    End If

                    'Print UDP
                    If Not IsDBNull(dreDocDTSO.Item("uidContainerItem")) Then
                        ' The container-item id is copied only when present; otherwise column 80
                        ' keeps whatever the new row holds.
                        NewRow.Item(80) = dreDocDTSO.Item("uidContainerItem")
                    End If
                End If
            Loop
            ' The line reader is closed before the BOM, dimension and image lookups reuse cn.
            dreDocDTSO.Close()

            ' Loads BOM data for the source order. The loop that follows writes row indexes into
            ' any lstBOM and listInvBinExtRowIdBOM entries whose strDocId equals a row's column
            ' 66.
            LoadBOMDoc(strExistingSOSQNumber, "SO")

            ' For each row, entries whose strDocId matches that row's column 66 get the row index.
            ' When several rows hold the same id, the last row processed is the value that stays.
            For idxCounter As Integer = 1 To flxSales.Rows.Count - 1
                If lstBOM IsNot Nothing Then
                    If Not flxSales.Item(idxCounter, 66) Is Nothing Then
                        For Each objBom As InvBOM In lstBOM.Where(Function(x) x.strDocId = CStr(flxSales.Item(idxCounter, 66)))
                            objBom.intMainLineNo = idxCounter
                        Next

                        If (listInvBinExtRowIdBOM IsNot Nothing) Then
                            For Each objBinXT As InvBinExt In listInvBinExtRowIdBOM.Where(Function(x) x.strDocId = CStr(flxSales.Item(idxCounter, 66)))
                                objBinXT.intMainRowId = idxCounter
                            Next
                        End If
                    End If
                End If
            Next

            ' Dimension profiles are rebuilt from scratch for the rows just loaded.
            DimensionsList.Clear()

            Dim xObj As LineDimensionProfile

            For idxCounter As Integer = 1 To flxSales.Rows.Count - 1
                ' Only sales orders with the unavailable-on-hand setting active check stock items
                ' against decAvail at the row's location. A failed lookup counts as 0 available.
                ' If available minus the remaining stock quantity in column 39 is negative and the
                ' setting is Unavailable, the load is cancelled through the outer Catch; for
                ' example, 3 available against 5 needed gives -2.
                If TransactionType = SalesType.SalesOrder And CBool(SOUnavailableOnHand) And flxSales.Item(idxCounter, 15) = PL_InvItemType.iItem Then
                    Dim decAvailQty As Decimal = 0
                    Try
                        Dim cmdAvailQty As New SqlCommand("SELECT decAvail FROM tblInvExt WHERE strPartNumber = @SQstrPartNumber AND strLocName = @SQstrLocName", cn)
                        cmdAvailQty.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxSales.Item(idxCounter, 1)))
                        cmdAvailQty.Parameters.AddWithValue("@SQstrLocName", CStr(flxSales.Item(idxCounter, 3)))
                        decAvailQty = CDec(cmdAvailQty.ExecuteScalar)
                    Catch
                        decAvailQty = 0
                    End Try
                    If (decAvailQty - CDec(flxSales.Item(idxCounter, 39))) < 0 Then
                        If SOUnavailableOnHand = PL_SOUnavailable.Unavailable Then
                            Throw New InvalidUserOperationException("Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Sales Order. Transaction Cancelled." & vbCrLf & "Item (" & CStr(flxSales.Item(idxCounter, 1)) & ")")

                        End If
                    End If
                End If

                ' Counts the part's images into column 51. btnViewImages is set on every row, so
                ' its final state reflects the last row.
                Dim objPartCmd As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
                objPartCmd.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(idxCounter, 1)))
                Dim objPartCount As Object = objPartCmd.ExecuteScalar()

                Dim intImageCountTemp As Integer = 0
                If Integer.TryParse(objPartCount.ToString, intImageCountTemp) Then
                    flxSales.Item(idxCounter, 51) = intImageCountTemp
                    btnViewImages.Enabled = intImageCountTemp > 0
                End If

                ' Dimensions are keyed by DocNumber and the GRV line number in column 0. A row
                ' with results gets a new GUID in column 69, and that GUID links it to its
                ' LineDimensionProfile in DimensionsList.
                Dim cmdRecallDimensions As New SqlCommand("SELECT intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible, bitAllowEditing FROM tblInvoiceDocDimensions " &
                                                          "WHERE strInvDocID = @SQstrInvDocID AND intDocLineNo = @SQintDocLineNo", cn)
                cmdRecallDimensions.Parameters.AddWithValue("@SQstrInvDocID", DocNumber)
                cmdRecallDimensions.Parameters.AddWithValue("@SQintDocLineNo", CInt(flxSales.Item(idxCounter, 0)))
                Dim RecdtRecallDimen As SqlDataReader
                RecdtRecallDimen = cmdRecallDimensions.ExecuteReader

                If RecdtRecallDimen.HasRows Then
                    flxSales.Item(idxCounter, 69) = Guid.NewGuid

                    xObj = New LineDimensionProfile With {.DocGUID = flxSales.Item(idxCounter, 69)}

                    Do While RecdtRecallDimen.Read
                        ' Each record becomes a Dimensions entry with line, column, value,
                        ' heading, visibility and edit flag, read by ordinal in the SELECT order.
                        Dim lineDim As New Dimensions With {.LineNo = CInt(RecdtRecallDimen.Item(0)),
                                                    .ColNo = CInt(RecdtRecallDimen.Item(1)),
                                                    .Value = CDec(RecdtRecallDimen.Item(2)),
                                                    .ColHeading = CStr(RecdtRecallDimen.Item(3)),
                                                    .Visible = CBool(RecdtRecallDimen.Item(4)),
                                                    .AllowEditing = CBool(RecdtRecallDimen.Item(5))}
                        xObj.ProfileItems.Add(lineDim)
                    Loop
                    DimensionsList.Add(xObj)

                End If
                ' The reader is closed for every row, found or not, because only one open reader
                ' per connection is used here.
                RecdtRecallDimen.Close()
            Next

            'Margin
            CalcMarginTotals()

            'Load Serials/Lots Into Grid
            For idxSerialCounter As Integer = 1 To flxSales.Rows.Count - 1


                ' Only rows flagged for tracking in column 43 load serials. Each one gets its own
                ' new clSerialNumbers collection.
                If CBool(flxSales.Item(idxSerialCounter, 43)) = True Then

                    ' Reads the GRV's serial and lot records for one GRV line. The appended
                    ' columns give the serial type, the dimension flag and text (only for serial
                    ' type 0), the bin id and the bin code. Code below reads them by ordinal, from
                    ' 12 to 15, so the column layout of tblOrderDocPGDTSerial must stay as it is.
                    Dim cmdSerialLotCollectionLoad As New SqlCommand("SELECT tblOrderDocPGDTSerial.*," &
                                                          "ISNULL((" & vbTab & "SELECT TYP.intType FROM tblOrderDocPGDT DTL" & vbTab &
                                                          "INNER JOIN tblInv INV ON DTL.strPartNumber = INV.strPartNumber INNER JOIN tblInvSerialTypes TYP ON INV.strInvSerialType = TYP.strInvSerialType" & vbTab &
                                                          "WHERE DTL.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID" & vbTab &
                                                          "AND DTL.intLineNo = tblOrderDocPGDTSerial.intLineNo" & vbTab & "), 0)," &
                                                          "CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 " &
                                                          "THEN ISNULL(tblInvSerialExt.bitDimensionExist, 0)" & vbTab &
                                                          "ELSE 0 END " &
                                                          ",CASE WHEN tblOrderDocPGDTSerial.intSerialLotType = 0 " &
                                                          "THEN ISNULL(tblInvSerialExt.strDimension, '') ELSE '' END" &
                                                          vbTab & ",tblOrderDocPGDTSerial.lngBinID, strBinCode = ISNULL((" & vbTab &
                                                          "SELECT strBinCode FROM tblInvLocBin WHERE lngID = tblOrderDocPGDTSerial.lngBinID),'')" &
                                                          " FROM tblOrderDocPGDT INNER JOIN " &
                                                          "tblOrderDocPGDTSerial ON tblOrderDocPGDT.strOrdPGDocID = tblOrderDocPGDTSerial.strOrdPGDocID " &
                                                          " AND tblOrderDocPGDT.intLineNo = tblOrderDocPGDTSerial.intLineNo LEFT JOIN " &
                                                          "tblInvSerialExt ON tblOrderDocPGDT.strPartNumber = tblInvSerialExt.strPartNumber AND " &
                                                          "tblOrderDocPGDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                                          "WHERE tblOrderDocPGDTSerial.strOrdPGDocID = @SQDocNumber " &
                                                           " AND tblOrderDocPGDTSerial.intLineNo = @SQLineNo ORDER BY tblOrderDocPGDTSerial.lngID ", cn)
                    cmdSerialLotCollectionLoad.Parameters.AddWithValue("@SQDocNumber", GRVDocNumber)
                    ' Serials are looked up on the GRV using column 0, the GRV line number.
                    cmdSerialLotCollectionLoad.Parameters.AddWithValue("@SQLineNo", flxSales.Item(idxSerialCounter, 0))

                    Dim objSerial As clSerialNumber

                    oSerialNumbers = New clSerialNumbers

                    Dim drSerialLoad As DataTableReader

                    drSerialLoad = JSqlCommand.ExecuteReader(cmdSerialLotCollectionLoad)

                    Do While drSerialLoad.Read

                        objSerial = New clSerialNumber

                        ' The serial's LineNumber is the grid row index, not the GRV or order line
                        ' number.
                        objSerial.LineNumber = idxSerialCounter
                        objSerial.SerialNumber = CStr(drSerialLoad(2))

                        ' The location is taken from the grid row, which holds the GRV location.
                        objSerial.Location = CStr(flxSales.Item(idxSerialCounter, 3))

                        objSerial.Quantity = CDec(drSerialLoad(3))
                        objSerial.Unit = CStr(drSerialLoad(4))

                        objSerial.ExpiryDateExists = CBool(drSerialLoad(6))

                        ' The expiry date is read only when the expiry flag is set, so a null date
                        ' on a serial without expiry is never converted.
                        If CBool(drSerialLoad(6)) Then objSerial.ExpiryDate = CDate(drSerialLoad(7))

                        objSerial.SerialLotType = CInt(drSerialLoad(8))

                        objSerial.DimensionExists = CBool(drSerialLoad(12))
                        objSerial.Dimension = CStr(drSerialLoad(13))

                        ' A null bin id becomes 0 and a null bin code becomes an empty string.
                        objSerial.BinID = CLng(IIf(Not drSerialLoad(14) Is DBNull.Value, drSerialLoad(14), 0))
                        objSerial.Bin = CStr(IIf(Not drSerialLoad(15) Is DBNull.Value, drSerialLoad(15), ""))

                        oSerialNumbers.Add(objSerial)

                    Loop

                    drSerialLoad.Close()

                    ' Rows with at least one serial store the collection in UserData and show
                    ' Assigned in column 42. Rows without any show Unassigned.
                    If oSerialNumbers.Count > 0 Then
                        flxSales.Rows(idxSerialCounter).UserData = oSerialNumbers
                        flxSales.Item(idxSerialCounter, 42) = "Assigned"
                    Else
                        If CBool(flxSales.Item(idxSerialCounter, 43)) Then
                            flxSales.Item(idxSerialCounter, 42) = "Unassigned"
                        End If
                    End If
                End If
            Next

            ' Puts the cursor on the first data row, column 3, when at least one row was loaded.
            If flxSales.Rows.Count > 1 Then
                flxSales.Select(1, 3, True)
            End If

            ' Each non-quick-sale row loads its bin items using the column 82 position as line
            ' number. Its GRV bins are then paired by position with their ids, for example codes
            ' "A1,B2" with ids "7,9" pair A1 with 7 and B2 with 9.
            For idxCounter As Integer = 1 To flxSales.Rows.Count - 1

                Dim strPart As String = CStr(flxSales.Item(idxCounter, 1))
                Dim strLoc As String = CStr(flxSales.Item(idxCounter, 3))
                Dim lngLineNo As Integer = CInt(flxSales.Item(idxCounter, 82))

                If CInt(flxSales.Item(idxCounter, 15)) <> PL_InvItemType.iQuickSaleItem Then
                    getAllBinItems(strPart, strLoc, lngLineNo, CInt(flxSales.Item(idxCounter, 15)), txtDocNumber.Text)
                End If


                'Getting Multiple bin ID's for StockPick
                Dim GRVstrBin As String = CStr(flxSales.Item(idxCounter, 86))
                Dim GRVlngID As String

                ' With no bin ids, the single id "0" is used, so the split below still yields one
                ' element to pair with.
                If Not String.IsNullOrEmpty(CStr(flxSales.Item(idxCounter, 84))) Then
                    GRVlngID = CStr(flxSales.Item(idxCounter, 84))
                Else
                    GRVlngID = CStr(0)
                End If

                Dim strSplitBins() As String = GRVstrBin.Split(CChar(","))
                Dim lngSplitBinID() As String = GRVlngID.Split(CChar(","))

                For idxCounterBinID As Integer = 0 To strSplitBins.Count - 1
                    ' Looks up the quantity recorded for this bin on the GRV. The bin id is
                    ' converted with CLng, so each id in the list must be numeric.
                    Dim cmdGRVStockPick As New SqlCommand("SELECT decQty FROM tblOrderDocPGDTBin " &
                                                          "Where strOrdPGDocID = @SQstrOrdDADocID AND intLineNo = @SQintLineNo AND lngBinId = @SQlngBinId", cn)
                    cmdGRVStockPick.Parameters.AddWithValue("@SQstrOrdDADocID", GRVDocNumber)
                    cmdGRVStockPick.Parameters.AddWithValue("@SQintLineNo", idxCounter)
                    cmdGRVStockPick.Parameters.AddWithValue("@SQlngBinId", CLng(lngSplitBinID(idxCounterBinID)))

                    ' When no bin record matches, ExecuteScalar returns Nothing and CDec turns it
                    ' into 0.
                    Dim decStockSold As Decimal = CDec(cmdGRVStockPick.ExecuteScalar)

                    ' Records the bin code, bin id and quantity for this row and part in the bin
                    ' assignment list.
                    UpdateBinQtyAssignList(idxCounter, CStr(flxSales.Item(idxCounter, 1)), strSplitBins(idxCounterBinID), decStockSold, CLng(lngSplitBinID(idxCounterBinID)), False)

                Next
            Next

            ' Runs once, after every row's bins have been recorded.
            PrepareBinForGRVConversion(GRVDocNumber)

        Catch ex As Exception
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
            GetRevisionDetails()
            Return
        Finally
            ' Closing is wrapped so a failure on close cannot hide the original error. Redraw is
            ' restored on every path.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True
        End Try
        ' Reached only when the first block succeeded.
        blnDontCalcTotals = False
        blnPosted = False

        ' The new document number replaces the order number shown. getAllBinItems in the second
        ' block receives this new number through txtDocNumber.
        txtDocNumber.Text = GetNextDocNumber(0)

        ' The BOM is loaded again after the new number, with type QU when the source number
        ' contains QU and SO otherwise.
        LoadBOMDoc(strExistingSOSQNumber, CStr(IIf(strExistingSOSQNumber.Contains("QU"), "QU", "SO")))

        ' Terms are reselected from the stored text only after RetrieveCustomerSettings has run;
        ' FindStringExact gives -1 when the term is not listed.
        RetrieveCustomerSettings(True, False)
        cboTerms.SelectedIndex = cboTerms.FindStringExact(CStr(strTermNo))

        ' Locations and delivery methods are refilled before the stored values are applied. The
        ' delivery method is applied only while its combo is visible.
        RetrieveCustomerLocations()
        PopulateCboDelMethods()

        If cboDelMethods.Visible Then
            cboDelMethods.SelectedIndex = cboDelMethods.FindStringExact(CStr(strDelMethNo))
        End If

        ' An empty location clears the selection; otherwise the stored location is selected again
        ' in the refilled list.
        If strLocNo <> "" Then
            cboDelLocations.SelectedValue = strLocNo
        Else
            cboDelLocations.SelectedIndex = -1
        End If

        SetVATNumber(False)

        ' Payment terms are fetched only when the payment combo is enabled.
        If cboPayment.Enabled = True Then
            FetchPaymentTerms(txtCustNumber.Text)
        End If

        ' Ship-to and delivery location become editable while the customer lookup stays disabled.
        ' Editing delivery methods follows the user's right.
        cboDelLocations.Enabled = True
        txtShipTo.ReadOnly = False
        cboDelMethods.Enabled = (PL_oCurrentUser.AREditDeliveryMethod)
        cmdCustLookup.Enabled = False

        'CR convert
        If blnCreditRequestConvert = True Then
            ' The bookmark box is hidden for credit-request conversions and shown otherwise.
            chkBookmark.Visible = False
        Else
            chkBookmark.Visible = True
        End If

        ' The second block re-reads each part's type, price-change flag and sell-from-stock factor
        ' from tblInv, then rebuilds the line's tax object from its tax code and inclusive total.
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' New rows cannot be added while this block runs. The closing steps decide the grid's
            ' final editing state.
            flxSales.Redraw = False
            flxSales.AllowAddNew = False

            For intTotCtr As Integer = 1 To flxSales.Rows.Count - 1
                If CInt(flxSales.Item(intTotCtr, 15)) <> PL_InvItemType.iQuickSaleItem Then
                    ' Here getAllBinItems receives the grid row index as line number and the new
                    ' document number.
                    getAllBinItems(CStr(flxSales.Item(intTotCtr, 1)), CStr(flxSales.Item(intTotCtr, 3)), intTotCtr, CInt(flxSales.Item(intTotCtr, 15)), txtDocNumber.Text)
                End If

                ' Overwrites columns 15, 16 and 46 with current inventory values. Column 46 is
                ' later the divisor when picked serial quantities are converted.
                Dim cmdItemType As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                cmdItemType.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intTotCtr, 1))).SqlDbType = SqlDbType.NVarChar

                Dim drItemType As DataTableReader
                drItemType = JSqlCommand.ExecuteReader(cmdItemType)
                drItemType.Read()

                ' A part missing from tblInv throws InventoryNotFoundException. The Catch below
                ' shows it, clears the form and returns.
                If drItemType.HasRows Then
                    flxSales.Item(intTotCtr, 15) = CInt(drItemType(0))
                    flxSales.Item(intTotCtr, 16) = CBool(drItemType(1))
                    flxSales.Item(intTotCtr, 46) = CDec(drItemType(2))
                Else
                    Throw New InventoryNotFoundException( _
                            "Item Not Found: " & CStr(flxSales.Item(intTotCtr, 1)))
                End If
                drItemType.Close()

                ' When tax is set up, the line's tax is built from the tax codes, the customer's
                ' exemptions and this part's exemptions read from tblInvEx.
                If oTaxCodes.TaxNotSetup = False Then
                    Dim ocl As New clTaxExemptions
                    ' use this to keep a local copy of the extemption list
                    Dim cmdPartTCExts As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdPartTCExts.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intTotCtr, 1)))
                    Dim drPartTCExts As SqlDataReader
                    drPartTCExts = cmdPartTCExts.ExecuteReader

                    Do While drPartTCExts.Read
                        ocl.Add(CStr(drPartTCExts.Item(0)))
                    Loop
                    drPartTCExts.Close()

                    ' The tax code in column 11 and the inclusive total in column 13 drive the new
                    ' clTaxLine, which replaces any deserialised object in column 14.
                    Dim oStrPTLine As New clTaxLine(oTaxCodes, oCustomerExemptions, ocl)

                    '// post and item\row tax code
                    oStrPTLine.InputTaxCode = CStr(flxSales.Item(intTotCtr, 11))

                    ' Post Line Amount (inc Tax)
                    oStrPTLine.InputLineAmount = CDec(flxSales.Item(intTotCtr, 13))

                    ' Post POST TAX object to Line
                    flxSales.Item(intTotCtr, 14) = oStrPTLine

                    ' With exactly one tax detail and a nonzero stored tax, the stored amount is
                    ' entered into that detail and column 12 takes the resulting total. Otherwise
                    ' column 12 becomes the computed total tax.
                    If oStrPTLine.Count = 1 And CDec(flxSales.Item(intTotCtr, 12)) <> 0 Then
                        oStrPTLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(intTotCtr, 12))
                        flxSales.Item(intTotCtr, 12) = oStrPTLine.ReturnTotalTax
                    Else
                        flxSales.Item(intTotCtr, 12) = oStrPTLine.ReturnTotalTax
                    End If
                Else
                    ' Without tax setup every line's tax code is blanked.
                    flxSales.Item(intTotCtr, 11) = ""
                End If

            Next
        Catch ex As Exception
            ' Failure in the second block shows the error, clears the form and returns before the
            ' pick-ticket steps.
            ErrorDialog.Show(ex, Me, False)
            ClearForm(True, True)
            GetRevisionDetails()
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            flxSales.Redraw = True
        End Try


        ' The terms combo follows the user's credit-control right.
        cboTerms.Enabled = PL_oCurrentUser.ARCreditControl

        ' With departments disabled the combo is off. With them enabled it follows the user's
        ' right to change department.
        If mSystemVariables.PL_DepartmentsEnabled = False Then
            cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
        Else
            If (mSystemVariables.PL_oCurrentUser.ARChangeDept = False) Then
                cboDepartment.Enabled = mSystemVariables.PL_oCurrentUser.ARChangeDept
            Else
                cboDepartment.Enabled = mSystemVariables.PL_DepartmentsEnabled
            End If

        End If
        ' Exchange rate and every user field become editable on the converted document.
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

        ' Grid editing and deleting are turned on here. The IS-term check and the closing steps
        ' can turn them off again.
        flxSales.AllowDelete = True
        flxSales.AllowEditing = True

        mnuViewConvDoc.Enabled = True

        chkBookmark.Enabled = True

        ' frmSOP stays Nothing unless uncleared pick tickets are found. Its presence selects which
        ' of the two reconciliation paths runs.
        Dim frmSOP As frmSalesPickTickets = Nothing
        Dim blnOpenPickTicketsFound As Boolean = False

        ' If Invoice, Look For Any Open Pick Tickets against this SO
        ' and If Found, Warn The User

        If (TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) And Len(strExistingSoNumber) > 0 Then

            ' Only invoices and credit notes with a source order number reach this part.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Lists the order's uncleared pick tickets that are not DA tickets. Any ticket not
                ' yet picked shows No and sets blnOpenPickTicketsFound.
                Dim cmdPickTickets As New SqlCommand( _
                "SELECT strPkTkDocID,dteJournalDate,dtePicked,bitPicked FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 AND bitDA = 0", cn)
                cmdPickTickets.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                Dim drPickTickets As SqlDataReader

                drPickTickets = cmdPickTickets.ExecuteReader

                If drPickTickets.HasRows Then
                    frmSOP = New frmSalesPickTickets
                    Do While drPickTickets.Read
                        Dim lstNewPick As ListViewItem
                        lstNewPick = frmSOP.lvwPickTickets.Items.Add(CStr(drPickTickets(0)))
                        lstNewPick.SubItems.Add(Format(CStr(drPickTickets(1)), "SHORT DATE"))
                        ' A missing picked date is shown as "--" rather than formatted.
                        If Not drPickTickets.IsDBNull(2) Then
                            lstNewPick.SubItems.Add(Format(CStr(drPickTickets(2)), "SHORT DATE"))
                        Else
                            lstNewPick.SubItems.Add("--")
                        End If

                        If CBool(drPickTickets(3)) Then
                            lstNewPick.SubItems.Add("Yes")
                        Else
                            lstNewPick.SubItems.Add("No")
                            blnOpenPickTicketsFound = True
                        End If

                    Loop
                Else
                    frmSOP = Nothing
                End If

                drPickTickets.Close()

            Catch ex As Exception
                ' On error, the form is cleared and the method returns before any warning or
                ' reconciliation.
                ErrorDialog.Show(ex, Me, False)
                ClearForm(True, True)
                Return
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try


            ' Unpicked tickets trigger an OK/Cancel warning. Cancel clears the form and leaves the
            ' method.
            If blnOpenPickTicketsFound = True Then
                If System.Windows.Forms.MessageBox.Show("This sales order has pick tickets associated with it that have not been picked yet. If you continue, the picking tickets associated with this order will not be completed properly. Any picking ticket that has not been picked will not be considered when the comparison is done." & vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, System.Windows.Forms.Application.ProductName, System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                    ClearForm(True, True)
                    Return
                End If
            End If

            If Not frmSOP Is Nothing Then


                ' OK in the pick-ticket dialog opens a per-part comparison first. The quantity
                ' reconciliation further down runs whatever the dialog returned.
                If frmSOP.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' objWHOrder collects, per part, the quantity picked on uncleared, picked,
                    ' non-DA tickets for parts that are on the order.
                    Dim objWHOrder As New clWHOrders

                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Load The Pick Ticket Quatity List
                        Dim cmdPTQtyList As New SqlCommand( _
                        "SELECT strPartNumber, SUM(decQtyPicked) " _
                        & "FROM tblPickTicketsDT WHERE strPkTkDocID IN " _
                        & "(SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 " _
                        & "AND bitPicked = 1 AND bitDA = 0) " _
                        & "GROUP BY strPartNumber " _
                        & "Having strPartNumber IN (select strPartNumber from tblOrderDocDT Where strOrdDocID In (select strOrdDocID from tblOrderDoc Where strOrdDocID=@SQDocID)) " _
                        & "ORDER BY strPartNumber", cn)
                        cmdPTQtyList.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                        Dim drPTQtyList As DataTableReader

                        drPTQtyList = JSqlCommand.ExecuteReader(cmdPTQtyList)

                        Do While drPTQtyList.Read

                            Dim newWHOrder As New clWHOrder
                            newWHOrder.PartNumber = CStr(drPTQtyList.Item(0))
                            newWHOrder.TotalQuantity = CDec(drPTQtyList.Item(1))
                            objWHOrder.Add(newWHOrder)

                        Loop

                        drPTQtyList.Close()
                    Catch ex As Exception
                        ' A failure loading picked totals skips the comparison and reconciliation
                        ' and clears both conversion flags before returning.
                        ErrorDialog.Show(ex, Me, False)
                        blnLoadingOrConverting = False
                        blnIsConvertingDoc = False
                        Return
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

                    Try
                        ' Each row's quantity in column 4 is added to its part's
                        ' QuantityOnDocument, matching part numbers case-insensitively. Parts with
                        ' no pick are added with TotalQuantity 0. GoTo 900 skips that add once a
                        ' match is found.
                        For idxStockAdd As Integer = 1 To flxSales.Rows.Count - 1
                            Dim strStockAddPart As String = CStr(flxSales.Item(idxStockAdd, 1))
                            If Len(strStockAddPart) > 0 Then

                                For Each objCurWHOrder As clWHOrder In objWHOrder
                                    If StrComp(objCurWHOrder.PartNumber, strStockAddPart, CompareMethod.Text) = 0 Then
                                        objCurWHOrder.QuantityOnDocument += CDec(flxSales.Item(idxStockAdd, 4))
                                        GoTo 900
                                    End If
                                Next

                                Dim objNewWHOrder As New clWHOrder
                                objNewWHOrder.PartNumber = strStockAddPart
                                objNewWHOrder.TotalQuantity = 0
                                objNewWHOrder.QuantityOnDocument += CDec(flxSales.Item(idxStockAdd, 4))
                                objWHOrder.Add(objNewWHOrder)

900:
                            End If
                        Next

                        Dim frmCompare As New frmWHCompare

                        ' Icon 0 when the picked and document quantities are equal, with
                        ' difference 0. Icon 2 for parts only on the document, showing the
                        ' document quantity as the difference. Icon 1 otherwise, showing picked
                        ' minus document, for example picked 8 against 10 on the document shows
                        ' -2.
                        For Each objCurWHOrder As clWHOrder In objWHOrder
                            If objCurWHOrder.TotalQuantity = objCurWHOrder.QuantityOnDocument Then
                                Dim lstNewItem As ListViewItem
                                lstNewItem = frmCompare.lvwCompare.Items.Add(objCurWHOrder.PartNumber, 0)
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.TotalQuantity, "General Number"))
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.QuantityOnDocument, "General Number"))
                                lstNewItem.SubItems.Add(Format("0", "General Number"))
                            ElseIf objCurWHOrder.QuantityOnDocument <> 0 And objCurWHOrder.TotalQuantity = 0 Then
                                Dim lstNewItem As ListViewItem
                                lstNewItem = frmCompare.lvwCompare.Items.Add(objCurWHOrder.PartNumber, 2)
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.TotalQuantity, "General Number"))
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.QuantityOnDocument, "General Number"))
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.QuantityOnDocument, "General Number"))
                            Else
                                Dim lstNewItem As ListViewItem
                                lstNewItem = frmCompare.lvwCompare.Items.Add(objCurWHOrder.PartNumber, 1)
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.TotalQuantity, "General Number"))
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.QuantityOnDocument, "General Number"))
                                lstNewItem.SubItems.Add(Format(objCurWHOrder.TotalQuantity - objCurWHOrder.QuantityOnDocument, "General Number"))
                            End If
                        Next
                        ' The comparison is only informational. Errors while building it are shown
                        ' without stopping the load.
                        frmCompare.ShowDialog(Me)

                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                    End Try

                End If

                ' Maps "position|part|ticket ids" to the summed picked quantity.
                Dim dicPickTickets As New Dictionary(Of String, Decimal)

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Groups picked quantities per pick-ticket line and part. STUFF with FOR XML
                    ' PATH joins the matching pick-ticket ids into a comma list, and ROW_NUMBER
                    ' ordered by part gives the position used as the first part of each key.
                    Dim cmdPTQtyList As New SqlCommand( _
                    "SELECT intLineNo, strPartNumber, SUM(decQtyPicked), STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 " _
                    & "AND bitPicked = 1 AND bitDA = 0) A WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID,ROW_NUMBER() OVER(ORDER BY strPartNumber ASC) AS intLineNo1 " _
                    & "FROM tblPickTicketsDT B WHERE strPkTkDocID IN " _
                    & "(SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitCleared = 0 " _
                    & "AND bitPicked = 1 AND bitDA = 0) " _
                    & "GROUP BY intLineNo, strPartNumber  Having strPartNumber IN (select strPartNumber from tblOrderDocDT Where strOrdDocID In (select strOrdDocID from tblOrderDoc Where strOrdDocID=@SQDocID))", cn)

                    cmdPTQtyList.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                    Using drPTQtyList As DataTableReader = JSqlCommand.ExecuteReader(cmdPTQtyList)
                        Do While drPTQtyList.Read
                            ' The key is built from ordinal 4 (the ROW_NUMBER), the part and the
                            ' id list; ROW_NUMBER makes every key distinct, so Add never meets a
                            ' duplicate. The value is the picked sum.
                            dicPickTickets.Add(String.Format("{0}|{1}|{2}", CStr(drPTQtyList(4)), CStr(drPTQtyList(1)), CStr(drPTQtyList(3))), CDec(drPTQtyList(2)))
                        Loop
                        drPTQtyList.Close()
                    End Using

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    blnLoadingOrConverting = False
                    blnIsConvertingDoc = False
                    Return
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                ' For each entry, the first row whose column 0 equals the key's position and whose
                ' part matches is adjusted, and the inner loop then exits.
                For Each objPT As KeyValuePair(Of String, Decimal) In dicPickTickets
                    Dim intLineNo As String = objPT.Key.Split("|")(0)
                    Dim strPart As String = objPT.Key.Split("|")(1)
                    Dim strPKDocNo As String = objPT.Key.Split("|")(2)

                    For intTotCtr As Integer = 1 To flxSales.Rows.Count - 1

                        If Not flxSales.Item(intTotCtr, 0) Is Nothing Then
                            If Len(CStr(flxSales.Item(intTotCtr, 0))) > 0 AndAlso intLineNo = CStr(flxSales.Item(intTotCtr, 0)) And strPart = CStr(flxSales.Item(intTotCtr, 1)) Then

                                ' Zero picked removes the row by selecting it and calling the
                                ' delete-row menu handler directly.
                                If objPT.Value = 0 Then
                                    'Delete Line
                                    flxSales.Select(intTotCtr, 1, True)
                                    Call DeleteRowToolStripMenuItem_Click(Nothing, EventArgs.Empty)
                                Else

                                    ' Bin data for the row is prepared from the listed pick
                                    ' tickets before serials are rebuilt.
                                    PrepareBinForAdjustStockPick(strPKDocNo, CInt(intLineNo), intTotCtr)
                                    If CBool(flxSales.Item(intTotCtr, 43)) Then
                                        Try
                                            If cn.State <> ConnectionState.Open Then cn.Open()

                                            Dim decPickedForLine As Decimal = 0

                                            ' Reads the pick-ticket serials for this line, each
                                            ' with the quantity of that serial or lot at the row's
                                            ' location (ordinal 10) and the serial type's
                                            ' bitMethod (ordinal 11). Dimension data comes only
                                            ' for serial type 0, and the bin code is last.
                                            Dim cmdSerialLotCollectionPrepare As New SqlCommand("SELECT tblPickTicketsDTSerial.*, " & _
                                                                  "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 " & _
                                                                  "THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) " & _
                                                                  "FROM tblInvLotExt WHERE tblInvLotExt.strPartNumber = @SQPartNumber " & _
                                                                  "AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber " & _
                                                                  "AND tblInvLotExt.strLocName = @SQLocation),0) " & _
                                                                  "ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) " & _
                                                                  "FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = @SQPartNumber " & _
                                                                  "AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber " & _
                                                                  "AND tblInvSerialExt.strLocName = @SQLocation),0) END, " & _
                                                                  "ISNULL((SELECT tblInvSerialTypes.bitMethod " & _
                                                                  "FROM tblInv INNER JOIN tblInvSerialTypes " & _
                                                                  "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                                                  "WHERE tblInv.strPartNumber = @SQPartNumber),0), " & _
                                                                  "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 " & _
                                                                  "THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) " & _
                                                                  "ELSE 0 END, " & _
                                                                  "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 " & _
                                                                  "THEN ISNULL(tblInvSerialExt.strDimension,'') " & _
                                                                  "ELSE '' END,(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " & _
                                                                  "FROM tblPickTicketsDT INNER JOIN " & _
                                                                  "tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID " & _
                                                                  "AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo LEFT JOIN " & _
                                                                  "tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber AND " & _
                                                                  "tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                                                  "WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) " & _
                                                                  "AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)
                                            ' The comma list of ticket ids from the key is split
                                            ' on the server by fnSplitStringAsTable.
                                            cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQDocNumber", String.Join(",", strPKDocNo))
                                            cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(intTotCtr, 1)))
                                            cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQLocation", CStr(flxSales.Item(intTotCtr, 3)))
                                            cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQLineNo", CInt(intLineNo))

                                            Dim objSerial As clSerialNumber

                                            oSerialNumbers = New clSerialNumbers

                                            Using drSerialPrepare As DataTableReader = JSqlCommand.ExecuteReader(cmdSerialLotCollectionPrepare)
                                                Do While drSerialPrepare.Read

                                                    ' A picked serial is kept when its quantity does not
                                                    ' exceed what is at the location, or when bitMethod
                                                    ' is off. For example, 2 picked with 1 on hand is
                                                    ' dropped only when bitMethod is set.
                                                    If CDec(drSerialPrepare(3)) <= CDec(drSerialPrepare(10)) Or Not CBool(drSerialPrepare(11)) Then

                                                        objSerial = New clSerialNumber

                                                        objSerial.LineNumber = intTotCtr
                                                        objSerial.SerialNumber = CStr(drSerialPrepare(2))

                                                        objSerial.Location = CStr(flxSales.Item(intTotCtr, 3))

                                                        objSerial.Quantity = CDec(drSerialPrepare(3))
                                                        objSerial.Unit = CStr(drSerialPrepare(4))

                                                        objSerial.ExpiryDateExists = CBool(drSerialPrepare(6))

                                                        If CBool(drSerialPrepare(6)) Then objSerial.ExpiryDate = CDate(drSerialPrepare(7))

                                                        objSerial.SerialLotType = CInt(drSerialPrepare(8))

                                                        objSerial.DimensionExists = CBool(drSerialPrepare(12))
                                                        objSerial.Dimension = CStr(drSerialPrepare(13))

                                                        ' Rows with a single bin use the grid's bin id and
                                                        ' code for every serial; <Multiple> rows take each
                                                        ' serial's own bin from the record.
                                                        If CStr(flxSales.Item(intTotCtr, 5)) <> "<Multiple>" Then
                                                            objSerial.BinID = CLng(flxSales.Item(intTotCtr, 84))
                                                            objSerial.Bin = CStr(flxSales.Item(intTotCtr, 5))
                                                        Else
                                                            objSerial.BinID = CLng(drSerialPrepare(9))
                                                            objSerial.Bin = CStr(drSerialPrepare(14))
                                                        End If

                                                        oSerialNumbers.Add(objSerial)

                                                        ' Accumulates the kept serial quantities, which are
                                                        ' then compared with the picked total.
                                                        decPickedForLine = decPickedForLine + CDec(drSerialPrepare(3))

                                                    End If

                                                Loop
                                                drSerialPrepare.Close()
                                            End Using

                                            ' Called for this row before the rounding that uses
                                            ' intDecPlaces.
                                            SetDecimal(intTotCtr)

                                            ' The row is Assigned only when the kept serial total
                                            ' divided by the sell-from-stock factor in column 46
                                            ' equals the picked quantity. For example, 12 divided
                                            ' by a factor of 6 gives 2, which matches a picked 2.
                                            ' Otherwise any serials found are still stored, but
                                            ' the status is Unassigned.
                                            If objPT.Value = Math.Round(decPickedForLine / CDec(flxSales.Item(intTotCtr, 46)), intDecPlaces) Then

                                                flxSales.Rows(intTotCtr).UserData = oSerialNumbers

                                                flxSales.Item(intTotCtr, 42) = "Assigned"

                                            Else

                                                If oSerialNumbers.Count > 0 Then

                                                    flxSales.Rows(intTotCtr).UserData = oSerialNumbers

                                                End If

                                                flxSales.Item(intTotCtr, 42) = "Unassigned"

                                            End If

                                        Catch ex As Exception
                                            ' A failure here shows the error, clears both
                                            ' conversion flags and leaves the method, so later
                                            ' rows are not adjusted.
                                            ErrorDialog.Show(ex, Me, False)
                                            blnLoadingOrConverting = False
                                            blnIsConvertingDoc = False
                                            Return
                                        Finally
                                            Try
                                                If cn.State <> ConnectionState.Closed Then cn.Close()
                                            Catch
                                            End Try
                                        End Try

                                    End If

                                    ' When the row quantity differs from the picked quantity, both
                                    ' column 4 and its copy in column 83 take the picked value.
                                    If CDec(flxSales.Item(intTotCtr, 4)) <> objPT.Value Then
                                        flxSales.Item(intTotCtr, 4) = objPT.Value
                                        flxSales.Item(intTotCtr, 83) = objPT.Value
                                    End If
                                End If

                                ' BOM entries for the new number or the source order are dropped
                                ' and reloaded from the pick tickets with type SP. This also
                                ' happens after a zero-quantity row has been deleted.
                                lstBOM.RemoveAll(Function(x) x.strDocId = txtDocNumber.Text Or x.strDocId = strExistingSoNumber)
                                listInvBinExtRowIdBOM.RemoveAll(Function(x) x.strDocId = txtDocNumber.Text Or x.strDocId = strExistingSoNumber)

                                LoadBOMDoc(strPKDocNo, "SP")
                                Exit For

                            End If
                        End If

                    Next

                Next

            Else

                ' Without listed uncleared tickets, picked quantities are still applied, this time
                ' without the bitCleared filter. On this path rows are neither deleted nor given
                ' new quantities, and the BOM is not reloaded.
                Dim dicPickTickets As New Dictionary(Of String, Decimal)
                Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdPTQtyList As New SqlCommand( _
                "SELECT intLineNo, strPartNumber, SUM(decQtyPicked), STUFF((SELECT ',' + A.strPkTkDocID FROM (SELECT intLineNo, strPartNumber, strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID " _
                & "AND bitPicked = 1 AND bitDA = 0) A WHERE A.intLineNo = B.intLineNo AND A.strPartNumber = B.strPartNumber FOR XML PATH('')),1,1,'') AS strPkTkDocID, " _
                & "ROW_NUMBER() OVER(ORDER BY strPartNumber ASC) AS intLineNo1 FROM tblPickTicketsDT B " _
                & "WHERE strPkTkDocID IN " _
                & "(SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQDocID AND bitPicked = 1 AND bitDA = 0) " _
                & "GROUP BY intLineNo, strPartNumber  Having strPartNumber IN (select strPartNumber from tblOrderDocDT Where strOrdDocID In (select strOrdDocID from tblOrderDoc Where strOrdDocID=@SQDocID))", cn)

                cmdPTQtyList.Parameters.AddWithValue("@SQDocID", strExistingSoNumber)

                Using drPTQtyList As DataTableReader = JSqlCommand.ExecuteReader(cmdPTQtyList)
                    Do While drPTQtyList.Read
                        ' Builds the same position, part and id-list key as the other path, with
                        ' the picked sum as value.
                        dicPickTickets.Add(String.Format("{0}|{1}|{2}", CStr(drPTQtyList(4)), CStr(drPTQtyList(1)), CStr(drPTQtyList(3))), CDec(drPTQtyList(2)))
                    Loop
                    drPTQtyList.Close()
                End Using
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    blnLoadingOrConverting = False
                    blnIsConvertingDoc = False
                    Return
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try

                For Each objPT As KeyValuePair(Of String, Decimal) In dicPickTickets
                    Dim intLineNo As String = objPT.Key.Split("|")(0)
                    Dim strPart As String = objPT.Key.Split("|")(1)
                    Dim strPKDocNo As String = objPT.Key.Split("|")(2)

                    For intTotCtr As Integer = 1 To flxSales.Rows.Count - 1

                        If Not flxSales.Item(intTotCtr, 0) Is Nothing Then
                            If Len(CStr(flxSales.Item(intTotCtr, 0))) > 0 AndAlso intLineNo = CStr(flxSales.Item(intTotCtr, 0)) And strPart = CStr(flxSales.Item(intTotCtr, 1)) Then

                                ' Bins are prepared from the pick tickets for the matching row, as
                                ' on the other path.
                                PrepareBinForAdjustStockPick(strPKDocNo, CInt(intLineNo), intTotCtr)

                                If CBool(flxSales.Item(intTotCtr, 43)) Then
                                    Try
                                        If cn.State <> ConnectionState.Open Then cn.Open()

                                        Dim decPickedForLine As Decimal = 0

                                        Dim cmdSerialLotCollectionPrepare As New SqlCommand(
                                            "SELECT tblPickTicketsDTSerial.*, " &
                                            "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 1 " &
                                            "THEN ISNULL((SELECT SUM(tblInvLotExt.decQty) " &
                                            "FROM tblInvLotExt WHERE tblInvLotExt.strPartNumber = @SQPartNumber " &
                                            "AND tblInvLotExt.strLotNumber = tblPickTicketsDTSerial.strSerialNumber " &
                                            "AND tblInvLotExt.strLocName = @SQLocation),0) " &
                                            "ELSE ISNULL((SELECT SUM(tblInvSerialExt.decQty) " &
                                            "FROM tblInvSerialExt WHERE tblInvSerialExt.strPartNumber = @SQPartNumber " &
                                            "AND tblInvSerialExt.strSerialNumber = tblPickTicketsDTSerial.strSerialNumber " &
                                            "AND tblInvSerialExt.strLocName = @SQLocation),0) END, " &
                                            "ISNULL((SELECT tblInvSerialTypes.bitMethod " &
                                            "FROM tblInv INNER JOIN tblInvSerialTypes " &
                                            "ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " &
                                            "WHERE tblInv.strPartNumber = @SQPartNumber),0), " &
                                            "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 " &
                                            "THEN ISNULL(tblInvSerialExt.bitDimensionExist,0) " &
                                            "ELSE 0 END, " &
                                            "CASE WHEN tblPickTicketsDTSerial.intSerialLotType = 0 " &
                                            "THEN ISNULL(tblInvSerialExt.strDimension,'') " &
                                            "ELSE '' END,(Select strBinCode From tblInvLocBin Where lngID=tblPickTicketsDTSerial.lngBinID) As BinCode " &
                                            "FROM tblPickTicketsDT INNER JOIN " &
                                            "tblPickTicketsDTSerial ON tblPickTicketsDT.strPkTkDocID = tblPickTicketsDTSerial.strPkTkDocID " &
                                            "AND tblPickTicketsDT.intLineNo = tblPickTicketsDTSerial.intLineNo LEFT JOIN " &
                                            "tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber AND " &
                                            "tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " &
                                            "WHERE (tblPickTicketsDTSerial.strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQDocNumber, ','))) " &
                                            "AND tblPickTicketsDTSerial.intLineNo = @SQLineNo ORDER BY tblPickTicketsDTSerial.lngID", cn)
                                        cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQDocNumber", String.Join(",", strPKDocNo))
                                        cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQPartNumber", CStr(flxSales.Item(intTotCtr, 1)))
                                        cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQLocation", CStr(flxSales.Item(intTotCtr, 3)))
                                        cmdSerialLotCollectionPrepare.Parameters.AddWithValue("@SQLineNo", CInt(intLineNo))

                                        Dim objSerial As clSerialNumber

                                        oSerialNumbers = New clSerialNumbers

                                        Using drSerialPrepare As DataTableReader = JSqlCommand.ExecuteReader(cmdSerialLotCollectionPrepare)
                                            Do While drSerialPrepare.Read

                                                ' Same keep rule as the other path: quantity within
                                                ' what is on hand, or bitMethod off.
                                                If CDec(drSerialPrepare(3)) <= CDec(drSerialPrepare(10)) Or Not CBool(drSerialPrepare(11)) Then

                                                    objSerial = New clSerialNumber

                                                    objSerial.LineNumber = intTotCtr
                                                    objSerial.SerialNumber = CStr(drSerialPrepare(2))

                                                    objSerial.Location = CStr(flxSales.Item(intTotCtr, 3))

                                                    ' Serial type 1 takes the row's whole quantity from
                                                    ' column 4, and that quantity is added to the picked
                                                    ' total. Other types use the picked serial quantity.
                                                    If CInt(drSerialPrepare(8)) = 1 Then
                                                        '// Packaging Dimension
                                                        objSerial.Quantity = CDec(flxSales.Item(intTotCtr, 4))
                                                        decPickedForLine = decPickedForLine + CDec(flxSales.Item(intTotCtr, 4))
                                                    Else
                                                        objSerial.Quantity = CDec(drSerialPrepare(3))
                                                        decPickedForLine = decPickedForLine + CDec(drSerialPrepare(3))
                                                    End If

                                                    objSerial.Unit = CStr(drSerialPrepare(4))

                                                    objSerial.ExpiryDateExists = CBool(drSerialPrepare(6))

                                                    If CBool(drSerialPrepare(6)) Then objSerial.ExpiryDate = CDate(drSerialPrepare(7))

                                                    objSerial.SerialLotType = CInt(drSerialPrepare(8))

                                                    objSerial.DimensionExists = CBool(drSerialPrepare(12))
                                                    objSerial.Dimension = CStr(drSerialPrepare(13))

                                                    If CStr(flxSales.Item(intTotCtr, 5)) <> "<Multiple>" Then
                                                        objSerial.BinID = CLng(flxSales.Item(intTotCtr, 84))
                                                        objSerial.Bin = CStr(flxSales.Item(intTotCtr, 5))
                                                    Else
                                                        objSerial.BinID = CLng(drSerialPrepare(9))
                                                        objSerial.Bin = CStr(drSerialPrepare(14))
                                                    End If

                                                    oSerialNumbers.Add(objSerial)

                                                End If

                                            Loop
                                            drSerialPrepare.Close()
                                        End Using

                                        SetDecimal(intTotCtr)

                                        ' Same Assigned rule as the other path, dividing by the
                                        ' factor in column 46 and rounding to intDecPlaces.
                                        If objPT.Value = Math.Round(decPickedForLine / CDec(flxSales.Item(intTotCtr, 46)), intDecPlaces) Then

                                            flxSales.Rows(intTotCtr).UserData = oSerialNumbers

                                            flxSales.Item(intTotCtr, 42) = "Assigned"

                                        Else

                                            If oSerialNumbers.Count > 0 Then

                                                flxSales.Rows(intTotCtr).UserData = oSerialNumbers

                                            End If

                                            flxSales.Item(intTotCtr, 42) = "Unassigned"

                                        End If

                                    Catch ex As Exception
                                        ' On failure the error is shown and both conversion flags
                                        ' are cleared before leaving.
                                        ErrorDialog.Show(ex, Me, False)
                                        blnLoadingOrConverting = False
                                        blnIsConvertingDoc = False
                                        Return
                                    Finally
                                        Try
                                            If cn.State <> ConnectionState.Closed Then cn.Close()
                                        Catch
                                        End Try
                                    End Try
                                End If
                            End If
                        End If
                    Next
                Next
            End If
        End If

        ' Cleared both before and after the edit replay below.
        blnSNLotCancelled = False

        ' One warning covers every zero-price line found while the grid was filled.
        If blnSellingIsZero Then
            MessageBox.Show("Warning: Some Items on this Document have a Zero Selling Price.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Each row with a column-0 value goes through FlxAfterEdit for column 4, the quantity
        ' column, with a factor of 1. Rows without one, such as an empty trailing row, are
        ' skipped.
        For idxTtlCntr As Integer = 1 To flxSales.Rows.Count - 1
            If Not flxSales.Item(idxTtlCntr, 0) Is Nothing Then
                If Len(CStr(flxSales.Item(idxTtlCntr, 0))) > 0 Then
                    FlxAfterEdit(4, idxTtlCntr, True, False, False, False, False, False, False, False, 1D, False, False, False)
                End If
            End If
        Next

        blnSNLotCancelled = False

        ' Lets the grid gain a new blank row if one is needed after the conversion.
        ValidateGridAddNewIfNeeded(False, False, False, False)

        ' When IsISTermSelected is True the grid is locked against editing and deleting.
        If IsISTermSelected() = True Then
            blnIsISTerm = True
            flxSales.AllowDelete = False
            flxSales.AllowEditing = False

        Else
            blnIsISTerm = False

        End If

        ' Totals are calculated once, now that every row, tax object and quantity is final.
        CalcTotals(False)

        ' Only after a deserialisation failure is every row's tax object rebuilt, passing columns
        ' 1, 11, 14, 13 and 12.
        If blnTaxObjectDeserialisationError = True Then
            For idxTotalCounter As Integer = 1 To flxSales.Rows.Count - 1
                ReCalcuateTaxObject(idxTotalCounter, 1, 11, 14, 13, 12)
            Next
        End If


        ' Invoices and credit notes with at least one row get focus on the first row's quantity
        ' cell.
        If ((TransactionType = SalesType.Invoice Or TransactionType = SalesType.CreditNote) AndAlso flxSales.Rows.Count - 1 > 0) Then
            flxSales.Focus()
            flxSales.Select(1, 4, True)
        End If

        Try
            ' The quantity column is made read-only for the whole grid, and so is the last row. A
            ' failure here is only shown.
            flxSales.Cols(4).AllowEditing = False
            flxSales.Rows(flxSales.Rows.Count - 1).AllowEditing = False

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me, False)
        End Try

        ' Both conversion flags are cleared only here on the successful path.
        blnLoadingOrConverting = False
        blnIsConvertingDoc = False

    End Sub

End Class
End Namespace
