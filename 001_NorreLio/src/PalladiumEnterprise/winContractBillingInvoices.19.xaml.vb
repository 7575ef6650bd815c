' Handles part of the contract billing invoice window: printing a delivery note for the current
' invoice, closing the window, reopening a recorded invoice for adjustment, and clearing the
' tracked part numbers. Printing needs a recorded invoice, so it can first run the record handler
' and then checks blnPosted again. Adjusting does the reverse: it may ask for an authorising user,
' sets blnPosted to False, re-enables the editing controls, reloads lookup lists and rechecks each
' grid line against the database, then recalculates pricing and totals. Both database handlers
' open the shared connection cn themselves and close it in a Finally block.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Forms.DialogResult
Imports System.Windows.Interop
Imports System.Windows.Threading
Imports DevComponents.DotNetBar
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Viewer.Win
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common
Imports NorreLio.PallComLibDB
Imports Palladium.Controls
Imports System.Collections.ObjectModel
Imports DevExpress.Xpf.Grid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

    ''' <summary>
    ''' Builds the contract invoice report from the invoice dataset and the company record, then
    ''' prints it. If the invoice is not yet recorded, the user must first agree to record it.
    ''' </summary>
    Private Sub mnuFileDeliveryNote_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)

        Dim rptSalesInvoice As New EntContractInvoiceReport

        ' The record handler can fail or be cancelled and leave blnPosted False, so the flag is
        ' checked again after the call and the print is abandoned in that case.
        If Not blnPosted Then
            If System.Windows.MessageBox.Show("This action will record the transaction. Do you wish to continue?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                mnuFileRecord_Click(sender, e)
                If Not blnPosted Then
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        Try

            If Not cn.State = ConnectionState.Open Then cn.Open()

            Dim frmSets As New clFormsSets : Dim intSet = frmSets.DN

            If Not cn.State = ConnectionState.Open Then cn.Open()
            rptSalesInvoice = New EntContractInvoiceReport()

            ' An empty first table raises NoDataFoundException. The Catch below shows it in the
            ' error dialog, and the Finally still closes the connection.
            Dim dsTempContract As dsContract = uFillDataInvoice(PL_LogoARInvoices)

            If dsTempContract.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Header fields are read by column position from the first tblContractBill row, for
            ' example position 44 for the ship-to text and 47 for formatted VAT. These positions
            ' must match the column order of the dataset built by uFillDataInvoice, or values land
            ' in the wrong report fields.
            If dsTempContract.Tables("tblContractBill").Rows.Count > 0 Then
                rptSalesInvoice.dteJournalDate.Value = dsTempContract.Tables("tblContractBill")(0).Item(2).ToString
                rptSalesInvoice.strContDocID.Value = dsTempContract.Tables("tblContractBill")(0).Item(0).ToString
                rptSalesInvoice.strCustName.Value = dsTempContract.Tables("tblContractBill")(0).Item(4).ToString
                rptSalesInvoice.strReference.Value = dsTempContract.Tables("tblContractBill")(0).Item(6).ToString
                rptSalesInvoice.strAddInfo.Value = dsTempContract.Tables("tblContractBill")(0).Item(14).ToString
                rptSalesInvoice.strTerm.Value = dsTempContract.Tables("tblContractBill")(0).Item(16).ToString
                rptSalesInvoice.strContractTo.Value = dsTempContract.Tables("tblContractBill")(0).Item(5).ToString
                rptSalesInvoice.strShipTo.Value = dsTempContract.Tables("tblContractBill")(0).Item(44).ToString ' strShipTo
                rptSalesInvoice.strSalesName.Value = dsTempContract.Tables("tblContractBill")(0).Item(13).ToString
                rptSalesInvoice.strNotes.Value = dsTempContract.Tables("tblContractBill")(0).Item(9).ToString
                rptSalesInvoice.strSubFormated.Value = dsTempContract.Tables("tblContractBill")(0).Item(31).ToString
                rptSalesInvoice.strDiscFormatted.Value = dsTempContract.Tables("tblContractBill")(0).Item(36).ToString
                rptSalesInvoice.strVATFormatted.Value = dsTempContract.Tables("tblContractBill")(0).Item(47).ToString
                rptSalesInvoice.strTotFormatted.Value = dsTempContract.Tables("tblContractBill")(0).Item(32).ToString
            End If

            ' Merging copies the filled tables into the report's own dataset, which holds the rows
            ' the report prints.
            rptSalesInvoice.DsContract1.Merge(dsTempContract)

            ' Only the first company row is used, and position 6 is not read. CType from a DBNull
            ' column value to String raises an exception, so a null company field aborts the whole
            ' print through the error dialog.
            Using rdr As DataTableReader = JSqlCommand.ExecuteReader(New SqlCommand("SELECT * FROM tblCompany", cn))

                If Not rdr.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")

                rdr.Read()
                rptSalesInvoice.CoName.Value = CType(rdr(0), String)
                rptSalesInvoice.CoAddress1.Value = CType(rdr(1), String)
                rptSalesInvoice.CoAddress2.Value = CType(rdr(2), String)
                rptSalesInvoice.CoCity.Value = CType(rdr(3), String)
                rptSalesInvoice.CoProvince.Value = CType(rdr(4), String)
                rptSalesInvoice.CoPostal.Value = CType(rdr(5), String)
                rptSalesInvoice.CoPhone1.Value = CType(rdr(7), String)
                rptSalesInvoice.CoPhone2.Value = CType(rdr(8), String)
                rptSalesInvoice.CoFax.Value = CType(rdr(9), String)
                rptSalesInvoice.CoEmail.Value = CType(rdr(10), String)
                rptSalesInvoice.CoCK.Value = CType(rdr(11), String)
                rptSalesInvoice.CoVAT.Value = CType(rdr(12), String)
                rptSalesInvoice.CustVAT.Value = strCustVATID
                rdr.Close()
            End Using

            Dim aViewer As New GrapeCity.ActiveReports.Viewer.Win.Viewer()
            aViewer.Name = "aViewer"
            aViewer.Dock = System.Windows.Forms.DockStyle.Fill
            Dim strFileDefaultPath As String = String.Concat(Environment.GetFolderPath(Environment.SpecialFolder.InternetCache), "\", clExportReports.ReplaceUnwantedCharaters(mSysVariables.PL_CurrentCompanyName), ".pdf")

            aViewer.Document = rptSalesInvoice.Document

            ' The report runs synchronously, so its pages are generated before the document is
            ' handed to the print extension on the next line.
            rptSalesInvoice.Run(False)

            GrapeCity.ActiveReports.PrintExtension.Print(rptSalesInvoice.Document, True, True)
            aViewer.Dispose()

            ' Any error raised while forcing finalization and collection is swallowed, so it
            ' cannot turn a completed print into an error report.
            Try
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try


        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)

        Finally
            Try
                ' The connection is closed whether the print succeeded or failed. An error during
                ' closing is ignored so that it does not hide the original outcome.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuFileClose.Click
        ' Errors raised during window closing are swallowed, so the menu click never shows an
        ' error.
        Try
            Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The menu item and the toolbar button share this handler. It does nothing unless the invoice
    ''' is recorded.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuEditAdjust.Click, btnAdjust.Click

        If blnPosted Then

            Dim blnAdjustPermisisons As Boolean = False
            ' Authorisation is required only when all three conditions hold: the user is not an
            ' admin, lacks invoice adjustment rights, and blnSalesFreehandQuotes is False. Because
            ' of And, every operand is evaluated.
            If Not mSystemVariables.PL_oCurrentUser.IsAdmin And Not mSystemVariables.PL_oCurrentUser.ARInvoiceAdjAllowed And Not blnSalesFreehandQuotes Then
                blnAdjustPermisisons = True
            End If

            If blnAdjustPermisisons = True Then
                Dim frmAuthCodes As New frmAuthorization(frmAuthorization.AuthType.Sales)
                frmAuthCodes.Text = String.Concat("Adjustment ", frmAuthCodes.Text)

                Try
                    Dim oUsers As New clUsers
                    ' The authorisation dialog lists only users who are admins or have adjustment
                    ' rights, and who are not locked out.
                    For Each oU As cUser In oUsers
                        If oU.IsAdmin Or oU.ARInvoiceAdjAllowed Then
                            If Not oU.IsLockedOut Then
                                frmAuthCodes.lvwUsers.Items.Add(oU.UserName, 0)
                            End If
                        End If
                    Next

200:
                    ' A wrong password clears the box and shows the dialog again through label
                    ' 200, so the loop ends only on a match or a cancel. Cancel leaves the invoice
                    ' recorded. With no user selected, the password counts as a failure.
                    If frmAuthCodes.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        ' OrElse stops the test when nothing is selected, so SelectedItems(0) is
                        ' never read on an empty selection. The password is checked against the
                        ' selected user found by name in oUsers.
                        If frmAuthCodes.lvwUsers.SelectedItems.Count = 0 OrElse Not oUsers.Item(frmAuthCodes.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuthCodes.txtPassword.Text) Then
                            System.Windows.MessageBox.Show("Password Failure!", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Warning)
                            frmAuthCodes.txtPassword.Clear()
                            GoTo 200
                        End If
                    Else
                        Exit Sub
                    End If

                    ' The audit record stores both the authorising user and the current user. A
                    ' reason code is stored only if one was typed or chosen.
                    Dim oAuthRecord As New clAuthTrack
                    oAuthRecord.DocType = clAuthTrack.DocTypes.SALESINV
                    oAuthRecord.Adjust = True
                    oAuthRecord.AuthUserName = frmAuthCodes.lvwUsers.SelectedItems(0).Text
                    oAuthRecord.UserName = mSystemVariables.PL_oCurrentUser.UserName
                    oAuthRecord.ChangeType = clAuthTrack.ChangeTypes.CREATE
                    If Len(frmAuthCodes.cboAuthReason.Text) > 0 Then
                        oAuthRecord.ReasonCode = frmAuthCodes.cboAuthReason.Text
                    End If

                    oAuthorizeTracking.Add(oAuthRecord)

                Catch ex As Exception
                    ' A failure here aborts the adjustment and the invoice stays recorded. The
                    ' Finally disposes the dialog on every exit, including the cancel path above.
                    mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                    dgDocItems.Focus()
                    Exit Sub
                Finally
                    frmAuthCodes.Dispose()
                End Try

            End If

            'NOTE MUST DELETE OLD DELIVERY NOTES ..... ADD FRESH:::::
            Try
                ' Old delivery cost rows are discarded so that FetchDeliveryCosts at the end can
                ' add fresh ones. If clearing throws, for example because the table was never
                ' created, a new table is built with the six columns that delivery costs use, all
                ' typed as String.
                dtDeliveryCosts.Rows.Clear()
            Catch ex As Exception
                dtDeliveryCosts = New DataTable
                dtDeliveryCosts.Columns.Add("bitIncluded", GetType(String))
                dtDeliveryCosts.Columns.Add("strPartNumber", GetType(String))
                dtDeliveryCosts.Columns.Add("strPartDescription", GetType(String))
                dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(String))
                dtDeliveryCosts.Columns.Add("strTaxCode", GetType(String))
                dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(String))
            End Try

            blnFixDocNumber = False

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                strREName = ""
                ' blnAdjustCheck stays True while lookups and lines are reloaded, and the Finally
                ' below resets it to False on every path.
                blnAdjustCheck = True

                ' Payment terms become editable only for users with credit control. Every other
                ' control is unlocked unconditionally.
                cboTerms.IsEnabled = mSystemVariables.PL_oCurrentUser.ARCreditControl

                nudExchange.IsEnabled = True
                cmdExchange.IsEnabled = True

                cboField1.IsEnabled = True
                cboField2.IsEnabled = True
                cboField3.IsEnabled = True
                cboField4.IsEnabled = True
                cboField5.IsEnabled = True
                cboField6.IsEnabled = True
                cboField7.IsEnabled = True
                cboField8.IsEnabled = True
                cboField9.IsEnabled = True
                cboField10.IsEnabled = True
                cboField11.IsEnabled = True
                cboField12.IsEnabled = True
                dtpField13.IsEnabled = True
                dtpField14.IsEnabled = True

                blnDontCalcTotals = False

                ' Clearing blnPosted marks the invoice as unrecorded again, so the delivery note
                ' handler will ask to record it before printing.
                blnPosted = False

                cboDelLocations.IsEnabled = True
                cboDeliveryMethod.IsEnabled = True
                cboSalesPerson.IsEnabled = True
                cboDepartment.IsEnabled = True

                txtAdditionalInfo.IsReadOnly = False
                txtShipTo.IsReadOnly = False
                txtReferrence.IsReadOnly = False

                dgDocItems.View.AllowDrop = True
                dgDocItems.View.AllowEditing = True

                dtpCreateDate.IsEnabled = True

                chkBitInactive.IsEnabled = True
                dgDocItems.Columns(0).View.IsEnabled = True
                ' Adjust and navigation are disabled and Record is enabled, so the user has to
                ' record again rather than step to another invoice in the middle of an adjustment.
                mnuEditAdjust.IsEnabled = False

                txtNotes.IsReadOnly = False

                mnuNavPrevious.IsEnabled = False
                mnuNavNext.IsEnabled = False

                btnAdjust.IsEnabled = False
                btnRecord.IsEnabled = True
                mnuFileRecord.IsEnabled = True
                cmdFindCustomers.IsEnabled = False

                txtShipTo.Background = SystemColors.WindowBrush
                txtAdditionalInfo.Background = SystemColors.WindowBrush
                txtReferrence.Background = SystemColors.WindowBrush
                cboPayment.Background = SystemColors.WindowBrush

                cboPayment.IsEnabled = True

                cboContratType.IsEnabled = True
                dtpSetUpDate.IsEnabled = True
                dtpBillingSheduleDate.IsEnabled = True
                dtpBillingEndDate.IsEnabled = True
                dtpNextBillingDate.IsEnabled = True
                dtpIncreaseStartDate.IsEnabled = True
                txtContractPrice.Background = SystemColors.WindowBrush
                txtContractPrice.IsEnabled = True
                chkIncrease.IsEnabled = True
                chkIncrease.IsHitTestVisible = True
                nudDiscount.IsEnabled = True
                nudDiscount.IsReadOnly = False

                ' The current contract type text is saved before the list is refilled with active
                ' types, then selected again, so the invoice keeps its type. Only the first
                ' selected column is used.
                Dim strTempBill As Object = cboContratType.Text
                cboContratType.Items.Clear()

                Dim cmdContracts As SqlCommand = New SqlCommand("SELECT [strContBillType],[strContBillTypeDesc],[intChargeonFreq],[intChargeonFreqType],[intChargeonDay],[dteActivateFrom],[dteTerminateOn],[bitChargeImmediate],[bitLimitOccourance],[intLimitOccouranceTimes],[dteSystemDate],[bitInactive] FROM tblContractBillTypes WHERE bitInactive = 0 ORDER BY strContBillType", cn)
                Using rdrContracts As SqlDataReader = cmdContracts.ExecuteReader
                    While rdrContracts.Read
                        cboContratType.Items.Add(CType(rdrContracts(0), String))
                    End While
                    rdrContracts.Close()
                End Using
                cboContratType.SelectedItem = strTempBill

                txtPrintPages.Text = mSysVariables.PL_UserSettings.NoSalesCopies

                Dim strTempTender As String = cboPayment.Text
                cboPayment.Items.Clear()

                ' Only active tender types allowed on sales invoices are listed. When several are
                ' flagged as account tenders, strOnAccount ends up holding the last one read.
                Dim cmdTender As SqlCommand = New SqlCommand("SELECT strName, bitAccount FROM tblTenderTypes WHERE bitInActive = 0 AND bitSalesInvoice = 1 ORDER BY intDisplayOrder, strName", cn)
                Using rdrTender As SqlDataReader = cmdTender.ExecuteReader
                    While rdrTender.Read
                        cboPayment.Items.Add(CType(rdrTender(0), String))
                        ' The bit column is converted to text and back to Boolean, so a value of
                        ' True becomes "True" and then True.
                        If CBool(CType(rdrTender(1), String)) Then strOnAccount = CType(rdrTender(0), String)
                    End While
                    rdrTender.Close()
                    ' Index 0 is a default only. The previously shown tender is selected again on
                    ' the following line.
                    cboPayment.SelectedIndex = 0
                End Using
                cboPayment.SelectedItem = strTempTender

                ' Line revalidation is skipped when blnSalesFreehandQuotes is True.
                If Not blnSalesFreehandQuotes Then
                    Dim oOrderCollection = DirectCast(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))

                    If Not oOrderCollection Is Nothing Then
                        ' Every non-blank line must still exist in tblInv. A missing part throws
                        ' InventoryNotFoundException, and the outer Catch then clears the form and
                        ' stops the adjustment.
                        For intRow = 0 To oOrderCollection.Count - 1
                            If Not String.IsNullOrWhiteSpace(oOrderCollection(intRow).strNumbers) Then
                                Dim cmdPartLine As New SqlCommand("SELECT intType,bitAllowPriceChg,decSellFromStock FROM tblInv WHERE strPartNumber = @SQPart", cn)
                                cmdPartLine.Parameters.AddWithValue("@SQPart", CType(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strNumbers")), String)).SqlDbType = SqlDbType.NVarChar

                                Using Reader As DataTableReader = JSqlCommand.ExecuteReader(cmdPartLine)
                                    Reader.Read()
                                    ' HasRows is tested after Read. The error message uses the
                                    ' value in grid column 1 rather than the part number column.
                                    If Not Reader.HasRows Then Throw New InventoryNotFoundException(String.Concat("Item Not Found: ", CType(dgDocItems.GetCellValue(intRow, 1), String)))
                                    Reader.Close()
                                End Using

                                Dim cmdCheckLine As New SqlCommand("SELECT decStockQty, decStockQtyRemain FROM tblOrderDocDT WHERE strOrdDocID = @SQDoc AND intLineNo = @SQLine", cn)
                                cmdCheckLine.Parameters.AddWithValue("@SQDoc", CType(txtDocNumber.Text, String))
                                cmdCheckLine.Parameters.AddWithValue("@SQLine", intRow)

                                Using Reader As DataTableReader = JSqlCommand.ExecuteReader(cmdCheckLine)
                                    Reader.Read()
                                    Reader.Close()
                                End Using

                                ' When taxes are set up, each line's tax is rebuilt from the tax
                                ' codes, the customer exemptions and the exemptions read for this
                                ' part. The new tax object is stored in the line's strTaxObject
                                ' column.
                                If Not oTaxCodes.TaxNotSetup Then
                                    Dim oExemptions As New Palladium.Common.Tax.clTaxExemptions
                                    Dim cmd As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)

                                    cmd.Parameters.AddWithValue("@SQPart", CType(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strNumbers")), String))
                                    Using dBTaxReader As SqlDataReader = cmd.ExecuteReader()
                                        While dBTaxReader.Read()
                                            oExemptions.Add(CType(dBTaxReader(0), String))
                                        End While
                                        dBTaxReader.Close()
                                    End Using

                                    Dim oTaxObject As New Palladium.Common.Tax.clTaxLine(oTaxCodes, oCustomerExemptions, oExemptions)
                                    oTaxObject.InputTaxCode = CType(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strTaxCodes")), String)
                                    oTaxObject.InputLineAmount = CType(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strAmount")), Decimal)
                                    dgDocItems.SetCellValue(intRow, dgDocItems.Columns("strTaxObject"), oTaxObject)

                                    ' With exactly one tax detail and a non-zero stored tax, the
                                    ' stored amount is entered onto that detail, so the existing
                                    ' tax amount is carried into the new tax object before
                                    ' ReturnTotalTax is written back. Otherwise the total that
                                    ' ReturnTotalTax returns for the new object replaces the
                                    ' stored value.
                                    If oTaxObject.Count = 1 And CType(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strTaxs")), Decimal) <> 0 Then
                                        oTaxObject.DetailLine(0).EnterTaxAmount = CType(dgDocItems.GetCellValue(intRow, dgDocItems.Columns("strTaxs")), Decimal)
                                        dgDocItems.SetCellValue(intRow, dgDocItems.Columns("strTaxs"), oTaxObject.ReturnTotalTax)
                                    Else
                                        dgDocItems.SetCellValue(intRow, dgDocItems.Columns("strTaxs"), oTaxObject.ReturnTotalTax)
                                    End If

                                Else
                                    ' With no tax setup, the line's tax code is blanked.
                                    dgDocItems.SetCellValue(intRow, dgDocItems.Columns("strTaxCodes"), "")
                                End If

                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
                ' Any failure while reloading clears the whole form and leaves. The Finally still
                ' resets blnAdjustCheck and closes the connection.
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                ClearForm(True, True)
                Exit Sub
            Finally
                blnAdjustCheck = False
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' The terms and delivery method text are saved because the three refresh calls below
            ' repopulate those combo boxes. They are selected again afterwards.
            Dim oTerms As Object = cboTerms.Text
            Dim oDepartment As Object = cboDeliveryMethod.Text

            RetrieveCustomerSettings(True)
            RetrieveCustomerLocations()
            PopulateCboDelMethods()

            cboTerms.SelectedItem = oTerms
            cboDeliveryMethod.SelectedItem = oDepartment

            Try
                ' blnSPIgnore stays True while the delivery location is chosen, and the Finally
                ' clears it whether or not selection throws.
                blnSPIgnore = True

                Dim strLocation As String = ""
                ' The location name is the first line of the ship-to text. For example, "Depot A"
                ' followed by a newline and "Main St" gives "Depot A". When there is no newline,
                ' or the text starts with one, the whole text is used.
                If txtShipTo.Text.IndexOf(vbNewLine) <= 0 Then
                    strLocation = txtShipTo.Text
                Else
                    strLocation = txtShipTo.Text.Substring(0, txtShipTo.Text.IndexOf(vbNewLine))
                End If

                cboDelLocations.SelectedIndex = cboDelLocations.Items.IndexOf(strLocation)
                ' A name that is not in the list falls back to the first location.
                If cboDelLocations.SelectedIndex = -1 Then cboDelLocations.SelectedIndex = 0
            Catch
                cboDelLocations.SelectedIndex = 0
            Finally
                blnSPIgnore = False
            End Try

            ' Upsell items are not fetched when blnCopyNoUpsell is set or when the total is
            ' negative.
            If blnCopyNoUpsell Or nudTotal.Value < 0 Then
                'Do Nothing Already flagged
            Else
                FetchUpsellItems("", True)
            End If

            ''*****************************************************************************************************
            ''*************************************ADJUST********************************************************
            ''*****************************************************************************************************

            If blnTaxCodeChanged Then
                ' After a tax code change, the grid's after-edit routine runs again for column 4
                ' on each non-blank line, so the line values are recomputed before pricing.
                Dim oOrderCollection = DirectCast(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
                For intRow = 0 To oOrderCollection.Count - 1
                    If Not String.IsNullOrWhiteSpace(oOrderCollection(intRow).strNumbers) Then
                        FlxAfterEdit(4, intRow, CStr(False), False, True, False, False, False, False)
                    End If
                Next
            End If

            ValidateGridAddNewIfNeeded(False, True)
            ' blnAdjustingInv is set before CalcContractPricing runs and is not reset in this
            ' handler.
            blnAdjustingInv = True
            CalcContractPricing()

            ' This finds out whether a blank entry row already exists.
            Dim blnEmpty As Boolean = False
            Dim oOrderCollection2 = DirectCast(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))
            For intRow = 0 To oOrderCollection2.Count - 1
                If String.IsNullOrWhiteSpace(oOrderCollection2(intRow).strNumbers) Then
                    blnEmpty = True
                    Exit For
                End If
            Next

            ' Setting an empty collection and then the original one makes the grid bind again to
            ' the same lines after all the cell changes above.
            dgDocItems.ItemsSource = New ObservableCollection(Of TestObject)

            dgDocItems.ItemsSource = oOrderCollection2

            ' A new row is added only when no blank line exists, so adjusting does not create a
            ' second blank entry row.
            If blnEmpty = False Then
                tableView1.AddNewRow()
            End If

            ' Delivery costs are fetched again into the table cleared earlier, and then the totals
            ' are recalculated.
            FetchDeliveryCosts()
            CalcTotals(True)

        End If

    End Sub

    ''' <summary>
    ''' Resets the tracked part list and the weight and volumetric totals. When the list is already
    ''' empty, the two totals are left unchanged.
    ''' </summary>
    Private Sub ClearPartNumbers()
        If lstPartNumbers.Count > 0 Then
            lstPartNumbers.Clear()
            nudWeightCL.Value = 0
            nudVolumetricCL.Value = 0
        End If

    End Sub
End Class
End Namespace
