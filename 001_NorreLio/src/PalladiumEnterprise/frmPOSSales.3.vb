' Prepares the point-of-sale sales form by reading company options, the next document numbers,
' sales people, credit-note reasons, optional field captions, POS options, the cash drawer
' assigned to the current user, pole display settings and user permissions, all over the shared
' connection cn. The drawer session row is read early because its status, open date and petty cash
' drive the checks and the open-drawer dialog later, and its drawer name keys the centre and
' department queries. Once the drawer is opened or claimed for this machine, the header is filled
' and ClearForm resets the entry area. Any exception shows an error dialog and closes the form,
' and the Finally block closes the connection.
Imports System.Data.SqlClient
Imports NorreLio.DataAccess
Imports NorreLio.Entities
Imports System.Transactions
Imports System.Math
Imports System.Text.RegularExpressions
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.BusinessService
Imports NorreLio.Palladium.Common.Tax
Imports System.Security.Cryptography
Imports NorreLio.Palladium.Common
Imports NorreLio.Views
Imports NorreLio.Palladium.DAL
Imports NorreLio.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

#Region "Methods"
    ''' <summary>
    ''' Runs the whole load inside one Try, so the first failing query or check stops everything
    ''' after it; nothing loaded up to that point is rolled back.
    ''' </summary>
    Private Sub LoadPOSSalesForm()
        ' Default search range runs from one calendar month before the session date up to the
        ' current year end; DateAdd clamps to the last day of a shorter month.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds

        Try
            'Check Connection
            If (cn.State <> ConnectionState.Open) Then
                ' Opens the connection only if needed, but the Finally block closes it whatever
                ' its state was on entry, so cn is left closed after loading.
                cn.Open()
            End If

            'Read coops settings
            Dim selectOptCommand As New SqlCommand("SELECT bitARDefSP, bitPOSEnableUDF, bitPOSEnableUpsell, blnARRequestVAT, decARMinValueForVAT, bitARReceiptsOnSalesOrder FROM tblCoOpts", cn)
            ' Every row of tblCoOpts is read and each one overwrites the fields, so the last row
            ' wins; with no rows the fields keep their earlier values. The first three items are
            ' assigned without conversion, so a DBNull there throws and ends the load.
            Using daOptions As SqlDataReader = selectOptCommand.ExecuteReader()
                Do While daOptions.Read()
                    blnARDefSP = daOptions.Item(0)
                    blnMandatoryFields = daOptions.Item(1)
                    blnUpsell = daOptions.Item(2)
                    blnRequestVAT = Convert.ToBoolean(daOptions.Item(3))
                    decMinValueForVAT = Convert.ToDecimal(daOptions.Item(4))
                    blnAllowReceiptOnSalesOrder = CBool(daOptions.Item(5))
                Loop
                daOptions.Close()
            End Using

            ' Each column is MAX plus one, and ISNULL turns an empty table into 1; for example, a
            ' highest invoice number of 1041 gives 1042. An aggregate without GROUP BY always
            ' returns one row, so the single Read below needs no HasRows check.
            Dim selectLastIDCommand As New SqlCommand("SELECT ISNULL(MAX(lngInvNumber), 0) + 1,ISNULL(MAX(lngCNNumber), 0) + 1, ISNULL(MAX(lngSONumber), 0) + 1, ISNULL(MAX(lngQuoteNumber), 0) + 1 FROM tblLastIDs", cn)
            Using drLasyID As SqlDataReader = selectLastIDCommand.ExecuteReader()
                drLasyID.Read()
                Me.lngNextInvoiceNumber = CLng(drLasyID.Item(0))
                Me.lngNextCNNumber = CLng(drLasyID.Item(1))
                Me.lngNextOrderNumber = CLng(drLasyID.Item(2))
                Me.lngNextQuoteNumber = CLng(drLasyID.Item(3))
                drLasyID.Close()
            End Using

            'Populate Sales Owners
            Dim rowCommand As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            ' Lists only active sales people who are not workshop technicians, sorted by name.
            ' Items are appended, so loading twice without clearing would duplicate them.
            Using row As SqlDataReader = rowCommand.ExecuteReader()
                Do While row.Read()
                    cboSalesPerson.Items.Add(CType(row.Item(0), String))
                Loop
            End Using

            ' Fills the credit-note reason list with active codes in name order.
            Dim cnCommand As New SqlCommand("SELECT strCNReasonCode FROM tblCreditNoteReasons WHERE bitInactive = 0 ORDER BY strCNReasonCode", cn)
            Using cnReasonReader As SqlDataReader = cnCommand.ExecuteReader()
                Do While cnReasonReader.Read
                    cboCNReason.Items.Add(CType(cnReasonReader.Item(0), String))
                Loop
                cnReasonReader.Close()
            End Using

            ' The reason label and list start hidden at load.
            lblCNReason.Visible = False
            cboCNReason.Visible = False

            ' Auto-invoice and SMS options are optional here: any error, such as a missing column
            ' or a DBNull cast, is swallowed, the three fields keep their previous values and
            ' loading continues.
            Try
                Dim coOptCommand As New SqlCommand("SELECT strAutoINV, bitAutoSMSInv, strAutoSMSInv FROM tblCoOpts", cn)
                Using coOptReader As SqlDataReader = coOptCommand.ExecuteReader
                    Do While coOptReader.Read
                        strAutoInv = coOptReader.Item(0)
                        blnAutoSMSInv = coOptReader.Item(1)
                        strAutoSMSInv = coOptReader.Item(2)
                    Loop
                    coOptReader.Close()
                End Using
            Catch
            End Try

            ' Maps a field control's name to its mandatory flag. The dictionary is rebuilt on
            ' every load, and only fields with a caption get an entry.
            dicMandatoryFields = New Dictionary(Of String, Boolean)
            Dim mufCommand As New SqlCommand("SELECT strRecDoc1, strRecDoc2, strRecDoc3, strRecDoc4, strRecDoc5, strRecDoc6, " & _
                                             "strRecDoc7, strRecDoc8, strRecDoc9, strRecDoc10, strRecDoc11, strRecDoc12, strRecDoc13, " & _
                                             "strRecDoc14, bitRecDoc1, bitRecDoc2, bitRecDoc3, bitRecDoc4, bitRecDoc5, bitRecDoc6, " & _
                                             "bitRecDoc7, bitRecDoc8, bitRecDoc9, bitRecDoc10, bitRecDoc11, bitRecDoc12, bitRecDoc13, " & _
                                             "bitRecDoc14 FROM tblOptFields", cn)
            ' Columns 0 to 13 hold captions and columns 14 to 27 their mandatory bits, so caption
            ' column i pairs with flag column i + 14; for example, Field 3 reads caption 2 and
            ' flag 16. An empty or DBNull caption gives an empty ToString, so that field gets no
            ' entry and its label keeps its designer text. Because Add rejects a duplicate key,
            ' the loop expects at most one row with captions.
            Using dbReader As SqlDataReader = mufCommand.ExecuteReader()
                Do While dbReader.Read()
                    'Field 1
                    If Len(dbReader.Item(0).ToString()) > 0 Then
                        lblField1.Text = CStr(dbReader.Item(0)) & ":"
                        dicMandatoryFields.Add("cboField1", dbReader.Item(14))
                    End If
                    'Field 2
                    If Len(dbReader.Item(1).ToString()) > 0 Then
                        lblField2.Text = CStr(dbReader.Item(1)) & ":"
                        dicMandatoryFields.Add("cboField2", dbReader.Item(15))
                    End If
                    'Field 3
                    If Len(dbReader.Item(2).ToString()) > 0 Then
                        lblField3.Text = CStr(dbReader.Item(2)) & ":"
                        dicMandatoryFields.Add("cboField3", dbReader.Item(16))
                    End If
                    'Field 4
                    If Len(dbReader.Item(3).ToString()) > 0 Then
                        lblField4.Text = CStr(dbReader.Item(3)) & ":"
                        dicMandatoryFields.Add("cboField4", dbReader.Item(17))
                    End If
                    'Field 5
                    If Len(dbReader.Item(4).ToString()) > 0 Then
                        lblField5.Text = CStr(dbReader.Item(4)) & ":"
                        dicMandatoryFields.Add("cboField5", dbReader.Item(18))
                    End If
                    'Field 6
                    If Len(dbReader.Item(5).ToString()) > 0 Then
                        lblField6.Text = CStr(dbReader.Item(5)) & ":"
                        dicMandatoryFields.Add("cboField6", dbReader.Item(19))
                    End If
                    'Field 7
                    If Len(dbReader.Item(6).ToString()) > 0 Then
                        lblField7.Text = CStr(dbReader.Item(6)) & ":"
                        dicMandatoryFields.Add("cboField7", dbReader.Item(20))
                    End If
                    'Field 8
                    If Len(dbReader.Item(7).ToString()) > 0 Then
                        lblField8.Text = CStr(dbReader.Item(7)) & ":"
                        dicMandatoryFields.Add("cboField8", dbReader.Item(21))
                    End If
                    'Field 9
                    If Len(dbReader.Item(8).ToString()) > 0 Then
                        lblField9.Text = CStr(dbReader.Item(8)) & ":"
                        dicMandatoryFields.Add("cboField9", dbReader.Item(22))
                    End If
                    'Field 10
                    If Len(dbReader.Item(9).ToString()) > 0 Then
                        lblField10.Text = CStr(dbReader.Item(9)) & ":"
                        dicMandatoryFields.Add("cboField10", dbReader.Item(23))
                    End If
                    'Field 11
                    If Len(dbReader.Item(10).ToString()) > 0 Then
                        lblField11.Text = CStr(dbReader.Item(10)) & ":"
                        dicMandatoryFields.Add("cboField11", dbReader.Item(24))
                    End If
                    'Field 12
                    If Len(dbReader.Item(11).ToString()) > 0 Then
                        lblField12.Text = CStr(dbReader.Item(11)) & ":"
                        dicMandatoryFields.Add("cboField12", dbReader.Item(25))
                    End If
                    'Field 13
                    If Len(dbReader.Item(12).ToString()) > 0 Then
                        lblField13.Text = CStr(dbReader.Item(12)) & ":"
                        ' Fields 13 and 14 are date pickers, so their keys use the dtp prefix
                        ' instead of cbo.
                        dicMandatoryFields.Add("dtpField13", dbReader.Item(26))

                    End If
                    'Field 14
                    If Len(dbReader.Item(13).ToString()) > 0 Then
                        lblField14.Text = CStr(dbReader.Item(13)) & ":"
                        dicMandatoryFields.Add("dtpField14", dbReader.Item(27))
                    End If
                Loop
                dbReader.Close()
            End Using

            ' Every field control starts hidden, including those that received a caption above.
            Me.cboField1.Visible = False
            Me.cboField2.Visible = False
            Me.cboField3.Visible = False
            Me.cboField4.Visible = False
            Me.cboField5.Visible = False
            Me.cboField6.Visible = False
            Me.cboField7.Visible = False
            Me.cboField8.Visible = False
            Me.cboField9.Visible = False
            Me.cboField10.Visible = False
            Me.cboField11.Visible = False
            Me.cboField12.Visible = False
            Me.dtpField13.Visible = False
            Me.dtpField14.Visible = False

            ' The labels are hidden too, even though the captioned ones have just had their text
            ' set.
            Me.lblField1.Visible = False
            Me.lblField2.Visible = False
            Me.lblField3.Visible = False
            Me.lblField4.Visible = False
            Me.lblField5.Visible = False
            Me.lblField6.Visible = False
            Me.lblField7.Visible = False
            Me.lblField8.Visible = False
            Me.lblField9.Visible = False
            Me.lblField10.Visible = False
            Me.lblField11.Visible = False
            Me.lblField12.Visible = False
            Me.lblField13.Visible = False
            Me.lblField14.Visible = False


            ' Each Name is set to exactly the key used in dicMandatoryFields, so a control's Name
            ' can be used to look up its mandatory flag.
            Me.cboField1.Name = "cboField1"
            Me.cboField2.Name = "cboField2"
            Me.cboField3.Name = "cboField3"
            Me.cboField4.Name = "cboField4"
            Me.cboField5.Name = "cboField5"
            Me.cboField6.Name = "cboField6"
            Me.cboField7.Name = "cboField7"
            Me.cboField8.Name = "cboField8"
            Me.cboField9.Name = "cboField9"
            Me.cboField10.Name = "cboField10"
            Me.cboField11.Name = "cboField11"
            Me.cboField12.Name = "cboField12"
            Me.dtpField13.Name = "dtpField13"
            Me.dtpField14.Name = "dtpField14"

            Me.lblField1.Name = "lblField1"
            Me.lblField2.Name = "lblField2"
            Me.lblField3.Name = "lblField3"
            Me.lblField4.Name = "lblField4"
            Me.lblField5.Name = "lblField5"
            Me.lblField6.Name = "lblField6"
            Me.lblField7.Name = "lblField7"
            Me.lblField8.Name = "lblField8"
            Me.lblField9.Name = "lblField9"
            Me.lblField10.Name = "lblField10"
            Me.lblField11.Name = "lblField11"
            Me.lblField12.Name = "lblField12"
            Me.lblField13.Name = "lblField13"
            Me.lblField14.Name = "lblField14"

            ' Adds each field control directly to the form's Controls collection; a WinForms
            ' control has only one parent, so one that was inside another container is moved to
            ' the form.
            Me.Controls.Add(Me.cboField1)
            Me.Controls.Add(Me.cboField2)
            Me.Controls.Add(Me.cboField3)
            Me.Controls.Add(Me.cboField4)
            Me.Controls.Add(Me.cboField5)
            Me.Controls.Add(Me.cboField6)
            Me.Controls.Add(Me.cboField7)
            Me.Controls.Add(Me.cboField8)
            Me.Controls.Add(Me.cboField9)
            Me.Controls.Add(Me.cboField10)
            Me.Controls.Add(Me.cboField11)
            Me.Controls.Add(Me.cboField12)
            Me.Controls.Add(Me.dtpField13)
            Me.Controls.Add(Me.dtpField14)

            Me.Controls.Add(Me.lblField1)
            Me.Controls.Add(Me.lblField2)
            Me.Controls.Add(Me.lblField3)
            Me.Controls.Add(Me.lblField4)
            Me.Controls.Add(Me.lblField5)
            Me.Controls.Add(Me.lblField6)
            Me.Controls.Add(Me.lblField7)
            Me.Controls.Add(Me.lblField8)
            Me.Controls.Add(Me.lblField9)
            Me.Controls.Add(Me.lblField10)
            Me.Controls.Add(Me.lblField11)
            Me.Controls.Add(Me.lblField12)
            Me.Controls.Add(Me.lblField13)
            Me.Controls.Add(Me.lblField14)

            'Load Tax
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Sales, cn)

            ' Only sessions with intStatus below 2 assigned to the logged-in user are considered.
            ' With none, the user is told to get one assigned. If several match, only the first
            ' row returned is used.
            Dim selectDrCommand As New SqlCommand("SELECT strDrawerName, uidSessionID, intStatus, dteSessionDate, decOpenVal FROM tblPOSDrs WHERE intStatus < 2 AND strAssignedUser = @SQAssigned", cn)
            selectDrCommand.Parameters.AddWithValue("@SQAssigned", mSystemVariables.PL_oCurrentUser.UserName)
            Dim PL_POSDrawerStatus As mEntEnums.PL_POSDrawerStatus
            Dim decPettyCash As Decimal
            Dim dteOpenDate As Date
            Using drDrData As SqlDataReader = selectDrCommand.ExecuteReader()
                If Not drDrData.HasRows Then
                    Throw New InvalidUserOperationException("No Cash Drawers are currently assigned to you. Please have your manager assign one.")
                End If
                drDrData.Read()
                PL_POSDrawerName = drDrData(0)
                Dim guidTemp = drDrData(1)
                ' The session GUID is kept as a string and used as the key for the drawer updates
                ' further down.
                PL_POSDrawerSessionID = guidTemp.ToString
                PL_POSDrawerStatus = drDrData.Item(2)
                dteOpenDate = drDrData.Item(3)
                decPettyCash = drDrData.Item(4)
                drDrData.Close()
            End Using

            ' This reads the drawer definition table tblPOSDr, not the session table tblPOSDrs.
            ' uidCenterID is left unchanged if the drawer has no row or a null centre.
            Dim selectCenterCommand As New SqlCommand("SELECT uidCenterID from tblPOSDr WHERE strDrawerName = @SQstrDrawerName", cn)
            selectCenterCommand.Parameters.AddWithValue("@SQstrDrawerName", PL_POSDrawerName)
            Using drCenter As SqlDataReader = selectCenterCommand.ExecuteReader()
                If drCenter.HasRows Then
                    drCenter.Read()
                    If Not (drCenter.IsDBNull(0)) Then
                        uidCenterID = drCenter.Item(0)
                    End If
                End If
            End Using

            ' DateDiff by day compares calendar days and ignores the time, so any nonzero
            ' difference, earlier or later, stops the load.
            If DateDiff(DateInterval.Day, dteOpenDate, mSysVariables.dteSessionDate) <> 0 Then
                Throw New InvalidUserOperationException("Cash Drawer session date (" & Format(dteOpenDate, "SHORT DATE") & ") does not match your current session date. Please change your session date and try again.")
            End If

            ' SELECT * is read by position, so the column order of tblPOSOpts is the contract; a
            ' column inserted anywhere shifts every later index. An empty table throws and only
            ' the first row is used.
            Dim selectPOSOptsCommand As New SqlCommand("SELECT * FROM tblPOSOpts", cn)
            Using drPOSOpts As SqlDataReader = selectPOSOptsCommand.ExecuteReader()
                If Not drPOSOpts.HasRows Then
                    Throw New Exception("POS Options Table is Missing.")
                End If
                drPOSOpts.Read()
                PL_POSAllowDisc = Convert.ToBoolean(drPOSOpts(1))
                PL_POSAllowAcctSales = Convert.ToBoolean(drPOSOpts(2))
                PL_POSAllowReturns = Convert.ToBoolean(drPOSOpts(3))
                PL_POSAllowVoids = Convert.ToBoolean(drPOSOpts(4))
                PL_POSPriceOptions = Convert.ToInt32(drPOSOpts(5))
                PL_POSCashMode = Convert.ToBoolean(drPOSOpts(6))
                PL_POSCashCustomer = Convert.ToString(drPOSOpts(7))
                PL_POSDropWarning = Convert.ToBoolean(drPOSOpts(8))
                PL_POSDropWarnValue = Convert.ToDecimal(drPOSOpts(9))
                PL_POSDropRequired = Convert.ToBoolean(drPOSOpts(10))
                PL_POSDropReqValue = Convert.ToDecimal(drPOSOpts(11))
                PL_POSAllowChequeSales = Convert.ToBoolean(drPOSOpts(12))
                PL_POSAllowCreditCardSales = Convert.ToBoolean(drPOSOpts(13))
                PL_POSAllowGiftCouponSales = Convert.ToBoolean(drPOSOpts(14))
                PL_POSAutoPrint = Convert.ToBoolean(drPOSOpts(15))
                blnEmbeddedEnabled = Convert.ToBoolean(drPOSOpts(16))
                strEmbeddedFlag = Convert.ToString(drPOSOpts(17))
                intEmbeddedBarStart = Convert.ToInt32(drPOSOpts(18))
                intEmbeddedBarEnd = Convert.ToInt32(drPOSOpts(19))
                ' Maps the stored code to the embedding type; a value other than 0, 1 or 2 leaves
                ' PL_EmbeddedType unchanged.
                Select Case Convert.ToInt32(drPOSOpts(20))
                    Case 2
                        PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Both
                    Case 1
                        PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Price
                    Case 0
                        PL_EmbeddedType = mEntEnums.PL_POSEmbeddingType.Quantity
                End Select
                intEmbeddedQtyStart = Convert.ToInt32(drPOSOpts(21))
                intEmbeddedQtyEnd = Convert.ToInt32(drPOSOpts(22))
                intEmbeddedQtyDec = Convert.ToInt32(drPOSOpts(23))
                intEmbeddedPriceStart = Convert.ToInt32(drPOSOpts(24))
                intEmbeddedPriceEnd = Convert.ToInt32(drPOSOpts(25))
                intEmbeddedPriceDec = Convert.ToInt32(drPOSOpts(26))
                PL_DiscontinuedCoinsRoundingOn = Convert.ToBoolean(drPOSOpts(27))
                PL_DiscontinuedCoinsRoundingAmt = Convert.ToDecimal(drPOSOpts(28))
                PL_POSRefNumRequired = Convert.ToInt32(drPOSOpts(29))
                PL_POSProcMode = Convert.ToInt32(drPOSOpts(30))
                ' The integer is cast straight to the enum with no range check, so an unknown
                ' number is kept as is.
                ReferenceCNReasonRequired = CType(Convert.ToInt32(drPOSOpts(31)), mEnums.PL_CreditNoteReasonReq)
                PL_POSReturnsRequireInvoice = Convert.ToBoolean(drPOSOpts(32))
                PL_POSTouchscreen = Convert.ToBoolean(drPOSOpts(33))
                drPOSOpts.Close()
            End Using

            ' Turns the floating touch keyboard on or off for the reference and VAT boxes; in
            ' non-touch mode it is set explicitly to No for both.
            If PL_POSTouchscreen Then
                TouchKeyboard1.SetShowTouchKeyboard(txtPOSReference, DevComponents.DotNetBar.Keyboard.TouchKeyboardStyle.Floating)
                TouchKeyboard1.SetShowTouchKeyboard(txtVATNo, DevComponents.DotNetBar.Keyboard.TouchKeyboardStyle.Floating)
            Else
                TouchKeyboard1.SetShowTouchKeyboard(txtPOSReference, DevComponents.DotNetBar.Keyboard.TouchKeyboardStyle.No)
                TouchKeyboard1.SetShowTouchKeyboard(txtVATNo, DevComponents.DotNetBar.Keyboard.TouchKeyboardStyle.No)
            End If

            ' A nonzero setting shows the reference entry; zero leaves its visibility as the
            ' designer set it.
            If PL_POSRefNumRequired <> 0 Then
                lblPOSRef.Visible = True
                txtPOSReference.Visible = True
            End If

            ' The cash customer is checked only when one is configured: it must exist with the
            ' home currency code, otherwise the load stops with a message naming the customer term
            ' from system variables.
            If Len(PL_POSCashCustomer) > 0 Then
                Dim selectCashCustomerCommand As New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers WHERE strCustName = @SQCustomer AND strCurrency = @SQCurrency", cn)
                selectCashCustomerCommand.Parameters.AddWithValue("@SQCustomer", PL_POSCashCustomer)
                selectCashCustomerCommand.Parameters.AddWithValue("@SQCurrency", mSystemVariables.PL_HomeCurrencyCode)
                If CInt(selectCashCustomerCommand.ExecuteScalar) = 0 Then
                    Throw New InvalidUserOperationException("POS mode is set to cash " & mSystemVariables.PL_NameCustomer & ", however, cash " & mSystemVariables.PL_NameCustomer & " assigned could not be found or is a foreign currency type " & mSystemVariables.PL_NameCustomer & ". Please check your POS option settings and try again.")
                End If
            End If

            'Check Department/Receipt Type
            Dim selectRelatedDetailsCommand As New SqlCommand("SELECT intDept, intAccReceipt FROM tblPOSDr WHERE (strDrawerName = @SQDrName)", cn)
            ' The drawer definition must exist or the load fails. A null department keeps the
            ' earlier value, while the receipt column is read without a null check.
            selectRelatedDetailsCommand.Parameters.AddWithValue("@SQDrName", PL_POSDrawerName)
            Using drRelatedDetails As SqlDataReader = selectRelatedDetailsCommand.ExecuteReader()
                If Not drRelatedDetails.HasRows Then
                    Throw New Exception("POS Drawer is missing.")
                End If
                drRelatedDetails.Read()
                If Not (drRelatedDetails.IsDBNull(0)) Then
                    PL_POSClearAcctDepartment = drRelatedDetails.Item(0)
                End If
                PL_POSAcctReceipt = drRelatedDetails.Item(1)
                drRelatedDetails.Close()
            End Using

            ' Acts on the status read from the session row. Closed shows the open dialog with the
            ' session date and opening cash, and on OK marks the session OpenPOS and records this
            ' machine as its terminal. OpenPOS only re-records the terminal, so the session is
            ' claimed by whichever machine loads last. Any other status stops the load.
            Select Case PL_POSDrawerStatus
                Case mEntEnums.PL_POSDrawerStatus.Closed
                    'Drawer closed
                    Dim frmOpenDialog As New frmPOSOpenDrawer
                    frmOpenDialog.txtDateToday.Text = Format(mSysVariables.dteSessionDate, "SHORT DATE")
                    frmOpenDialog.txtCash.Text = Format(decPettyCash, "#,##0.00")
                    If frmOpenDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Dim updateDrCommand As New SqlCommand("UPDATE tblPOSDrs SET intStatus = @SQintStatus, strTerminal = @SQstrTerminal WHERE uidSessionID = @SQSession", cn)
                        updateDrCommand.Parameters.AddWithValue("@SQintStatus", mEntEnums.PL_POSDrawerStatus.OpenPOS)
                        updateDrCommand.Parameters.AddWithValue("@SQstrTerminal", Environment.MachineName)
                        updateDrCommand.Parameters.AddWithValue("@SQSession", PL_POSDrawerSessionID)
                        updateDrCommand.ExecuteNonQuery()
                    Else
                        ' Cancelling the open dialog closes the form and leaves the session
                        ' unchanged; Exit Sub still runs the Finally block, so the connection is
                        ' closed.
                        Me.Close()
                        Exit Sub
                    End If
                Case mEntEnums.PL_POSDrawerStatus.OpenPOS
                    'Drawer already open
                    Dim updateDrCommand As New SqlCommand("UPDATE tblPOSDrs SET strTerminal = @SQstrTerminal WHERE uidSessionID = @SQSession", cn)
                    updateDrCommand.Parameters.AddWithValue("@SQstrTerminal", Environment.MachineName)
                    updateDrCommand.Parameters.AddWithValue("@SQSession", PL_POSDrawerSessionID)
                    updateDrCommand.ExecuteNonQuery()
                Case Else
                    Throw New InvalidUserOperationException("Invalid Cash Drawer Status, can't login on closed or cashed up drawer.")
            End Select

            ' Pole display settings are per machine name; with no row the display is disabled,
            ' otherwise columns 1 to 3 give the two idle lines and the port by position.
            Dim selectDisplayCommand As New SqlCommand("SELECT * FROM tblPOSDisp WHERE strMachine = @SQMachine", cn)
            selectDisplayCommand.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
            Using drDisplay As SqlDataReader = selectDisplayCommand.ExecuteReader()
                If Not drDisplay.HasRows Then
                    PL_PoleDisplayDisabled = True
                Else
                    drDisplay.Read()
                    PL_PoleDisplayDisabled = False
                    PL_PoleDisplayIdleLine1 = drDisplay.Item(1)
                    PL_PoleDisplayIdleLine2 = drDisplay.Item(2)
                    PL_PoleDisplayPort = drDisplay.Item(3)
                End If
                drDisplay.Close()
            End Using

            ' The tooltips only show the shortcut text for these buttons and options.
            Dim ToolTip As New ToolTip
            ToolTip.SetToolTip(chkInvoice, "Alt+I")
            ToolTip.SetToolTip(chkOrder, "Alt+O")
            ToolTip.SetToolTip(chkQuote, "Alt+Q")
            ToolTip.SetToolTip(btnConvertOrder, "Alt+C, Ctrl+O")
            ToolTip.SetToolTip(btnConvertQuote, "Alt+C, Ctrl+Q")

            ' Per-user permissions turn document types and conversions on or off. If the user has
            ' no row, the controls keep their designer state and blnCanChangePrice keeps its
            ' earlier value.
            Dim selectDocumentsCommand As New SqlCommand("SELECT blnPOSOrders, blnPOSQuotes, blnPOSConvertOrders, blnPOSConvertQuotes, blnInvCanChangeSellingPrice FROM tblUsers WHERE strUserName = @SQUserName", cn)
            selectDocumentsCommand.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using drUserDocs As SqlDataReader = selectDocumentsCommand.ExecuteReader()
                Do While drUserDocs.Read
                    'Permissions
                    chkOrder.Enabled = drUserDocs.Item(0)
                    chkQuote.Enabled = drUserDocs.Item(1)
                    btnConvertOrder.Enabled = drUserDocs.Item(2)
                    btnConvertQuote.Enabled = drUserDocs.Item(3)
                    blnCanChangePrice = drUserDocs.Item(4)
                Loop
                drUserDocs.Close()
            End Using

            'Populate Header
            tslCashier.Text = mSystemVariables.PL_oCurrentUser.Name
            ' The header is filled only after the drawer and option checks have passed, since any
            ' earlier throw skips straight to the error handler.
            tslDrawer.Text = PL_POSDrawerName
            tslDate.Text = Format(mSysVariables.dteSessionDate, "SHORT DATE")
            tslDocNumber.Text = GetNextDocNumber(0)
            ' ClearForm runs only after all options and permissions are loaded.
            ClearForm(True)
            strDefaultInvLocation = mSystemVariables.PL_oCurrentUser.DefaultInvLocation

            'Display Idle
            PoleDisplayDoIdle()
            frmPOS_LoadXmlSettings()
            txtInput.Focus()
        Catch Err As Exception
            ' Every exception, including the user-facing checks above, is shown against this form,
            ' and the form is then closed instead of being left half loaded.
            mSystemVariables.ErrorDialog.Show(Err, Me, False)
            Close()
        Finally
            ' Closing has its own empty handler, so an error while closing cannot replace an
            ' exception already being handled or escape from the load.
            Try
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#End Region


End Class
End Namespace
