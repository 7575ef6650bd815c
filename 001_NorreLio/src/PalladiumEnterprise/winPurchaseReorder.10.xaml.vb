' Builds the printable purchase reorder document and sends it to screen preview, printer or email,
' and marks the stored document as printed or emailed. CreateReport loads the report layout into
' the shared aReport field and fills its parameters from the company row, the reorder header and
' totals computed from the reorder lines. uFillData gathers the header, lines, logo and stock rows
' into a DataSet and is used as an emptiness check before any parameter is set. Each of the three
' menu handlers first offers to record an unposted document, then calls CreateReport, uses aReport
' and finally clears it. GetAttachedFiles lets the user choose which stored attachments go with
' the email.
Imports System.Data.SqlClient
Imports System.IO
Imports GrapeCity
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports Palladium.Controls
Imports Palladium.Controls.General
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    ' Variable to say if the document has been posted

    Private Function CreateReport()

        ' Fills the shared aReport field rather than returning the report, so callers must call
        ' this first and then read aReport. It uses the open connection cn and the document number
        ' typed in txtDocNumber. Any missing data raises NoDataFoundException before the caller
        ' shows, prints or emails anything.
        Dim rc As New clFormsSets
        Dim rep As Object

        Dim KILO As String = rc.PRO

        ' The layout is loaded from the file path held in rc.PRO; a wrong path fails here, before
        ' any database work.
        Dim myLayout As New FileInfo(KILO)
        Dim rpt As New GrapeCity.ActiveReports.PageReport(myLayout)

        ' aReport is shared with the click handlers, which read it after this call and set it to
        ' Nothing when they are done.
        aReport = New GrapeCity.ActiveReports.Document.PageDocument(rpt)
        'assign the active report connection string to the current connection string
        aReport.PageReport.Report.DataSources(0).ConnectionProperties.ConnectString = mSysVariables.PL_CurrentConnectionString

        ' Only the reorder header table (table 0 of the DataSet) is tested. With no header row for
        ' the typed document number, the request stops here with the blank-report message.
        If uFillData(mSysVariables.PL_LogoAPOrders).Tables(0).Rows.Count = 0 Then
            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
        End If

        ' Company columns are read by position, not by name, so the order of columns in tblCompany
        ' must match the indexes used below. Only the first company row is used.
        Dim sqlcomm As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)

        Using SQLReader As SqlDataReader = sqlcomm.ExecuteReader()

            If SQLReader.HasRows = False Then
                Throw New NoDataFoundException("Company Info is Missing.")
            End If
            SQLReader.Read()

            Dim CoNameParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' CType to String on a NULL column throws, so each company column read below must hold
            ' a value.
            CoNameParam.Value = CType(SQLReader.Item(0), String)
            aReport.Parameters("CoName").Values.Add(CoNameParam)

            Dim CoAddress1Param As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoAddress1Param.Value = CType(SQLReader.Item(1), String)
            aReport.Parameters("CoAddress1").Values.Add(CoAddress1Param)

            Dim CoAddress2Param As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoAddress2Param.Value = CType(SQLReader.Item(2), String)
            aReport.Parameters("CoAddress2").Values.Add(CoAddress2Param)

            Dim CoCityParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoCityParam.Value = CType(SQLReader.Item(3), String)
            aReport.Parameters("CoCity").Values.Add(CoCityParam)

            Dim CoProvinceParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoProvinceParam.Value = CType(SQLReader.Item(4), String)
            aReport.Parameters("CoProvince").Values.Add(CoProvinceParam)

            Dim CoPostalParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoPostalParam.Value = CType(SQLReader.Item(5), String)
            aReport.Parameters("CoPostal").Values.Add(CoPostalParam)

            ' Column 6 is not read; the phone parameters start at column 7.
            Dim CoPhone1Param As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoPhone1Param.Value = CType(SQLReader.Item(7), String)
            aReport.Parameters("CoPhone1").Values.Add(CoPhone1Param)

            Dim CoPhone2Param As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoPhone2Param.Value = CType(SQLReader.Item(8), String)
            aReport.Parameters("CoPhone2").Values.Add(CoPhone2Param)

            Dim CoFaxParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoFaxParam.Value = CType(SQLReader.Item(9), String)
            aReport.Parameters("CoFax").Values.Add(CoFaxParam)

            Dim CoEmailParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoEmailParam.Value = CType(SQLReader.Item(10), String)
            aReport.Parameters("CoEmail").Values.Add(CoEmailParam)

            Dim CoCKParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoCKParam.Value = CType(SQLReader.Item(11), String)
            aReport.Parameters("CoCK").Values.Add(CoCKParam)

            Dim CoVATParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            CoVATParam.Value = CType(SQLReader.Item(12), String)
            aReport.Parameters("CoVAT").Values.Add(CoVATParam)

            ' The document number parameter comes from the text box, the same value used to select
            ' the header and lines.
            Dim strDocNumberParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strDocNumberParam.Value = Me.txtDocNumber.Text
            aReport.Parameters("SQDocNumber").Values.Add(strDocNumberParam)

            Dim rprtFooter As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            rprtFooter.Value = mSystemVariables.PL_ReportFooter
            aReport.Parameters("ReportFooter").Values.Add(rprtFooter)

            Dim ParPicFilePath As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue

            ' A NULL logo column gives an empty string through ToString, which sends an empty
            ' picture value to the report. Otherwise the image bytes are passed as a Base64
            ' string.
            If SQLReader.Item(20).ToString = "" Then
                'no logo found or logo null, just show the blank picture
                ParPicFilePath.Value = ""
            Else
                ParPicFilePath.Value = System.Convert.ToBase64String(CType(SQLReader.Item(20), Byte())) 'pic logo
            End If
            aReport.Parameters("logoPath").Values.Add(ParPicFilePath)

            SQLReader.Close()
        End Using


        Dim sqlcomm1 As SqlCommand = New SqlCommand("SELECT * FROM tblReOrderDoc WHERE strOrdDocID = @SQDocNumber", cn)
        sqlcomm1.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)


        ' Header fields are looked up by column name. As with the company row, any NULL field
        ' among these makes its String cast throw.
        Using SQLReader As DataTableReader = JSqlCommand.ExecuteReader(sqlcomm1)

            If SQLReader.HasRows = False Then
                Throw New NoDataFoundException("Company Info is Missing.")
            End If
            SQLReader.Read()

            Dim strnoteParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strnoteParam.Value = CType(SQLReader.Item("strNotes"), String)
            aReport.Parameters("strNote").Values.Add(strnoteParam)

            Dim strsubtotalParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strsubtotalParam.Value = CType(SQLReader.Item("strSubFormated"), String)
            aReport.Parameters("strSubFormated").Values.Add(strsubtotalParam)

            Dim strdiscFormatParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strdiscFormatParam.Value = CType(SQLReader.Item("strDiscFormatted"), String)
            aReport.Parameters("strDiscFormatted").Values.Add(strdiscFormatParam)

            Dim strVATFormFor As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strVATFormFor.Value = CType(SQLReader.Item("strVATFormatted"), String)
            aReport.Parameters("strVATFormatted").Values.Add(strVATFormFor)

            Dim strTotFormatFor As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strTotFormatFor.Value = CType(SQLReader.Item("strTotFormatted"), String)
            aReport.Parameters("strTotFormatted").Values.Add(strTotFormatFor)

            Dim DateParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            DateParam.Value = CType(SQLReader.Item("dteJournalDate"), String)
            aReport.Parameters("Date").Values.Add(DateParam)

            Dim ReqDateParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ReqDateParam.Value = CType(SQLReader.Item("dteRequired"), String)
            aReport.Parameters("RequiredDate").Values.Add(ReqDateParam)

            Dim strAddInfoParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strAddInfoParam.Value = CType(SQLReader.Item("strAddInfo"), String)
            aReport.Parameters("strAddInfo").Values.Add(strAddInfoParam)

            Dim strShipParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            strShipParam.Value = CType(SQLReader.Item("strShipTo"), String)
            aReport.Parameters("strShipTo").Values.Add(strShipParam)

            SQLReader.Close()

        End Using

        ' The reference is taken from the window's text box, not from the stored header.
        Dim ReferenceParam As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
        ReferenceParam.Value = txtReference.Text
        aReport.Parameters("Reference").Values.Add(ReferenceParam)

        ' Computes the totals from the line rows: subtotal is the sum of price times purchase
        ' quantity, VAT is the sum of line tax, and discount is the header's discount amount.
        ' Grouping by that discount gives one row for the document. The inner join means a
        ' document with no lines returns no row.
        Dim SQLTotal As SqlCommand = New SqlCommand("select   sum(tblReOrderDocDT.decPrice * tblReOrderDocDT.decPurchaseQty) as strSubFormated,tblReOrderDoc.decDiscAmt as strDiscFormatted,sum(decLineTaxAmount) as strVATFormatted" & _
                                                    vbTab & "from tblReOrderDocDT inner join tblReOrderDoc on tblReOrderDocDT.strOrdDocID =tblReOrderDoc.strOrdDocID " & _
                                                    vbTab & " where tblReOrderDocDT.strOrdDocID =  @SQDocNumber" & _
                                                    " group by tblReOrderDoc.decDiscAmt", cn)

        SQLTotal.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)


        Using SQLReader As DataTableReader = JSqlCommand.ExecuteReader(SQLTotal)

            ' No row here means the document has no lines, so the report is stopped with "Data is
            ' Missing."
            If SQLReader.HasRows = False Then
                Throw New NoDataFoundException("Data is Missing.")
            End If
            SQLReader.Read()

            Dim FormatSubtotal As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' Each amount is rounded to two places and prefixed with "R ". These values are added
            ' to the same parameters already given values from the stored header text above.
            FormatSubtotal.Value = "R " & Math.Round(CDec(SQLReader.Item("strSubFormated")), 2)
            aReport.Parameters("strSubFormated").Values.Add(FormatSubtotal)

            Dim FormatDiscount As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            FormatDiscount.Value = "R " & Math.Round(CDec(SQLReader.Item("strDiscFormatted")), 2)
            aReport.Parameters("strDiscFormatted").Values.Add(FormatDiscount)

            Dim FormatVAT As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            FormatVAT.Value = "R " & Math.Round(CDec(SQLReader.Item("strVATFormatted")), 2)
            aReport.Parameters("strVATFormatted").Values.Add(FormatVAT)

            Dim FormatTotal As New ActiveReports.Expressions.ExpressionObjectModel.ParameterValue
            ' Total is subtotal minus discount plus VAT, then rounded. For example subtotal
            ' 200.00, discount 20.00 and VAT 27.00 give 207.00, sent as "R " followed by that
            ' amount.
            FormatTotal.Value = "R " & Math.Round(CDec(SQLReader.Item("strSubFormated") - CDec(SQLReader.Item("strDiscFormatted")) + CDec(SQLReader.Item("strVATFormatted"))), 2)
            aReport.Parameters("strTotFormatted").Values.Add(FormatTotal)

            SQLReader.Close()
        End Using

        Return rep

    End Function

    ''' <summary>
    ''' Loads four tables for one reorder document into a new DataSet, in fill order: header, lines,
    ''' company logo and stock rows. Any failure shows the error dialog, and the function then
    ''' returns Nothing. The flag passed in is echoed back as the bitDisplayLogo column of the
    ''' company table.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As DataSet
        Try
            Dim myDataSet As DataSet = New DataSet

            Dim sqlcommInvoice As SqlCommand = New SqlCommand("SELECT * FROM tblReOrderDoc WHERE strOrdDocID = @SQDocNumber", cn)

            sqlcommInvoice.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)


            Dim sqlcommInvoiceDT As SqlCommand = New SqlCommand
            sqlcommInvoiceDT.Connection = cn

            ' The item code and description come back as empty text columns. Lines whose part
            ' number has no tblInv row are dropped by the inner join. Only each part's default
            ' image is joined, and a part without one keeps its line with a NULL image.
            sqlcommInvoiceDT.CommandText = String.Format("SELECT tblReOrderDocDT.*, '' AS strItemCode, '' AS strItemDesc, tblInv.strBarCode, tblInv.strBarCode2, tblInvImg.imgData AS imgImage FROM tblReOrderDocDT INNER JOIN tblReOrderDoc ON tblReOrderDocDT.strOrdDocID = tblReOrderDoc.strOrdDocID INNER JOIN tblInv ON tblReOrderDocDT.strPartNumber = tblInv.strPartNumber LEFT JOIN tblInvImg ON tblReOrderDocDT.strPartNumber = tblInvImg.strPartNumber AND tblInvImg.bitDefaultImage = 1 WHERE tblReOrderDocDT.strOrdDocID = @SQDocNumber  ORDER BY tblReOrderDocDT.intLineNo")

            sqlcommInvoiceDT.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)


            ' The display-logo flag is selected as a constant column, so it arrives beside every
            ' company logo row.
            Dim sqlcommCompany As SqlCommand = New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
            sqlcommCompany.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)

            ' Stock rows are limited to the part numbers on this document and come from
            ' fnTblInvLocations, using location criteria built from the document's line locations.
            Dim sqlLines As SqlCommand = New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblReOrderDocDT WHERE strOrdDocID = @SQDocNumber )", cn)
            sqlLines.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            sqlLines.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblReOrderDocDT", "strOrdDocID", Me.txtDocNumber.Text, "strLocation", cn))

            Dim da As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(sqlcommInvoice)
            Dim da2 As New SqlClient.SqlDataAdapter(sqlcommInvoiceDT)
            Dim da3 As New SqlClient.SqlDataAdapter(sqlcommCompany)
            Dim da5 As New SqlClient.SqlDataAdapter(sqlLines)


            ' Later code reaches these tables by index, so this fill order fixes them as 0 header,
            ' 1 lines, 2 company and 3 stock.
            da.Fill(myDataSet, "tblReOrderDoc")
            da2.Fill(myDataSet, "tblReOrderDocDT")
            da3.Fill(myDataSet, "tblCompany")
            da5.Fill(myDataSet, "tblInv")

            ' Each non-NULL logo is decoded and replaced by a 120 by 120 version. Any error in
            ' decoding or converting is ignored, and the remaining logos keep their original
            ' bytes.
            Try
                For Each SQLReader As DataRow In myDataSet.Tables(2).Rows
                    If Not IsDBNull(SQLReader("imgLogo")) Then
                        Using msLogo As New MemoryStream(CType(SQLReader("imgLogo"), Byte())), strImagePath As New Bitmap(msLogo)   'pic logo
                            'convert the image, resize, then convert to a byte array (second last parameter 100 is the quality to preserve)
                            SQLReader("imgLogo") = ImageHelper.ConvertImage(CType(strImagePath, Bitmap), 120, 120, 100, "")
                        End Using
                    End If
                Next
            Catch
            End Try

            ' Extended descriptions are stored as HTML. Loading each one into a rich edit control
            ' and reading back its Text leaves plain text in the DataSet. NULL descriptions are
            ' left as they are.
            For Each SQLReader As DataRow In myDataSet.Tables(3).Rows
                If Not IsDBNull(SQLReader("strExtendedDesc")) Then
                    'The DataBase Field is not Null
                    Using rtControl As DevExpress.XtraRichEdit.RichEditControl = New DevExpress.XtraRichEdit.RichEditControl
                        rtControl.HtmlText = CType(SQLReader("strExtendedDesc"), String)
                        SQLReader("strExtendedDesc") = rtControl.Text
                    End Using
                End If
            Next
            Return myDataSet
        Catch ex As Exception
            Dim NewForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, NewForm, False)
        End Try

    End Function

    ''' <summary>
    ''' Shows the report in a viewer window, then records in tblReOrderDoc whether the user printed
    ''' or emailed from that viewer.
    ''' </summary>
    Private Sub bmnuPreview_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        Try
            ' An unposted document must be recorded first. Answering No leaves without building a
            ' report.
            If Me.blnPosted = False Then
                Dim message = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If message = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    btnRecord_Click(Nothing, Nothing)
                    ' btnRecord_Click is called directly; if recording did not set blnPosted, the
                    ' preview is abandoned.
                    If Me.blnPosted = False Then Exit Sub
                End If
            End If
            CreateReport()

            Dim NewCrystalReport As New frmCrystalViewer
            NewCrystalReport.Text = "Purchase ReOrder " & Me.txtDocNumber.Text
            NewCrystalReport.Viewer1.LoadDocument(aReport)

            NewCrystalReport.ShowDialog()

            ' The viewer reports what the user did through IsPrinted and IsEmailed. A failed flag
            ' update is ignored, so the preview still closes normally.
            If NewCrystalReport.IsPrinted = True Then
                Try
                    Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblReOrderDoc SET bitPrinted = 1 WHERE strOrdDocID = @SQDocID", cn)
                    cmdUpdate.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
                    cmdUpdate.ExecuteNonQuery()
                Catch
                End Try
            End If
            If NewCrystalReport.IsEmailed = True Then
                Try
                    Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblReOrderDoc SET bitEmailed = 1 WHERE strOrdDocID = @SQDocID", cn)
                    cmdUpdate.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
                    cmdUpdate.ExecuteNonQuery()

                Catch
                End Try
            End If
            ' Clearing aReport, disposing the viewer and forcing a collection release the report's
            ' memory before the next report is built.
            If Not aReport Is Nothing Then aReport = Nothing
            NewCrystalReport.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception
            Dim NewForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, NewForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Prints the given number of copies to the configured printer and marks the document as
    ''' printed when at least one copy was sent.
    ''' </summary>
    Private Sub bmnuPrint_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click
        Try

            If Me.blnPosted = False Then
                Dim message = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If message = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    btnRecord_Click(Nothing, Nothing)
                    If Me.blnPosted = False Then Exit Sub
                End If
            End If
            ' With no document number there is nothing to select, so the print is abandoned
            ' silently.
            If Me.txtDocNumber.Text = "" Then Exit Sub

            Dim rc As New clFormsSets

            Dim i As Integer

            CreateReport()

            ' An empty printer setting keeps the report's default printer. A configured name the
            ' report rejects is rethrown as InvalidPrinterException and shown by the error dialog.
            If Len(rc.PrinterPI) > 0 Then
                Try
                    aReport.Printer.PrinterName = rc.PrinterPI
                Catch ex As Exception
                    Throw New InvalidPrinterException(rc.PrinterPI)
                End Try
            End If

            ' The copy count text is converted implicitly. Non-numeric text throws and nothing is
            ' marked printed. Zero or a negative number prints nothing and the document is not
            ' marked printed below.
            For i = 1 To Me.txtNoCopies.Text
                ' Each loop pass prints one full copy of the same report.
                ActiveReports.PrintExtension.Print(aReport, True, True)
            Next

            If Not aReport Is Nothing Then aReport = Nothing

            GC.WaitForPendingFinalizers()
            GC.Collect()

            ' After the loop i is one past the last copy, so three copies leave i at 4. i stays 1
            ' only when the loop body never ran.
            If i = 1 Then Exit Sub

            ' SET ORDERS REPORT PRINTED
            Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblReOrderDoc SET bitPrinted = 1 WHERE strOrdDocID = @SQDocID", cn)
            cmdUpdate.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
            cmdUpdate.ExecuteNonQuery()

        Catch ex As Exception
            Dim NewForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, NewForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the report to PDF, optionally adds chosen attachments, sends the email and then sets
    ''' bitEmailed on the document.
    ''' </summary>
    Private Sub bmnuEMail_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuFileEmail.Click, bmnuEMail.Click

        Try
            If Me.blnPosted = False Then
                Dim message = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If message = Windows.Forms.DialogResult.No Then
                    Exit Sub
                Else
                    btnRecord_Click(Nothing, Nothing)
                    If Me.blnPosted = False Then Exit Sub
                End If
            End If
            If Me.txtDocNumber.Text = "" Then Exit Sub

            Dim objEmail As New clEmail
            Dim rc As New clFormsSets

            CreateReport()

            Dim NewCrystalReport As New frmCrystalViewer

            ' The PDF is named after the document number in the InternetCache folder, so emailing
            ' the same document again overwrites the previous file.
            Dim strOrdPDF = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + Me.txtDocNumber.Text + ".pdf"

            Dim reportExport As PdfExport = New PdfExport()
            reportExport.Export(aReport, strOrdPDF)

            ' The encryption step runs only when the PL_IsVendAttchEmailPassword setting is on.
            If PL_IsVendAttchEmailPassword = True Then
                clExportReports.EncryptPDF(strOrdPDF, "", clExportReports.EnumPasswordType.None)
            End If

            Dim _lstAttachedFiles As New List(Of String)

            ' The attachment prompt appears only when the document has at least one stored
            ' attachment. Declining keeps the list empty, so only the PDF is sent.
            If General.GetDocumentCount(Me.txtDocNumber.Text, Settings.mSysVariables.PL_CurrentConnectionString, "") > 0 Then
                'if there are any attachments, ask the user if he wants to append them to the email
                If MessageBox.Show("Would You Like To Include Attached Files Within The Email?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    _lstAttachedFiles = GetAttachedFiles()
                End If
            End If

            ' The report PDF is always added last, after any chosen attachments.
            _lstAttachedFiles.Add(strOrdPDF)
            objEmail.SendMail("", "Purchase ReOrder " & Me.txtDocNumber.Text & " from " & Settings.mSysVariables.PL_CurrentCompanyName, rc.PayablesEmailDN, "", _lstAttachedFiles, Nothing, False)

            Try

                If Not aReport Is Nothing Then aReport = Nothing

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' SET ORDERS REPORT EMAILED
            Dim cmdUpdate As New SqlClient.SqlCommand("UPDATE tblReOrderDoc SET bitEmailed = 1 WHERE strOrdDocID = @SQDocID", cn)
            ' bitEmailed is set only after SendMail returns without throwing; an error in sending
            ' skips this update and goes to the error dialog.
            cmdUpdate.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
            cmdUpdate.ExecuteNonQuery()

            If Not aReport Is Nothing Then aReport = Nothing

            NewCrystalReport.Viewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception
            Dim NewForm As New Form
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, NewForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each attachment of the current document to a temporary file and lists it with its
    ''' icon. The user then picks which ones to send, and the paths of the picked files are
    ''' returned. Cancelling the dialog, or picking nothing, returns an empty list.
    ''' </summary>
    Private Function GetAttachedFiles() As List(Of String)

        'stores the files offline that are attached to the document, this way we can use them and add them further down
        'e.g. as an email attachment
        Dim lstReturnFiles As New List(Of String)

        'get the attachments for this purchase reorder
        Dim FC As New Global.Palladium.Controls.FileIcons(Settings.mSysVariables.PL_CurrentConnectionString, Me.txtDocNumber.Text, mSystemVariables.PL_oCurrentUser.UserName, "")
        ' The search criteria carry only the document number, so every document linked to this
        ' reorder is returned.
        Dim objSearchCriteria As New Global.Palladium.Controls.Document
        objSearchCriteria.strDocumentNumber = Me.txtDocNumber.Text
        'search for all the documents linked to this purchase reorder
        Dim lstAttachedDocuments As List(Of Global.Palladium.Controls.Document) = FC.Documents_Search(objSearchCriteria)

        Dim GF1 As New frmEmailDocumentAttachments
        ' List items are added in the same order as lstAttachedDocuments, so an item's Index later
        ' finds its document in that list.
        GF1.lvwAttachments.Items.Clear()

        'populate the listview with the attachments
        For Each obj As Global.Palladium.Controls.Document In lstAttachedDocuments

            'add the attachment to the listview
            Dim _AttachedDocumentListViewItem As New System.Windows.Forms.ListViewItem(Path.GetFileName(obj.strFileName))

            'get the file offline so we can display its icon
            Dim strOfflineFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\" + Path.GetRandomFileName() + "\" + Path.GetFileName(obj.strFileName)
            Directory.CreateDirectory(Path.GetDirectoryName(strOfflineFileName))
            ' Each attachment is written to InternetCache under its own file name, in a folder of
            ' its own, so its icon can be read. Two attachments with the same name share one image key.
            IO.File.WriteAllBytes(strOfflineFileName, obj.varFile)
            ' The icon is read from the written copy, which needs the file to exist on disk with
            ' its real extension.
            Dim iconForFile As System.Drawing.Icon = System.Drawing.Icon.ExtractAssociatedIcon(strOfflineFileName)
            GF1.ImageList1.Images.Add(Path.GetFileName(obj.strFileName), iconForFile)
            _AttachedDocumentListViewItem.ImageKey = Path.GetFileName(obj.strFileName)

            ' The document's file name now points at the temporary copy, so the path returned
            ' below is that copy, not the stored name.
            obj.strFileName = strOfflineFileName

            'add the listviewitem to the listview
            GF1.lvwAttachments.Items.Add(_AttachedDocumentListViewItem)

        Next

        ' Only an OK result collects files; any other result returns the empty list.
        If GF1.ShowDialog = Windows.Forms.DialogResult.OK Then
            'loop through the listview of selected items and obtain the files required
            For Each objListViewItem As System.Windows.Forms.ListViewItem In GF1.lvwAttachments.Items
                ' Each selected file is written again to its temporary path before the path is
                ' returned, so the file exists when the email is sent.
                If objListViewItem.Selected = True Then

                    'save the file offline
                    IO.File.WriteAllBytes(lstAttachedDocuments(objListViewItem.Index).strFileName, lstAttachedDocuments(objListViewItem.Index).varFile)
                    lstReturnFiles.Add(lstAttachedDocuments(objListViewItem.Index).strFileName)
                End If
            Next objListViewItem

        End If

        ' The returned paths are passed to the email call as attachments, ahead of the report PDF.
        Return lstReturnFiles

    End Function

End Class

End Namespace
