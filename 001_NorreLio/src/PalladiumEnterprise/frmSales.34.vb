' Builds the typed sales dataset that a sales document is printed from, queues an automatic SMS
' after a sales transaction, and writes item file attachments to disk so they can go out with a
' document. uFillData runs a set of parameterised queries keyed on the document number in
' txtDocNumber and fills one table each. It then reworks the rows in memory, resizing images and
' turning HTML descriptions into plain text. SendSMSIfNecessary and GetItemAttachmentList share
' the form's connection cn, opening it when needed and closing it in Finally. TransactionType
' decides which option columns, messages and attachment filters apply.
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports dsSales = NorreLio.PalladiumEnterprise.PalladiumDataSets.dsSales

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region



#Region "Custom Functions"

    ''' <summary>
    ''' Returns a new dsSales for the document in txtDocNumber and the customer in txtCustNumber.
    ''' blnDisplayLogo does not stop the logo being read; it is only echoed into tblCompany as a
    ''' column. Errors are rethrown to the caller, except failures while resizing the logo, which
    ''' are swallowed so a bad logo image cannot stop the document.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As dsSales
        '******************************************************************
        'PURPOSE: Fill dataset and assign to report
        'MODIFICATIONS:
        '   28 Oct 2006     Created
        '   11 May 2018     Added Bin-Location and Barcode
        '   16 July 2018    Image Sizing Up and Down
        '******************************************************************
        Dim adpCustomers As SqlDataAdapter
        Dim adpOrdDocHdr As SqlDataAdapter
        Dim adpOrdDocDT As SqlDataAdapter
        Dim adpOrdDocDTSerial As SqlDataAdapter
        Dim adpTblCompany As SqlDataAdapter

        Dim adpInvBOM As SqlDataAdapter
        Dim adpInv As SqlDataAdapter
        Dim adpOrdDocDimensions As SqlDataAdapter

        Dim adpInstallmentSale As SqlDataAdapter

        Dim cmdOrdDocHdr As SqlCommand
        Dim cmdOrdDocDT As SqlCommand
        Dim cmdOrdDocDTSerial As SqlCommand
        Dim cmdCustomers As SqlCommand
        Dim cmdTblCompany As SqlCommand
        Dim cmdInvBOM As SqlCommand
        Dim cmdInv As SqlCommand
        Dim cmdOrdDocDimensions As SqlCommand

        Dim cmdInstallmentSale As SqlCommand

        Dim cmdManBOMCompInv As SqlCommand
        Dim adpManBOMCompInv As SqlDataAdapter

        ' Every command uses cn. SqlDataAdapter.Fill opens a closed connection and closes it again
        ' afterwards, so this method never opens cn itself.
        Try
            Dim dsSales As New dsSales

            '-- tblOrderDoc
            cmdOrdDocHdr = New SqlCommand("SELECT tblOrderDoc.*, ISNULL(tblDeliveryMethods.bitDisplay,0) AS bitDisplay " _
                                          & "FROM tblOrderDoc " _
                                          & "LEFT JOIN tblDeliveryMethods ON tblOrderDoc.strDelMethodCode = tblDeliveryMethods.strDelMethodCode " _
                                          & "WHERE strOrdDocID = @SQDocNumber", cn)
            ' The LEFT JOIN keeps the header when its delivery method code is blank or has no
            ' match, and ISNULL turns the missing bitDisplay into 0.
            cmdOrdDocHdr.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' These hold column names, not values; String.Format splices them into the line query
            ' as {0} and {1}. The defaults equal the Quote names, so Invoice, CreditNote and any
            ' other type use the quote options. For a SalesOrder, {0} becomes bitInvImgOnSO, read
            ' once from tblCoOpts for all lines, and {1} becomes bitInvExtDescOnSO, read per item
            ' from tblInv.
            Dim strSMSType As String = "bitInvImgOnSQ"
            Dim vSMSType As Object = "bitInvExtDescOnSQ"

            If TransactionType = SalesType.Quote Then
                strSMSType = "bitInvImgOnSQ"
                vSMSType = "bitInvExtDescOnSQ"

            ElseIf TransactionType = SalesType.SalesOrder Then
                strSMSType = "bitInvImgOnSO"
                vSMSType = "bitInvExtDescOnSO"

            ElseIf TransactionType = SalesType.CreditRequest Then
                strSMSType = "bitInvImgOnCR"
                vSMSType = "bitInvExtDescOnCR"
            End If

            cmdOrdDocDT = New SqlCommand
            cmdOrdDocDT.Connection = cn

            ' With customer stock codes on, tblOrderDoc is joined so that tblInvCustomer can be
            ' matched on both the part number and the document's customer, giving that customer's
            ' own item code and description, or empty strings when there is none. The else branch
            ' returns empty strings under the same aliases, so tblOrderDocDT has the same columns
            ' either way.
            If blnCustStockCodes = True Then
                ' Stock data comes from the inventory row for the line's own location; when there
                ' is none, ISNULL gives 0 available and an empty bin. Lines flagged bitDiscountTax
                ' are left out, and only a part's default image is joined.
                cmdOrdDocDT.CommandText = String.Format(
                                    "SELECT tblOrderDocDT.*, tblOrderDocDTPrj.strProjNumber, tblProjects.strProjName, " _
                                    & "ISNULL(tblInv.decSumAvail,0) AS decSumAvail, ISNULL(tblInv.strBinLoc,'') AS strBinLoc, tblInv.strBarCode, tblInv.strBarCode2, " _
                                    & "(SELECT {0} FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage, tblOrderDocDT.strPartExtendedDesc AS strExtendedDesc, " _
                                    & "tblInv.{1} AS bitShowExtendedDesc, " _
                                           & "ISNULL(tblInvCustomer.strItemCode, '') AS strItemCode, " _
                                           & "ISNULL(tblInvCustomer.strItemDesc, '') AS strItemDesc " _
                                    & "FROM fnBaseTblOrderDocDT () tblOrderDocDT " _
                                    & "INNER JOIN tblOrderDoc ON tblOrderDocDT.strOrdDocID = tblOrderDoc.strOrdDocID " _
                                    & "LEFT JOIN fnTblInvForLocJoin() tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber AND tblOrderDocDT.strLocation = tblInv.strLocName " _
                                    & "LEFT JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " _
                                    & "LEFT JOIN tblProjects ON tblOrderDocDTPrj.strProjNumber = tblProjects.strProjNumber " _
                                    & "LEFT JOIN tblInvImg ON tblOrderDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " _
                                           & "LEFT JOIN tblInvCustomer ON tblInvCustomer.strPartNumber = tblInv.strPartNumber AND tblOrderDoc.strCustName = tblInvCustomer.strCustName " _
                                    & "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.bitDiscountTax = 0 " _
                                    & "ORDER BY tblOrderDocDT.intLineNo", strSMSType, vSMSType)
            Else

                cmdOrdDocDT.CommandText = String.Format(
                                    "SELECT tblOrderDocDT.*, tblOrderDocDTPrj.strProjNumber, tblProjects.strProjName, " _
                                    & "ISNULL(tblInv.decSumAvail,0) AS decSumAvail, ISNULL(tblInv.strBinLoc,'') AS strBinLoc, tblInv.strBarCode, tblInv.strBarCode2, " _
                                    & "(SELECT {0} FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage, tblOrderDocDT.strPartExtendedDesc AS strExtendedDesc, " _
                                    & "tblInv.{1} AS bitShowExtendedDesc, " _
                                           & "'' AS strItemCode, " _
                                           & "'' AS strItemDesc " _
                                    & "FROM fnBaseTblOrderDocDT () tblOrderDocDT " _
                                    & "LEFT JOIN fnTblInvForLocJoin() tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber AND tblOrderDocDT.strLocation = tblInv.strLocName " _
                                    & "LEFT JOIN tblOrderDocDTPrj ON tblOrderDocDT.strOrdDocID = tblOrderDocDTPrj.strOrdDocID AND tblOrderDocDT.intLineNo = tblOrderDocDTPrj.intLineNo " _
                                    & "LEFT JOIN tblProjects ON tblOrderDocDTPrj.strProjNumber = tblProjects.strProjNumber " _
                                    & "LEFT JOIN tblInvImg ON tblOrderDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 " _
                                    & "WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND tblOrderDocDT.bitDiscountTax = 0 " _
                                    & "ORDER BY tblOrderDocDT.intLineNo", strSMSType, vSMSType)
            End If
            ' The same document number parameter is added to every command, so they all describe
            ' one document.
            cmdOrdDocDT.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' Returns serials only when the part's serial type has bitPrintInv = 1; because that
            ' test is in the WHERE clause, serials whose part has no serial type are excluded too.
            ' The dimension fields fall back to 0 and ''.
            cmdOrdDocDTSerial = New SqlCommand("SELECT tblOrderDocDTSerial.*, ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist, ISNULL(tblInvSerialExt.strDimension,'') AS strDimension " _
                                    & "FROM tblOrderDocDTSerial " _
                                    & "INNER JOIN tblOrderDocDT ON tblOrderDocDTSerial.strOrdDocID = tblOrderDocDT.strOrdDocID AND tblOrderDocDTSerial.intLineNo = tblOrderDocDT.intLineNo " _
                                    & "LEFT JOIN tblInvSerialExt ON tblOrderDocDT.strPartNumber = tblInvSerialExt.strPartNumber AND tblOrderDocDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber " _
                                    & "INNER JOIN tblInv ON tblOrderDocDT.strPartNumber = tblInv.strPartNumber " _
                                    & "LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType " _
                                    & "WHERE tblOrderDocDTSerial.strOrdDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 " _
                                    & "ORDER BY tblOrderDocDTSerial.intLineNo", cn)
            cmdOrdDocDTSerial.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The customer is matched on strCustName, using the value shown in txtCustNumber.
            cmdCustomers = New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            cmdCustomers.Parameters.AddWithValue("@SQCustName", txtCustNumber.Text)

            ' Returns the logo with the caller's flag added as a constant column, so the printed
            ' layout can read the flag from the data. Every tblCompany row gets it.
            cmdTblCompany = New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
            cmdTblCompany.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)


            ' decBOMQty is aliased to intQtyToUse to match the dataset column name. Rows link to
            ' their document line through intMainLineNo.
            cmdInvBOM = New SqlCommand("SELECT tblOrderDocDT.strPartNumber, tblOrderDocDT.intLineNo, tblOrderDocDTBOM.strPartItemNumber, tblOrderDocDTBOM.decBOMQty AS intQtyToUse, tblOrderDocDTBOM.strLocName" _
                                       & " FROM tblOrderDocDTBOM" _
                                       & " INNER JOIN tblOrderDocDT ON tblOrderDocDTBOM.strOrdDocID = tblOrderDocDT.strOrdDocID AND tblOrderDocDTBOM.intMainLineNo = tblOrderDocDT.intLineNo" _
                                       & " WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber", cn)
            cmdInvBOM.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)


            ' Restricts inventory to the distinct parts on this document's lines, again skipping
            ' bitDiscountTax lines. The location criteria for fnTblInvLocations comes from
            ' GetLocationCriteria, given the line table, its key column, this document and the
            ' strLocation column.
            cmdInv = New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv " _
                                    & "WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQDocNumber AND bitDiscountTax = 0)", cn)
            cmdInv.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdInv.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblOrderDocDT", "strOrdDocID", txtDocNumber.Text, "strLocation", cn))

            ' strInvDocID is aliased to strOrdDocID so the rows fit the dataset's column names.
            cmdOrdDocDimensions = New SqlCommand("SELECT strInvDocID AS strOrdDocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible " _
                                       & "FROM tblInvoiceDocDimensions " _
                                       & "WHERE strInvDocID = @SQDocNumber", cn)
            cmdOrdDocDimensions.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            '''''''''''''''''' cmdManBOMCompInv ''''''''''''''''''
            cmdManBOMCompInv = New SqlCommand("SELECT BOM.strPartNumber,INV2.strDesc,COMP.strPartNumber AS strCompNumber,INV.strDesc AS strCompDesc,DTL.intLineNo,ROUND((COMP.decQty * (DTL.decStockQty / BOM.decQty)), 4) AS decQty,INV.strStockUnit AS strUnit FROM tblOrderDoc HDR INNER JOIN tblOrderDocDT DTL ON HDR.strOrdDocID = DTL.strOrdDocID INNER JOIN tblManBOM BOM ON DTL.strPartNumber = BOM.strPartNumber AND DTL.strLocation = BOM.strLocation INNER JOIN tblManBOMCompInv COMP ON BOM.lngManBOMID = COMP.lngManBOMID INNER JOIN tblInv INV ON COMP.strPartNumber = INV.strPartNumber INNER JOIN tblInv INV2 ON BOM.strPartNumber = INV2.strPartNumber LEFT JOIN tblInvBOM ON tblInvBOM.strPartNumber = DTL.strPartNumber WHERE (DTL.strOrdDocID = @SQDocNumber) AND (HDR.intDocType = 1 AND HDR.strOrdDocID NOT LIKE 'CR-%') AND (BOM.bitInactive = 0) AND (BOM.bitPrintSO = 1) AND tblInvBOM.strPartNumber IS NULL  UNION ALL  SELECT tblOrderDocDT.strPartNumber ,Inv2.strDesc ,tblOrderDocDTBOM.strPartItemNumber AS strCompNumber ,tblInv.strDesc As strCompDesc ,tblOrderDocDT.intLineNo ,tblOrderDocDTBOM.decQty AS intQtyToUse ,tblInv.strUnitOfMeasure FROM tblOrderDocDTBOM INNER JOIN tblOrderDocDT ON tblOrderDocDTBOM.strOrdDocID = tblOrderDocDT.strOrdDocID AND tblOrderDocDTBOM.intMainLineNo = tblOrderDocDT.intLineNo INNER JOIN tblInv ON tblOrderDocDTBOM.strPartItemNumber = tblInv.strPartNumber INNER JOIN tblInv Inv2 ON tblOrderDocDT.strPartNumber = Inv2.strPartNumber WHERE tblOrderDocDT.strOrdDocID = @SQDocNumber AND Inv2.bitAutoBuild = 1 AND Inv2.bitPrintComp = 1 ORDER BY BOM.strPartNumber,COMP.strPartNumber", cn)
            cmdManBOMCompInv.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            '''''''''''''''''' cmdManBOMCompInv ''''''''''''''''''


            cmdInstallmentSale = New SqlCommand("SELECT InsuranceRate AS decInsurance, Deposit AS decDeposit, (Total - Deposit) AS decFinValue, " _
                                                & "ROUND((decFcPrtn * (InstallmentPeriod - 1)), 2) + decFcLastPrtn AS decFinCharge, " _
                                                & "InstallmentPeriod AS intInstallPeriod, InstallmentAmount AS decInstallAmount, " _
                                                & "FirstInstallmentDate AS dteFirstInstallDate, LastInstallment AS decLastInstallAmount, PP.strCurrency, CUR.strCurrSymbol, bitIsForeign, decExchange, " _
                                                & "InsuranceRateF AS decInsuranceF, DepositF AS decDepositF, (TotalF - DepositF) AS decFinValueF, " _
                                                & "ROUND((decFcPrtnF * (InstallmentPeriod - 1)), 2) + decFcLastPrtnF AS decFinChargeF, " _
                                                & "InstallmentAmountF AS decInstallAmountF, LastInstallmentF AS decLastInstallAmountF " _
                                                & "FROM tblPaymentPlan PP LEFT JOIN tblCurrency CUR ON PP.strCurrency = CUR.strCurrency " _
                                                & "WHERE strInvDocID = @SQDocNumber", cn)

            cmdInstallmentSale.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            adpOrdDocHdr = New SqlClient.SqlDataAdapter(cmdOrdDocHdr)
            adpOrdDocDT = New SqlClient.SqlDataAdapter(cmdOrdDocDT)
            adpOrdDocDTSerial = New SqlClient.SqlDataAdapter(cmdOrdDocDTSerial)
            adpCustomers = New SqlClient.SqlDataAdapter(cmdCustomers)
            adpTblCompany = New SqlClient.SqlDataAdapter(cmdTblCompany)
            adpInvBOM = New SqlClient.SqlDataAdapter(cmdInvBOM)
            adpInv = New SqlClient.SqlDataAdapter(cmdInv)
            adpOrdDocDimensions = New SqlClient.SqlDataAdapter(cmdOrdDocDimensions)
            adpManBOMCompInv = New SqlClient.SqlDataAdapter(cmdManBOMCompInv)
            adpInstallmentSale = New SqlClient.SqlDataAdapter(cmdInstallmentSale)

            '******************************************************************
            'Fill dataset
            '******************************************************************
            adpCustomers.Fill(dsSales, "tblCustomers")
            adpOrdDocHdr.Fill(dsSales, "tblOrderDoc")
            adpOrdDocDT.Fill(dsSales, "tblOrderDocDT")
            adpOrdDocDTSerial.Fill(dsSales, "tblOrderDocDTSerial")
            adpTblCompany.Fill(dsSales, "tblCompany")
            adpInvBOM.Fill(dsSales, "tblInvBOM")
            adpInv.Fill(dsSales, "tblInv")
            adpOrdDocDimensions.Fill(dsSales, "tblOrderDocDimensions")
            adpManBOMCompInv.Fill(dsSales, "tblManBOMCompInv")
            adpInstallmentSale.Fill(dsSales, "tblInstallmentSale")

            Try
                '**************************************************************************
                'Image Logo
                'Adds image to dataset
                '**************************************************************************
                For Each oRow As dsSales.tblCompanyRow In dsSales.tblCompany
                    ' Logo bytes are decoded into a Bitmap and replaced with the output of
                    ' ImageHelper.ConvertImage, using fixed arguments rather than the report image
                    ' settings used for lines.
                    If Not IsDBNull(oRow("imgLogo")) Then
                        Dim ThumbBitmap As New Bitmap(New System.IO.MemoryStream(DirectCast(oRow("imgLogo"), Byte())))
                        oRow("imgLogo") = ImageHelper.ConvertImage(ThumbBitmap, 120, 120, 100, "")
                    End If
                Next
            Catch ex As Exception

            End Try

            ' Rewrites line rows in place, so the returned dataset holds converted images and
            ' plain text rather than what was stored.
            For Each dr As dsSales.tblOrderDocDTRow In dsSales.tblOrderDocDT
#Region "Image"
                'Show Image on Document
                If dr("bitShowImage") = True And IsDBNull(dr("imgImage")) = False Then
                    Using msImage As New System.IO.MemoryStream(DirectCast(dr("imgImage"), Byte())), ThumbBitmap As New Bitmap(msImage)
                        dr("imgImage") = ImageHelper.ConvertImage(ThumbBitmap, mSystemVariables.PL_ReportImageWidth, mSystemVariables.PL_ReportImageHeight, 100, "")
                    End Using
                End If

                ' RichEditControl parses the stored HTML, and its Text property returns the plain
                ' text for the report. A new control is created and disposed for each value.
                If IsDBNull(dr("strPartExtendedDesc")) = False Then
                    Using rich As New RichEditControl

                        rich.HtmlText = dr("strPartExtendedDesc")
                        dr("strPartExtendedDesc") = rich.Text
                    End Using
                End If

                ' strExtendedDesc is selected from the same source column as strPartExtendedDesc,
                ' but it lives in its own column, so it needs its own conversion.
                If IsDBNull(dr("strExtendedDesc")) = False Then

                    Using rich As New RichEditControl

                        rich.HtmlText = dr("strExtendedDesc")
                        dr("strExtendedDesc") = rich.Text
                    End Using

                End If

#End Region

            Next

            ' The same HTML-to-text conversion is applied to inventory extended descriptions,
            ' which come from SELECT * on the location function.
            For Each dr As dsSales.tblInvRow In dsSales.tblInv
                If IsDBNull(dr("strExtendedDesc")) = False Then

                    Using rich As New RichEditControl

                        rich.HtmlText = dr("strExtendedDesc")
                        dr("strExtendedDesc") = rich.Text
                    End Using

                End If
            Next

            Return dsSales

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Shared, so it can be called without a form instance; it returns whatever Resize_Image
    ''' produces for the given bytes.
    ''' </summary>
    Public Shared Function MakeThumbnail(ByVal myImage() As Byte, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte()

        Dim v_ResizeImage As New ResizeImage
        Return v_ResizeImage.Resize_Image(myImage)  ' Resize The Image And Return The Resized Image

    End Function


    ''' <summary>
    ''' Queues at most one message per call, and only when a cell number is set and SMS is not
    ''' disabled system-wide. The message text is the configured auto-SMS text for the transaction
    ''' type.
    ''' </summary>
    Private Sub SendSMSIfNecessary()
        If Len(strCellNumber) = 0 Then Exit Sub
        If mSystemVariables.PL_SMSDisabled Then Exit Sub

        Dim strMessage As String = ""

        Select Case TransactionType
            Case SalesType.CreditRequest
                '*********************************************************************************************
                ' Credit requests send no message.
                ' If you remove the line below then a CR message will be sent to the customer like a Qtn Doc
                '*********************************************************************************************
                Exit Sub
            ' Quotes are queued whatever their total. Sales orders, invoices and credit notes also
            ' need nudTotal above 0, so a sales order totalling 0 sends nothing.
            Case SalesType.Quote
                If blnAutoSMSQuote = False Then
                    Exit Sub
                Else
                    strMessage = strAutoSMSQuote
                End If
            Case SalesType.SalesOrder
                If blnAutoSMSSO = False OrElse nudTotal.Value <= 0 Then
                    Exit Sub
                Else
                    strMessage = strAutoSMSSO
                End If
            Case SalesType.Invoice, SalesType.CreditNote
                If blnAutoSMSInv = False OrElse nudTotal.Value <= 0 Then
                    Exit Sub
                Else
                    strMessage = strAutoSMSInv
                End If
            ' Any other transaction type sends nothing.
            Case Else
                Exit Sub
        End Select

        Try

            ' The Finally block closes cn even if it was already open when this method started, so
            ' callers must not expect it to stay open.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The row is inserted unprocessed, with dteSent set to null and an empty server ID, so
            ' a separate process can pick it up and send it later. dteEntered uses the database
            ' server's clock through GetDate.
            Dim cmdSMS As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) " _
                                                & "VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)

            cmdSMS.Parameters.AddWithValue("@strCellNumber", strCellNumber)
            cmdSMS.Parameters.AddWithValue("@strMessage", strMessage)
            cmdSMS.Parameters.AddWithValue("@strSentBy", PL_oCurrentUser.UserName)
            cmdSMS.Parameters.AddWithValue("@dteSent", DBNull.Value)
            cmdSMS.Parameters.AddWithValue("@strServerID", "")
            cmdSMS.Parameters.AddWithValue("@bitProcessed", False)
            cmdSMS.Parameters.AddWithValue("@bitReply", False)

            cmdSMS.ExecuteNonQuery()

        Catch ex As Exception
            ' Failures are shown to the user and not rethrown; the transaction that triggered the
            ' SMS is not affected.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Returns the paths of item attachment files written to the export directory for every part on
    ''' the grid. Files are matched on the transaction type and exclude rows with bitEnc set.
    ''' </summary>
    Private Function GetItemAttachmentList() As List(Of String)
        '*********************************************************
        'PURPOSE: Creates list of attached documents for invoice, quote, sales order
        '*********************************************************

        Dim lstFilePaths As New List(Of String)

        Try
            ' Invoice, SalesOrder and Quote map to their own attachment setting. Every other type
            ' maps to All, so it gets only files marked for all documents.
            Dim AttachOn As PL_AttachInvFilesOn
            If Me.TransactionType = SalesType.Invoice Then
                AttachOn = PL_AttachInvFilesOn.Invoice
            ElseIf Me.TransactionType = SalesType.SalesOrder Then
                AttachOn = PL_AttachInvFilesOn.SalesOrder
            ElseIf Me.TransactionType = SalesType.Quote Then
                AttachOn = PL_AttachInvFilesOn.Quote
            Else
                AttachOn = PL_AttachInvFilesOn.All
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The enum values are concatenated into the IN list, so the query matches files marked
            ' All plus those for this type. When AttachOn is All, the list simply repeats the same
            ' value.
            Dim sqlCmdItemAtt As New SqlClient.SqlCommand("SELECT strFileName, imgFile FROM tblInvF WHERE strPartNumber = @SQstrPartNumber AND bitEnc = 0 AND intAttachOn IN (" & PL_AttachInvFilesOn.All & ", " & AttachOn & ")", cn)

            ' Starts at grid row 1, so row 0 is never read. Column 1 supplies the part number, and
            ' rows whose part number is empty are skipped. Parameters are cleared each pass
            ' because the one command is reused for every row.
            For r As Integer = 1 To Me.flxSales.Rows.Count - 1
                sqlCmdItemAtt.Parameters.Clear()
                If Not Me.flxSales(r, 1) Is Nothing AndAlso CStr(Me.flxSales(r, 1)).Length > 0 Then
                    sqlCmdItemAtt.Parameters.AddWithValue("@SQstrPartNumber", CStr(Me.flxSales(r, 1)))
                    Using sqlRdr As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(sqlCmdItemAtt)

                        While sqlRdr.Read
                            Dim blob() As Byte = sqlRdr(1)
                            Dim FileSize As Long
                            ' UBound gives the last index, so adding 1 gives the byte count; a
                            ' 1024-byte file has UBound 1023.
                            FileSize = UBound(blob, 1) + 1

                            Dim strFilePath As String = System.IO.Path.Combine(clExportReports.GetDirectoryPath(), sqlRdr(0))

                            ' FileMode.Create overwrites an existing file of the same name. Two
                            ' parts with attachments of the same file name therefore leave only
                            ' the last one on disk, with its path listed twice.
                            Dim fs As New IO.FileStream(strFilePath, IO.FileMode.Create, IO.FileAccess.Write)
                            fs.Write(blob, 0, FileSize)
                            fs.Close()

                            If IO.File.Exists(strFilePath) = True Then
                                lstFilePaths.Add(strFilePath)
                            End If
                        End While

                        sqlRdr.Close()
                    End Using
                End If
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' On any error the list built so far is thrown away and an empty list is returned, but
            ' files already written stay on disk.
            lstFilePaths = New List(Of String)
        Finally
            Try
                ' As in SendSMSIfNecessary, cn is closed however it was found, and any error from
                ' closing it is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Return lstFilePaths
    End Function


#End Region
End Class
End Namespace
