' Builds the typed invoice dataset that a sales invoice or delivery note report is printed from,
' by running one query per report table against the form's shared connection cn. Nearly every
' query is keyed by the document number in txtDocNumber; the customer query is keyed by
' txtCustNumber instead. The stored procedure results for EFD, EFT, back orders, Kenya and Uganda
' are filled as soon as their commands are built, and the remaining adapters are filled together
' afterwards. The filled rows are then post-processed in memory: QR payload strings become images,
' logo and line images are re-encoded, and HTML extended descriptions are reduced to plain text.
' Option Compare Text makes string comparisons and Like in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Palladium.UI.Helper
Imports DevExpress.XtraRichEdit

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Functions/Sub Procedures"
#Region "Functions"
    ''' <summary>
    ''' Returns a new dsInvoice filled for the document currently on the form. blnDisplayLogo is not
    ''' used as a filter; it is written into every tblCompany row as the column bitDisplayLogo, so
    ''' the report reads it from there. blnDeliveryNote only chooses which manufacturing BOM print
    ''' flag, bitPrintDN or bitPrintInv, decides which exploded components are included.
    ''' </summary>
    Private Function uFillDataInvoice(ByVal blnDisplayLogo As Boolean, Optional ByVal blnDeliveryNote As Boolean = False) As dsInvoice

        '------------------------------------------------------------------------------------------------------
        'Purpose: To create Dataset based on which the report will be developed on
        '
        'Returns: - dsInvoice object
        '
        'Revision Date: 25/04/09
        'Revision comment: Initial Creation
        '------------------------------------------------------------------------------------------------------

        Dim rpt As New dsInvoice

        ' Each report table gets its own command object, and every command is bound to the same
        ' form-level connection cn.
        Dim cmdInvDoc As New SqlClient.SqlCommand
        Dim cmdInvDocPmts As New SqlClient.SqlCommand
        Dim cmdInvDocDTSerial As New SqlClient.SqlCommand
        Dim cmdInvDocDT As New SqlClient.SqlCommand
        Dim cmdInvDocDTBOM As New SqlClient.SqlCommand
        Dim cmdInvDocDTvouchers As New SqlClient.SqlCommand
        Dim cmdCustomers As New SqlClient.SqlCommand
        Dim cmdInvCompany As New SqlClient.SqlCommand
        Dim cmdInvDocDimension As New SqlClient.SqlCommand
        Dim cmdInv As New SqlClient.SqlCommand
        Dim cmdTblDeliveryMethods As New SqlClient.SqlCommand
        Dim strSQL As String = ""
        Dim cmdExpBOM As New SqlClient.SqlCommand
        Dim cmdInstallmentSale As New SqlClient.SqlCommand
        Dim cmdEFD As New SqlClient.SqlCommand
        Dim cmdEFT As New SqlClient.SqlCommand
        Dim cmdBk As New SqlClient.SqlCommand
        Dim cmdInvBin As New SqlClient.SqlCommand
        Dim cmdEFDKEnya As New SqlClient.SqlCommand
        Dim cmdEFDuganda As New SqlClient.SqlCommand
        Dim cmdSIDoc As New SqlClient.SqlCommand


        ' Any failure while querying or filling is rethrown to the caller by the outer Catch. Only
        ' the QR code and logo conversions below swallow their own errors.
        Try
            Dim dtaInvDoc As New SqlClient.SqlDataAdapter
            Dim dtaInvDocPmts As New SqlClient.SqlDataAdapter
            Dim dtaInvDocDTSerial As New SqlClient.SqlDataAdapter
            Dim dtaInvDocDT As New SqlClient.SqlDataAdapter
            Dim dtaInvDocDTvouchers As New SqlClient.SqlDataAdapter
            Dim dtaCustomers As New SqlClient.SqlDataAdapter
            Dim dtaInvCompany As New SqlClient.SqlDataAdapter
            Dim dtaInvBOM As New SqlClient.SqlDataAdapter
            Dim dtaInvDocDimension As New SqlClient.SqlDataAdapter
            Dim dtaInv As New SqlClient.SqlDataAdapter
            Dim dtaTblDeliveryMethods As New SqlClient.SqlDataAdapter
            Dim dtaExpBOM As New SqlClient.SqlDataAdapter
            Dim dtaInstallmentSale As New SqlClient.SqlDataAdapter
            Dim dtaEFD As New SqlClient.SqlDataAdapter
            Dim dtaEFT As New SqlClient.SqlDataAdapter
            Dim dtaInvBin As New SqlClient.SqlDataAdapter


            ' The LEFT JOIN keeps the header row even when the invoice has no delivery method.
            ' ISNULL then turns the missing bitDisplay into 0.
            cmdInvDoc.CommandText = "SELECT tblInvoiceDoc.*, ISNULL(tblDeliveryMethods.bitDisplay,0) AS bitDisplay FROM tblInvoiceDoc LEFT JOIN tblDeliveryMethods ON tblInvoiceDoc.strDelMethodCode = tblDeliveryMethods.strDelMethodCode WHERE strInvDocID = @SQDocNumber"
            cmdInvDoc.Connection = cn
            cmdInvDoc.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


            cmdInvDocDT.Connection = cn
            ' blnCustStockCodes is form-level state. When it is True, each line is joined through
            ' its invoice header's strCustName to tblInvCustomer, which supplies the customer's
            ' own item code and description. Otherwise both columns are returned as empty strings,
            ' so tblInvoiceDocDT has the same column shape in either case.
            If blnCustStockCodes = True Then
                cmdInvDocDT.CommandText = String.Format("SELECT tblInvoiceDocDT.*, tblInvoiceDocDTPrj.strProjNumber, " & _
                                                        "tblProjects.strProjName, tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnSI FROM tblCoOpts) AS bitShowImage, " & _
                                                        "tblInvImg.imgData AS imgImage, tblInvoiceDocDT.strPartExtendedDesc AS strExtendedDesc, " & _
                                                        "tblInv.bitInvExtDescOnSI AS bitShowExtendedDesc, ISNULL(tblInvCustomer.strItemCode, '') AS strItemCode, " & _
                                                        "ISNULL(tblInvCustomer.strItemDesc, '') AS strItemDesc " & _
                                                        "FROM tblInvoiceDocDT " & _
                                                        "INNER JOIN tblInvoiceDoc ON tblInvoiceDocDT.strInvDocID = tblInvoiceDoc.strInvDocID " & _
                                                        "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                                                        "LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                                                        "LEFT JOIN tblProjects ON tblInvoiceDocDTPrj.strProjNumber = tblProjects.strProjNumber " & _
                                                        "LEFT JOIN tblInvImg " & _
                                                        "ON tblInvoiceDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " & _
                                                        "LEFT JOIN tblInvCustomer ON tblInvCustomer.strPartNumber = tblInv.strPartNumber AND tblInvoiceDoc.strCustName = tblInvCustomer.strCustName " & _
                                                        "WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInvoiceDocDT.bitDiscountTax = 0 ORDER BY tblInvoiceDocDT.intLineNo")
            Else
                ' Both branches skip lines with bitDiscountTax = 1 and sort lines by intLineNo.
                ' bitShowImage comes from a scalar subquery on tblCoOpts, so it has the same value
                ' on every line. strExtendedDesc is just an alias of strPartExtendedDesc, so the
                ' two columns start out identical.
                cmdInvDocDT.CommandText = String.Format("SELECT tblInvoiceDocDT.*, tblInvoiceDocDTPrj.strProjNumber, " & _
                                                        "tblProjects.strProjName, tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnSI FROM tblCoOpts) AS bitShowImage, " & _
                                                        "tblInvImg.imgData AS imgImage, tblInvoiceDocDT.strPartExtendedDesc AS strExtendedDesc, " & _
                                                        "tblInv.bitInvExtDescOnSI AS bitShowExtendedDesc, '' AS strItemCode, '' AS strItemDesc " & _
                                                        "FROM tblInvoiceDocDT " & _
                                                        "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber " & _
                                                        "LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo " & _
                                                        "LEFT JOIN tblProjects ON tblInvoiceDocDTPrj.strProjNumber = tblProjects.strProjNumber " & _
                                                        "LEFT JOIN tblInvImg " & _
                                                        "ON tblInvoiceDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " & _
                                                        "WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInvoiceDocDT.bitDiscountTax = 0 ORDER BY tblInvoiceDocDT.intLineNo")
            End If
            cmdInvDocDT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


            ' The bitPrintInv test is in the WHERE clause. Because of that, serials whose part has
            ' no matching tblInvSerialTypes row are dropped, even though that table is LEFT
            ' JOINed. The dimension columns default to 0 and '' when tblInvSerialExt has no entry
            ' for the serial.
            cmdInvDocDTSerial.CommandText = "SELECT tblInvoiceDocDTSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, " & _
                                            "ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " & _
                                            "FROM tblInvoiceDocDTSerial " & _
                                            "INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTSerial.intLineNo = tblInvoiceDocDT.intLineNo " & _
                                            "LEFT JOIN tblInvSerialExt ON tblInvoiceDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblInvoiceDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " & _
                                            "INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " & _
                                            "WHERE tblInvoiceDocDTSerial.strInvDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblInvoiceDocDTSerial.intLineNo"
            cmdInvDocDTSerial.Connection = cn
            cmdInvDocDTSerial.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' This is looked up by the customer text box, not the document number. It can
            ' therefore return no row if the two boxes disagree.
            cmdCustomers.CommandText = "SELECT * FROM tblCustomers WHERE strCustName = @SQCustName"
            cmdCustomers.Connection = cn
            cmdCustomers.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)

            cmdInvDocPmts.CommandText = "SELECT * FROM tblInvoiceDocSplitPmt WHERE strInvDocID = @SQDocNumber"
            cmdInvDocPmts.Connection = cn
            cmdInvDocPmts.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' These are the BOM items stored against each invoice line, matched through
            ' intMainLineNo. decBOMQty and strLocation are aliased to the column names tblInvBOM
            ' uses in the dataset.
            cmdInvDocDTBOM.CommandText = "SELECT tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.intLineNo, tblInvoiceDocDTBOM.strPartItemNumber, " & _
                                         "tblInvoiceDocDTBOM.decBOMQty AS intQtyToUse, tblInvoiceDocDTBOM.strLocation AS strLocName FROM tblInvoiceDocDTBOM " & _
                                         "INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTBOM.strInvDocID = tblInvoiceDocDT.strInvDocID AND " & _
                                         "tblInvoiceDocDTBOM.intMainLineNo = tblInvoiceDocDT.intLineNo " & _
                                         "WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber"
            cmdInvDocDTBOM.Connection = cn
            cmdInvDocDTBOM.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


            ' The parameter is selected as a constant column, so every company row carries the
            ' caller's logo flag.
            cmdInvCompany.CommandText = "SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany"
            cmdInvCompany.Connection = cn
            cmdInvCompany.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

            cmdInvDocDTvouchers.CommandText = "SELECT tblInvoiceDocDTVouchers.* FROM tblInvoiceDocDTVouchers " & _
                                              "INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTVouchers.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                                              "AND tblInvoiceDocDTVouchers.intLineNo = tblInvoiceDocDT.intLineNo " & _
                                              "WHERE tblInvoiceDocDTVouchers.strInvDocID = @SQDocNumber ORDER BY tblInvoiceDocDTVouchers.intLineNo"
            cmdInvDocDTvouchers.Connection = cn
            cmdInvDocDTvouchers.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' This reads item master data from fnTblInvLocations. It is limited to parts that
            ' appear on this document's non-discount/tax lines. bitInactive is aliased to
            ' bitLocActive, and ISNULL(bitLocActive,0) = 0 keeps only rows where that flag is 0 or
            ' null.
            cmdInv.CommandText = "SELECT Distinct strPartNumber,strDesc,intType,strCategory, " & _
                "intExpAcct,decCostOnPO,bitUseLPPOnPO,intReorderQty,strBuyUnit,strStockUnit," & _
                "decBuyToStock,bitAllowPriceChg,dteDateLastSale,dteLastPurchase,decLastPPUnit," & _
                "dteLastUpdated,bitUseBOM,intBOMQty,strAddInfo,bitInactive,decSumAvail,decSumAlloc," & _
                "decSumOnHand,decSumValue, " & _
                "decSumOnOrder,decSumOpenQty,decSumOpenValue,decSumValYearStart,decSumQtyYearStart," & _
                "decSumAmtSoldYTD,decSumAmtSoldLY,decSumQtySoldYTD,decSumQtySoldLY,decSumCOGSYTD," & _
                "decSumCOGSLY,intSumNumTransYTD,intSumNumTransLY,bitAutoBuild,strField1,strField2," & _
                "strField3,strField4,strField5,strField6,strBarCode,decStandardCost,bitItemNumConvUsed," & _
                "strSellUnit,strSellStockUnit, " & _
                "decSellFromStock,strItemSegment1,strItemSegment2,strItemSegment3,strItemSegment4," & _
                "strInvNumConv,bitInvSerialType,strInvSerialType,decRepairCharge,strBarCode2,bitVoucherEnabled," & _
                "strVoucherCode,decDefSaleQty,strExtendedDesc,bitInvExtDescOnSI," & _
                "bitInvExtDescOnSO,bitInvExtDescOnSQ,bitInvExtDescOnSFHQ,bitInvExtDescOnCR,bitInvExtDescOnPI,bitInvExtDescOnPO,bitInvExtDescOnPQ," & _
                "bitWebstoreItem, strDimProCode,strRSTTerminalSync,intDecimalQuantity," & _
            "strBOMNotes,bitInvExtDescOnBRQ, decMass, decVolumetricWeight, strUnitOfMeasure, decW, decH, decD, decCube, decFactor," & _
            "bitInactive As bitLocActive   FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN " & _
                "(SELECT DISTINCT strPartNumber FROM tblInvoiceDocDT WHERE " & _
            "strInvDocID = @SQDocNumber AND bitDiscountTax = 0) And ISNULL(bitLocActive,0) = 0"

            ' The location criteria string comes from clCommonFunctions.GetLocationCriteria. It is
            ' given the line table, its key column, this document number, the strLocation column
            ' and the connection. Its result is passed straight to fnTblInvLocations.
            cmdInv.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", txtDocNumber.Text, "strLocation", cn))
            cmdInv.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdInv.Connection = cn

            cmdInvDocDimension.Connection = cn
            cmdInvDocDimension.CommandText = "SELECT * FROM tblInvoiceDocDimensions WHERE strInvDocID = @SQDocNumber"
            cmdInvDocDimension.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            cmdTblDeliveryMethods.Connection = cn
            ' This is an inner join, so the table stays empty for an invoice without a delivery
            ' method.
            cmdTblDeliveryMethods.CommandText = "SELECT tblDeliveryMethods.* FROM tblDeliveryMethods INNER JOIN tblInvoiceDoc ON tblDeliveryMethods.strDelMethodCode = tblInvoiceDoc.strDelMethodCode WHERE tblInvoiceDoc.strInvDocID = @SQDocNumber"
            cmdTblDeliveryMethods.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The first branch explodes manufacturing BOMs for this document's lines and scales
            ' each component to the quantity sold. For example, a BOM that yields 2 units with
            ' component qty 3, on a line with decStockQty 5, gives ROUND(3 * (5 / 2), 4) = 7.5.
            ' Parts that also have rows in tblInvBOM are excluded by the IS NULL anti-join. The
            ' UNION ALL branch adds the per-line BOM stored on the document, but only for
            ' auto-build items flagged bitPrintComp. Column names come from the first SELECT, so
            ' the second branch's intQtyToUse lands in decQty.
            strSQL = "Select BOM.strPartNumber,INV2.strDesc,COMP.strPartNumber As strCompNumber,INV.strDesc As strCompDesc," & _
                                           "DTL.intLineNo,ROUND((COMP.decQty * (DTL.decStockQty / BOM.decQty)), 4) As decQty,INV.strStockUnit As strUnit FROM tblInvoiceDocDT DTL " & _
                                           "INNER JOIN tblManBOM BOM On DTL.strPartNumber = BOM.strPartNumber AND DTL.strLocation = BOM.strLocation " & _
                                           "INNER JOIN tblManBOMCompInv COMP On BOM.lngManBOMID = COMP.lngManBOMID " & _
                                           "INNER JOIN tblInv INV On COMP.strPartNumber = INV.strPartNumber " & _
                                           "INNER JOIN tblInv INV2 On BOM.strPartNumber = INV2.strPartNumber " & _
                                           "LEFT JOIN tblInvBOM On tblInvBOM.strPartNumber = DTL.strPartNumber " & _
                                           "WHERE (DTL.strInvDocID = @SQDocNumber) And (BOM.bitInactive = 0) " & _
                                           IIf(blnDeliveryNote, " AND (BOM.bitPrintDN = 1)", " AND (BOM.bitPrintInv = 1)") & " And tblInvBOM.strPartNumber Is NULL UNION ALL SELECT tblInvoiceDocDT.strPartNumber " & _
                ",Inv2.strDesc ,tblInvoiceDocDTBOM.strPartItemNumber AS strCompNumber ,tblInv.strDesc AS strCompDesc ,tblInvoiceDocDT.intLineNo " & _
                ",tblInvoiceDocDTBOM.decQty intQtyToUse ,tblInv.strUnitOfMeasure FROM tblInvoiceDocDTBOM " & _
                "INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTBOM.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                "AND tblInvoiceDocDTBOM.intMainLineNo = tblInvoiceDocDT.intLineNo " & _
                "INNER JOIN tblInv ON tblInvoiceDocDTBOM.strPartItemNumber = tblInv.strPartNumber " & _
                "INNER JOIN tblInv Inv2 ON tblInvoiceDocDT.strPartNumber = Inv2.strPartNumber WHERE " & _
                "tblInvoiceDocDT.strInvDocID = @SQDocNumber AND Inv2.bitAutoBuild = 1 AND Inv2.bitPrintComp = 1 " & _
                "ORDER BY BOM.strPartNumber ,COMP.strPartNumber"

            cmdExpBOM.CommandText = strSQL
            cmdExpBOM.Connection = cn
            cmdExpBOM.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


            ' decFinValue is the financed amount, Total minus Deposit. decFinCharge adds the
            ' rounded regular portions to the last portion. For example, decFcPrtn 10.50 over 12
            ' installments gives ROUND(10.50 * 11, 2) = 115.50, and adding decFcLastPrtn 10.45
            ' gives 125.95. The F columns repeat the same figures in the foreign currency.
            cmdInstallmentSale.CommandText = "SELECT InsuranceRate AS decInsurance, Deposit AS decDeposit, (Total - Deposit) AS decFinValue, " & _
                                             "ROUND((decFcPrtn * (InstallmentPeriod - 1)), 2) + decFcLastPrtn AS decFinCharge, InstallmentPeriod AS intInstallPeriod, " & _
                                             "InstallmentAmount AS decInstallAmount, FirstInstallmentDate AS dteFirstInstallDate, " & _
                                             "LastInstallment AS decLastInstallAmount, PP.strCurrency, CUR.strCurrSymbol, bitIsForeign, decExchange, " & _
                                             "InsuranceRateF AS decInsuranceF, DepositF AS decDepositF, (TotalF - DepositF) AS decFinValueF, " & _
                                             "ROUND((decFcPrtnF * (InstallmentPeriod - 1)), 2) + decFcLastPrtnF AS decFinChargeF, " & _
                                             "InstallmentAmountF AS decInstallAmountF, LastInstallmentF AS decLastInstallAmountF " & _
                                             "FROM tblPaymentPlan PP " & _
                                             "LEFT JOIN tblCurrency CUR ON PP.strCurrency = CUR.strCurrency WHERE strInvDocID = @SQDocNumber"
            cmdInstallmentSale.Connection = cn
            cmdInstallmentSale.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


            ' The bin code is fetched with a correlated subquery on tblInvLocBin.lngId, so a bin
            ' id with no match yields a null strBinCode and does not drop the row.
            cmdInvBin.CommandText = "SELECT strInvDocId,intLineNo,lngBinId,strBinCode=(SELECT strBinCode FROM tblInvLocBin WHERE lngId=tblInvoiceDocDTBin.lngBinId),decQty FROM tblInvoiceDocDTBin WHERE strInvDocID = @SQDocNumber"
            cmdInvBin.Connection = cn
            cmdInvBin.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' This stored procedure result is filled at once, before the other tables. Its
            ' VerificationUrlPlain values are turned into QR images further down.
            cmdEFD.CommandText = "GetEFDSigninvoiceResponseDetailsForAR"
            cmdEFD.CommandType = CommandType.StoredProcedure
            cmdEFD.Connection = cn
            cmdEFD.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            dtaEFD.SelectCommand = cmdEFD
            dtaEFD.Fill(rpt, "tblEFD")

            ' Only documents stored against this document number and flagged as signatures are
            ' returned.
            cmdEFT.CommandText = "Select lngDocumentID,strDocumentNumber,varFile,intSize,bitIsSignature,strSignatureName from tblDocuments where strDocumentNumber=@SQDocNumber and bitIsSignature = 1"
            cmdEFT.Connection = cn
            cmdEFT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            cmdSIDoc.Connection = cn
            cmdSIDoc.CommandText = "GetFEFTResponseDetails"
            cmdSIDoc.CommandType = CommandType.StoredProcedure
            ' Each stored procedure uses its own parameter name, either @DocNumber or
            ' @SQDocNumber. The name must match what that procedure declares, or the call fails.
            cmdSIDoc.Parameters.AddWithValue("@DocNumber", txtDocNumber.Text)
            Dim objectEFT As New SqlDataAdapter
            objectEFT.SelectCommand = cmdSIDoc
            objectEFT.Fill(rpt, "tblEFTDetails")

            cmdBk.Connection = cn
            cmdBk.CommandText = "GetSalesInvoiceBackOrders"
            cmdBk.CommandType = CommandType.StoredProcedure
            cmdBk.Parameters.AddWithValue("@DocNumber", txtDocNumber.Text)
            Dim dtaSibackorder As New SqlDataAdapter
            dtaSibackorder.SelectCommand = cmdBk
            ' Back orders for the invoice land in tblSODocuments.
            dtaSibackorder.Fill(rpt, "tblSODocuments")

            cmdEFDKEnya.Connection = cn
            cmdEFDKEnya.CommandText = "GetEFDKenyaSigninvoiceResponseDetailsForAR"
            cmdEFDKEnya.CommandType = CommandType.StoredProcedure
            cmdEFDKEnya.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            Dim dtaEFDKenya As New SqlDataAdapter
            dtaEFDKenya.SelectCommand = cmdEFDKEnya
            ' Kenya rows carry the QRCodePlan text that is converted to an image below.
            dtaEFDKenya.Fill(rpt, "tblEFDKenya")

            cmdEFDuganda.Connection = cn
            cmdEFDuganda.CommandText = "GetEFDUgandaSigninvoiceResponseDetailsForAR"
            cmdEFDuganda.CommandType = CommandType.StoredProcedure
            cmdEFDuganda.Parameters.AddWithValue("@DocNumber", txtDocNumber.Text)
            Dim dtaEFDUganda As New SqlDataAdapter
            dtaEFDUganda.SelectCommand = cmdEFDuganda
            ' Uganda rows go into tblEFRISUganda. Their strQRcodePlan text is converted to an
            ' image below.
            dtaEFDUganda.Fill(rpt, "tblEFRISUganda")

            ' Attaching the commands only prepares the adapters. No query runs until the Fill
            ' calls that follow.
            dtaInvDoc.SelectCommand = cmdInvDoc
            dtaInvDocDT.SelectCommand = cmdInvDocDT
            dtaInvDocDTSerial.SelectCommand = cmdInvDocDTSerial
            dtaCustomers.SelectCommand = cmdCustomers
            dtaInvDocPmts.SelectCommand = cmdInvDocPmts
            dtaInvBOM.SelectCommand = cmdInvDocDTBOM
            dtaInvCompany.SelectCommand = cmdInvCompany
            dtaInvDocDTvouchers.SelectCommand = cmdInvDocDTvouchers
            dtaInv.SelectCommand = cmdInv
            dtaInvDocDimension.SelectCommand = cmdInvDocDimension
            dtaTblDeliveryMethods.SelectCommand = cmdTblDeliveryMethods
            dtaExpBOM.SelectCommand = cmdExpBOM
            dtaInstallmentSale.SelectCommand = cmdInstallmentSale
            dtaInvBin.SelectCommand = cmdInvBin
            dtaEFT.SelectCommand = cmdEFT

            ' Each Fill opens cn if it is closed and closes it again afterwards, so no explicit
            ' Open is needed. Each result goes into the dsInvoice table whose name is passed.
            dtaCustomers.Fill(rpt, "tblCustomers")
            dtaInvDoc.Fill(rpt, "tblInvoiceDoc")
            dtaInvDocDT.Fill(rpt, "tblInvoiceDocDT")
            dtaInvDocDTSerial.Fill(rpt, "tblInvoiceDocDTSerial")
            dtaInvDocPmts.Fill(rpt, "tblInvoiceDocSplitPmt")
            dtaInvBOM.Fill(rpt, "tblInvBOM")
            dtaInvCompany.Fill(rpt, "tblCompany")
            dtaInvDocDTvouchers.Fill(rpt, "tblInvoiceDocDTVouchers")
            dtaInv.Fill(rpt, "tblInv")
            dtaInvDocDimension.Fill(rpt, "tblInvoiceDocDimensions")
            dtaTblDeliveryMethods.Fill(rpt, "tblDeliveryMethods")
            dtaExpBOM.Fill(rpt, "tblManBOMCompInv")
            dtaInstallmentSale.Fill(rpt, "tblInstallmentSale")
            dtaInvBin.Fill(rpt, "tblInvoiceDocDTBin")
            dtaEFT.Fill(rpt, "tblDocuments")

            ' For each EFD row with a verification string, the QR image from createQRCode is
            ' stored in the QRCode column. An exception stops the loop for the rows that remain,
            ' but it is discarded so the report still builds.
            Try
                For Each eftResponse As dsInvoice.tblEFDRow In rpt.tblEFD
                    If Not IsDBNull(eftResponse("VerificationUrlPlain")) Then
                        Dim strUrl As String = eftResponse("VerificationUrlPlain")
                        eftResponse("QRCode") = createQRCode(strUrl)

                    End If
                Next
            Catch ex As Exception
            End Try

            ' This follows the same pattern for Kenya rows, reading QRCodePlan and writing QRCode.
            ' An error here is also ignored.
            Try
                For Each kenyaResponse As dsInvoice.tblEFDKenyaRow In rpt.tblEFDKenya
                    If Not IsDBNull(kenyaResponse("QRCodePlan")) Then
                        Dim strQRCode As String = kenyaResponse("QRCodePlan")
                        kenyaResponse("QRCode") = createQRCode(strQRCode)

                    End If
                Next
            Catch ex As Exception
            End Try

            ' This follows the same pattern for Uganda rows, reading strQRcodePlan and writing
            ' strQRcode.
            Try
                For Each ugandaResponse As dsInvoice.tblEFRISUgandaRow In rpt.tblEFRISUganda
                    If Not IsDBNull(ugandaResponse("strQRcodePlan")) Then
                        Dim strQRCode As String = ugandaResponse("strQRcodePlan")
                        ugandaResponse("strQRcode") = createQRCode(strQRCode)
                    End If
                Next
            Catch ex As Exception

            End Try

            'convert image
            Try
                ' The stored logo bytes are decoded into a Bitmap. They are then replaced in the
                ' row by ImageHelper.ConvertImage's result for the fixed arguments 120, 120 and
                ' 100. A logo that fails to decode leaves the loop silently.
                For Each r As dsInvoice.tblCompanyRow In rpt.tblCompany
                    If Not IsDBNull(r("imgLogo")) Then
                        Dim bmp As New Bitmap(New IO.MemoryStream(CType(r("imgLogo"), Byte())))
                        r("imgLogo") = ImageHelper.ConvertImage(bmp, 120, 120, 100, "")
                    End If
                Next
            Catch ex As Exception

            End Try



            ' Unlike the loops above, this per-line loop has no inner Try. An error on any line
            ' therefore reaches the outer Catch and the caller.
            For Each dr As dsInvoice.tblInvoiceDocDTRow In rpt.tblInvoiceDocDT
                'convert inv image
                If dr.Item("bitShowImage") = True And Not IsDBNull(dr("imgImage")) Then
                    ' Line images are re-encoded only when the company option allows them and an
                    ' image exists. The size comes from PL_ReportImageWidth and
                    ' PL_ReportImageHeight rather than fixed numbers.
                    Dim bmp As New Bitmap(New IO.MemoryStream(CType(dr("imgImage"), Byte())))
                    dr("imgImage") = ImageHelper.ConvertImage(bmp, mSystemVariables.PL_ReportImageWidth, mSystemVariables.PL_ReportImageHeight, 100, "")
                End If
                If Not IsDBNull(dr("strPartExtendedDesc")) Then
                    ' The HTML description is loaded into a RichEditControl, and its Text
                    ' property, the plain-text content, is written back. A new control is created
                    ' for each row and field.
                    Dim htmlContent As New RichEditControl
                    htmlContent.HtmlText = dr("strPartExtendedDesc")
                    dr("strPartExtendedDesc") = htmlContent.Text
                End If
                ' strExtendedDesc starts as a copy of strPartExtendedDesc, so it needs the same
                ' HTML-to-text conversion.
                If Not IsDBNull(dr("strExtendedDesc")) Then
                    Dim htmlContent As New RichEditControl
                    htmlContent.HtmlText = dr("strExtendedDesc")
                    dr("strExtendedDesc") = htmlContent.Text
                End If
            Next
            ' The item master's extended descriptions are converted the same way. The report then
            ' shows plain text from both tables.
            For Each dr As dsInvoice.tblInvRow In rpt.tblInv

                If Not IsDBNull(dr("strExtendedDesc")) Then
                    Dim htmlContent As New RichEditControl
                    htmlContent.HtmlText = dr("strExtendedDesc")
                    dr("strExtendedDesc") = htmlContent.Text
                End If
            Next


            ' The dataset is returned only after every query and every row conversion above has
            ' finished.
            Return rpt

        Catch ex As Exception
            ' Any exception raised inside the Try is passed on to the caller, so it must handle
            ' query and conversion failures.
            Throw ex
        End Try
    End Function

#End Region
#End Region

End Class
End Namespace
