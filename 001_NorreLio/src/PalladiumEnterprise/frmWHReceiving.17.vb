' Receives stock against a loaded purchase order from the rows of the flxPurchases grid, then for
' drop shipments offers to carry on into a sales document. FileRecord runs a fixed chain of gates:
' grid and bin checks, mandatory-field and optional-field dialogs, header and total checks, and a
' session-date window prompt. Per-line quantity, tax, serial, bin, security and warehouse checks
' against the database come next. Only when every gate passes does it reserve the next voucher
' number (when not adjusting), settle serial numbers, call ProcessGRV and then CreateSalesDoc.
' Each database block opens the shared connection if needed and closes it in its own Finally.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports RennoLia
Imports Palladium.Common
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.clsInventory
Imports NorreLio.Palladium.Common.Logger
Imports NorreLio.Palladium.Common.Data

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHReceiving
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The TaxNotSetup flag of this tax code lookup decides whether a line with a blank tax code
    ''' may be filed.
    ''' </summary>
    Private oTaxCodes As clTaxCodes
    ''' <summary>
    ''' Set from tblLastIDs as MAX + 1 just before posting a new voucher; nothing here writes it
    ''' back to the table.
    ''' </summary>
    Private lngNextGRNumber As Long
    ''' <summary>
    ''' When True, FileRecord skips voucher-number reservation and CreateSalesDoc, and adjusts
    ''' serial numbers instead of updating them.
    ''' </summary>
    Private blnAdjusting As Boolean 'Caution - Adjustment is being Reused to process these GRV's also.
    ''' <summary>
    ''' Cleared once FileRecord reaches the end of a successful post.
    ''' </summary>
    Private blnTaxCodeChanged As Boolean
    ''' <summary>
    ''' When True, every line's received quantity is checked against the order quantity and
    ''' CreateSalesDoc may run.
    ''' </summary>
    Private blnDropShipments As Boolean
    ''' <summary>
    ''' Combined with the customer's delivery advice workflow flag, this makes CreateSalesDoc offer
    ''' a delivery advice instead of an invoice.
    ''' </summary>
    Private blnARDelAdvSO As Boolean
    ''' <summary>
    ''' FileRecord rejects a subtotal and grand total of opposite signs, e.g. -5 with 10. A zero on
    ''' either side passes because both comparisons are strict.
    ''' </summary>
    Private decSubTotal As Decimal
    Private decGrandTotal As Decimal
    ''' <summary>
    ''' CreateSalesDoc collects sales orders only when this is True and blnSOCopyMulti is False, and
    ''' it exits at once when blnSOCopyMulti is True.
    ''' </summary>
    Private blnSOCopy As Boolean
    Private blnSOCopyMulti As Boolean
    ''' <summary>
    ''' Keyed by control name, with True marking a required field. The matching label name replaces
    ''' the first three characters with "lbl", so "cboTerms" looks for "lblTerms".
    ''' </summary>
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    Friend WithEvents txtVendNumber As TextBox
    Friend WithEvents dtpDocDate As DateTimePicker
    Friend WithEvents txtDocNumber As TextBox
    Friend WithEvents txtPONumber As TextBox

    ''' <summary>
    ''' Validates and posts the voucher. Every failed check shows a message or dialog and returns,
    ''' so ProcessGRV is reached only after all gates pass.
    ''' </summary>
    Private Sub FileRecord()
        ' Commits any cell still being edited so the checks below read its final value.
        flxPurchases.FinishEditing()
        ' A False result cancels filing before any other check runs.
        Dim blnReturn As Boolean = CheckBinQtyandRowIds() 'Warning Messages
        If Not blnReturn Then Return
        'Check for Outstanding Mandatory Fields
        Dim lstMandatoryFields As New List(Of MandatoryFieldsDetail)
        For Each kvp As KeyValuePair(Of String, Boolean) In dicMandatoryFields
            If kvp.Value Then 'Record is Mandatory
                'If the Items is Empty
                Dim ctrlMandatory() As Control = Controls.Find(kvp.Key, True)
                Dim ctrlLbl() As Control = Controls.Find(String.Format("lbl{0}", kvp.Key.Substring(3)), True)
                If ctrlMandatory.Length = 1 And ctrlLbl.Length = 1 Then
                    'Update Item for Cb or Amend Item Text box
                    If ctrlMandatory(0).GetType.Name = "ComboBox" Then 'Cannot Be Empty
                        If ctrlMandatory(0).Text.Length = 0 Then
                            'Create A Mandatory Field Detail Object for this Control
                            Dim oFieldDetail = New MandatoryFieldsDetail(ctrlLbl(0).Text, ctrlMandatory(0).Name, ctrlMandatory(0).GetType.Name, 0)
                            ' The combo's items are copied as text so the mandatory-field dialog
                            ' can offer the same choices.
                            For l As Integer = 0 To DirectCast(ctrlMandatory(0), ComboBox).Items.Count - 1
                                oFieldDetail.ControlItems.Add(CStr(DirectCast(ctrlMandatory(0), ComboBox).Items(l)))
                            Next
                            lstMandatoryFields.Add(oFieldDetail) 'Add to list
                        End If
                    ElseIf ctrlMandatory(0).GetType.Name = "DateTimePicker" Then
                        ' A date picker always holds a value, so one still showing the session
                        ' date is treated as unfilled.
                        If DirectCast(ctrlMandatory(0), DateTimePicker).Value = mSysVariables.dteSessionDate Then
                            Dim oFieldDetail = New MandatoryFieldsDetail(ctrlLbl(0).Text, ctrlMandatory(0).Name, ctrlMandatory(0).GetType.Name, 0)
                            lstMandatoryFields.Add(oFieldDetail)
                        End If
                    End If
                End If
            End If
        Next
        Try
            'Check to see if Input of SO Copy on the same GRV. If yes, compare Quantity to Original Purchase Order Quantity.
            If blnDropShipments Then
                For l As Integer = 1 To flxPurchases.Rows.Count - 1
                    ' Column 4 is the received quantity and column 6 the order quantity; receiving
                    ' 12 against 10 ordered stops filing.
                    If CDec(flxPurchases(l, 4)) > CDec(flxPurchases(l, 6)) Then
                        System.Windows.MessageBox.Show("Quantity cannot be greater than the Purchase Order quantity.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                        Return
                    End If
                Next
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return
        End Try


        Dim result As DialogResult = DialogResult.OK
        ' The mandatory-field dialog appears only when at least one required field was found
        ' empty.
        If lstMandatoryFields.Count > 0 And DialogResult = DialogResult.Cancel = False Then
            Dim frmMandatory As New frmMandatoryFields(lstMandatoryFields)
            result = frmMandatory.ShowDialog()
            ' Filing is abandoned if the user cancels or leaves any required field unfilled.
            If frmMandatory.OutStandingMandatoryFields > 0 Or result = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            If result = Windows.Forms.DialogResult.OK Then
                ' Values entered in the dialog are written back to the controls by name. An empty
                ' date value leaves the picker unchanged.
                For Each item As MandatoryFieldsDetail In frmMandatory.MandatoryFields
                    Dim ctrlMandatory() As Control = Controls.Find(item.ControlName, True)
                    If item.ControlType = "DateTimePicker" Then
                        If item.ControlValue.Length > 0 Then DirectCast(ctrlMandatory(0), DateTimePicker).Value = CDate(item.ControlValue)
                    Else
                        ctrlMandatory(0).Text = item.ControlValue
                    End If
                Next
            End If
        End If

        '- Check to see if there are any required user fields
        If OptionalFields(True) = DialogResult.Cancel Then Exit Sub

        Try
            ' A purchase order counts as loaded only when both the vendor number and the order
            ' number are filled.
            If Len(txtVendNumber.Text) = 0 Or Len(txtPONumber.Text) = 0 Then
                Throw New InvalidUserOperationException("Please load a purchase order to continue.")
            ElseIf Len(txtDocNumber.Text) = 0 Then
                Throw New Exception("Can't Process Without Doc Number.")
            ElseIf (decSubTotal < 0.0) And (decGrandTotal > 0.0) Then
                Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
            ElseIf (decSubTotal > 0.0) And (decGrandTotal < 0.0) Then
                Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Return
        End Try

        ' A document date within seven days either side of the session date passes silently.
        ' Outside that window a Yes/No prompt appears, and No ends FileRecord with nothing posted.
        ' With a session date of the 10th, the 17th passes but the 18th prompts. OrElse keeps the
        ' prompt from showing for dates in range.
        If dtpDocDate.Value <= DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) OrElse
            System.Windows.MessageBox.Show(String.Format("The transaction date you have selected is more than 7 days beyond your session date.{0}{0}{1}", vbCrLf, mSystemVariables.PL_MessageDisplay),
                            Application.ProductName,
                            System.Windows.MessageBoxButton.YesNo,
                            System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then

            If dtpDocDate.Value >= DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) OrElse
                System.Windows.MessageBox.Show(String.Format("The transaction date you have selected is more than 7 days before your session date.{0}{0}{1}", vbCrLf, mSystemVariables.PL_MessageDisplay),
                            Application.ProductName,
                            System.Windows.MessageBoxButton.YesNo,
                            System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then
                Try

                    ' The shared connection opened here is closed in this block's Finally whether
                    ' or not a check fails.
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    Dim LineItems As Boolean = False
                    ' The loop runs bottom-up so removing a row does not shift rows not yet
                    ' visited. Rows with an empty column 1 are dropped from the grid for good.
                    For i = flxPurchases.Rows.Count - 1 To 1 Step -1
                        If Len(CStr(flxPurchases(i, 1))) > 0 Then
                            LineItems = True
                        Else
                            flxPurchases.Rows.Remove(i)
                        End If
                    Next

                    If LineItems = False Then Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
                    ' Per-line checks throw on the first failure. The outer Catch reports it,
                    ' recalculates totals and leaves the remaining rows unchecked.
                    For l As Integer = 1 To flxPurchases.Rows.Count - 1
                        Dim lngReturnRowID As Integer = CInt(flxPurchases(l, 21))
                        If CDec(flxPurchases(l, 4)) = 0 Then Throw New InvalidUserOperationException("Line #" & l & " Does Not Have a Received Quantity.")
                        If CDec(flxPurchases(l, 8)) = 0 Then Throw New InvalidUserOperationException("Line #" & l & " Does Not Have a Received Stock Quantity.")
                        ' A blank tax code is accepted only when tax is not set up.
                        If Len(CStr(flxPurchases(l, 11))) = 0 And Not oTaxCodes.TaxNotSetup Then Throw New InvalidUserOperationException(
                        "Line #" & l & " Does Not Have a Tax Code.")
                        ' Column 45 flags an item that needs serial or lot numbers. Such a row
                        ' must carry UserData and a column 44 value other than "Unassigned".
                        If CBool(flxPurchases(l, 45)) And (flxPurchases.Rows(l).UserData Is Nothing Or
                        flxPurchases(l, 44) = "Unassigned") Then Throw New InvalidUserOperationException("Line #" & l & " Does Not Have Serial / Lot Numbers Assigned.")
                        'Non Serialised / Lot / Batch product
                        If mSystemVariables.PL_BinAllow And Not (CInt(flxPurchases(l, 21)) = 5) And Len(CStr(flxPurchases(l, 63))) = 0 Then
                            Throw New InvalidUserOperationException("Line #" & l & " Does Not Have a Bin Location.")
                        End If

                        'Check warehouse security enforcement
                        Dim intWarehouseCount As Integer
                        Dim intSecurityCheck As Integer
                        ' Warehouse security has two steps. Zero users listed for the column 3
                        ' warehouse means it is unrestricted; otherwise the current user must be
                        ' one of them.
                        Dim sqlWarehouseSecCmd As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName", mSystemVariables.cn)
                        sqlWarehouseSecCmd.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(l, 3)))
                        intWarehouseCount = CInt(sqlWarehouseSecCmd.ExecuteScalar)
                        If intWarehouseCount > 0 Then 'Warehouse security is setup, check if user has access
                            Dim sqlWarehouseSecConfirmCmd As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID", mSystemVariables.cn)
                            sqlWarehouseSecConfirmCmd.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(l, 3)))
                            sqlWarehouseSecConfirmCmd.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                            intSecurityCheck = CInt(sqlWarehouseSecConfirmCmd.ExecuteScalar)
                            If intSecurityCheck = 0 Then
                                Throw New UserPrivilegeException("Warehouse Security Enforced: Warehouse - " & CStr(flxPurchases(l, 3)))
                            End If
                        End If

                        'Check bin location security enforcement
                        If Not String.IsNullOrEmpty(CStr(flxPurchases(l, 5))) Then
                            Dim intBinWarehouseCount As Integer
                            Dim intBinSecurityCheck As Integer
                            Dim sqlBinWarehouseSecCmd As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                            sqlBinWarehouseSecCmd.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(l, 3)))
                            sqlBinWarehouseSecCmd.Parameters.AddWithValue("@SQBinLocCode", CStr(flxPurchases(l, 5)))
                            intBinWarehouseCount = CInt(sqlBinWarehouseSecCmd.ExecuteScalar)
                            If intBinWarehouseCount > 0 Then   'Bin Location security is setup, check if user has access
                                Dim sqlBinWarehouseSecConfirmCmd As New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblInvLocBinSec WHERE strLocName = @SQLocName AND strUserName = @SQUserID AND strBinCode = @SQBinLocCode", mSystemVariables.cn)
                                sqlBinWarehouseSecConfirmCmd.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(l, 3)))
                                sqlBinWarehouseSecConfirmCmd.Parameters.AddWithValue("@SQUserID", mSystemVariables.PL_oCurrentUser.UserName)
                                sqlBinWarehouseSecConfirmCmd.Parameters.AddWithValue("@SQBinLocCode", CStr(flxPurchases(l, 5)))
                                intBinSecurityCheck = CInt(sqlBinWarehouseSecConfirmCmd.ExecuteScalar)
                                If intBinSecurityCheck = 0 Then
                                    Throw New UserPrivilegeException("Bin Location Security Enforced: Bin Location - " & CStr(flxPurchases(l, 5)))
                                End If
                            End If
                        End If

                        ' The warehouse must have bitVendReceive set. An unknown warehouse returns
                        ' no row, CBool of Nothing is False, so it is rejected too.
                        Dim sqlCheckWarehouseActivated As New SqlClient.SqlCommand("SELECT bitVendReceive FROM tblInvLoc WHERE strLocName = @SQLocName", mSystemVariables.cn)
                        sqlCheckWarehouseActivated.Parameters.AddWithValue("@SQLocName", CStr(flxPurchases(l, 3)))
                        If CBool(sqlCheckWarehouseActivated.ExecuteScalar) = False Then Throw New InvalidUserOperationException("The Warehouse Function Has Not Been Activated To Receive Stock - " & CStr(flxPurchases(l, 3)))
                    Next
                    ' Guards the case where every row was removed above.
                    If flxPurchases.Rows.Count = 1 Then
                        Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
                    End If

                    ' A new voucher number is reserved only when not adjusting; an adjustment
                    ' keeps the document it already has.
                    If blnAdjusting = False Then
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' ISNULL makes the first number 1 on an empty table; a current maximum
                            ' of 41 gives 42.
                            Dim getGRVNumber As New SqlCommand("SELECT ISNULL(MAX(lngGVNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
                            Using dtread = getGRVNumber.ExecuteReader
                                dtread.Read()
                                Me.lngNextGRNumber = CLng(dtread(0))
                                dtread.Close()
                            End Using
                            ' The document number checked earlier is overwritten here, so the
                            ' value on screen can change at posting.
                            txtDocNumber.Text = GetNextDocNumber(0)
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me, False)
                            ' A failure while reserving the number closes the form rather than
                            ' returning the user to it.
                            Me.Close()
                            Exit Sub
                        Finally
                            Try
                                ' This inner Finally closes the shared connection before the outer
                                ' Finally checks it again.
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch

                            End Try
                        End Try
                    End If
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    ' Totals are recomputed after a rejection because blank rows may already have
                    ' been removed from the grid.
                    CalcTotals()
                    Exit Sub
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch

                    End Try
                End Try
                ' Serial numbers are settled before ProcessGRV posts the voucher. A sales document
                ' follows only for a new voucher.
                If blnAdjusting = False Then UpdateSerialNumbersIfRequired() Else AdjustSerialNumbersIfRequired() 'Ensures not to duplicate vals of adjustments and serial entries if serials were captured on this GRV
                ProcessGRV()
                If blnAdjusting = False Then CreateSalesDoc()
                If blnTaxCodeChanged Then blnTaxCodeChanged = False
            End If
        End If
    End Sub

    'Creation of Sales document here
    Private Sub CreateSalesDoc()
        Try
            If blnSOCopyMulti Then Exit Sub
            If Not blnDropShipments Then Exit Sub

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            If blnSOCopy And Not blnSOCopyMulti Then

                'To create a multiple Sales Order Document
                Dim lstSalesOrderList As New List(Of String)

                'Collecting List of SO to create the Sales Document
                For i = 1 To flxPurchases.Rows.Count - 1
                    ' Column 42 holds the sales order ID, and lines without one are skipped.
                    If Len(CStr(flxPurchases(i, 42))) <> 0 Then
                        lstSalesOrderList.Add(CStr(flxPurchases(i, 42)))
                    End If
                Next

                If lstSalesOrderList.Count > 0 Then
                    'Distinct Collection of Sales Order List 
                    Dim lstSalesOrderDistinctList = lstSalesOrderList.Distinct.ToList
                    Dim blnIsAutoCreateInvoice As Boolean = False, blnIsAutoCreateDA As Boolean = False
                    ' The unconditional Exit For at the end of the body means only the first
                    ' distinct order is looked up.
                    For i = 0 To lstSalesOrderDistinctList.Count
                        ' The customer is reached through the order document, and its three
                        ' workflow flags are read in column order.
                        Dim getOrdDocNumber As New SqlCommand("Select tblCustomers.bitInvWorkflowNew,tblCustomers.bitInvWorkflowDA,tblCustomers.bitInvWorkflowSO " &
                                                                                                   "from tblCustomers inner join tblOrderDoc " &
                                                                                                   "on tblCustomers.strCustName=tblOrderDoc.strCustName WHERE tblOrderDoc.strOrdDocID=@SQOrdDocID", mSystemVariables.cn)
                        getOrdDocNumber.Parameters.AddWithValue("@SQOrdDocID", lstSalesOrderDistinctList(i))
                        Using dtread = getOrdDocNumber.ExecuteReader
                            If dtread.HasRows Then
                                dtread.Read()
                                ' The third column is assigned last, so it decides
                                ' blnIsAutoCreateInvoice. With no matching row every flag stays
                                ' False and nothing is offered.
                                blnIsAutoCreateInvoice = CInt(dtread(0)) <> 0
                                blnIsAutoCreateDA = CInt(dtread(1)) <> 0
                                blnIsAutoCreateInvoice = CInt(dtread(2)) <> 0
                            End If
                            dtread.Close()
                        End Using
                        ' The ElseIf makes the delivery advice take precedence, so at most one
                        ' document is offered.
                        If blnARDelAdvSO And blnIsAutoCreateDA Then
                            If MessageBox.Show("Would you like to create the Delivery Advice Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                Dim frm As New frmSalesDeliveryAdvice
                                ' The form is shown before its conversion properties are set and
                                ' the order is loaded into it.
                                frm.Show()
                                frm.blnIsSOGRVtoDAConv = True
                                frm.strSODocNumberGRV = lstSalesOrderDistinctList(i)
                                frm.strGRVDocNumber = txtDocNumber.Text
                                frm.LoadDocumentForConversionGRV(lstSalesOrderDistinctList(i), txtDocNumber.Text)
                            End If
                        ElseIf blnIsAutoCreateInvoice Then
                            If MessageBox.Show("Would you like to create the Invoice Now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                Dim frm As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                                frm.Show()
                                frm.LoadDocumentForConversionGRV(lstSalesOrderDistinctList(i), txtDocNumber.Text, frmSales.SalesType.Invoice)
                                frm.loadGRVSalesDoc()
                            End If
                        End If
                        Exit For
                    Next
                End If
            End If
        Catch ex As Exception
            ' An error here is reported after ProcessGRV has already run in FileRecord.
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        Finally
            Try
                ' A failure while closing is swallowed so it cannot mask an error already shown.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class

End Namespace
