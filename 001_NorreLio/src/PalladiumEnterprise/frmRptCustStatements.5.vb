' Builds the data for printing a sales invoice from the customer statements form, and works out
' hire-purchase amounts due. uFillDataInvoice runs parameterised queries and stored procedures on
' the shared connection cn and fills named tables of one dsInvoice dataset. It then reworks the
' rows: verification strings become QR code images, logos and line images are re-encoded, and HTML
' descriptions become plain text. GetPaymentPlan fills the shared paymentPlan field, and
' HPGetAmountDue reads that field, so the plan for a contract must be loaded before its amount due
' is asked for. PODOverdueInvoices writes stored POD documents to temporary files and hands back
' their paths.
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf

Imports System.IO
Imports System.Drawing.Printing

Imports System.Data.SqlClient

Imports System.Drawing.Imaging
Imports NorreLio.Palladium.Common
Imports Palladium.DAL
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmRptCustStatements
    Inherits System.Windows.Forms.Form

#Region "Fields"

#End Region

#Region "Method"
    ''' <summary>
    ''' Every query is filtered by the same document number, and each result lands in a dataset
    ''' table of a fixed name. The typed row loops further down only see rows whose Fill table name
    ''' matches the dsInvoice table. Any exception is passed on to the caller, so a failed query
    ''' means no dataset at all.
    ''' </summary>
    Private Function uFillDataInvoice(ByVal blnDisplayLogo As Boolean, ByVal DocNumber As String, ByVal strCustName As String) As dsInvoice
        Try

            Dim objDSTrans As New dsInvoice

            ' The invoice header is read in full with SELECT *, so the report gets whatever
            ' columns tblInvoiceDoc holds.
            Dim cmdGetERecDetailsForInvDoc As SqlCommand _
                = New SqlCommand("SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", cn)
            cmdGetERecDetailsForInvDoc.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Only lines with bitDiscountTax = 0 are returned, and the INNER JOIN on tblInv drops
            ' any line whose part number has no inventory row. bitShowImage is one company-wide
            ' option copied onto every line. strExtendedDesc is a second copy of
            ' strPartExtendedDesc under another name, and both are converted from HTML later.
            Dim cmdGetInvoiceDetails As SqlCommand _
                = New SqlCommand("SELECT tblInvoiceDocDT.*, tblInvoiceDocDTPrj.strProjNumber, tblProjects.strProjName, tblInv.strBarCode, tblInv.strBarCode2, (SELECT bitInvImgOnSI FROM tblCoOpts) AS bitShowImage, tblInvImg.imgData AS imgImage, tblInvoiceDocDT.strPartExtendedDesc AS strExtendedDesc, tblInv.bitInvExtDescOnSI AS bitShowExtendedDesc FROM tblInvoiceDocDT INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo LEFT JOIN tblProjects ON tblInvoiceDocDTPrj.strProjNumber = tblProjects.strProjNumber LEFT JOIN tblInvImg ON tblInvoiceDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInvoiceDocDT.bitDiscountTax = 0 ORDER BY tblInvoiceDocDT.intLineNo", cn)
            cmdGetInvoiceDetails.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Serials are kept only where the part's serial type has bitPrintInv = 1. Because the
            ' WHERE filters on the left-joined table, a part with no serial type gives no serial
            ' rows either.
            Dim cmdSerialNumbers As SqlCommand _
                = New SqlCommand("SELECT tblInvoiceDocDTSerial.* FROM tblInvoiceDocDTSerial INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTSerial.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTSerial.intLineNo = tblInvoiceDocDT.intLineNo INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType WHERE tblInvoiceDocDTSerial.strInvDocID = @SQDocNumber AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblInvoiceDocDTSerial.intLineNo", cn)
            cmdSerialNumbers.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Returns the named customer. When that customer's intNAPrintMethod equals
            ' Consolidated, it also returns every customer whose strParentCust is that name. For
            ' example, if A is consolidated and B and C have parent A, three rows come back; if A
            ' is not consolidated, only A comes back.
            Dim cmdGetCompanyDetails As SqlCommand _
                = New SqlCommand("SELECT * FROM tblCustomers WHERE (strCustName = @SQCustName OR strCustName IN (SELECT CUST1.strCustName FROM tblCustomers CUST1 WHERE CUST1.strParentCust = (SELECT CUST2.strCustName FROM tblCustomers CUST2 WHERE CUST2.strCustName = @SQCustName AND CUST2.intNAPrintMethod = @SQConsolidated)))", cn)
            cmdGetCompanyDetails.Parameters.AddWithValue("@SQCustName", strCustName)
            cmdGetCompanyDetails.Parameters.AddWithValue("@SQConsolidated", NorreLio.Palladium.Common.Settings.mEntEnums.PL_NationalAccounts.Consolidated)

            Dim cmdGetSplitPayment As SqlCommand _
                = New SqlCommand("SELECT * FROM tblInvoiceDocSplitPmt WHERE strInvDocID = @SQDocNumber", cn)
            cmdGetSplitPayment.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Gives one row per BOM component for each invoice line whose part has bitAutoBuild
            ' set, together with the line number, so components can be listed under their line.
            Dim cmdGetAutoBuild As SqlCommand _
               = New SqlCommand("SELECT tblInvBOM.strPartNumber, tblInvoiceDocDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, tblInvBOM.strLocName FROM tblInvBOM INNER JOIN tblInvoiceDocDT ON tblInvBOM.strPartNumber = tblInvoiceDocDT.strPartNumber INNER JOIN tblInv ON tblInvoiceDocDT.strPartNumber = tblInv.strPartNumber WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber AND tblInv.bitAutoBuild = 1", cn)
            cmdGetAutoBuild.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' The blnDisplayLogo argument is echoed back as a column, so the report can read the
            ' show-logo choice from the same tblCompany row as the image.
            Dim cmdGetLogo As SqlCommand _
                = New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
            cmdGetLogo.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

            Dim cmdGetVouchers As SqlCommand _
                = New SqlCommand("SELECT tblInvoiceDocDTVouchers.* FROM tblInvoiceDocDTVouchers INNER JOIN tblInvoiceDocDT ON tblInvoiceDocDTVouchers.strInvDocID = tblInvoiceDocDT.strInvDocID AND tblInvoiceDocDTVouchers.intLineNo = tblInvoiceDocDT.intLineNo WHERE tblInvoiceDocDTVouchers.strInvDocID = @SQDocNumber ORDER BY tblInvoiceDocDTVouchers.intLineNo", cn)
            cmdGetVouchers.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ' Location rows come from the table-valued function, limited to parts on the
            ' non-discount, non-tax lines. The filled table is tblInv, which the HTML loop near
            ' the end also walks.
            Dim cmdGetLocations As SqlCommand _
                             = New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocNumber AND bitDiscountTax = 0)", cn)
            cmdGetLocations.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            ' The location criteria are built by GetLocationCriteria from the strLocation values
            ' of this invoice's tblInvoiceDocDT rows.
            cmdGetLocations.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID ", DocNumber, "strLocation", cn))

            ' The fiscal-device stored procedures are filled straight away, while the plain
            ' queries are filled in one block further down. The order does not matter because each
            ' Fill writes to its own table.
            Dim cmdGetEFDSignInvoiceResp As New SqlCommand

            With cmdGetEFDSignInvoiceResp
                .Connection = cn
                .CommandText = "GetEFDSigninvoiceResponseDetailsForAR"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@SQDocNumber", DocNumber)
            End With
            ' SqlDataAdapter.Fill opens cn if it is closed and closes it again afterwards, so this
            ' method does not manage the connection itself.
            Dim daGetEFDSignInvoiceResp As New SqlDataAdapter(cmdGetEFDSignInvoiceResp)
            daGetEFDSignInvoiceResp.Fill(objDSTrans, "tblEFD")

            Dim cmdGetDocuments As SqlCommand _
                = New SqlCommand("Select lngDocumentID,strDocumentNumber,varFile,intSize,bitIsSignature,strSignatureName from tblDocuments where strDocumentNumber=@SQDocNumber and bitIsSignature = 1", cn)
            cmdGetDocuments.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            ''SO Documents
            Dim cmdGetOrCheckSODocs As New SqlCommand
            With cmdGetOrCheckSODocs
                .Connection = cn
                .CommandText = "GetSalesInvoiceBackOrders"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@DocNumber", DocNumber)
            End With
            Dim daGetOrCheckSODocs As New SqlDataAdapter(cmdGetOrCheckSODocs)
            ' Sales-order back-order documents for the invoice go into tblSODocuments.
            daGetOrCheckSODocs.Fill(objDSTrans, "tblSODocuments")

            Dim cmdGetEFDKenyaSignInvoiceResponse As New SqlCommand

            With cmdGetEFDKenyaSignInvoiceResponse
                .Connection = cn
                .CommandText = "GetEFDKenyaSigninvoiceResponseDetailsForAR"
                .CommandType = CommandType.StoredProcedure
                .Parameters.AddWithValue("@SQDocNumber", DocNumber)
            End With
            Dim daGetEFDKenyaSignInvoiceResponse As New SqlDataAdapter(cmdGetEFDKenyaSignInvoiceResponse)
            daGetEFDKenyaSignInvoiceResponse.Fill(objDSTrans, "tblEFDKenya")

            Dim cmdGetEFDSignInvoiceResponseUganda As New SqlCommand

            With cmdGetEFDSignInvoiceResponseUganda
                .Connection = cn
                .CommandText = "GetEFDUgandaSigninvoiceResponseDetailsForAR"
                .CommandType = CommandType.StoredProcedure
                ' This procedure takes @DocNumber, not @SQDocNumber as the others do. The names
                ' must match each procedure's declared parameters, or the call fails.
                .Parameters.AddWithValue("@DocNumber", DocNumber)
            End With
            Dim daGetEFDSignInvoiceResponseUganda As New SqlDataAdapter(cmdGetEFDSignInvoiceResponseUganda)
            daGetEFDSignInvoiceResponseUganda.Fill(objDSTrans, "tblEFRISUganda")

            Dim daGetERecDetailsForInvDoc As SqlDataAdapter = New SqlDataAdapter(cmdGetERecDetailsForInvDoc)
            Dim daGetERecDetailsForInvDt As SqlDataAdapter = New SqlDataAdapter(cmdGetInvoiceDetails)
            Dim daGetERecDetailsForInvDtSerial As SqlDataAdapter = New SqlDataAdapter(cmdSerialNumbers)
            Dim daGetCompanyDetails As SqlDataAdapter = New SqlDataAdapter(cmdGetCompanyDetails)
            Dim daGetSplitPayment As SqlDataAdapter = New SqlDataAdapter(cmdGetSplitPayment)
            Dim daGetAutoBuild As SqlDataAdapter = New SqlDataAdapter(cmdGetAutoBuild)
            Dim daGetLogo As SqlDataAdapter = New SqlDataAdapter(cmdGetLogo)
            Dim daGetVouchers As SqlDataAdapter = New SqlDataAdapter(cmdGetVouchers)
            Dim daGetLocations As SqlDataAdapter = New SqlDataAdapter(cmdGetLocations)
            Dim daGetDocuments As SqlDataAdapter = New SqlDataAdapter(cmdGetDocuments)

            ' Each Fill adds rows to its own named table. Customers are loaded first, before the
            ' invoice tables.
            daGetCompanyDetails.Fill(objDSTrans, "tblCustomers")

            daGetERecDetailsForInvDoc.Fill(objDSTrans, "tblInvoiceDoc")
            daGetERecDetailsForInvDt.Fill(objDSTrans, "tblInvoiceDocDT")
            daGetERecDetailsForInvDtSerial.Fill(objDSTrans, "tblInvoiceDocDTSerial")
            daGetSplitPayment.Fill(objDSTrans, "tblInvoiceDocSplitPmt")
            daGetAutoBuild.Fill(objDSTrans, "tblInvBOM")
            daGetLogo.Fill(objDSTrans, "tblCompany")
            daGetVouchers.Fill(objDSTrans, "tblInvoiceDocDTVouchers")
            daGetLocations.Fill(objDSTrans, "tblInv")
            daGetDocuments.Fill(objDSTrans, "tblDocuments")

            ' Each QR and logo pass sits in its own Try with an empty Catch. A failure there only
            ' stops that pass, rows already handled keep their new values, and the report is still
            ' built.
            Try
                'adding a qrcode for the verification URL
                For Each r As dsInvoice.tblEFDRow In objDSTrans.tblEFD
                    ' QRCode is filled only when a plain verification URL exists, so rows without
                    ' one print no code.
                    If Not IsDBNull(r("VerificationUrlPlain")) Then
                        Dim uVerifyURL As String = r("VerificationUrlPlain")
                        r("QRCode") = createQRCode(uVerifyURL)
                    End If
                Next

            Catch ex As Exception
            End Try

            Try
                'adding a qrcode for KRA confirmation
                For Each r As dsInvoice.tblEFDKenyaRow In objDSTrans.tblEFDKenya
                    ' The Kenyan response keeps the text to encode in QRCodePlan instead of a URL
                    ' column.
                    If Not IsDBNull(r("QRCodePlan")) Then
                        Dim uVerifyURL As String = r("QRCodePlan")
                        r("QRCode") = createQRCode(uVerifyURL)
                    End If
                Next

            Catch ex As Exception
            End Try

            Try
                ' adding image
                For Each r As dsInvoice.tblCompanyRow In objDSTrans.tblCompany
                    If Not IsDBNull(r("imgLogo")) Then
                        ' The Using block disposes the stream and bitmap before the next row. The
                        ' re-encoded bytes replace the original logo in the same column.
                        Using ms As New MemoryStream(CType(r("imgLogo"), Byte())), MyImage As New Bitmap(ms)
                            r("imgLogo") = ImageHelper.ConvertImage(MyImage, 120, 120, 100, "")
                        End Using
                    End If
                Next
            Catch ex As Exception
            End Try


            'Adding image to the data set
            For Each r As dsInvoice.tblInvoiceDocDTRow In objDSTrans.tblInvoiceDocDT
                ' This loop has no inner Try, so a bad image or bad HTML ends the whole method
                ' through the outer Catch. Line images are sized by the system report image width
                ' and height variables, unlike the fixed values used for the logo.
                If r("bitShowImage") = True And Not IsDBNull(r("imgImage")) Then
                    Using ms As New MemoryStream(CType(r("imgImage"), Byte())), MyImage As New Bitmap(ms)
                        r("imgImage") = ImageHelper.ConvertImage(MyImage, mSystemVariables.PL_ReportImageWidth, mSystemVariables.PL_ReportImageHeight, 100, "")
                    End Using
                End If

                ' Setting HtmlText parses the markup, and reading Text gives back only the plain
                ' characters, so tags and styling are removed before the report prints them.
                If Not IsDBNull(r("strPartExtendedDesc")) Then
                    Using richText As New DevExpress.XtraRichEdit.RichEditControl()
                        richText.HtmlText = r("strPartExtendedDesc")
                        r("strPartExtendedDesc") = richText.Text
                    End Using
                End If

                If Not IsDBNull(r("strExtendedDesc")) Then
                    Using richText As New DevExpress.XtraRichEdit.RichEditControl()
                        richText.HtmlText = r("strExtendedDesc")
                        r("strExtendedDesc") = richText.Text
                    End Using
                End If
            Next

            'Chop off extraneous HTML code.
            For Each r As dsInvoice.tblInvRow In objDSTrans.tblInv
                If Not IsDBNull(r("strExtendedDesc")) Then
                    Using richText As New DevExpress.XtraRichEdit.RichEditControl()
                        richText.HtmlText = r("strExtendedDesc")
                        r("strExtendedDesc") = richText.Text
                    End Using
                End If
            Next

            Return objDSTrans

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Every QR code is made with the same fixed module and margin settings and encoded as PNG. The
    ''' returned bytes go straight into the QRCode image columns.
    ''' </summary>
    Private Function createQRCode(value As String) As Byte()
        Dim barcode = New KeepAutomation.Barcode.Crystal.BarCode()

        barcode.Symbology = KeepAutomation.Barcode.Symbology.QRCode
        barcode.X = 6
        barcode.Y = 6
        barcode.LeftMargin = 24
        barcode.RightMargin = 24
        barcode.TopMargin = 24
        barcode.BottomMargin = 24
        barcode.ImageFormat = ImageFormat.Png

        barcode.CodeToEncode = value

        Return barcode.generateBarcodeToByteArray()
    End Function

    ''' <summary>
    ''' The thumbnail bytes come entirely from ResizeImage.Resize_Image applied to the source bytes.
    ''' </summary>
    Public Shared Function MakeThumbnail(ByVal myImage() As Byte, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte()
        Dim resz As ResizeImage

        resz = New ResizeImage

        Return resz.Resize_Image(myImage)
    End Function

    ''' <summary>
    ''' The amount due is the instalments scheduled up to dteDate, minus payments made beyond the
    ''' deposit, plus unpaid overdue interest. It returns 0 for an empty contract, for fewer than
    ''' one period, or when an error is shown in the dialog, because decAmountDue is set only on the
    ''' last step.
    ''' </summary>
    Public Function HPGetAmountDue(ByVal strHpContract As String, ByVal strCustName As String, ByVal dteDate As Date)
        Dim decAmountDue As Decimal = 0

        If strHpContract = vbNullString Then
            Return decAmountDue
        End If

        ' Periods are counted from the plan's first instalment date, so GetPaymentPlan must
        ' already have loaded this contract's plan.
        Dim nAccountingPeriods As Integer = nAccountingPeriod(paymentPlan.firstInstallmentDate, dteDate)

        If nAccountingPeriods < 1 Then
            Return decAmountDue
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The transaction is matched by customer and by either its invoice or its order
            ' document id equal to the contract number.
            Dim lngInitialTrID As String = ""

            'Get account number before settlement
            Dim CmdGetLngCustTrID As New SqlCommand("SELECT lngCustTrID FROM tblcusttrans WHERE strCustName = @SQcustName AND (strInvDocID = @SQinvoiceNr OR strOrdDocID = @SQinvoiceNr)", cn)
            CmdGetLngCustTrID.Parameters.AddWithValue("@SQcustName", strCustName)
            CmdGetLngCustTrID.Parameters.AddWithValue("@SQinvoiceNr", strHpContract)
            lngInitialTrID = CmdGetLngCustTrID.ExecuteScalar()

            Dim decScheduledPayments As Decimal
            Dim decPaymentsMade As Decimal
            Dim decPenalties As Decimal = 0

            decScheduledPayments = 0
            decPaymentsMade = 0
            Dim PeriodStartDate As Date = paymentPlan.firstInstallmentDate
            ' Payments and penalties are cut off at the options form's as-at date, while the
            ' period count above uses dteDate.
            Dim PeriodEndDate As Date = OptionsForm.dtpAsAt.Value

            Dim cmdSumPayments As New SqlCommand("", cn)
            ' Only negative line amounts count, and they are turned positive; other lines add 0.
            ' For example, lines of 1000, -200 and -150 give payments of 350.
            cmdSumPayments.CommandText = "SELECT Sum(Case WHEN decAmount IS NULL THEN 0 ELSE CASE WHEN decAmount < 0 THEN -decAmount ELSE 0 END END) As [payments] FROM tblcusttransDT WHERE lngCustTrID IN ( Select lngCustTrID FROM tblcusttrans WHERE strCustName = @SQstrCustName AND lngCustTrID = @SQlngCustTrID AND dteJournalDate <= @SQperiodEndDate)"
            cmdSumPayments.Parameters.AddWithValue("@SQstrCustName", strCustName)
            cmdSumPayments.Parameters.AddWithValue("@SQlngCustTrID", lngInitialTrID)
            cmdSumPayments.Parameters.AddWithValue("@SQperiodEndDate", PeriodEndDate)
            Using reader As SqlDataReader = cmdSumPayments.ExecuteReader()
                While (reader.Read())
                    If Not reader.IsDBNull(0) Then decPaymentsMade = CDec(reader.Item(0))
                End While
                reader.Close()
            End Using

            ' The deposit is removed from the payments so it is not set against instalments. With
            ' 350 paid and a deposit of 100, 250 remains.
            decPaymentsMade = decPaymentsMade - paymentPlan.decDeposit

            ' Get the total overdue penalty fees which haven't been paid
            Dim cmdGetOverduePenalties As New SqlCommand("", cn)
            ' This sums every unsettled overdue-interest transaction for the customer, not only
            ' those of this contract. GROUP BY gives one row per transaction, and the loop below
            ' adds those rows together.
            cmdGetOverduePenalties.CommandText = "Select SUM(t2.decAmount) FROM tblcusttrans t1 INNER JOIN tblcusttransdt t2 ON t1.lngCustTrID = t2.lngCustTrID WHERE t1.bitSettled = 0 AND t1.strInvDepNumber LIKE ('%OVERDUE INTEREST (%') AND t1.strCustName = @SQstrCustName AND t2.dteJournalDate <= @SQperiodEndDate GROUP BY t1.lngCustTrID"
            cmdGetOverduePenalties.Parameters.AddWithValue("@SQstrCustName", strCustName)
            cmdGetOverduePenalties.Parameters.AddWithValue("@SQperiodEndDate", PeriodEndDate)
            Using reader2 As SqlDataReader = cmdGetOverduePenalties.ExecuteReader()
                While (reader2.Read())
                    decPenalties += CDec(reader2.Item(0))
                End While
                reader2.Close()
            End Using

            ' With an instalment of 100, a last instalment of 150 and a period of 12, 5 periods
            ' give 500, and 13 or more periods give the whole contract, 11 * 100 + 150 = 1250.
            If (nAccountingPeriods <= paymentPlan.intInstalmentPeriod) Then
                ' The full period count is charged at the regular instalment amount while the
                ' count is within the plan.
                decScheduledPayments = nAccountingPeriods * paymentPlan.decInstalmentAmount
            Else
                decScheduledPayments = (paymentPlan.intInstalmentPeriod - 1) * paymentPlan.decInstalmentAmount + paymentPlan.decLastInstalmentAmount
            End If

            ' Worked example: 5 periods at 100 gives 500 scheduled; take away 250 paid and add 30
            ' in penalties, and the amount due is 280.
            decAmountDue = decScheduledPayments - decPaymentsMade + decPenalties
        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)
        Finally

        End Try
        Return decAmountDue
    End Function

    ''' <summary>
    ''' Holds one payment plan as read by GetPaymentPlan and is shared with HPGetAmountDue through
    ''' the paymentPlan field.
    ''' </summary>
    Private Class clPaymentPlan
        Friend strInvoiceNr As String
        Friend decTotal As Decimal
        Friend decInsurance As Decimal
        Friend decInterestRate As Decimal
        Friend intInstalmentPeriod As Integer
        Friend decInstalmentAmount As Decimal
        Friend firstInstallmentDate As Date
        Friend decLastInstalmentAmount As Decimal
        Friend decFcPrtn As Decimal
        Friend decFcLastPrtn As Decimal
        Friend decOverdueInterest As Decimal
        Friend decDeposit As Decimal
    End Class
    ''' <summary>
    ''' Counts whole calendar months between the dates, plus one more when date2's day of the month
    ''' has reached date1's. From 15 Jan, 14 Mar gives 2 and 15 Mar gives 3, and the same date gives
    ''' 1. A date2 before date1 gives 0 or less.
    ''' </summary>
    Private Function nAccountingPeriod(ByVal date1 As Date, ByVal date2 As Date)
        Dim nPeriod As Integer = 0

        nPeriod = (date2.Year - date1.Year) * 12 + (date2.Month - date1.Month)

        If date2.Day >= date1.Day Then
            nPeriod += 1
        End If

        Return nPeriod
    End Function

    ''' <summary>
    ''' The plan is replaced by a fresh object first, so a contract with no rows leaves zero amounts
    ''' and a default date. With several rows, the last row read wins. Columns are read by position
    ''' from SELECT *, so the field mapping depends on the table's column order.
    ''' </summary>
    Private Sub GetPaymentPlan(contract As String)
        paymentPlan = New clPaymentPlan
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand
            cmd.CommandText = "SELECT * FROM tblPaymentPlan WHERE strInvDocID = @SQstrInvDocID"
            cmd.Connection = cn
            cmd.Parameters.AddWithValue("@SQstrInvDocID", contract)

            Using reader As SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    ' The flag in column 14 chooses which set of amounts is loaded, either columns
                    ' 1 to 10 or columns 16 to 22.
                    If Not CBool(reader.Item(14)) Then
                        paymentPlan.decTotal = reader.Item(1)
                        paymentPlan.decInsurance = reader.Item(2)
                        paymentPlan.decDeposit = reader.Item(3)
                        paymentPlan.decInstalmentAmount = reader.Item(6)
                        paymentPlan.decLastInstalmentAmount = reader.Item(8)
                        paymentPlan.decFcPrtn = reader.Item(9)
                        paymentPlan.decFcLastPrtn = reader.Item(10)
                    Else
                        paymentPlan.decTotal = reader.Item(16)
                        paymentPlan.decInsurance = reader.Item(17)
                        paymentPlan.decDeposit = reader.Item(18)
                        paymentPlan.decInstalmentAmount = reader.Item(19)
                        paymentPlan.decLastInstalmentAmount = reader.Item(20)
                        paymentPlan.decFcPrtn = reader.Item(21)
                        paymentPlan.decFcLastPrtn = reader.Item(22)
                    End If
                    ' Rate, period count, first instalment date and overdue interest are read from
                    ' the same columns whichever set was chosen.
                    paymentPlan.decInterestRate = reader.Item(4)
                    paymentPlan.intInstalmentPeriod = reader.Item(5)
                    paymentPlan.firstInstallmentDate = reader.Item(7)
                    paymentPlan.decOverdueInterest = reader.Item(12)
                End While

                reader.Close()
            End Using
        Catch ex As Exception

            ' After an error the plan may be only partly filled, and HPGetAmountDue will still use
            ' whatever was loaded.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
        End Try
        Dim scheduledTotal As Decimal = paymentPlan.intInstalmentPeriod * paymentPlan.decInstalmentAmount + paymentPlan.decLastInstalmentAmount
    End Sub

    ''' <summary>
    ''' For each document number, stored documents of type POD are fetched and written to the
    ''' internet cache folder. The result is the list of written paths.
    ''' </summary>
    Private Function PODOverdueInvoices(ByVal listPOD As List(Of String)) As List(Of String)
        Try
            Dim listDocsNo As New List(Of String)
            Dim listDocsfile As New List(Of Global.Palladium.DAL.Document)
            Dim count = 1
            For Each itemInvNo In listPOD
                Dim document As New Global.Palladium.DAL.Document
                document.strDocumentNumber = itemInvNo
                document.strType = "POD"

                listDocsfile = dal.Documents_Search(document)

                ' The counter restarts for each document number, so the names go <doc>_1_POD,
                ' <doc>_2_POD and so on. File.WriteAllBytes overwrites any file already at that
                ' path.
                count = 1
                For Each item As Global.Palladium.DAL.Document In listDocsfile

                    Dim ext As String = IO.Path.GetExtension(item.strFileName)
                    Dim fileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + itemInvNo + "_" & Convert.ToString(count) & "_POD" + ext
                    File.WriteAllBytes(fileName, item.varFile)
                    listDocsNo.Add(fileName)
                    count = count + 1
                Next

            Next

            Return listDocsNo
        Catch ex As Exception

            ' After the dialog, control reaches the end of the function without a Return, so
            ' callers get Nothing instead of a list.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Function
#End Region
End Class
End Namespace
