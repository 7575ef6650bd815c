' Code-behind for the contract billing invoice window. It resets and loads the item grid and fills
' the exchange rate from the latest stored rate. It looks up inventory locations, opens an
' existing contract invoice read-only, and emails an invoice as a PDF, first recording it if
' needed. Database work goes through the shared connection cn, which each method opens itself when
' it is closed. Grid edits always target the row focused in tableView1, and strDefaultInvLocation
' carries the last picked location into later location lookups. Option Compare Text makes the
' StrComp currency check below case-insensitive.
Option Compare Text
Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports System.Windows
Imports System.Data.SqlClient
Imports System.Windows.Controls
Imports NorreLio.Palladium.Common.Settings
Imports System.Windows.Media
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports GrapeCity.ActiveReports.Viewer
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports Palladium.Controls
Imports System.Drawing.Imaging
Imports GrapeCity.ActiveReports.Extensibility.Printing
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    ''' <summary>
    ''' Blanks every item cell on the focused row and clears its blnIsInserted flag, so the row
    ''' stays in the grid but counts as not yet inserted; rows other than the focused one are
    ''' untouched.
    ''' </summary>
    Private Sub ClearFocusedRow()

        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strNumbers"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strLocations"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strDescription"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strQty"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strUnit"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strPrice"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strDiscount"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strAmount"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strTaxCodes"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strTaxs"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strTaxObject"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strStockQty"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strSellStockUnit"), "")
        dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("blnIsInserted"), False)
    End Sub
    ''' <summary>
    ''' Sets nudExchange from the customer's currency. An empty currency code changes nothing, and
    ''' the home currency always gives a rate of 1 without a database query.
    ''' </summary>
    Private Sub LoadExchangeRate()
        If Len(strCustCurrencyCode) <> 0 Then
            If StrComp(strCustCurrencyCode, mSystemVariables.PL_HomeCurrencyCode) = 0 Then
                nudExchange.Value = 1
                Exit Sub
            End If
            ' Records whether the connection was opened here, so the Finally block closes only a
            ' connection this method opened and leaves a caller's open connection alone.
            Dim blnEstablishConnection As Boolean = False
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                    blnEstablishConnection = True
                End If
                ' Takes the rate on the newest date not after the invoice date. For example, with
                ' rates stored on the 1st and 10th and an invoice dated the 5th, the 1st's rate is
                ' used.
                Dim cmSearch As New SqlCommand("Select decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrency And dteDate = (Select MAX(dteDate) FROM tblCurrencyExc WHERE strCurrency = @SQCurrency And dteDate <= @SQTransDate)", cn)
                cmSearch.Parameters.AddWithValue("@SQCurrency", (strCustCurrencyCode))
                cmSearch.Parameters.AddWithValue("@SQTransDate", CDate(dtpCreateDate.EditValue))
                Using drCustomer As DataTableReader = JSqlCommand.ExecuteReader(cmSearch)

                    ' With no rate on or before the invoice date, nudExchange keeps whatever value
                    ' it already had.
                    If drCustomer.HasRows = True Then
                        drCustomer.Read()
                        nudExchange.Value = drCustomer(0)
                    End If
                    drCustomer.Close()
                End Using

            Catch ex As Exception
                ' A failed query is reported and the exchange rate stays as it was.
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                If blnEstablishConnection = True Then
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then
                            mSystemVariables.cn.Close()
                        End If
                    Catch
                    End Try
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns the location to use for a part, matched by part number or either barcode among
    ''' active parts with bitOtherCmp = 0. No matching part yields Nothing from ExecuteScalar, and
    ''' any error yields the empty string.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String
        Dim strLocationCode As String = ""
        Dim blnEstablishConnection As Boolean = False
        Try
            ' Here the flag means the connection was already open, so Finally closes it only when
            ' this method opened it.
            If cn.State = ConnectionState.Open Then
                blnEstablishConnection = True
            Else
                cn.Open()
            End If
            ' Type 5 parts always get the default location name. With no users in tblUsers, the
            ' part's bitDefault location is used. Otherwise an inactive row at the default
            ' location also falls back to the bitDefault location, and an active one keeps the
            ' default location name. A part with no row at the default location comes out as ''.
            Dim cmInvoice As New SqlCommand("SELECT ISNULL(CASE WHEN INV.intType = 5 THEN @SQDefLocName ELSE CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 " & _
                                            "THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " & _
                                            "ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') " & _
                                            "ELSE IE.strLocName END END END,'') FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName " & _
                                            "WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0) AND Inv.bitOtherCmp = 0", cn)
            cmInvoice.Parameters.AddWithValue("@SQPartNumber", (strPartNumber))
            ' strDefaultInvLocation is the location last chosen in the location picker, so earlier
            ' picks steer later lookups.
            cmInvoice.Parameters.AddWithValue("@SQDefLocName", (strDefaultInvLocation))
            strLocationCode = CType(cmInvoice.ExecuteScalar(), String)
        Catch
        Finally
            Try
                If Not blnEstablishConnection AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        Return strLocationCode
    End Function


    ''' <summary>
    ''' Starts a new invoice. ClearForm returning False stops here, leaving the form as it was.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click, btnNew.Click
        If Not (ClearForm(, True)) Then Exit Sub
        btnAdjust.IsEnabled = False
        mnuEditAdjust.IsEnabled = False

        ' cboPayment is shown and enabled but read-only, so the payment value can only come from
        ' code, not typing.
        If cboPayment.Visibility = Visibility.Hidden Then cboPayment.Visibility = Windows.Visibility.Visible
        cboPayment.IsEnabled = True
        cboPayment.IsReadOnly = True

        chkIncrease.IsEnabled = True


        ' LoadEmptyGrid replaces the rows first, so the blanking below applies to the focused row
        ' of the fresh grid.
        LoadEmptyGrid()
        dgDocItems.SetFocusedRowCellValue("strNumbers", "")
        dgDocItems.SetFocusedRowCellValue("strLocations", "")
        dgDocItems.SetFocusedRowCellValue("strDescription", "")
        dgDocItems.SetFocusedRowCellValue("strQty", "")
        dgDocItems.SetFocusedRowCellValue("strUnit", "")
        dgDocItems.SetFocusedRowCellValue("strPrice", "")
        dgDocItems.SetFocusedRowCellValue("strDiscount", "")
        dgDocItems.SetFocusedRowCellValue("strAmount", "")
        dgDocItems.SetFocusedRowCellValue("strTaxCodes", "")
        dgDocItems.SetFocusedRowCellValue("strTaxs", "")
        dgDocItems.SetFocusedRowCellValue("strTaxObject", "")
        dgDocItems.SetFocusedRowCellValue("strDiscountTax", "")
        dgDocItems.Focus()
    End Sub
	
    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, btnOpen.Click
        ' blnFixDocNumber is reset before ClearForm so the cleared form does not keep the number
        ' of the previous document.
        blnFixDocNumber = False
        ' The grid source is replaced after ClearForm, so an aborted open keeps the grid lines.
        If Not (ClearForm(, True)) Then Exit Sub
        dgDocItems.ItemsSource = New System.Collections.ObjectModel.ObservableCollection(Of TestObject)

        ' The picker is seeded with the last used date range, and the range the user leaves in it
        ' is stored back even when the dialog is cancelled.
        Dim loForm As frmSalesDocPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.ContractBillInvoice, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
        Dim dlgResult As System.Windows.Forms.DialogResult
        dlgResult = loForm.ShowDialog()
        If dlgResult <> Windows.Forms.DialogResult.OK Then
            dtePickerStartDate = loForm.dtpStart.Value
            dtePickerEndDate = loForm.dtpEnd.Value
            Exit Sub
        End If
        dtePickerStartDate = loForm.dtpStart.Value
        dtePickerEndDate = loForm.dtpEnd.Value
        blnShowOverdueMessage = False
        ' PickedDocumentNumber keeps the chosen document number for later use by the window.
        PickedDocumentNumber = loForm.strPickedDocNumber

        ' When the picker's original-invoices box is checked, no document is loaded here, although
        ' the locking below still runs.
        If loForm.chkOrigInvoices.Checked = False Then
            LoadInv(loForm.strPickedDocNumber)
        End If

        ' An opened invoice is view-only: header fields are greyed, the grid refuses edits and
        ' drops, and totals become read-only. Only Adjust is enabled while Record is disabled.
        txtShipTo.Background = System.Windows.SystemColors.ControlBrush
        txtAdditionalInfo.Background = System.Windows.SystemColors.ControlBrush
        dtpCreateDate.Background = System.Windows.SystemColors.ControlBrush
        dtpCreateDate.IsEnabled = False
        txtReferrence.Background = System.Windows.SystemColors.ControlBrush
        cboPayment.Background = System.Windows.SystemColors.ControlBrush

        cboPayment.IsEnabled = False
        cboContratType.IsEnabled = False
        dtpSetUpDate.IsEnabled = False
        dtpBillingSheduleDate.IsEnabled = False
        dgDocItems.View.AllowEditing = False
        dgDocItems.View.AllowDrop = False
        dtpBillingEndDate.IsEnabled = False
        dtpNextBillingDate.IsEnabled = False
        dtpIncreaseStartDate.IsEnabled = False
        cboFrequency.IsEnabled = False
        txtContractPrice.Background = System.Windows.SystemColors.ControlBrush
        txtContractPrice.IsEnabled = False
        chkIncrease.IsEnabled = False
        txtDocNumber.IsEnabled = False
        chkIncrease.IsHitTestVisible = False
        btnAdjust.IsEnabled = True

        nudSubTotal.IsReadOnly = True
        nudDiscount.IsReadOnly = True
        nudDiscount_Copy.IsReadOnly = True

        nudTax.IsReadOnly = True
        nudTaxVat.IsReadOnly = True
        nudTotal.IsReadOnly = True

        cmdFindCustomers.IsEnabled = False
        mnuEditAdjust.IsEnabled = True
        btnRecord.IsEnabled = False
        mnuFileRecord.IsEnabled = False


        chkBitInactive.IsEnabled = False
        ' Focuses the first row before SetWarehouseDetailsWhenOnlyOneRow so any row-based detail
        ' refers to row 0.
        tableView1.FocusedRowHandle = 0
        SetWarehouseDetailsWhenOnlyOneRow()
    End Sub

    ''' <summary>
    ''' Emails the current invoice. The invoice is recorded first if needed, then the customer's
    ''' email address is read and the report is filled from the database. The report is printed,
    ''' exported to a PDF in the internet cache folder and sent, and the document is finally marked
    ''' as emailed.
    ''' </summary>
    Private Sub mnuFileEmail_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuFileEmail.Click, bmnuEMail.Click
        Dim ContractReport = New EntContractInvoiceReport()
        Dim strEmail As String
        ' An unposted document must be recorded first. If recording does not set blnPosted,
        ' nothing is emailed.
        If blnPosted = False Then
            If System.Windows.MessageBox.Show("This action will record the transaction. Do you wish To Continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) <> MessageBoxResult.Yes Then
                Exit Sub
            Else
                mnuFileRecord_Click(sender, e)
                If blnPosted = False Then Exit Sub
            End If
        End If
        ' The question is asked only when the delivery method is print and messages are not
        ' suppressed; OrElse skips the dialog in every other case and goes straight on.
        If Not (intDeliveryMethod = mEnums.PL_DelMethod.Print And blnSupressPrintEmailMessages = False) OrElse _
            System.Windows.MessageBox.Show("Delivery method For " & mSystemVariables.PL_NameCustomer & " Is print. Do you wish To Continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmSearch As New SqlCommand
                With cmSearch
                    .Connection = cn
                    ' The address comes from strEmailInv, matched on strCustName using the text of
                    ' txtCustomerNumber. Any failure leaves the address empty rather than stopping
                    ' the email.
                    .CommandText = "Select strEmailInv FROM tblCustomers WHERE strCustName = @SQCustID"
                    .Parameters.AddWithValue("@SQCustID", (txtCustomerNumber.Text))
                    strEmail = CType(.ExecuteScalar, String)
                End With
            Catch ex As Exception
                strEmail = ""
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
            Dim ltItemAttachments As List(Of String) = GetItemAttachmentList()
            Try

                ' Throwing here lands in the outer Catch, which shows the message and skips the
                ' PDF and email.
                If blnTaxCodeChanged = True Then
                    Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbNewLine & vbNewLine &
                                                            "This Document needs to be Adjusted before Emailing can be Actioned.")
                End If
                Dim loEmail As New clEmail()
                Dim clEmailAdd As New clFormsSets
                Dim clFromEmail As String = clEmailAdd.CTDefault
                If cn.State <> ConnectionState.Open Then cn.Open()
                ContractReport = New EntContractInvoiceReport()
                Dim dsContractData As dsContract = uFillDataInvoice(PL_LogoARInvoices)

                ' A dataset whose first table has no rows cancels the email with a message.
                If dsContractData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank And therefore cancelled.")
                If dsContractData.Tables("tblContractBill").Rows.Count > 0 Then
                    ' Header fields are read by column position, so any change to the column order
                    ' of tblContractBill in the dataset moves values into the wrong report fields.
                    ContractReport.dteJournalDate.Value = dsContractData.Tables("tblContractBill")(0)(2).ToString
                    ContractReport.strContDocID.Value = dsContractData.Tables("tblContractBill")(0)(0).ToString
                    ContractReport.strCustName.Value = dsContractData.Tables("tblContractBill")(0)(4).ToString
                    ContractReport.strReference.Value = dsContractData.Tables("tblContractBill")(0)(6).ToString
                    ContractReport.strAddInfo.Value = dsContractData.Tables("tblContractBill")(0)(14).ToString
                    ContractReport.strTerm.Value = dsContractData.Tables("tblContractBill")(0)(16).ToString
                    ContractReport.strContractTo.Value = dsContractData.Tables("tblContractBill")(0)(5).ToString
                    ContractReport.strShipTo.Value = dsContractData.Tables("tblContractBill")(0)(44).ToString
                    ContractReport.strSalesName.Value = dsContractData.Tables("tblContractBill")(0)(13).ToString
                    ContractReport.strNotes.Value = dsContractData.Tables("tblContractBill")(0)(9).ToString
                    ContractReport.strSubFormated.Value = dsContractData.Tables("tblContractBill")(0)(31).ToString
                    ContractReport.strDiscFormatted.Value = dsContractData.Tables("tblContractBill")(0)(36).ToString
                    ContractReport.strVATFormatted.Value = dsContractData.Tables("tblContractBill")(0)(47).ToString
                    ContractReport.strTotFormatted.Value = dsContractData.Tables("tblContractBill")(0)(32).ToString
                End If

                ContractReport.DsContract1.Merge(dsContractData)
                ' Company details also come by ordinal position, with column 6 not used. A missing
                ' company row, or a null in any column converted by CType here, stops the email
                ' through the outer Catch.
                Using drCompany As System.Data.DataTableReader = JSqlCommand.ExecuteReader(New SqlCommand("Select * FROM tblCompany", cn))
                    If drCompany.HasRows = False Then
                        Throw New NoDataFoundException("Company Info Is Missing.")
                    Else
                        drCompany.Read()
                        ContractReport.CoName.Value = CType(drCompany(0), String)
                        ContractReport.CoAddress1.Value = CType(drCompany(1), String)
                        ContractReport.CoAddress2.Value = CType(drCompany(2), String)
                        ContractReport.CoCity.Value = CType(drCompany(3), String)
                        ContractReport.CoProvince.Value = CType(drCompany(4), String)
                        ContractReport.CoPostal.Value = CType(drCompany(5), String)
                        ContractReport.CoPhone1.Value = CType(drCompany(7), String)
                        ContractReport.CoPhone2.Value = CType(drCompany(8), String)
                        ContractReport.CoFax.Value = CType(drCompany(9), String)
                        ContractReport.CoEmail.Value = CType(drCompany(10), String)
                        ContractReport.CoCK.Value = CType(drCompany(11), String)
                        ContractReport.CoVAT.Value = CType(drCompany(12), String)
                        ContractReport.CustVAT.Value = strCustVATID
                        drCompany.Close()
                    End If
                End Using
                ' The PDF goes into the internet cache folder under the company name, after
                ' ReplaceUnwantedCharaters cleans it, so each email overwrites the previous file
                ' of the same name.
                Dim filePath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.InternetCache) & "\" & clExportReports.ReplaceUnwantedCharaters(PL_CurrentCompanyName) & ".pdf"
                Dim aViewer = New GrapeCity.ActiveReports.Viewer.Win.Viewer With {
                    .Name = "aViewer",
                    .Dock = Windows.Forms.DockStyle.Fill,
                    .Document = ContractReport.Document
                }

                ' Run(False) generates the pages before they are printed and exported, since both
                ' use ContractReport.Document through the viewer.
                ContractReport.Run(False)

                GrapeCity.ActiveReports.PrintExtension.Print(ContractReport.Document, True, True)
                Dim pdf As New PdfExport

                pdf.Export(aViewer.Document, filePath)
                pdf.Dispose()
                aViewer.Dispose()
                ' Document numbers starting with CN are sent as credit notes with the credit-note
                ' template. All others go as contract tax invoices.
                If (txtDocNumber.Text.StartsWith("CN")) Then
                    loEmail.SendMail(strEmail, "Credit Note " & txtDocNumber.Text & " from " & PL_CurrentCompanyName, clEmailAdd.ReceivablesEmailCN, filePath, ltItemAttachments, Nothing, False)
                Else
                    loEmail.SendMail(strEmail, "Contract Tax Invoice " & txtDocNumber.Text & " from " & PL_CurrentCompanyName, clEmailAdd.ReceivablesEmailSI, filePath, ltItemAttachments, Nothing, False)
                End If
                ' Collection runs after sending, and any error it raises is ignored.
                Try
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
                ' Errors while setting bitEmailed are swallowed, so a sent email whose flag update
                ' failed shows no message.
                Try
                    Dim cmUpdate As New SqlCommand("UPDATE tblContractBill Set bitEmailed = 1 WHERE strContDocID = @SQDocID", cn)
                    cmUpdate.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmUpdate.ExecuteNonQuery()

                Catch
                End Try

            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                ' The connection is closed whether it was opened here or was already open on
                ' entry.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
            ' Other open forms are refreshed once the attempt ends, including after an error shown
            ' above.
            MainForm.RefreshAllForms()
        End If

    End Sub

    ''' <summary>
    ''' Depth-first search of the visual tree for the first descendant of type T. Each child is
    ''' tested before its own subtree is searched, and Nothing comes back when none matches.
    ''' Example: parent, then Border, then ScrollViewer; asking for ScrollViewer, the Border fails
    ''' the cast, the search recurses into it and returns the ScrollViewer.
    ''' </summary>
    Public Shared Function GetVisualChild(Of T As System.Windows.Media.Visual)(ByVal parent As System.Windows.Media.Visual) As T
        Dim child As T = Nothing
        For i = 0 To System.Windows.Media.VisualTreeHelper.GetChildrenCount(parent) - 1
            Dim v As System.Windows.Media.Visual = System.Windows.Media.VisualTreeHelper.GetChild(parent, i)
            child = TryCast(v, T)

            If child Is Nothing Then
                child = GetVisualChild(Of T)(v)
            End If

            If child IsNot Nothing Then
                Exit For
            End If
        Next i
        Return child
    End Function

    Private Sub btnLocation_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Location()
    End Sub
    ''' <summary>
    ''' Lets the user choose a stock location for the focused row's part, writes it to the row and
    ''' refreshes the warehouse details for that row.
    ''' </summary>
    Private Sub Location()
        Dim loForm As frmInvLocationPicker
        Dim dlgResult As System.Windows.Forms.DialogResult
        Dim intInvType As Integer
        Dim strPartNumber$
        Try

            strPartNumber = dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strNumbers"))
            ' An empty or non-numeric inventory type throws here. The Catch then reports
            ' it, so the picker never opens.
            intInvType = CInt(CStr(dgDocItems.GetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strInvType"))))

            ' The picker receives the part number and its inventory type, so which locations it
            ' offers depends on both.
            loForm = New frmInvLocationPicker(strPartNumber, True, intInvType, False)
            dlgResult = loForm.ShowDialog()
            If dlgResult <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' On OK the picker is expected to have a selected row. Without one, SelectedItems(0)
            ' throws and the Catch reports it.
            dgDocItems.SetCellValue(tableView1.FocusedRowHandle, Me.dgDocItems.Columns("strLocations"), loForm.lvwInventory.SelectedItems(0).Text)
            ' Remembering the choice makes it the default location that FetchInvLocation uses for
            ' later parts.
            strDefaultInvLocation = loForm.lvwInventory.SelectedItems(0).Text

            ' The pending cell edit is committed before GetWarehouseDetails and
            ' FetchLocationChange run, so both work on the newly chosen location.
            tableView1.CommitEditing()
            GetWarehouseDetails()
            FetchLocationChange(tableView1.FocusedRowHandle)

        Catch ex As Exception
            ' Errors from reading the row, the picker or the follow-up refresh are reported here;
            ' cells already written before the error keep their new values.
            ErrorDialog.Show(ex, parentForm, False)
        End Try


    End Sub
End Class
End Namespace
