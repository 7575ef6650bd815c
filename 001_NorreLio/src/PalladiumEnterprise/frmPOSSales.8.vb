' Handles part of the point-of-sale sales screen: touch keypads, per-sale state, bin assignment
' for grid lines, account payments, returns, VAT-number entry and keyboard routing. All typed
' entry goes through txtInput: key presses on the flxSales grid are moved into it, and Enter
' writes its text into the current grid cell before FlxAfterEdit runs. Bin handling is a
' three-step flow over shared lists. getAllBinItems loads a part's bins into listInvBinExt, tagged
' with grid row and document id. CheckQuantityAvailable picks a row's bin from that list.
' UpdateBinQtyAssignListForSalesInvoice lowers the bin's available quantity and records each row's
' own issue in listInvBinExtRowId.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports PalladiumDAL = Palladium.DAL
Imports NorreLio.Palladium.Common
Imports Palladium.BusinessService
Imports PalCL = PallComLibSt
Imports PalCLDb = PallComLibDB

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales

    ''' <summary>
    ''' Opens the price check dialog modally for the current customer, then returns focus to
    ''' txtInput so entry can continue.
    ''' </summary>
    Private Sub cmdPriceCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPriceCheck.Click

        Dim frmCstSelect As frmPriceCheck

        frmCstSelect = New frmPriceCheck(String.Empty, Me.strCustomer)

        Call frmCstSelect.ShowDialog(Me)

        txtInput.Focus()

    End Sub

    Private Sub flxSales_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles flxSales.Enter, txtPOSReference.Enter


    End Sub

    Private Sub flxSales_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles flxSales.Leave, txtPOSReference.Leave


    End Sub

    ''' <summary>
    ''' InitializeComponent must run first because both keyboards are designer-created controls;
    ''' they then share one color table with a white background.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        Dim kbColorTable As New DevComponents.DotNetBar.Keyboard.VirtualKeyboardColorTable()
        kbColorTable.BackgroundColor = Color.White
        TouchKeyboard1.ColorTable = kbColorTable
        kbNumPad.ColorTable = kbColorTable
        ' Swaps the keypad's default keyboard for the two-layout numeric pad, and Invalidate
        ' repaints it with the new keys.
        kbNumPad.Keyboard = CreateNumericKeyboard()
        kbNumPad.Invalidate()
    End Sub

    Dim intComboTransIndex As Integer = 999

    Dim strCustTerm As String = ""
    ' Variables for Account Information
    Dim strCustomerVAT As String = String.Empty
    'Variable to store whether an email invoice is supposed to be sent when the Sales Order is invoiced
    Dim strAutoInv As String = ""
    'Variables to store whether an SMS invoice is supposed to be sent when the Sales Order is invoiced
    Dim blnAutoSMSInv As Boolean = False
    Dim strAutoSMSInv As String = ""
    'Variable to store global qty for barcode increment method
    Dim decSaleQty As Decimal = 1
    'Decimal variables to store totals
    Dim decSubTotal As Decimal = 0
    Dim decVATTotal As Decimal = 0
    Dim decGrandTotal As Decimal = 0
    Dim decGrandTotalDC As Decimal = 0
    'Variables to store account numbers for clearance of differences in tills
    Dim PL_POSClearAcctCashChq As Integer = 0
    Dim PL_POSClearAcctCreditCard As Integer = 0
    Dim PL_POSClearAcctCoupGift As Integer = 0
    Dim PL_POSClearAcctDepartment As Integer = 0
    Dim PL_POSAcctReceipt As String = ""
    'Variable to store whether VAT number needs to be requested based on min transaction value
    Dim blnRequestVAT As Boolean = False
    Dim decMinValueForVAT As Decimal = 0
#Region "Embedded Item Decoding / Price Overriding"
    'Variables to store embedded barcode decoding parameters
    Dim blnEmbeddedEnabled As Boolean = False
    Dim strEmbeddedFlag As String = ""
    Dim intEmbeddedBarStart As Integer = 0
    Dim intEmbeddedBarEnd As Integer = 0
    Dim PL_EmbeddedType As Settings.mEntEnums.PL_POSEmbeddingType = Settings.mEntEnums.PL_POSEmbeddingType.ItemQty

    Dim intEmbeddedQtyStart As Integer = 0
    Dim intEmbeddedQtyEnd As Integer = 0
    Dim intEmbeddedQtyDec As Integer = 0

    Dim intEmbeddedPriceStart As Integer = 0
    Dim intEmbeddedPriceEnd As Integer = 0
    Dim intEmbeddedPriceDec As Integer = 0
#End Region

#Region "Pole Display Setup Idle Lines"
    Dim PL_PoleDisplayIdleLine1 As String = ""
    Dim PL_PoleDisplayIdleLine2 As String = ""
    Dim PL_PoleDisplayDisabled As Boolean = True 'Used to disable idle line

#End Region
    Dim oAuthorizeTracking As New clAuthorizeTracking

    ''' <summary>
    ''' Builds a keypad with two linear layouts: digits (base) and navigation keys (extended). The
    ''' last AddKey argument on NumLock names the layout index it switches to. Base switches to 1
    ''' and extended back to 0, so both indexes depend on the order of Layouts.Add at the end.
    ''' </summary>
    Private Function CreateNumericKeyboard() As DevComponents.DotNetBar.Keyboard.Keyboard
        ' Create new keyboard
        Dim neKeyboard As DevComponents.DotNetBar.Keyboard.Keyboard = New DevComponents.DotNetBar.Keyboard.Keyboard()

        ' build single layout

        Dim llKeyboardLayoutBase As DevComponents.DotNetBar.Keyboard.LinearKeyboardLayout = New DevComponents.DotNetBar.Keyboard.LinearKeyboardLayout()

        llKeyboardLayoutBase.AddKey("NumLock", Nothing, , , , , 1)
        llKeyboardLayoutBase.AddKey("/", "{DIVIDE}")
        llKeyboardLayoutBase.AddKey("*", "{MULTIPLY}")
        llKeyboardLayoutBase.AddKey("-", "{SUBTRACT}")
        llKeyboardLayoutBase.AddLine()
        ' Start the second line
        llKeyboardLayoutBase.AddKey("7")
        llKeyboardLayoutBase.AddKey("8")
        llKeyboardLayoutBase.AddKey("9")
        ' The '+' key is given a larger height so it spans two lines; the next line adds only
        ' three keys, leaving the space under it free.
        llKeyboardLayoutBase.AddKey("+", "{ADD}", , 10, 21)
        llKeyboardLayoutBase.AddLine()
        ' Start the third line
        llKeyboardLayoutBase.AddKey("4")
        llKeyboardLayoutBase.AddKey("5")
        llKeyboardLayoutBase.AddKey("6")
        llKeyboardLayoutBase.AddLine()
        ' Start the fourth line
        llKeyboardLayoutBase.AddKey("1")
        llKeyboardLayoutBase.AddKey("2")
        llKeyboardLayoutBase.AddKey("3")
        ' Enter is tall like '+', and the last line again has only two keys beside it.
        llKeyboardLayoutBase.AddKey("Enter", "{ENTER}", , 10, 21)
        llKeyboardLayoutBase.AddLine()
        ' '0' is widened so that, with '.', the bottom line fills the width of three keys.
        llKeyboardLayoutBase.AddKey("0", , , 21)
        llKeyboardLayoutBase.AddKey(".")

        ' Create the extended layout without the shift key modifiers
        Dim llKeyboardLayoutExt As DevComponents.DotNetBar.Keyboard.LinearKeyboardLayout = New DevComponents.DotNetBar.Keyboard.LinearKeyboardLayout()

        llKeyboardLayoutExt.AddKey("NumLock", Nothing, , , , , 0)
        llKeyboardLayoutExt.AddKey("/", "{DIVIDE}")
        llKeyboardLayoutExt.AddKey("*", "{MULTIPLY}")
        llKeyboardLayoutExt.AddKey("-", "{SUBTRACT}")
        llKeyboardLayoutExt.AddLine()
        ' Start the second line
        llKeyboardLayoutExt.AddKey("Home", "{HOME}")
        llKeyboardLayoutExt.AddKey("Up", "{UP}")
        llKeyboardLayoutExt.AddKey("PgUp", "{PGUP}")
        llKeyboardLayoutExt.AddKey("+", "{ADD}", , 10, 21)
        llKeyboardLayoutExt.AddLine()
        ' Start the third line
        llKeyboardLayoutExt.AddKey("Left", "{LEFT}")
        ' A blank key keeps the centre slot of the middle line, where '5' sits in the base layout.
        llKeyboardLayoutExt.AddKey("")
        llKeyboardLayoutExt.AddKey("Right", "{RIGHT}")
        llKeyboardLayoutExt.AddLine()
        ' Start the fourth line
        llKeyboardLayoutExt.AddKey("End", "{END}")
        llKeyboardLayoutExt.AddKey("Down", "{DOWN}")
        llKeyboardLayoutExt.AddKey("PgDn", "{PGDN}")
        llKeyboardLayoutExt.AddKey("Enter", "{ENTER}", , 10, 21)
        llKeyboardLayoutExt.AddLine()
        llKeyboardLayoutExt.AddKey("Ins", "{INSERT}", , 21)
        llKeyboardLayoutExt.AddKey(".")

        ' Add all to the keyboard
        neKeyboard.Layouts.Add(llKeyboardLayoutBase)
        neKeyboard.Layouts.Add(llKeyboardLayoutExt)

        Return neKeyboard
    End Function
    Dim blnARDefSP As Boolean = False

    'User defined fields declaration
    Dim cboField1 As New ComboBox
    Dim cboField2 As New ComboBox
    Dim cboField3 As New ComboBox
    Dim cboField4 As New ComboBox
    Dim cboField5 As New ComboBox
    Dim cboField6 As New ComboBox
    Dim cboField7 As New ComboBox
    Dim cboField8 As New ComboBox
    Dim cboField9 As New ComboBox
    Dim cboField10 As New ComboBox
    Dim cboField11 As New ComboBox
    Dim cboField12 As New ComboBox
    Dim dtpField13 As New DateTimePicker
    Dim dtpField14 As New DateTimePicker

    Dim lblField1 As New Label
    Dim lblField2 As New Label
    Dim lblField3 As New Label
    Dim lblField4 As New Label
    Dim lblField5 As New Label
    Dim lblField6 As New Label
    Dim lblField7 As New Label
    Dim lblField8 As New Label
    Dim lblField9 As New Label
    Dim lblField10 As New Label
    Dim lblField11 As New Label
    Dim lblField12 As New Label
    Dim lblField13 As New Label
    Dim lblField14 As New Label

    Dim blnMandatoryFields As Boolean = False

    'Block to deal with user flagging item for upsell
    Dim blnUpsell As Boolean = False
    Dim blnUpsellItemLoad As Boolean = False
    Dim decQuantityUpsell As Decimal = 1

    ''' <summary>
    ''' Current customer number; it drives the window title, the price check dialog and the customer
    ''' filter in the return invoice picker.
    ''' </summary>
    Dim strCustomer As String = String.Empty
    Dim strCustomerInfo As String = String.Empty 'Variable added to hold customer address information
    'Variables for defaulting discounts from customer master
    Dim decDefaultDiscount As Decimal = 0
    'Bool to track in SO was converted straight to invoice
    Dim blnQuoteToSo As Boolean = False
    Dim blnSoToInvoice As Boolean = False
    Dim blnQuoteToInvoice As Boolean = False
    Dim blnSONumberInv As Boolean = False

    Dim blnPosted As Boolean = False
    Dim strTempGuid As String = String.Empty
    Dim blnDoConvert As Boolean = False
    Dim blnCanChangePrice As Boolean = False
    Dim blnCreditInvoice As Boolean = False
    Dim strOrigDocNumber As String = String.Empty

    Dim blnProcessingReturn As Boolean = False
    Dim strReturnsInvoiceNo As String = String.Empty

    ''' <summary>
    ''' Grid position used by the txtInput handlers; row 0 or column 0 means there is no editable
    ''' cell, and Enter is then ignored.
    ''' </summary>
    Dim intCurRow As Integer = 0
    Dim intCurCol As Integer = 0

    'Block to handle sell on spot for return/credit
    Dim intBuyoutItemsSelected As Integer = 0

    Dim decTotalTendered As Decimal = 0

    'Variables to handle total weight
    Dim decTotalItWeight As Decimal = 0
    Dim decTotalVolWeight As Decimal = 0

    Private blnFormResizeSettings As Boolean = False
    Private blnAllowReceiptOnSalesOrder As Boolean = False

    'block to deal with deposit functionality for sales and deliveries
    Dim intRowId As Integer = 0

    ''' <summary>
    ''' Bins loaded per part, each tagged with the grid row id and document id it was loaded for;
    ''' decAvail is reduced as rows draw on a bin.
    ''' </summary>
    Dim listInvBinExt As New List(Of PalladiumDAL.InvBinExt)
    ''' <summary>
    ''' One entry per grid row and bin, holding the quantity that row has issued, so a row can be
    ''' re-entered without double-counting.
    ''' </summary>
    Dim listInvBinExtRowId As New List(Of PalladiumDAL.InvBinExt)
    Dim IsInCRRecord As Boolean = False
    Dim blnAllowNegInv As Boolean = True
    Dim _lastKeys As Keys = Keys.None

    ''' <summary>
    ''' Returns the stock location for an active item matched by part number or either barcode.
    ''' Items with intType 5 always get the default location. When tblUsers is empty, the item's
    ''' default tblInvExt location is used. Otherwise, if the item's record at the default location
    ''' is inactive, the default location is used; if not, that record's location name. A missing
    ''' record gives '' through ISNULL. If no active item matches, ExecuteScalar returns no row and
    ''' the result is Nothing, not ''.
    ''' </summary>
    Private Function FetchInvLocation(ByVal strPartNumber As String) As String
        Dim strReturn As String = ""
        Dim blnAlreadyOpen As Boolean = False
        Try
            ' Remembers whether the caller already had the connection open, so Finally closes only
            ' a connection this method opened.
            If cn.State = ConnectionState.Open Then
                blnAlreadyOpen = True
            Else
                cn.Open()
            End If
            Dim cmdX As New SqlCommand("SELECT ISNULL(CASE WHEN INV.intType = 5 THEN @SQDefLocName ELSE " &
                                        "CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers),0) = 0 THEN " &
                                            "ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'')" &
                                        " ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END" &
                                        " END END,'') FROM tblInv INV LEFT JOIN tblInvExt IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0)", cn)
            cmdX.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            cmdX.Parameters.AddWithValue("@SQDefLocName", strDefaultInvLocation)
            strReturn = cmdX.ExecuteScalar

        Catch ex As Exception
            ' Rethrows unchanged; Finally still restores the connection state.
            Throw
        Finally
            ' Close errors are swallowed so they cannot replace an exception already being
            ' rethrown.
            Try
                If blnAlreadyOpen = False Then
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                End If
            Catch
            End Try
        End Try
        Return strReturn
    End Function

#Region "Get All Bin Items For Particular Part Number and Validation"
    ''' <summary>
    ''' Reloads the bins for one grid row, so earlier entries for the same row and document are
    ''' removed before searching. A non-default user's search is restricted to bins tied to that
    ''' user name. Errors are shown in the error dialog rather than thrown, so the caller carries on
    ''' and the row simply has no bins in listInvBinExt.
    ''' </summary>
    Public Sub getAllBinItems(ByVal strPartNumber As String, ByVal strLocName As String, ByVal intRowId As Integer, Optional ByVal strDocId As String = "")
        Try
            Dim oDAL = New PalladiumDAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            Dim listTblInvBinExt As New List(Of PalladiumDAL.InvBinExt)
            Dim listTblInvBinExt_All As New List(Of PalladiumDAL.InvBinExt)
            Dim blnGetUserBinExt As Boolean = False
            Dim tblInvBinExtSearch As New PalladiumDAL.InvBinExt
            tblInvBinExtSearch.bitAllowed = True
            tblInvBinExtSearch.strPartNumber = strPartNumber
            tblInvBinExtSearch.strLocName = strLocName
            tblInvBinExtSearch.intRowId = intRowId
            tblInvBinExtSearch.strDocId = strDocId
            If Not listInvBinExt Is Nothing Then
                listInvBinExt.RemoveAll(Function(x) x.intRowId = intRowId And x.strDocId = strDocId)
            End If
            If Not mSystemVariables.PL_oCurrentUser.IsDefaultUser Then
                blnGetUserBinExt = True
                tblInvBinExtSearch.strUserName = mSystemVariables.PL_oCurrentUser.UserName
            End If
            listTblInvBinExt = oDAL.BinExt_Search(tblInvBinExtSearch, String.Empty)
            ' With bins enforced and nothing found, a non-default user's search is repeated
            ' without the user name. This tells a privilege problem (bins exist, and the first one
            ' is named) from bins that were never set up. When bins are not enforced, an empty
            ' result adds nothing and raises nothing.
            If mSystemVariables.PL_BinAllow And listTblInvBinExt.Count = 0 Then
                If blnGetUserBinExt Then
                    tblInvBinExtSearch.strUserName = Nothing
                    listTblInvBinExt_All = oDAL.BinExt_Search(tblInvBinExtSearch, String.Empty)
                    If listTblInvBinExt_All.Count > 0 Then
                        Throw New Settings.UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & listTblInvBinExt_All(0).strBinCode)
                    Else
                        Throw New Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                    End If
                Else
                    Throw New Settings.InvalidUserOperationException("Bin Locations not setup for the Part Number: " & strPartNumber)
                End If
            Else
                ' Stamps every found bin with this row and document so the RemoveAll above can
                ' find it again on the next reload.
                For Each itemInvBinExt As PalladiumDAL.InvBinExt In listTblInvBinExt
                    itemInvBinExt.intRowId = intRowId
                    itemInvBinExt.strDocId = strDocId
                    listInvBinExt.Add(itemInvBinExt)
                Next
            End If
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
#End Region

#Region "Search for Default Bin code based on Current Sales Location"
    ''' <summary>
    ''' Writes the bin id a row should draw from into column 31. It uses the row's location (column
    ''' 2) and part (column 1), preferring a bin flagged as stocking bin, then one flagged as
    ''' default, else 0. Matching uses case-sensitive Equals and ignores row id, so bins loaded for
    ''' any row with the same part and location qualify. Example: bins A (stocking) and B (default)
    ''' give A's lngBinId; only B gives B's; neither gives 0.
    ''' </summary>
    Private Sub CheckQuantityAvailable(ByVal row As Integer)
        Try

            Dim strCurrentSalesLocName = CStr(flxSales(row, 2))
            Dim strPartNumber = CStr(flxSales(row, 1))
            Dim decOrderQty = CDec(flxSales(row, 4))
            Dim lngBinId As Long = IIf(String.IsNullOrEmpty(CStr(flxSales(row, 31))), 0, flxSales(row, 31))
            Dim rowId As Integer = IIf(String.IsNullOrEmpty(CStr(flxSales(row, 0))), 0, flxSales(row, 0))
            Dim listBinExtDefaultBinCode = -1
            listBinExtDefaultBinCode = listInvBinExt.FindIndex(Function(x) _
                              x.strLocName.Equals(strCurrentSalesLocName) _
                            And x.strPartNumber.Equals(strPartNumber) _
                            And x.bitStockingBin = True)
            If listBinExtDefaultBinCode < 0 Then
                listBinExtDefaultBinCode = listInvBinExt.FindIndex(Function(x) _
                                 x.strLocName.Equals(strCurrentSalesLocName) _
                               And x.strPartNumber.Equals(strPartNumber) _
                               And x.bitDefault = True)
            End If
            If listBinExtDefaultBinCode > -1 Then
                flxSales(row, 31) = listInvBinExt(listBinExtDefaultBinCode).lngBinId
            Else
                listBinExtDefaultBinCode = listInvBinExt.FindIndex(Function(x) _
                                 x.strLocName.Equals(strCurrentSalesLocName) _
                               And x.strPartNumber.Equals(strPartNumber) _
                               And x.bitStockingBin = True)
                If listBinExtDefaultBinCode < 0 Then
                    listBinExtDefaultBinCode = listInvBinExt.FindIndex(Function(x) _
                                     x.strLocName.Equals(strCurrentSalesLocName) _
                                   And x.strPartNumber.Equals(strPartNumber) _
                                   And x.bitDefault = True)
                End If
                If listBinExtDefaultBinCode > -1 Then
                    flxSales(row, 31) = listInvBinExt(listBinExtDefaultBinCode).lngBinId
                Else
                    flxSales(row, 31) = 0
                End If
            End If
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region

#Region "Update BinAvailable List Status - Subtract Qty available and Add the Sales Qty"

    ''' <summary>
    ''' Adjusts available stock for a row's issue from a bin. The bin is found by location, part and
    ''' bin code only, first match, and a bin not in listInvBinExt leaves both lists unchanged.
    ''' </summary>
    Private Sub UpdateBinQtyAssignListForSalesInvoice(ByVal row As Integer, ByVal strPartNumber As String, ByVal strBinCode As String, _
                                                           ByVal decQty As Decimal, ByVal lngBinId As Long)

        Try
            Dim tblInvBinExtSearch As New PalladiumDAL.InvBinExt
            tblInvBinExtSearch.intRowId = CType(flxSales(row, 0), Integer)
            tblInvBinExtSearch.strPartNumber = strPartNumber
            tblInvBinExtSearch.strBinCode = strBinCode
            tblInvBinExtSearch.strLocName = CStr(flxSales(row, 2))
            tblInvBinExtSearch.decIssueQty = decQty
            tblInvBinExtSearch.lngBinId = lngBinId
            Dim intCountForBinExt As Integer = listInvBinExt.FindIndex(Function(ByVal x As PalladiumDAL.InvBinExt) x.strLocName.Equals(tblInvBinExtSearch.strLocName) _
                                                                                 And x.strPartNumber.Equals(tblInvBinExtSearch.strPartNumber) _
                                                                                 And x.strBinCode.Equals(tblInvBinExtSearch.strBinCode))
            If intCountForBinExt > -1 Then

                ' The new quantity is subtracted first, and any quantity this row already took
                ' from the bin is added back below. Only the row's latest quantity stays deducted.
                listInvBinExt(intCountForBinExt).decAvail -= decQty


                ' The tracking entry is also keyed by grid row, so each row drawing on the same
                ' bin keeps its own issued quantity.
                Dim intCountForBinExtCurrentRowSelected As Integer = listInvBinExtRowId.FindIndex(Function(ByVal x As PalladiumDAL.InvBinExt) x.strLocName.Equals(tblInvBinExtSearch.strLocName) _
                                                                                 And x.strPartNumber.Equals(tblInvBinExtSearch.strPartNumber) _
                                                                                 And x.strBinCode.Equals(tblInvBinExtSearch.strBinCode) _
                                                                                 And x.intRowId = tblInvBinExtSearch.intRowId)
                ' Example: decAvail 10, row earlier issued 3 (decAvail 7), row now set to 5: 7 - 5
                ' = 2, then + 3 = 5, which is 10 - 5. The row entry then stores 5 and the new
                ' decAvail.
                If intCountForBinExtCurrentRowSelected > -1 Then
                    listInvBinExt(intCountForBinExt).decAvail += listInvBinExtRowId(intCountForBinExtCurrentRowSelected).decIssueQty
                    listInvBinExtRowId(intCountForBinExtCurrentRowSelected).decIssueQty = decQty
                    listInvBinExtRowId(intCountForBinExtCurrentRowSelected).decAvail = listInvBinExt(intCountForBinExt).decAvail
                Else
                    ' First issue for this row: the new entry keeps a snapshot of the bin's
                    ' remaining quantity.
                    tblInvBinExtSearch.decAvail = listInvBinExt(intCountForBinExt).decAvail
                    listInvBinExtRowId.Add(tblInvBinExtSearch)
                End If
            End If
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Takes an account payment for a picked customer through the receipts form, using the receipt
    ''' GL account and the current drawer session. Cancelling the picker exits inside Try, so
    ''' Finally still refocuses txtInput but ClearForm is skipped. After the receipts form closes,
    ''' or after an error shown in the dialog, the form is cleared.
    ''' </summary>
    Private Sub btnAccountPayment_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAccountPayment.Click
        Try
            Dim frmCstSelect As New frmCustomerPickerNew(True, "", False, "", "", Nothing, False, Nothing)
            Dim dlgResult As DialogResult = frmCstSelect.ShowDialog
            If dlgResult <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' The title reflects strCustomer, the sale's customer, not the customer just picked.
            If strCustomer.Length > 0 Then
                Me.Text = "Sales - " & strCustomer
            Else
                Me.Text = "Sales"
            End If
            RennoLia.staticSettings.CnnString = Settings.mSysVariables.PL_CurrentConnectionString
            Dim tblAccountSearch As New RennoLia.tblAccounts
            tblAccountSearch.intGLNumber = PL_POSAcctReceipt
            ' Taking element (0) throws when no account matches PL_POSAcctReceipt; the error
            ' dialog catches it.
            tblAccountSearch = tblAccountSearch.GettblAccountsByCriteria(tblAccountSearch)(0)
            Dim frmPaymentEntry As New frmReceipts(frmCstSelect.strCustNumberPicked, frmCstSelect.strCustNamePicked, PL_POSAcctReceipt, tblAccountSearch.strDesc, PL_POSDrawerSessionID)
            frmPaymentEntry.ShowDialog(Me)
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            txtInput.Focus()
        End Try
        ClearForm(True)
    End Sub

#Region "Check for Returns"
    ''' <summary>
    ''' Shows the credit-note reason controls when any line quantity (column 4) is negative,
    ''' scanning from row 1 to skip the header row; otherwise they are hidden.
    ''' </summary>
    Private Sub CheckForReturns()
        Dim blnReturns As Boolean = False
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If flxSales(intRow, 4) < 0 Then
                blnReturns = True
                Exit For
            End If
        Next

        If blnReturns = True Then
            lblCNReason.Visible = True
            cboCNReason.Visible = True
        Else
            lblCNReason.Visible = False
            cboCNReason.Visible = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Re-evaluates VAT-number entry each time the total label changes, so decGrandTotal must
    ''' already hold the new total when the label text is set. Example: minimum 1000, invoicing on
    ''' and recording enabled. A total of 1200 enables the box and fills in the customer's VAT
    ''' number; 800 disables and clears it.
    ''' </summary>
    Private Sub lblTotal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTotal.TextChanged
        If chkInvoice.Checked = True And blnRequestVAT = True And decGrandTotal >= decMinValueForVAT And cmdRecord.Enabled = True Then
            txtVATNo.Enabled = True
            txtVATNo.Text = strCustomerVAT
        Else
            txtVATNo.Enabled = False
            txtVATNo.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Puts the form into return mode. When returns must reference an invoice, the user first picks
    ''' one; cancelling leaves return mode unchanged. Otherwise the flag is set with no invoice
    ''' picked.
    ''' </summary>
    Private Sub cmdProcessReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcessReturn.Click

        If PL_POSReturnsRequireInvoice Then
            Dim dlgResult As DialogResult
            Dim frmReturnInvSelect As frmSalesDocPicker
            ' For the cash customer the picker is opened with an empty customer filter, so it is
            ' not limited to one account; other customers see only their own invoices.
            If strCustomer = PL_POSCashCustomer Then
                frmReturnInvSelect = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Invoices, dtePickerStartDate, dtePickerEndDate, False, False, False, "", False, "")
            Else
                frmReturnInvSelect = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Invoices, dtePickerStartDate, dtePickerEndDate, False, False, False, strCustomer, False, "")
            End If
            dlgResult = frmReturnInvSelect.ShowDialog(Me)
            If dlgResult <> Windows.Forms.DialogResult.OK Then
                ' The chosen date range is kept whether the picker is cancelled or confirmed, so
                ' the next picker opens on the same range.
                dtePickerStartDate = frmReturnInvSelect.dtpStart.Value
                dtePickerEndDate = frmReturnInvSelect.dtpEnd.Value
                txtInput.Focus()
                Exit Sub
            Else
                dtePickerStartDate = frmReturnInvSelect.dtpStart.Value
                dtePickerEndDate = frmReturnInvSelect.dtpEnd.Value
                strReturnsInvoiceNo = frmReturnInvSelect.strPickedDocNumber
            End If
        End If

        blnProcessingReturn = True
        txtInput.Focus()

    End Sub

    ''' <summary>
    ''' On a locked row, keys are suppressed before they reach txtInput, so nothing can be typed for
    ''' that row.
    ''' </summary>
    Private Sub txtInput_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtInput.KeyDown
        If flxSales.Rows(intCurRow).AllowEditing = False Then e.SuppressKeyPress = True
    End Sub

    Private Sub txtInput_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInput.KeyPress

        'Disallow editing on locked document
        If intCurCol <= 0 Or intCurRow <= 0 Then
            Exit Sub
        End If
        If flxSales.Rows(intCurRow).AllowEditing = False Then Exit Sub

        ' Enter commits the typed text to the current cell; DoEvents first lets pending messages
        ' run.
        If e.KeyChar = ControlChars.Cr Then
            Application.DoEvents()

            ' Enter with nothing typed in the part column acts as cancel, calling the cell-button
            ' handler with synthetic arguments for the current cell.
            If intCurCol = 1 And txtInput.Text.Length = 0 Then
                'Cancel out on Cancel press
                Dim temp As New C1.Win.C1FlexGrid.RowColEventArgs(intCurRow, intCurCol)
                flxSales_CellButtonClick(Nothing, temp)
            Else
                'Reversed sequence so code gets executed before the text is eliminated by the temp(after edit code)
                If intCurCol = 1 Or intCurCol = 4 Or (intCurCol = 6 And PL_POSPriceOptions <> Settings.mEntEnums.PL_POSPriceOptions.ItemDetersPrice) Or (mSystemVariables.PL_oCurrentUser.ARBlockDiscounts And intCurCol = 7) Then
                    flxSales(intCurRow, intCurCol) = txtInput.Text
                End If
                FlxAfterEdit(intCurCol, intCurRow, 0, 0, False)
                txtInput.Text = ""
            End If

            ' After every Enter, including cancel, selection returns to column 1 of the last row,
            ' ready for the next item.
            flxSales.Select(flxSales.Rows.Count - 1, 1, True)
        End If

    End Sub

    Private Sub lblChange_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblChange.VisibleChanged
        ' The change header follows the change label's visibility.
        lblChangeHeader.Visible = lblChange.Visible
    End Sub

    ''' <summary>
    ''' Holds focus while text is pending, so partly typed input cannot be abandoned by clicking
    ''' elsewhere; an empty box lets focus go.
    ''' </summary>
    Private Sub txtInput_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInput.LostFocus
        If Not txtInput.Text.Length = 0 Then txtInput.Focus()
    End Sub

    ''' <summary>
    ''' Resizing a column or row sends focus back to txtInput so scanning is not interrupted.
    ''' </summary>
    Private Sub flxSales_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterResizeColumn
        txtInput.Focus()
    End Sub

    Private Sub flxSales_AfterResizeRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterResizeRow
        txtInput.Focus()
    End Sub

    ''' <summary>
    ''' A key typed on the grid is moved into txtInput, replacing its contents with the caret at the
    ''' end. It is marked handled so the grid does not start its own edit.
    ''' </summary>
    Private Sub flxSales_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles flxSales.KeyPress
        If txtInput.Focused = False Then
            txtInput.Focus()
            txtInput.Text = e.KeyChar.ToString
            txtInput.SelectionStart = txtInput.Text.Length
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
