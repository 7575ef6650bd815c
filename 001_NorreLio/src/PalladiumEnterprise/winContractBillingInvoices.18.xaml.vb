' Moves the contract billing window to the next invoice document, and prints or previews the
' current one through an ActiveReports report. Navigation looks up the next document ID in the
' database, clears the form, locks the contract fields and loads that invoice. Print and preview
' share the same steps: an unposted document is first recorded through mnuFileRecord_Click, then
' uFillDataInvoice supplies the report dataset, header fields are copied from fixed column
' positions in tblContractBill, and company details come from the first tblCompany row. Print
' sends the report to the printer and saves a PDF copy, while preview opens a modal viewer and
' records any printing or emailing done there. Each handler opens the shared connection cn itself
' and closes it in its Finally block.
Imports System.Data.SqlClient
Imports System.Windows
Imports GrapeCity.ActiveReports.Export.Excel.Section
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits Window

    ''' <summary>
    ''' Moves to the invoice that follows the one in txtDocNumber. The form is cleared and locked
    ''' only after a next ID has been found and ClearForm has agreed, so a failed lookup leaves the
    ''' current document shown.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(sender As Object, e As RoutedEventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            ' The connection is opened only when it is not already open, and the Finally block
            ' closes it again whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Picks the next invoice by text order, not numeric order, because strContDocID is
            ' compared as a string. When nothing is higher, MIN gives NULL, which ends the step
            ' with the end-of-list message.
            Dim cmd1 As New SqlCommand("SELECT MIN(strContDocID) FROM tblContractBill INNER JOIN tblCustomers ON tblContractBill.strCustName = tblCustomers.strCustName WHERE strContDocID > @SQDocNumber", cn)
            ' Outside BPTools mode, the lookup is limited to customers whose category the user may
            ' see. A category with no rows in tblCustomerCatSec is open to everyone, and a
            ' category with rows is allowed only when one of those rows names the current user. In
            ' BPTools mode no category filter and no user parameter are added.
            If MainForm.blnBPToolsMode = False Then
                cmd1.CommandText = cmd1.CommandText & " AND (tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)))"
                cmd1.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            End If
            ' Example of the text comparison: from CB100, the candidates CB99 and CB1000 both
            ' compare higher, and MIN returns CB1000 because it sorts before CB99 character by
            ' character.
            cmd1.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            Dim objNextDoc As Object = cmd1.ExecuteScalar
            ' ExecuteScalar gives Nothing when no row comes back and DBNull when MIN finds
            ' nothing, and both cases are treated as the end of the list.
            If objNextDoc Is Nothing OrElse IsDBNull(objNextDoc) Then
                MessageBox.Show("No further documents found.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                Exit Sub
            End If
            Dim strNextDoc As String = CStr(objNextDoc)
            ' When ClearForm returns False the move stops here, and the locking and loading below
            ' are skipped.
            If ClearForm(False, True) = False Then Exit Sub
            ' A document reached by navigation is handled as already recorded: Record is disabled,
            ' Adjust is enabled, and the contract type, date, price, payment and customer controls
            ' are locked.
            btnRecord.IsEnabled = False
            mnuFileRecord.IsEnabled = False
            btnAdjust.IsEnabled = True
            chkBitInactive.IsEnabled = False
            dtpCreateDate.IsEnabled = False
            cboContratType.IsEnabled = False
            dtpBillingSheduleDate.IsEnabled = False
            dtpBillingEndDate.IsEnabled = False
            dtpNextBillingDate.IsEnabled = False
            chkIncrease.IsEnabled = False
            txtContractPrice.IsEnabled = False
            dtpIncreaseStartDate.IsEnabled = False
            dtpSetUpDate.IsEnabled = False
            cboPayment.IsEnabled = False
            cmdFindCustomers.IsEnabled = False
            ' LoadInv fills the form from the chosen document. The focus, grid row and warehouse
            ' steps run after it so they act on the new document's rows.
            LoadInv(strNextDoc)
            txtShipTo.Focus()
            txtShipTo.SelectAll()
            tableView1.FocusedRowHandle = 0
            SetWarehouseDetailsWhenOnlyOneRow()
        Catch ex As Exception
            ' Any other failure in this handler, such as a connection error or a failed load, is
            ' shown with its own details.
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        Finally
            ' ConnectionState converts to a Boolean here. Closed is zero, so Close runs for any
            ' other state, and any error from closing is swallowed.
            Try : If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Prints the current invoice and keeps a PDF copy, but only when blnFlag is True.
    ''' RefreshAllForms runs after the Try block, including when an error was shown, but it is not
    ''' reached after an early Exit Sub.
    ''' </summary>
    Private Sub mnuFilePrint_Click(sender As Object, e As RoutedEventArgs) Handles mnuFilePrint.Click, btnPrint1.Click
        If blnFlag = True Then
            Dim rep As New EntContractInvoiceReport
            ' An unposted document must be recorded first. The flag is checked again after
            ' mnuFileRecord_Click, so a record that fails or is refused stops the print.
            If blnPosted = False Then
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                    mnuFileRecord_Click(sender, e)
                    If blnPosted = False Then Exit Sub
                Else
                    Exit Sub
                End If
            End If
            ' For customers with email delivery, the user must confirm printing unless
            ' blnSupressPrintEmailMessages turns the prompt off. Declining stops before any data
            ' is read.
            If intDeliveryMethod = mEnums.PL_DelMethod.Email And blnSupressPrintEmailMessages = False Then
                If Not (MessageBox.Show("Delivery method for " & PL_NameCustomer & " is email. Do you wish to continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes) Then
                    Exit Sub
                End If
            End If
            Try
110:            If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & ControlChars.NewLine & ControlChars.NewLine & "This Document needs to be Adjusted before Printing can be Actioned.")
                Dim cls As New clFormsSets : Dim ctDef As String = cls.CTDefault
                If cn.State <> ConnectionState.Open Then cn.Open()
                rep = New EntContractInvoiceReport
                ' uFillDataInvoice builds the report dataset from mSysVariables.PL_LogoARInvoices.
                ' An empty first table cancels the report as blank and sends the message to the
                ' error dialog.
                Dim dsICP As dsContract = uFillDataInvoice(mSysVariables.PL_LogoARInvoices)
                If dsICP.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                ' Header fields are copied from the first tblContractBill row by column position,
                ' so they depend on that table's column order in the dataset. Inserting or moving
                ' a column shifts every value below.
                If dsICP.Tables("tblContractBill").Rows.Count > 0 Then
                    rep.dteJournalDate.Value = dsICP.Tables("tblContractBill")(0)(2).ToString
                    rep.strContDocID.Value = dsICP.Tables("tblContractBill")(0)(0).ToString
                    rep.strCustName.Value = dsICP.Tables("tblContractBill")(0)(4).ToString
                    rep.strReference.Value = dsICP.Tables("tblContractBill")(0)(6).ToString
                    rep.strAddInfo.Value = dsICP.Tables("tblContractBill")(0)(14).ToString
                    rep.strTerm.Value = dsICP.Tables("tblContractBill")(0)(16).ToString
                    rep.strContractTo.Value = dsICP.Tables("tblContractBill")(0)(5).ToString
                    rep.strShipTo.Value = dsICP.Tables("tblContractBill")(0)(44).ToString
                    rep.strSalesName.Value = dsICP.Tables("tblContractBill")(0)(13).ToString
                    rep.strNotes.Value = dsICP.Tables("tblContractBill")(0)(9).ToString
                    rep.strSubFormated.Value = dsICP.Tables("tblContractBill")(0)(31).ToString
                    rep.strDiscFormatted.Value = dsICP.Tables("tblContractBill")(0)(36).ToString
                    rep.strVATFormatted.Value = dsICP.Tables("tblContractBill")(0)(47).ToString
                    rep.strTotFormatted.Value = dsICP.Tables("tblContractBill")(0)(32).ToString
                End If
                ' The whole dataset is merged into the report's own dataset, so the report's data
                ' source holds the same rows as dsICP.
                rep.DsContract1.Merge(dsICP)
                ' Company details are read by column index from the first row of tblCompany, and
                ' index 6 is not used. An empty table stops the print with a missing-company
                ' message.
                Using dt As DataTableReader = JSqlCommand.ExecuteReader(New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn))
                    If dt.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    dt.Read()
                    rep.CoName.Value = dt(0) ''name
                    rep.CoAddress1.Value = dt(1) ''address 1 
                    rep.CoAddress2.Value = dt(2) ''address 2
                    rep.CoCity.Value = dt(3) ''city
                    rep.CoProvince.Value = dt(4) ''province
                    rep.CoPostal.Value = dt(5) ''postal
                    rep.CoPhone1.Value = dt(7) ''phone
                    rep.CoPhone2.Value = dt(8) ''phone2 
                    rep.CoFax.Value = dt(9) ''fax
                    rep.CoEmail.Value = dt(10) ''email 
                    rep.CoCK.Value = dt(11)
                    rep.CoVAT.Value = dt(12) ''GST
                    rep.CustVAT.Value = strCustVATID
                    dt.Close()
                End Using
                Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                aViewer.Name = "aViewer"
                aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                ' The PDF copy is written to the Internet cache folder under the current company
                ' name with unwanted characters replaced. Every invoice printed for that company
                ' therefore uses the same path.
                Dim filepath As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                aViewer.Document = rep.Document
                ' The report is run before printing so the document has its pages. The viewer is
                ' never shown; it only carries the document to the PDF export below.
                rep.Run()
                ' When Print returns False, the viewer is disposed and the method exits without
                ' exporting the PDF, setting bitPrinted or refreshing other forms.
                If Not GrapeCity.ActiveReports.PrintExtension.Print(rep.Document, True, True) Then
                    aViewer.Dispose()
                    Exit Sub
                End If
                Dim pdfExport As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport()
                pdfExport.Export(aViewer.Document, filepath)
                aViewer.Dispose()
                Try : GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
                ' Marking the document as printed is best effort: a failure here is ignored and
                ' does not undo the print or the PDF.
                Try
                    Dim cmd2 As New SqlClient.SqlCommand("UPDATE tblContractBill SET bitPrinted = 1 WHERE strContDocID = @SQDocID", cn)
                    cmd2.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmd2.ExecuteNonQuery()
                Catch
                End Try
                blnDocFormSystem = True
                If blnDocFormSystem = False Then blnDocFormSystem = True
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Finally : Try : If cn.State Then cn.Close()
                Catch
                End Try
            End Try
            MainForm.RefreshAllForms()
        End If
    End Sub

    ''' <summary>
    ''' Shows the current invoice in a modal viewer instead of printing it. The recording, tax-code,
    ''' dataset and company steps are the same as in the print handler.
    ''' </summary>
    Private Sub mnuFilePreview_Click(sender As Object, e As RoutedEventArgs) Handles mnuFilePreview.Click, bmnuPrintPreview.Click
        If blnFlag = True Then
            Dim rep As New EntContractInvoiceReport
            If blnPosted = False Then
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                    mnuFileRecord_Click(sender, e)
                    If blnPosted = False Then Exit Sub
                Else
                    Exit Sub
                End If
            End If
            ' GetItemAttachmentList is called once the document is known to be posted and before
            ' the report is built.
            GetItemAttachmentList()
            Try
                ' A document whose tax codes have changed must be adjusted before it can be
                ' previewed, and the exception is shown through the error dialog below.
                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & ControlChars.NewLine & ControlChars.NewLine & "This Document needs to be Adjusted before Previewing can be Actioned.")
                Dim filepath As String = ""
                Dim cls As New clFormsSets : filepath = cls.CTDefault
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim info As New IO.FileInfo(filepath)
                rep = New EntContractInvoiceReport
                Dim dsICP As dsContract = uFillDataInvoice(mSysVariables.PL_LogoARInvoices)
                If dsICP.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                ' These are the same column positions as in the print handler, so any change to
                ' the mapping must be made in both places.
                If dsICP.Tables("tblContractBill").Rows.Count > 0 Then
                    rep.dteJournalDate.Value = dsICP.Tables("tblContractBill")(0)(2).ToString
                    rep.strContDocID.Value = dsICP.Tables("tblContractBill")(0)(0).ToString
                    rep.strCustName.Value = dsICP.Tables("tblContractBill")(0)(4).ToString
                    rep.strReference.Value = dsICP.Tables("tblContractBill")(0)(6).ToString
                    rep.strAddInfo.Value = dsICP.Tables("tblContractBill")(0)(14).ToString
                    rep.strTerm.Value = dsICP.Tables("tblContractBill")(0)(16).ToString
                    rep.strContractTo.Value = dsICP.Tables("tblContractBill")(0)(5).ToString
                    rep.strShipTo.Value = dsICP.Tables("tblContractBill")(0)(44).ToString
                    rep.strSalesName.Value = dsICP.Tables("tblContractBill")(0)(13).ToString
                    rep.strNotes.Value = dsICP.Tables("tblContractBill")(0)(9).ToString
                    rep.strSubFormated.Value = dsICP.Tables("tblContractBill")(0)(31).ToString
                    rep.strDiscFormatted.Value = dsICP.Tables("tblContractBill")(0)(36).ToString
                    rep.strVATFormatted.Value = dsICP.Tables("tblContractBill")(0)(47).ToString
                    rep.strTotFormatted.Value = dsICP.Tables("tblContractBill")(0)(32).ToString
                End If
                rep.DsContract1.Merge(dsICP)
                Using dt As DataTableReader = JSqlCommand.ExecuteReader(New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn))
                    If dt.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    dt.Read()
                    rep.CoName.Value = dt(0) ''name
                    rep.CoAddress1.Value = dt(1) ''address 1 
                    rep.CoAddress2.Value = dt(2) ''address 2
                    rep.CoCity.Value = dt(3) ''city
                    rep.CoProvince.Value = dt(4) ''province
                    rep.CoPostal.Value = dt(5) ''postal
                    rep.CoPhone1.Value = dt(7) ''phone
                    rep.CoPhone2.Value = dt(8) ''phone2 
                    rep.CoFax.Value = dt(9) ''fax
                    rep.CoEmail.Value = dt(10) ''email 
                    rep.CoCK.Value = dt(11)
                    rep.CoVAT.Value = dt(12) ''GST
                    rep.CustVAT.Value = strCustVATID
                    dt.Close()
                End Using
                Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer
                aViewer.Name = "aViewer"
                aViewer.Dock = System.Windows.Forms.DockStyle.Fill
                Dim filepath1 As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName) & ".pdf"
                aViewer.Document = rep.Document
                ' The report is run before the viewer form loads it, so the viewer receives
                ' finished pages.
                rep.Run()
                Try : GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
                ' bitPrinted is set as soon as the report is built, before the user sees it, and
                ' it is set again below only if the viewer reports a print.
                Try
                    Dim cmd As New SqlClient.SqlCommand("UPDATE tblContractBill SET bitPrinted = 1 WHERE strContDocID = @SQDocID", cn)
                    cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmd.ExecuteNonQuery()
                Catch
                End Try
                blnDocFormSystem = True
                If blnDocFormSystem = False Then blnDocFormSystem = True
                Dim frm As New frmCrystalViewer
                ' The viewer title is the parent form's text plus the document number. Without a
                ' parent form, the title starts with a space.
                If parentForm Is Nothing Then frm.Text = String.Empty & " " & txtDocNumber.Text Else frm.Text = parentForm.Text & " " & txtDocNumber.Text
                frm.Viewer1.LoadDocument(rep)
                frm.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                ' ShowDialog blocks until the viewer closes. cn stays open meanwhile, so the flag
                ' updates that follow can reuse it.
                frm.ShowDialog()
                If frm.IsPrinted Then
                    Try
                        Dim cmd As New SqlClient.SqlCommand("UPDATE tblContractBill SET bitPrinted = 1 WHERE strContDocID = @SQDocID", cn)
                        cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        cmd.ExecuteNonQuery()
                    Catch
                    End Try
                End If
                ' Emailing from the viewer sets bitEmailed, and as with the print flag, a failed
                ' update is ignored.
                If frm.IsEmailed Then
                    Try
                        Dim cmd As New SqlClient.SqlCommand("UPDATE tblContractBill SET bitEmailed = 1 WHERE strContDocID = @SQDocID", cn)
                        cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                        cmd.ExecuteNonQuery()
                    Catch
                    End Try
                End If
                ' Drops the report, viewer and form and forces a collection once the viewer has closed.
                If rep IsNot Nothing Then rep = Nothing
                frm.Viewer1.Dispose()
                frm.Dispose()
                aViewer.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Finally : Try : If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
End Class
End Namespace
