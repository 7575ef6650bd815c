' Prints, previews or emails the delivery advice on this form through a Crystal Reports document.
' The three handlers follow the same path. An unposted document must first be recorded through
' FileRecord. The layout named by clFormsSets.DA is then loaded, filled from uFillData and given
' company details from the first tblCompany row as report parameters. The shared connection cn is
' opened on demand and closed in each handler's Finally block, output is marked by setting
' bitPrinted or bitEmailed on tblOrderDocDA for the document number, and errors are shown through
' mSystemVariables.ErrorDialog rather than rethrown.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Math
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesDeliveryAdvice
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends the delivery advice straight to a printer for the number of copies in txtNoCopies. The
    ''' menu item and both print toolbar items all share this path.
    ''' </summary>
    Private Sub mnuFilePrint_Click(sender As System.Object, e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click, bmnuPrintMain.ButtonClick

        ' While a record is running, the handler does nothing. Either blnRecordInProgress or a
        ' Record tag on btnRecord marks that state, and either one is enough to block output.
        If Not (blnRecordInProgress Or btnRecord.Tag = "Record") Then
            If blnPosted = False Then
                Try
                    Dim dg As DialogResult

                    ' Output needs a recorded document. Answering No returns at once, and the
                    ' Finally block below still resets the cursor and both markers.
                    dg = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If dg = Windows.Forms.DialogResult.Yes Then

                        ' Both markers are set before FileRecord so that a second click on any of
                        ' these handlers cannot start another record while this one runs.
                        blnRecordInProgress = True
                        btnRecord.Tag = "Record"
                        Cursor = Cursors.WaitCursor

                        FileRecord()

                    Else
                        Return
                    End If
                Catch

                Finally
                    ' This runs on success, on the No return and on any exception from FileRecord,
                    ' which the empty Catch swallows. The markers are cleared so later clicks are
                    ' accepted again.
                    Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try

                ' blnPosted is checked again because FileRecord errors are swallowed above. A
                ' failed or cancelled record leaves it False, and the print stops here without a
                ' message.
                If blnPosted = False Then
                    Return
                End If
            End If

            ' A customer set up for email delivery must confirm before printing. Any answer but
            ' Yes cancels the print.
            If intDeliveryMethod = mEnums.PL_DelMethod.Email Then
                Dim dg As DialogResult

                dg = MessageBox.Show("Delivery method for " & mSystemVariables.PL_NameCustomer & " is email." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If dg <> Windows.Forms.DialogResult.Yes Then
                    Return
                End If
            End If

            ' The report is declared outside the Try so the Finally block can close it even when a
            ' later step throws.
            Dim salDelAdv As ReportDocument = Nothing
            Try

                ' The exception is thrown inside the outer Try, so it reaches the shared error
                ' dialog and nothing is printed while the tax codes are out of step with the
                ' document.
                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Printing can be Actioned.")

                ' cn is only opened when it is not already open. The Finally block closes it on
                ' every path.
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim CRFormsSet As New clFormsSets
                Dim strFormFile As String = CRFormsSet.DA
                salDelAdv = New ReportDocument
                ' With OpenReportByTempCopy, the report works on a temporary copy of the layout
                ' file named by CRFormsSet.DA rather than on that file itself.
                salDelAdv.Load(strFormFile, OpenReportMethod.OpenReportByTempCopy)

                ' uFillData receives the logo setting for receivables delivery advices and returns
                ' the typed dataset. Only its first table is tested for rows.
                Dim dsOrdDelAdv As dsDeliveryAdvice = uFillData(mSysVariables.PL_LogoARDeliveryAdvices)

                ' An empty first table means there is nothing to print. The job is cancelled with
                ' a NoDataFoundException, which the outer Catch reports.
                If dsOrdDelAdv.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                salDelAdv.SetDataSource(dsOrdDelAdv)

                ' Columns are read by ordinal from SELECT *, so the column order of tblCompany
                ' matters here. Adding or reordering columns shifts every company parameter below.
                Dim cmdComp As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)

                Using drComp As SqlClient.SqlDataReader = cmdComp.ExecuteReader
                    ' Only the first row is read. A table with no rows cancels the print through
                    ' the outer Catch.
                    If drComp.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    drComp.Read()

                    ' Each company field gets its own ParameterValues set, which replaces the
                    ' current values of the named report parameter. CStr throws on a DBNull
                    ' column, and that ends the print through the outer Catch.
                    Dim CPCoName As New ParameterValues
                    CPCoName.AddValue(CStr(drComp(0)))
                    salDelAdv.ParameterFields("CoName").CurrentValues = CPCoName

                    Dim CPCoAdd1 As New ParameterValues
                    CPCoAdd1.AddValue(CStr(drComp(1)))
                    salDelAdv.ParameterFields("CoAddress1").CurrentValues = CPCoAdd1

                    Dim CPCoAdd2 As New ParameterValues
                    CPCoAdd2.AddValue(CStr(drComp(2)))
                    salDelAdv.ParameterFields("CoAddress2").CurrentValues = CPCoAdd2

                    Dim CPCoCity As New ParameterValues
                    CPCoCity.AddValue(CStr(drComp(3)))
                    salDelAdv.ParameterFields("CoCity").CurrentValues = CPCoCity

                    Dim CPCoProv As New ParameterValues
                    CPCoProv.AddValue(CStr(drComp(4)))
                    salDelAdv.ParameterFields("CoProvince").CurrentValues = CPCoProv

                    Dim CPCoPost As New ParameterValues
                    CPCoPost.AddValue(CStr(drComp(5)))
                    salDelAdv.ParameterFields("CoPostal").CurrentValues = CPCoPost

                    ' Ordinal 6 is skipped. Columns 7 to 12 map in order to phone, second phone,
                    ' fax, email, CK and VAT.
                    Dim CPCoPhone1 As New ParameterValues
                    CPCoPhone1.AddValue(CStr(drComp(7)))
                    salDelAdv.ParameterFields("CoPhone1").CurrentValues = CPCoPhone1

                    Dim CPCoPhone2 As New ParameterValues
                    CPCoPhone2.AddValue(CStr(drComp(8)))
                    salDelAdv.ParameterFields("CoPhone2").CurrentValues = CPCoPhone2

                    Dim CPCoFax1 As New ParameterValues
                    CPCoFax1.AddValue(CStr(drComp(9)))
                    salDelAdv.ParameterFields("CoFax").CurrentValues = CPCoFax1

                    Dim CPCoEmail As New ParameterValues
                    CPCoEmail.AddValue(CStr(drComp(10)))
                    salDelAdv.ParameterFields("CoEmail").CurrentValues = CPCoEmail

                    Dim CPCoCK As New ParameterValues
                    CPCoCK.AddValue(CStr(drComp(11)))
                    salDelAdv.ParameterFields("CoCK").CurrentValues = CPCoCK

                    Dim CPCoVAT As New ParameterValues
                    CPCoVAT.AddValue(CStr(drComp(12)))
                    salDelAdv.ParameterFields("CoVAT").CurrentValues = CPCoVAT

                    drComp.Close()

                End Using

                ' When PrinterDA is empty or Nothing, Len returns 0 and the report keeps the
                ' printer already set in its layout.
                If Len(CRFormsSet.PrinterDA) > 0 Then
                    Try
                        salDelAdv.PrintOptions.PrinterName = CRFormsSet.PrinterDA

                    Catch ex As Exception
                        ' Any failure to select the printer is raised again as
                        ' InvalidPrinterException carrying the configured printer name, so the
                        ' error dialog shows which printer was asked for.
                        Throw New InvalidPrinterException(CRFormsSet.PrinterDA)
                    End Try
                End If

                ' CInt throws on a non-numeric copy count, and the outer Catch reports it before
                ' anything prints. Collation is on, and start and end pages of 0 print the whole
                ' report; for example, a count of 2 prints two complete collated copies.
                salDelAdv.PrintToPrinter(CInt(txtNoCopies.Text), True, 0, 0)

                ' The report is closed and pending finalizers are run to release report engine
                ' resources. Errors here are ignored because the print has already been sent.
                Try
                    If Not salDelAdv Is Nothing Then salDelAdv.Close()

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

                'Updating SalesPrinted Flag
                Try
                    ' The printed flag is set only after PrintToPrinter returns. A failed update
                    ' is swallowed so a finished print is not reported as an error, and the
                    ' parameter keeps the document number out of the SQL text.
                    Dim updCmd As SqlCommand = New SqlCommand("UPDATE tblOrderDocDA SET bitPrinted = 1 WHERE strOrdDADocID = @SQDocID", cn)
                    updCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    updCmd.ExecuteNonQuery()
                Catch
                End Try

                ' Returning from the Try still runs the Finally block, which closes cn and closes
                ' the report a second time. The inner empty Catch absorbs any error from that.
                Return
            Catch ex As Exception
                ' Every failure from the tax check onwards ends here and is shown to the user.
                ' Nothing is rethrown to the caller.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Return
            Finally
                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                    If Not salDelAdv Is Nothing Then salDelAdv.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the delivery advice in a modal viewer, then records any printing or emailing done from
    ''' inside it. The record step before output matches the print handler.
    ''' </summary>
    Private Sub mnuFilePreview_Click(sender As System.Object, e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        If Not (blnRecordInProgress Or btnRecord.Tag = "Record") Then
            If blnPosted = False Then
                Try

                    Dim dg As DialogResult

                    dg = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If dg = Windows.Forms.DialogResult.Yes Then

                        blnRecordInProgress = True
                        btnRecord.Tag = "Record"
                        Cursor = Cursors.WaitCursor

                        FileRecord()

                    Else
                        Return
                    End If
                Catch

                Finally
                    Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try

                ' As with printing, output goes ahead only once blnPosted is True after the record
                ' attempt.
                If blnPosted = False Then
                    Return
                End If
            End If

            Try
                ' The tax code check runs before the connection opens, so a blocked preview goes
                ' straight to the error dialog.
                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Previewing can be Actioned.")
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim FormCRViewer As frmCrystalViewerCR
                Dim CRFormsSet As New clFormsSets
                Dim strFormFile As String = CRFormsSet.DA
                ' This report is local to the Try, so unlike the other two handlers the Finally
                ' block cannot reach it. It is closed in the cleanup block after the viewer
                ' returns.
                Dim salDelAdv As New ReportDocument
                salDelAdv.Load(strFormFile, OpenReportMethod.OpenReportByTempCopy)

                Dim dsOrdDelAdv As dsDeliveryAdvice = uFillData(mSysVariables.PL_LogoARDeliveryAdvices)

                If dsOrdDelAdv.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                salDelAdv.SetDataSource(dsOrdDelAdv)

                Dim cmdComp As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)

                Using drComp As SqlClient.SqlDataReader = cmdComp.ExecuteReader
                    If drComp.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    drComp.Read()

                    Dim CPCoName As New ParameterValues
                    CPCoName.AddValue(CStr(drComp(0)))
                    salDelAdv.ParameterFields("CoName").CurrentValues = CPCoName

                    Dim CPCoAdd1 As New ParameterValues
                    CPCoAdd1.AddValue(CStr(drComp(1)))
                    salDelAdv.ParameterFields("CoAddress1").CurrentValues = CPCoAdd1

                    Dim CPCoAdd2 As New ParameterValues
                    CPCoAdd2.AddValue(CStr(drComp(2)))
                    salDelAdv.ParameterFields("CoAddress2").CurrentValues = CPCoAdd2

                    Dim CPCoCity As New ParameterValues
                    CPCoCity.AddValue(CStr(drComp(3)))
                    salDelAdv.ParameterFields("CoCity").CurrentValues = CPCoCity

                    Dim CPCoProv As New ParameterValues
                    CPCoProv.AddValue(CStr(drComp(4)))
                    salDelAdv.ParameterFields("CoProvince").CurrentValues = CPCoProv

                    Dim CPCoPost As New ParameterValues
                    CPCoPost.AddValue(CStr(drComp(5)))
                    salDelAdv.ParameterFields("CoPostal").CurrentValues = CPCoPost

                    Dim CPCoPhone1 As New ParameterValues
                    CPCoPhone1.AddValue(CStr(drComp(7)))
                    salDelAdv.ParameterFields("CoPhone1").CurrentValues = CPCoPhone1

                    Dim CPCoPhone2 As New ParameterValues
                    CPCoPhone2.AddValue(CStr(drComp(8)))
                    salDelAdv.ParameterFields("CoPhone2").CurrentValues = CPCoPhone2

                    Dim CPCoFax1 As New ParameterValues
                    CPCoFax1.AddValue(CStr(drComp(9)))
                    salDelAdv.ParameterFields("CoFax").CurrentValues = CPCoFax1

                    Dim CPCoEmail As New ParameterValues
                    CPCoEmail.AddValue(CStr(drComp(10)))
                    salDelAdv.ParameterFields("CoEmail").CurrentValues = CPCoEmail

                    Dim CPCoCK As New ParameterValues
                    CPCoCK.AddValue(CStr(drComp(11)))
                    salDelAdv.ParameterFields("CoCK").CurrentValues = CPCoCK

                    Dim CPCoVAT As New ParameterValues
                    CPCoVAT.AddValue(CStr(drComp(12)))
                    salDelAdv.ParameterFields("CoVAT").CurrentValues = CPCoVAT

                    drComp.Close()

                End Using

                ' The viewer gets the same encryption setting, customer number and customer
                ' password type that the email handler passes to clExportReports.EncryptPDF.
                FormCRViewer = New frmCrystalViewerCR(salDelAdv, Nothing)
                FormCRViewer.Text = Me.Text & " " & txtDocNumber.Text
                FormCRViewer.IsEncryptFile = mSystemVariables.PL_IsCustAttchEmailPassword
                FormCRViewer.straccNumber = txtCustNumber.Text
                FormCRViewer.PasswordModule = clExportReports.EnumPasswordType.Customer
                FormCRViewer.cvrReportView.ReportSource = salDelAdv

                ' ShowDialog blocks until the viewer closes. cn stays open meanwhile so the flag
                ' updates below can still use it.
                FormCRViewer.ShowDialog(Me)

                ' The viewer's flags are read only after it closes. IsPrinted and IsEmailed each
                ' set their own column independently, so one preview can set both, and a failed
                ' update is ignored.
                If FormCRViewer.IsPrinted = True Then
                    'Updating SalesPrinted Flag
                    Try
                        Dim updCmd As SqlCommand = New SqlCommand("UPDATE tblOrderDocDA SET bitPrinted = 1 WHERE strOrdDADocID = @SQDocID", cn)
                        updCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        updCmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                End If

                If FormCRViewer.IsEmailed = True Then
                    'Updating SalesEmailed Flag
                    Try
                        Dim updCmd As SqlCommand = New SqlCommand("UPDATE tblOrderDocDA SET bitEmailed = 1 WHERE strOrdDADocID = @SQDocID", cn)
                        updCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        updCmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try
                End If

                ' The viewer form is disposed only after its IsPrinted and IsEmailed flags have
                ' been read above.
                Try
                    If Not salDelAdv Is Nothing Then salDelAdv.Close()

                    ' The viewer control and its form are disposed here, after the report document is closed.
                    FormCRViewer.cvrReportView.Dispose()
                    FormCRViewer.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

            Catch ex As Exception
                ' Errors are shown without being rethrown. This Finally block only closes the
                ' connection, because the report variable is out of scope here.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally

                Try
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Exports the delivery advice to a PDF, optionally encrypts it, and mails it to the customer
    ''' with any chosen attached files, then sets bitEmailed.
    ''' </summary>
    Private Sub mnuFileEmail_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileEmail.Click, bmnuEmail.Click
        If Not (blnRecordInProgress Or btnRecord.Tag = "Record") Then
            If blnPosted = False Then
                Try
                    Dim dg As DialogResult

                    dg = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If dg = Windows.Forms.DialogResult.Yes Then

                        blnRecordInProgress = True
                        btnRecord.Tag = "Record"
                        Cursor = Cursors.WaitCursor

                        FileRecord()

                    Else
                        Return
                    End If
                Catch

                Finally
                    Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try

                If blnPosted = False Then
                    Return
                End If
            End If

            ' This mirrors the print handler's check: a customer set up for print delivery must
            ' confirm before an email goes out.
            If intDeliveryMethod = mEnums.PL_DelMethod.Print Then
                Dim sg As DialogResult

                sg = MessageBox.Show("Delivery method for " & mSystemVariables.PL_NameCustomer & " is print." & vbNewLine & vbNewLine & mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If sg <> Windows.Forms.DialogResult.Yes Then
                    Return
                End If
            End If


            ' The report is declared outside the Try so the Finally block can close it after a
            ' failure.
            Dim salOrder As ReportDocument = Nothing
            Try

                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Emailing can be Actioned.")
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim clsEmail As New clEmail

                Dim CRFormsSet As New clFormsSets
                Dim strFormFile As String = CRFormsSet.DA
                salOrder = New ReportDocument
                salOrder.Load(strFormFile, OpenReportMethod.OpenReportByTempCopy)

                Dim dsOrdDelAdv As dsDeliveryAdvice = uFillData(mSysVariables.PL_LogoARDeliveryAdvices)

                If dsOrdDelAdv.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                salOrder.SetDataSource(dsOrdDelAdv)

                Dim cmdComp As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
                Dim lstFileName As List(Of String)

                Using drComp As SqlClient.SqlDataReader = cmdComp.ExecuteReader
                    If drComp.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    drComp.Read()

                    Dim CPCoName As New ParameterValues
                    CPCoName.AddValue(CStr(drComp(0)))
                    salOrder.ParameterFields("CoName").CurrentValues = CPCoName

                    Dim CPCoAdd1 As New ParameterValues
                    CPCoAdd1.AddValue(CStr(drComp(1)))
                    salOrder.ParameterFields("CoAddress1").CurrentValues = CPCoAdd1

                    Dim CPCoAdd2 As New ParameterValues
                    CPCoAdd2.AddValue(CStr(drComp(2)))
                    salOrder.ParameterFields("CoAddress2").CurrentValues = CPCoAdd2

                    Dim CPCoCity As New ParameterValues
                    CPCoCity.AddValue(CStr(drComp(3)))
                    salOrder.ParameterFields("CoCity").CurrentValues = CPCoCity

                    Dim CPCoProv As New ParameterValues
                    CPCoProv.AddValue(CStr(drComp(4)))
                    salOrder.ParameterFields("CoProvince").CurrentValues = CPCoProv

                    Dim CPCoPost As New ParameterValues
                    CPCoPost.AddValue(CStr(drComp(5)))
                    salOrder.ParameterFields("CoPostal").CurrentValues = CPCoPost

                    Dim CPCoPhone1 As New ParameterValues
                    CPCoPhone1.AddValue(CStr(drComp(7)))
                    salOrder.ParameterFields("CoPhone1").CurrentValues = CPCoPhone1

                    Dim CPCoPhone2 As New ParameterValues
                    CPCoPhone2.AddValue(CStr(drComp(8)))
                    salOrder.ParameterFields("CoPhone2").CurrentValues = CPCoPhone2

                    Dim CPCoFax1 As New ParameterValues
                    CPCoFax1.AddValue(CStr(drComp(9)))
                    salOrder.ParameterFields("CoFax").CurrentValues = CPCoFax1

                    Dim CPCoEmail As New ParameterValues
                    CPCoEmail.AddValue(CStr(drComp(10)))
                    salOrder.ParameterFields("CoEmail").CurrentValues = CPCoEmail

                    Dim CPCoCK As New ParameterValues
                    CPCoCK.AddValue(CStr(drComp(11)))
                    salOrder.ParameterFields("CoCK").CurrentValues = CPCoCK

                    Dim CPCoVAT As New ParameterValues
                    CPCoVAT.AddValue(CStr(drComp(12)))
                    salOrder.ParameterFields("CoVAT").CurrentValues = CPCoVAT

                    drComp.Close()

                End Using

                ' The PDF is named after the document number and written to the user's Internet
                ' cache folder; document DA001, for example, becomes DA001.pdf there.
                Dim strFileName As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) &
                                               "\" & txtDocNumber.Text & ".pdf"

                salOrder.ExportToDisk(CrystalDecisions.[Shared].ExportFormatType.PortableDocFormat, strFileName)
                ' When the customer attachment password setting is on, the PDF at that same path
                ' is encrypted with the customer number and customer password type. That path is
                ' then what SendMail attaches.
                If mSystemVariables.PL_IsCustAttchEmailPassword Then
                    clExportReports.EncryptPDF(strFileName, txtCustNumber.Text, clExportReports.EnumPasswordType.Customer)
                End If
                'Calling AttachedFiles Function and saving the Attached FileName to lstFileName.
                lstFileName = New List(Of String)

                ' The user is asked about attached files only when GetDocumentCount reports at
                ' least one for this document. Otherwise lstFileName stays an empty list.
                If General.GetDocumentCount(txtDocNumber.Text, mSysVariables.PL_CurrentConnectionString, "") > 0 Then
                    If MessageBox.Show("Would You Like To Include Attached Files Within The Email?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        lstFileName = GetAttachedFiles()
                    End If
                End If


                ' The recipient is column 9 of the first tblCustomers row in the report dataset,
                ' read by ordinal. CStr on a null address throws, so no email is sent and the
                ' error dialog shows the failure.
                clsEmail.SendMail(CStr(dsOrdDelAdv.Tables("tblCustomers").Rows(0)(9)), "Delivery Advice " & txtDocNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, CRFormsSet.ReceivablesEmailDA, strFileName, lstFileName, Nothing, False)

                Try
                    If Not salOrder Is Nothing Then salOrder.Close()

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

                'Updating SalesEmailed Flag
                Try
                    ' bitEmailed is set only once SendMail has returned without throwing. A failed
                    ' update is ignored.
                    Dim updCmd As SqlCommand = New SqlCommand("UPDATE tblOrderDocDA SET bitEmailed = 1 WHERE strOrdDADocID = @SQDocID", cn)
                    updCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    updCmd.ExecuteNonQuery()
                Catch
                End Try


            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally

                Try
                    ' cn and the report are closed on every path. Closing the report a second time
                    ' after the cleanup block is absorbed by the empty Catch.
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                    If Not salOrder Is Nothing Then salOrder.Close()
                Catch

                End Try
            End Try
        End If
    End Sub


End Class
End Namespace
