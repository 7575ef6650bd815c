' Resets a contract billing invoice window to a blank entry state and provides the helpers that
' reset relies on. ClearForm may first ask before discarding grid lines that hold numbers. It then
' reads the next number from tblLastIDs into lngNextCBNumber, which GetNextDocNumber formats for
' txtDocNumber, and resets many form-level flags and controls. It also resets the date picker
' limits, reloads the optional field drop-downs and builds an empty delivery-cost table. The
' helpers share the connection cn and close it only when they opened it themselves, so they can
' run while a caller holds it open.
Imports System.Windows
Imports System.Collections.ObjectModel
Imports Palladium.Controls
Imports Palladium.Controls.JSqlCommand
Imports Palladium.Entities
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices
    Inherits System.Windows.Window

#Region "Voids"

    ''' <summary>
    ''' Returns False when the user declines to discard or when reading the next number throws,
    ''' leaving the rest of the form untouched; otherwise returns True. ForceClear skips the discard
    ''' prompt, and passing False for ClearCustNumber keeps the text in txtCustomerNumber.
    ''' </summary>
    Friend Function ClearForm(Optional ForceClear As Boolean = False, Optional ClearCustNumber As Boolean = True) As Boolean

        Dim frm As New winContractBillingInvoices
        Dim objItem As TestObject         'ITEM #6.32
        ' The prompt is skipped for a posted document or a forced clear. Otherwise it appears at
        ' most once, for the first line whose strNumbers is not blank, because a Yes answer exits
        ' the loop; with lines blank, "A1", "B2" it is asked once, at index 1.
        If Not blnPosted And Not ForceClear Then        'ITEM #9.00

            ' The grid may have no ItemsSource yet, so the Nothing check guards the loop; the cast
            ' expects an ObservableCollection(Of TestObject).
            Dim lstSOItems = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))             'ITEM #8.24
            If IsNothing(lstSOItems) = False Then           'ITEM #6.33
                For intItem = 0 To lstSOItems.Count() - 1             'ITEM #6.32
                    objItem = lstSOItems(intItem)                           'ITEM #6.32
                    If Not String.IsNullOrWhiteSpace(objItem.strNumbers) Then     'ITEM #6.33
                        ' Answering No returns before any state is reset, so the entered document
                        ' stays as it was.
                        If MessageBox.Show("Are you sure you want to discard this transaction?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question, MessageBoxResult.OK) = MessageBoxResult.No Then      'ITEM #4.00 'ITEM #9.00 'ITEM #6.33
                            Return False        'ITEM #9.00
                        Else                                        'ITEM #4.00
                            blnSalesFreehandQuotes = False          'ITEM #4.00
                            Exit For                                'ITEM #6.32
                        End If      'ITEM #6.03 'ITEM #9.00                'ITEM #4.00
                    End If      'ITEM #6.33
                Next        'ITEM #6.32
            End If
        End If      'ITEM #9.00

        ' Every column is made editable except index 9, whose editability follows
        ' blnARAllowProcessTotal.
        For intColumn = 0 To dgDocItems.Columns.Count - 1
            If intColumn = 9 Then
                If blnARAllowProcessTotal Then
                    dgDocItems.Columns(intColumn).AllowEditing = DevExpress.Utils.DefaultBoolean.True
                Else
                    dgDocItems.Columns(intColumn).AllowEditing = DevExpress.Utils.DefaultBoolean.False
                End If
            Else
                dgDocItems.Columns(intColumn).AllowEditing = DevExpress.Utils.DefaultBoolean.True
            End If
        Next

        ' Any exception while reading the next number shows the error dialog and returns False, so
        ' none of the resets after this block run; the Finally still closes cn.
        Try         'ITEM #8.33

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' ISNULL(MAX(...),0) + 1 yields 1 when there is no stored value; a stored maximum of
            ' 41 yields 42.
            Dim cmdLastID As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCBNumber),0) + 1 FROM tblLastIDs", cn)
            Using drLastID As SqlClient.SqlDataReader = cmdLastID.ExecuteReader
                drLastID.Read()
                ' The aggregate query returns a single row, and its value becomes the shared
                ' counter that GetNextDocNumber formats.
                lngNextCBNumber = drLastID.Item(0)
                drLastID.Close()
            End Using

            txtDocNumber.Text = GetNextDocNumber()

            Dim cmdProfileCount As New SqlClient.SqlCommand("SELECT COUNT(strDimProCode) FROM tblDimensionProfiles WHERE bitInactive = 0", cn)
            Dim intDimProfileCount As Integer = cmdProfileCount.ExecuteScalar

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Return False
        Finally
            Try
                ' Errors from closing are swallowed so that they cannot replace the function's
                ' result.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ''ITEM #6.13 END

        btnRecord.Tag = ""
        ' Resetting the overdue amount and re-arming the flag lets the overdue message show again
        ' for the next customer.
        decOverdueAmount = 0
        blnShowOverdueMessage = True

        tcAssets.SelectedItem = tiDocItems      'ITEM #6.99

        strCustomerDefaultTenderType = "Cash"           'ITEM #4.00
        blnIsCODCustomer = False            'ITEM #4.00

        strOldCustomerNumber = ""       'ITEM #6.32

        PartialBackorders = 0       'ITEM #9.00
        blnMultipleDA = False       'ITEM #9.00
        blnMultipleSOSQ = False         'ITEM #9.00

        cboTerms.SelectedIndex = -1         'ITEM #6.81

        nudMarginTotal.Value = 0        'ITEM #8.68
        lblTotal.Content = "Total:"

        lblExchange.Visibility = Visibility.Hidden       'ITEM #7.99
        nudExchange.Visibility = Visibility.Hidden       'ITEM #7.99
        cmdExchange.Visibility = Visibility.Hidden       'ITEM #7.99

        strREName = ""          'ITEM #6.06
        strDefaultSalesPerson = ""          'ITEM #6.85

        blnDontCalcTotals = False           'ITEM #6.05

        blnQuoteToSo = False            'ITEM #2.12
        blnQuoteToInvoice = False           'ITEM #2.12
        blnSoToInvoice = False
        blnSONumberInv = False
        blnAdjusting = False
        blnAdjustingInv = False         'ITEM #4.25
        blnAdjustCheck = False          'ITEM #4.92
        blnCopyNoUpsell = False			'BUG #5416
        blnTaxCodeChanged = False           'ITEM #6.03
        blnDTLinesChanged = False           'ITEM #6.03

        blnProfitCenterAutoAssign = False           'ITEM #6.18
        blnSNLotCancelled = False           'ITEM #8.00
        blnConvertingDA = False             'ITEM #7.12

        uidProfitCenter = Nothing           'ITEM #6.44

        strExistingQuoteNumber = ""         'ITEM #2.14
        strExistingSoNumber = ""            'ITEM #2.14
        strSONumberInv = ""
        strExistingDANumber = ""            'ITEM #6.90
        strExistingSOSQNumber = ""          'ITEM #9.00

        txtReferrence.Clear()
        txtReferrence.IsReadOnly = False        'ITEM #6.04

        ' The document number's background is restored unless an unposted document keeps a fixed
        ' number; this test reads blnPosted, so it must run before blnPosted is cleared on the
        ' next statement.
        If blnPosted Or Not blnFixDocNumber Then     'ITEM #9.00
            blnFixDocNumber = False     'ITEM #9.00
            txtDocNumber.Background = SystemColors.ControlBrush         'ITEM #6.18
        End If      'ITEM #9.00
        blnPosted = False			'BUG #5610

        blnCreditBtnSelected = False        'ITEM #6.23
        blnCreditRequestConvert = False         'ITEM #6.23
        blnSPIgnore = False             'ITEM #7.27

        strOrigDocNumber = ""               'ITEM #4.25

        DimensionsList.Clear()          'ITEM #7.87

        strCustVATID = ""               'ITEM #8.02
        strCustomerPricelist = ""           'ITEM #9.00
        blnUseCreditLimit = True        'ITEM #9.00
        decCreditLimitAmount = 0        'ITEM #9.00
        blnTemporaryLimitSet = False        'ITEM #9.00
        ' Credit state returns to defaults: limit enforced with a zero amount, no temporary limit,
        ' expiry at the session date and credit hold set.
        dteCreditLimitExpiryDate = dteSessionDate       'ITEM #9.00
        blnCreditHold = True
        strCustCurrencyCode = ""        'ITEM #9.00

        intDeliveryMethod = Nothing     'ITEM #8.17
        strTaxCode = ""     'ITEM #8.31

        blnMatrixType = False       'ITEM #8.26
        strMatrixType = ""      'ITEM #8.26

        strContractPricing = "" 'ITEM #8.26

        ' Delivery location and ship-to are locked here; the delivery method combo is disabled
        ' here but re-enabled further down, so it ends up enabled.
        cboDelLocations.SelectedIndex = -1      'ITEM #8.02
        txtShipTo.Clear()
        cboDelLocations.IsEnabled = False       'ITEM #8.02     'ITEM #8.17
        txtShipTo.IsReadOnly = True         'ITEM #8.02     'ITEM #8.17
        cboDeliveryMethod.SelectedIndex = -1        'ITEM #8.01
        cboDeliveryMethod.IsEnabled = False         'ITEM #8.01     'ITEM #8.17

        dtpBillingSheduleDate.IsEnabled = True
        dtpBillingEndDate.IsEnabled = True
        dtpNextBillingDate.IsEnabled = True

        If ClearCustNumber = True Then
            txtCustomerNumber.Clear()
        End If
        txtCustomerInfo.Clear()

        mnuNavPrevious.IsEnabled = False
        mnuNavNext.IsEnabled = False

        txtNotes.IsReadOnly = False
        txtNotes.Clear()

        txtAdditionalInfo.Clear()
        txtAdditionalInfo.IsReadOnly = False    'ITEM #6.11

        btnRecord.IsEnabled = True
        mnuFileRecord.IsEnabled = True
        cmdFindCustomers.IsEnabled = True

        ' With receipts enabled, the user's SalesPayVia is preselected, except Split Payment and
        ' Installment Sale, which fall back to strOnAccount. With receipts disabled, strOnAccount
        ' is used and the combo is locked.
        If blnReceiptsEnabled Then
            If mSysVariables.PL_UserSettings.SalesPayVia = "Split Payment" Or mSysVariables.PL_UserSettings.SalesPayVia = "Installment Sale" Then 'PL1088
                cboPayment.SelectedItem = strOnAccount      'ITEM #9.00
            Else
                cboPayment.SelectedItem = mSysVariables.PL_UserSettings.SalesPayVia
            End If      'PL1088
        Else
            cboPayment.SelectedItem = strOnAccount
        End If
        cboPayment.IsEnabled = blnReceiptsEnabled       'ITEM #8.72

        nudDiscount.IsEnabled = False
        lblStatsCreditAvailable.IsEnabled = False

        txtStatsAccBalance.Clear()
        txtStatsOpenOrders.Clear()
        txtStatsOpenQuotes.Clear()
        txtStatsCreditAvailable.Clear()

        ' blnOnAccount still holds its value from before this clear, because
        ' GetPaymentMethodDetails is what sets it; the lookup is skipped when that value is True
        ' or Split Payment is shown.
        If Not (blnOnAccount = True Or cboPayment.Text = "Split Payment") Then      'ITEM #7.54
            GetPaymentMethodDetails()
        End If

        ' The notes were cleared above and now take the strAutoInv text as their starting content.
        txtNotes.Text = strAutoInv

        bmnuPrintPreview.IsEnabled = PL_oCurrentUser.ARPrintPreview

        dtpCreateDate.IsEnabled = True
        dtpField13.IsEnabled = True
        dtpField14.IsEnabled = True

        ' ResetDateCombo restores broad bounds first, and the session-based limits below then
        ' narrow them. Locking to the session date makes the minimum and maximum equal, so only
        ' that one day can be picked.
        ResetDateCombo()

        If blnLockToSessionDate = True Then
            dtpCreateDate.MinValue = dteSessionDate
            dtpCreateDate.MaxValue = dteSessionDate
        Else
            dtpCreateDate.MinValue = dteEarliestAllowed
            dtpCreateDate.MaxValue = dteMaximumAllowed
        End If
        dtpCreateDate.Text = dteSessionDate
        ' Only the minimums of the contract date pickers are tightened; their maximums stay at
        ' PL_MaxDate from ResetDateCombo.
        dtpSetUpDate.MinValue = dteEarliestAllowed
        dtpBillingSheduleDate.MinValue = dteEarliestAllowed
        dtpBillingEndDate.MinValue = dteEarliestAllowed
        dtpNextBillingDate.MinValue = dteEarliestAllowed
        dtpIncreaseStartDate.MinValue = dteEarliestAllowed
        dtpField13.Text = dteSessionDate
        dtpField14.Text = dteSessionDate

        dgDocItems.View.AllowEditing = False      'ITEM #2.14
        dgDocItems.View.AllowDrop = False        'ITEM #4.27

        nudDiscount.Value = 0           'ITEM #0.561
        nudSubTotal.Value = 0

        nudDiscount_Copy.Value = 0
        nudTaxVat.Value = 0		'ITEM #3.00
        nudTax.Value = 0        'ITEM #9.00
        nudTotal.Value = 0

        decOverallDisc = 0      'ITEM #3.00
        nudWeightCL.Value = 0
        nudVolumetricCL.Value = 0
        nudDeliveryCost.Value = 0       'ITEM #8.40

        cboSalesPerson.IsEnabled = True     'ITEM #6.36
        cboSalesPerson.Tag = -1         'ITEM #6.36
        cboSalesPerson.SelectedIndex = -1       'ITEM #6.44

        cboDepartment.IsEnabled = False     'ITEM #7.72
        cboDepartment.SelectedIndex = -1        'ITEM #7.72

        ' No increment is passed, so this formats the counter read above again and normally
        ' repeats the text set earlier.
        txtDocNumber.Text = GetNextDocNumber()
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

        cboTerms.IsEnabled = True
        chkBitInactive.IsEnabled = True
        cboDeliveryMethod.IsEnabled = True
        dtpSetUpDate.IsEnabled = True
        ' The set-up date takes the current clock time, while the other dates use the session
        ' date.
        dtpSetUpDate.Text = DateTime.Now.ToString

        cboContratType.IsEnabled = True
        cboContratType.SelectedIndex = -1

        cboFrequency.SelectedIndex = -1
        dtpBillingSheduleDate.Text = String.Empty
        dtpBillingEndDate.Text = String.Empty
        dtpNextBillingDate.Text = String.Empty
        chkIncrease.IsChecked = False
        txtContractPrice.Text = String.Empty
        dtpIncreaseStartDate.Text = String.Empty

        chkBitInactive.IsChecked = False
        nudMarginTotal.Value = 0.0

        If lstPartNumbers.Count > 0 Then
            lstPartNumbers.Clear()
        End If

        'Clear Authorization History
        oAuthorizeTracking = New clAuthorizeTracking
        LoadOptionalFieldsAutoComplete()

        ' Each clear gets a new strTempGuid, so nothing keyed on the previous value carries over
        ' to the new document.
        strTempGuid = Guid.NewGuid().ToString() ''CR:1418'ITEM #6.00

        changeAttachFilelabel()                   'CR-1089

        Try
            ' The delivery-cost table is rebuilt empty with six columns, all typed as String; any
            ' failure here is ignored so the clear still returns True.
            dtDeliveryCosts = New DataTable
            dtDeliveryCosts.Columns.Add("bitIncluded", GetType(String))
            dtDeliveryCosts.Columns.Add("strPartNumber", GetType(String))
            dtDeliveryCosts.Columns.Add("strPartDescription", GetType(String))
            dtDeliveryCosts.Columns.Add("decDeliveryCost", GetType(String))
            dtDeliveryCosts.Columns.Add("strTaxCode", GetType(String))
            dtDeliveryCosts.Columns.Add("intBillingMethod", GetType(String))
        Catch ex As Exception
        End Try


        cmdFindCustomers.Focus()        'ITEM #6.17

        Return True

    End Function

#End Region

#Region "Form Functions"

    ''' <summary>
    ''' Puts fixed literal bounds on the create date and PL_MinDate/PL_MaxDate on every other
    ''' picker; ClearForm narrows some of these right after calling it.
    ''' </summary>
    Private Sub ResetDateCombo()
        dtpCreateDate.MinValue = #1/1/1990#
        dtpCreateDate.MaxValue = #1/1/2079#
        dtpSetUpDate.MinValue = PL_MinDate
        dtpSetUpDate.MaxValue = PL_MaxDate
        dtpBillingSheduleDate.MinValue = PL_MinDate
        dtpBillingSheduleDate.MaxValue = PL_MaxDate
        dtpBillingEndDate.MinValue = PL_MinDate
        dtpBillingEndDate.MaxValue = PL_MaxDate
        dtpNextBillingDate.MinValue = PL_MinDate
        dtpNextBillingDate.MaxValue = PL_MaxDate
        dtpIncreaseStartDate.MinValue = PL_MinDate
        dtpIncreaseStartDate.MaxValue = PL_MaxDate
    End Sub
    ''' <summary>
    ''' Empties and blanks the twelve optional field combos, then refills them from tblAutoComplete
    ''' rows for one module. It opens cn only when it was closed and closes it only in that case
    ''' (blnDoClose), so a caller's open connection is left open.
    ''' </summary>
    Private Sub LoadOptionalFieldsAutoComplete()

        Dim blnDoClose As Boolean = False

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnDoClose = True
            End If
            cboField1.Items.Clear()
            cboField2.Items.Clear()
            cboField3.Items.Clear()
            cboField4.Items.Clear()
            cboField5.Items.Clear()
            cboField6.Items.Clear()
            cboField7.Items.Clear()
            cboField8.Items.Clear()
            cboField9.Items.Clear()
            cboField10.Items.Clear()
            cboField11.Items.Clear()
            cboField12.Items.Clear()
            cboField1.Text = ""
            cboField2.Text = ""
            cboField3.Text = ""
            cboField4.Text = ""
            cboField5.Text = ""
            cboField6.Text = ""
            cboField7.Text = ""
            cboField8.Text = ""
            cboField9.Text = ""
            cboField10.Text = ""
            cboField11.Text = ""
            cboField12.Text = ""



            Dim cmdAutoComplete As New SqlClient.SqlCommand("SELECT intField, strValue FROM tblAutoComplete WHERE intModule = @SQModule ORDER BY strValue", cn)
            ' The parameter type is set to TinyInt after AddWithValue, so the module enum value is
            ' sent as a tiny integer.
            cmdAutoComplete.Parameters.AddWithValue("@SQModule", PL_AutoCompleteModule.PL_MODULE_PURCHASES).SqlDbType = SqlDbType.TinyInt
            Using drAutoComplete As DataTableReader = JSqlCommand.ExecuteReader(cmdAutoComplete)
                While drAutoComplete.Read
                    ' intField picks the target combo; values outside 1 to 12 match no case and
                    ' are skipped. Rows arrive sorted by strValue, so each combo's items are in
                    ' alphabetical order.
                    Select Case CInt(drAutoComplete.Item(0))
                        Case 1
                            cboField1.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 2
                            cboField2.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 3
                            cboField3.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 4
                            cboField4.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 5
                            cboField5.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 6
                            cboField6.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 7
                            cboField7.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 8
                            cboField8.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 9
                            cboField9.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 10
                            cboField10.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 11
                            cboField11.Items.Add(CStr(drAutoComplete.Item(1)))
                        Case 12
                            cboField12.Items.Add(CStr(drAutoComplete.Item(1)))
                    End Select
                End While
                drAutoComplete.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            If blnDoClose Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try



    End Sub

    ''' <summary>
    ''' Adds AddIncrement to the shared counter permanently, pads it with zeros to nine digits,
    ''' inserts the user's CBNumber and a hyphen when one is set, and prefixes "CB-". For example,
    ''' 42 with no user value gives "CB-000000042", and with user value "X" gives "CB-X-000000042".
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        lngNextCBNumber += AddIncrement

        Dim strZeros As String = ""
        ' For 42 the loop runs from 1 to 9 - 2 = 7 and adds seven zeros; a number of nine or more
        ' digits makes the range empty, so no zeros are added.
        For lngCount = 1 To 9 - Len(CStr(lngNextCBNumber))            'ITEM #6.65
            strZeros &= "0"
        Next
        If Len(PL_oCurrentUser.CBNumber) > 0 Then
            strZeros = PL_oCurrentUser.CBNumber & "-" & strZeros
        End If

        Return "CB-" & strZeros & lngNextCBNumber

    End Function

    ''' <summary>
    ''' Looks up the tender type named by cboPayment.Text and sets blnOnAccount from bitAccount. The
    ''' flag is cleared first, so an unknown name or an exception leaves it False; if several rows
    ''' match, the last one read wins. Exceptions are swallowed without a message.
    ''' </summary>
    Private Sub GetPaymentMethodDetails()

        Dim blnCloseCN As Boolean = False
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
                blnCloseCN = True
            End If
            blnOnAccount = False        'ITEM #6.62
            ' Outside invoice loading, the query also joins the GL account; during loading, only
            ' bitAccount is read.
            If blnLoadingInv = False Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdTT As New SqlClient.SqlCommand("SELECT tblTenderTypes.bitAccount, ISNULL(tblTenderTypes.intGLNumber, 0) as 'intGLNumber', tblAccounts.strDesc FROM tblTenderTypes LEFT OUTER JOIN tblAccounts on tblTenderTypes.intGLNumber = tblAccounts.intGLNumber WHERE strName = @SQstrName", cn)
                cmdTT.Parameters.AddWithValue("@SQstrName", cboPayment.Text)
                Using drTT As SqlClient.SqlDataReader = cmdTT.ExecuteReader
                    While drTT.Read
                        blnOnAccount = drTT.Item(0)
                        ''ITEM #3.00 START
                        If CStr(drTT.Item(1)) <> "0" Then
                            Dim lngGLNumber As String = CInt(drTT.Item(1))
                            Dim strGLName As String = drTT.Item(2)
                        End If
                        ''ITEM #3.00 END
                    End While
                    drTT.Close()
                End Using
            Else
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdTT As New SqlClient.SqlCommand("SELECT tblTenderTypes.bitAccount FROM tblTenderTypes WHERE strName = @SQstrName", cn)
                cmdTT.Parameters.AddWithValue("@SQstrName", cboPayment.Text)
                Using drTT As SqlClient.SqlDataReader = cmdTT.ExecuteReader
                    While drTT.Read
                        blnOnAccount = drTT.Item(0)
                    End While
                    drTT.Close()
                End Using
            End If
        Catch
        Finally
            Try
                ' While blnLoadingInv is True, the connection is left open even when this method
                ' opened it; otherwise it is closed only if this method opened it.
                If blnLoadingInv = False Then
                    If blnCloseCN Then
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try

    End Sub

    Private Sub GoodToGo()
        If Len(txtDocNumber.Text) > 0 And _
            Len(txtReferrence.Text) > 0 And Len(txtAdditionalInfo.Text) > 0 Then
        End If
    End Sub

#End Region

#Region "Item Grid"


    ''' <summary>
    ''' Needs a customer number; without one it returns before the Try, so the Finally validation
    ''' does not run. If CheckItemExistOrNot returns False, rows are inserted. A new row is added
    ''' only after the last row has a number and, when taxes are set up, a tax code. Exceptions are
    ''' swallowed.
    ''' </summary>
    Private Sub Vendor(Optional ByVal itemNumber As String = "")        'CR-1544
        If Len(txtCustomerNumber.Text) = 0 Then Exit Sub

        Try     'ITEM #6.12

            Dim strMatchingItemNumber As String = itemNumber     'Check if the user pressed tab or clicked select

            If CheckItemExistOrNot(strMatchingItemNumber) = False Then          'ITEM #5.91
                InsertRowsIntoGrid()        'ITEM #6.32
            End If          'ITEM #5.91

            Dim lstPOItems = CType(dgDocItems.ItemsSource, ObservableCollection(Of TestObject))         'ITEM #6.32         'ITEM #8.30

            ' Count is the index of the last line; an empty collection gives -1.
            Dim Count As Integer = lstPOItems.Count() - 1
            Dim objCellValue = dgDocItems.GetCellValue(Count, dgDocItems.Columns("strNumbers"))    'ITEM #5.95     'ITEM #8.30
            ' If the last line has no number yet, no row is added, so the user completes the
            ' current line first.
            If objCellValue.ToString.Length > 0 Then       'ITEM #5.95

                ' When tax codes are set up, a line without a tax code blocks adding another row;
                ' when they are not set up, the row is added without that check.
                If oTaxCodes.TaxNotSetup = False Then       'CR1496
                    If Len(CStr(dgDocItems.GetCellValue(Count, dgDocItems.Columns("strTaxCodes")))) > 0 Then
                        tableView1.AddNewRow()      'ITEM #7.12
                        ' Focus goes to row handle Count, the index the last line had before
                        ' AddNewRow, in the strNumbers column.
                        tableView1.FocusedRowHandle = Count     'ITEM #8.21
                        tableView1.FocusedColumn = dgDocItems.Columns("strNumbers")
                    End If      'ITEM #7.12
                Else
                    tableView1.AddNewRow()
                    tableView1.FocusedRowHandle = Count     'ITEM #8.21
                    tableView1.FocusedColumn = dgDocItems.Columns("strNumbers")
                End If
            End If      'ITEM #5.95

            GetWarehouseDetails()

        Catch ex As Exception
        Finally
            ' Runs after success and after a swallowed exception alike, so the grid is validated
            ' whenever the Try was entered.
            ValidateGridAddNewIfNeeded(False, False)        'ITEM #9.43

        End Try

    End Sub


#End Region

End Class
End Namespace
