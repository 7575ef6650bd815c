' Builds a warehouse shipment on this form from invoice lines picked in a dialog, reloads a stored
' shipment into the same form, and steps back to an earlier shipment for the same customer.
' Conversion and loading both fill flxSales by fixed column positions 1 to 48: conversion reads
' them from the invoice tables and also fills column 49, while loading reads columns 1 to 48 from
' the stored shipment tables, so the two paths must agree on that layout. Every database step
' shares the form's connection cn, opening it only if needed and closing it in a Finally.
' ClearForm(False) must return True before conversion or opening replaces the form. On any error
' the form is reset with ClearForm(True).
Imports Palladium.UI
Imports NorreLio.PalladiumEnterprise.Views
Imports Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmWHShipments
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Handles both the toolbar button and the menu item. Nothing changes unless
        ''' ClearForm(False) returns True and the picker closes with OK. Each checked invoice line
        ''' then becomes one grid row, and the three queries for a line run one after another on the
        ''' same connection.
        ''' </summary>
        Private Sub mnuFileConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvert.Click, mnuFileConvert.Click
            Dim cm As SqlClient.SqlCommand
            Dim Row As C1.Win.C1FlexGrid.Row
            Dim Item As ListViewItem
            ' Running total of item weight times despatched quantity, rounded to 3 decimals per
            ' line before it is added. For example, weight 2.5 and despatched 4 adds 10.000. The
            ' total is written to nudWeight at the end.
            Dim tmpTotalAmt As Decimal

            ' A False result leaves the handler before the picker opens, so the current form
            ' contents stay as they are.
            If ClearForm(False) = False Then
                Exit Sub
            End If

            ' A new Decimal is zero, so the weight total starts from nothing.
            tmpTotalAmt = New Decimal

            Dim GetDocForm As New frmWHShipPicker
            If GetDocForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Try

                    ' The connection may already be open, so it is opened only when needed. The
                    ' Finally below closes it whether or not the conversion succeeds.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' A delivery route chosen in the picker brings its code, its description and
                    ' the picker's multi-customer flag. Without a route the flag is forced False,
                    ' so header data is read only once, from the first line.
                    If Len(GetDocForm.txtDeliveryRoute.Text) > 0 Then
                        txtDelRouteCode.Text = GetDocForm.txtDeliveryRoute.Text
                        txtDelRouteDesc.Text = GetDocForm.txtDelRouteDesc.Text
                        blnCustMultiple = CBool(GetDocForm.blnCustMultiple)
                    Else
                        blnCustMultiple = False

                    End If

                    ' Redraw stays off while rows are added. The Finally turns it back on even
                    ' when an exception ends the loop.
                    flxSales.Redraw = False

                    ' blnPosted stays True while the grid is filled and is set back to False only
                    ' after the Try block finishes without an error.
                    blnPosted = True
                    ' A count of 1 keeps only the fixed header row and drops every data row left
                    ' from earlier.
                    flxSales.Rows.Count = 1

                    Dim FirstSale As Boolean = True
                    Dim tmpCust As String = ""
                    Dim tmpSoldTo As String = ""
                    Dim tmpShipTo As String = ""
                    Dim tmpNotes As String = ""

                    ' Numbers the rows 1, 2, 3 in the order the items were checked. The number is
                    ' stored as a Decimal in column 48.
                    Dim intLoopCounter As Integer = 1

                    For Each Item In GetDocForm.lvwInvLines.CheckedItems

                        ' The header query always runs for the first item, and for every item when
                        ' multi-customer is on. The form's header fields are set only from the
                        ' first item, but the tmp values change per item. Example: lines from
                        ' invoices A, B, A give every row A's customer values when the flag is
                        ' off, and A, B, A when it is on.
                        If FirstSale Or blnCustMultiple Then

                            ' Just in case we're multi-drop and/or this is our very first record
                            ' Grab the header data from our first invoice document.
                            cm = New SqlClient.SqlCommand("SELECT dteRequired, strCustName, strSoldTo, strShipTo, strNotes FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn)
                            ' SubItems(1) of a picker item is the invoice document ID. Lower down,
                            ' SubItems 3 to 7 supply the line number, code, description and the
                            ' two quantities that are subtracted from each other.
                            cm.Parameters.AddWithValue("@SQDocID", Item.SubItems(1).Text)

                            Using dtr As SqlClient.SqlDataReader = cm.ExecuteReader()
                                ' A missing header throws into the outer Catch, which shows the
                                ' error and clears the form, so no rows from earlier items are
                                ' kept.
                                If dtr.HasRows = False Then
                                    Throw New ArgumentException("Invoice data could not be found for header record.")
                                Else
                                    dtr.Read()
                                    If FirstSale = True Then

                                        dtpRequested.Value = CDate(dtr(0))
                                        txtCustNumber.Text = CStr(dtr(1))
                                        txtCustInfo.Text = CStr(dtr(2))
                                        txtShipTo.Text = dtr(3)
                                        txtNotes.Text = dtr(4)

                                    End If

                                    tmpCust = CStr(dtr(1))
                                    tmpSoldTo = CStr(dtr(2))
                                    tmpShipTo = dtr(3)
                                    tmpNotes = dtr(4)

                                End If

                                dtr.Close()

                            End Using

                            'To be sure that first record is not in play after this one.
                            FirstSale = False

                        End If

                        ' Rows.Add appends a row to the grid and returns it. All later assignments
                        ' on this row use fixed column indexes.
                        Row = flxSales.Rows.Add()

                        ' Common for both inventory and sales items
                        Row(1) = Item.SubItems(1).Text                ' doc #
                        Row(2) = CInt(Item.SubItems(3).Text)          ' line #
                        Row(3) = Item.SubItems(4).Text                ' code
                        Row(4) = Item.SubItems(5).Text                ' desc
                        Row(5) = CDec(Item.SubItems(6).Text)          ' inv quantity
                        ' Invoice quantity minus the SubItems(7) quantity. For example, 10 and 3
                        ' give 7. Column 8 starts with the same value and is the quantity used in
                        ' the weight total.
                        Row(6) = (CDec(Item.SubItems(6).Text) - CDec(Item.SubItems(7).Text))               ' unshipped (note: typically not present yet)
                        ' Columns 7, 9 and 10 are placeholders that the detail query below
                        ' overwrites.
                        Row(7) = "" ' from detail
                        Row(8) = (CDec(Item.SubItems(6).Text) - CDec(Item.SubItems(7).Text))      ' current despatched
                        Row(9) = 0D  ' from detail
                        Row(10) = 0D ' calculated (rate * despatch)

                        Row(44) = tmpCust      'g.strCustName
                        Row(45) = tmpSoldTo    'g.strSoldTo
                        Row(46) = tmpShipTo    'g.strShipTo
                        Row(47) = tmpNotes     'g.strNotes
                        Row(48) = CDec(intLoopCounter)

                        ' The third column is the per-unit price including tax, worked out as line
                        ' tax divided by quantity plus the price excluding tax. For example, tax
                        ' 15 on quantity 10 with price 20 gives 21.5. A null item weight comes
                        ' back as 0, so that line adds nothing to the weight total.
                        cm = New SqlClient.SqlCommand("SELECT strUnit,decPriceEaExc,((decLineTaxAmt / decQty) + decPriceEaExc),isnull(decItemWeight,0) FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocID AND intLineNo = @SQLineNo", cn)
                        ' The parameters are read back from the row just filled, so this query and
                        ' the next one address the same document and line.
                        cm.Parameters.AddWithValue("@SQDocID", CStr(Row(1)))          ' doc num again
                        cm.Parameters.AddWithValue("@SQLineNo", CInt(Row(2)))          ' line num

                        Using dtr As SqlClient.SqlDataReader = cm.ExecuteReader()

                            If dtr.HasRows = False Then
                                Throw New ArgumentException("Invoice data could not be found for lines (detail) record.")
                            End If

                            ' Only the first matching row is read. One detail row is expected for
                            ' each document and line number.
                            dtr.Read()

                            Row(7) = CStr(dtr(0))         ' stock code unit of measure
                            Row(9) = CDec(dtr(1))         ' selling price exc line
                            Row(10) = CDec(dtr(2))        ' selling price inc line
                            Row(49) = CDec(dtr(3))        ' item weight

                            dtr.Close()

                        End Using

                        ' Start get of all those detail fields (must be after above datareader is closed!)
                        cm = New SqlClient.SqlCommand("SELECT tblInvoiceDoc.strReference, tblInvoiceDoc.strField1, tblInvoiceDoc.strField2, tblInvoiceDoc.strField3, tblInvoiceDoc.strField4, tblInvoiceDoc.strField5, tblInvoiceDoc.strField6, tblInvoiceDoc.strField7, tblInvoiceDoc.strField8, tblInvoiceDoc.strField9, tblInvoiceDoc.strField10, tblInvoiceDoc.strField11, tblInvoiceDoc.strField12, tblInvoiceDoc.dteField13, tblInvoiceDoc.dteField14, tblInvoiceDocDT.strInvField1, tblInvoiceDocDT.strInvField2, tblInvoiceDocDT.strInvField3, tblInvoiceDocDT.strInvField4, tblInvoiceDocDT.strInvField5, tblInvoiceDocDT.strInvField6, tblInvoiceDocDT.strLineField1, tblInvoiceDocDT.strLineField2, tblInvoiceDocDT.strLineField3, tblInvoiceDocDT.strLineField4, tblInvoiceDocDT.strLineField5, tblInvoiceDocDT.strLineField6, tblInvoiceDocDT.strLineField7, tblInvoiceDocDT.strLineField8, tblInvoiceDocDT.strLineField9, tblInvoiceDocDT.strLineField10, tblInvoiceDocDT.strLineField11, tblInvoiceDocDT.strLineField12 FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE tblInvoiceDocDT.strInvDocID = @SQDocID AND tblInvoiceDocDT.intLineNo = @SQLineNo", cn)
                        cm.Parameters.AddWithValue("@SQDocID", CStr(Row(1)))
                        cm.Parameters.AddWithValue("@SQLineNo", CInt(Row(2)))

                        Using dtr As SqlClient.SqlDataReader = cm.ExecuteReader()

                            If dtr.HasRows = False Then
                                Throw New ArgumentException("Invoice data could not be found for lines (detail) record.")
                            End If

                            dtr.Read()

                            ' Columns 11 to 43 follow the order of the SELECT list above: first
                            ' the invoice header reference and Field1 to Field14, then the detail
                            ' InvField and LineField values. A change to the query must shift
                            ' these indexes too.
                            Row(11) = CStr(dtr(0))          'strReference      As String
                            Row(12) = CStr(dtr(1))          'strField1         As String
                            Row(13) = CStr(dtr(2))          'strField2         As String
                            Row(14) = CStr(dtr(3))          'strField3         As String
                            Row(15) = CStr(dtr(4))          'strField4         As String
                            Row(16) = CStr(dtr(5))          'strField5         As String
                            Row(17) = CStr(dtr(6))          'strField6         As String
                            Row(18) = CStr(dtr(7))          'strField7         As String
                            Row(19) = CStr(dtr(8))          'strField8         As String
                            Row(20) = CStr(dtr(9))          'strField9         As String
                            Row(21) = CStr(dtr(10))         'strField10        As String
                            Row(22) = CStr(dtr(11))         'strField11        As String
                            Row(23) = CStr(dtr(12))         'strField12        As String
                            Row(24) = CDate(dtr(13))        'dteField13        As DateTime
                            Row(25) = CDate(dtr(14))        'dteField14        As DateTime
                            Row(26) = CStr(dtr(15))         'strInvField1      As String
                            Row(27) = CStr(dtr(16))         'strInvField2      As String
                            Row(28) = CStr(dtr(17))         'strInvField3      As String
                            Row(29) = CStr(dtr(18))         'strInvField4      As String
                            Row(30) = CStr(dtr(19))         'strInvField5      As String
                            Row(31) = CStr(dtr(20))         'strInvField6      As String
                            Row(32) = CStr(dtr(21))         'strLineField1     As String
                            Row(33) = CStr(dtr(22))         'strLineField2     As String
                            Row(34) = CStr(dtr(23))         'strLineField3     As String
                            Row(35) = CStr(dtr(24))         'strLineField4     As String
                            Row(36) = CStr(dtr(25))         'strLineField5     As String
                            Row(37) = CStr(dtr(26))         'strLineField6     As String
                            Row(38) = CStr(dtr(27))         'strLineField7     As String
                            Row(39) = CStr(dtr(28))         'strLineField8     As String
                            Row(40) = CStr(dtr(29))         'strLineField9     As String
                            Row(41) = CStr(dtr(30))         'strLineField10    As String
                            Row(42) = CStr(dtr(31))         'strLineField11    As String
                            Row(43) = CStr(dtr(32))         'strLineField12    As String

                            dtr.Close()

                        End Using

                        intLoopCounter += 1
                        ' Row values are Objects, so the multiplication is late-bound. Rounding
                        ' each line before adding it makes the total the sum of the rounded
                        ' products.
                        tmpTotalAmt += CDec(Math.Round(Row(49) * Row(8), 3))

                        ' End of all those detail fields.

                    Next

                    ' The enables that follow come after this call, so they decide which controls
                    ' stay usable once the conversion finishes.
                    LockDownAfterRecord()

                    ' Ship-to can be edited only in single-customer mode. In multi-customer mode
                    ' each row carries its own ship-to in column 46.
                    If blnCustMultiple = False Then
                        txtShipTo.ReadOnly = False
                    End If

                    dtpRequested.Enabled = True
                    txtReference.ReadOnly = False
                    dtpDocDate.Enabled = True
                    cboType.Enabled = True
                    txtTrackingNo.ReadOnly = False
                    txtWaybillNo.ReadOnly = False

                    nudWeight.Enabled = True
                    nudWidth.Enabled = True
                    nudHeight.Enabled = True
                    nudDeep.Enabled = True
                    nudCube.Enabled = True
                    nudVolWeightCL.Enabled = True
                    nudFactorCL.Enabled = True
                    txtUnitOfMeasureCL.Enabled = True

                    cmdCalcCube.Enabled = True

                    txtNotes.ReadOnly = False
                    cmdDelVehicle.Enabled = True
                    cmdDelDriver.Enabled = True

                    ' The converted shipment can be recorded, but it cannot be adjusted or
                    ' removed, and Previous and Next are turned off.
                    btnRecord.Enabled = True
                    btnAdjust.Enabled = False

                    btnConvert.Enabled = True

                    mnuFileRemove.Enabled = False

                    mnuNavPrevious.Enabled = False
                    mnuNavNext.Enabled = False

                    flxSales.AllowEditing = True

                    ' NumericUpDown throws if the total falls outside its Minimum or Maximum. That
                    ' exception is inside the Try, so the form would be cleared.
                    nudWeight.Value = tmpTotalAmt

                Catch ex As System.Exception

                    ' After the error dialog and ClearForm(True), Exit Sub still runs the Finally,
                    ' so the connection closes and redraw returns. The flag resets, AutoSizeRows
                    ' and GetCustomerDescription after the Try block are skipped.
                    ErrorDialog.Show(ex, Me, False)

                    ' Well clear the form and let them start again.
                    ClearForm(True)

                    Exit Sub

                Finally

                    Try
                        ' Any error while closing is swallowed so that it does not replace the
                        ' exception already being handled.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try

                    flxSales.Redraw = True

                End Try

                ' Reached only when the conversion succeeded or when the picker loop finished
                ' without an error.
                blnPosted = False
                blnAdjusting = False

                flxSales.AutoSizeRows()

                GetCustomerDescription()

            End If

        End Sub
        Private Sub btnConvert_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvert.EnabledChanged
            ' Keeps the menu item's enabled state matched to the button, so code only needs to
            ' toggle btnConvert.Enabled.
            mnuFileConvert.Enabled = btnConvert.Enabled
        End Sub
        ''' <summary>
        ''' Opens the shipment picker with the date range remembered from last time. The chosen
        ''' range is saved back whether the user confirms or cancels. GetCustomerDescription runs
        ''' only after a shipment has been picked and loaded.
        ''' </summary>
        Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
            If ClearForm(False) = True Then

                Dim foundForm As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Shipments, Me.dtePickerStartDate, Me.dtePickerEndDate, False, False, False, "", False, "")

                If foundForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Me.dtePickerStartDate = foundForm.dtpStart.Value
                    Me.dtePickerEndDate = foundForm.dtpEnd.Value
                    LoadShipment(foundForm.strPickedDocNumber)
                Else
                    Me.dtePickerStartDate = foundForm.dtpStart.Value
                    Me.dtePickerEndDate = foundForm.dtpEnd.Value
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            GetCustomerDescription()

        End Sub
        Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
            ' Routes the button through the menu item, so the ClearForm check and the picker are
            ' shared.
            mnuFileOpen.PerformClick()
        End Sub
        ''' <summary>
        ''' Fills the form and grid from a stored shipment. The header reader must be closed before
        ''' the detail reader runs, because a SqlConnection without multiple active result sets
        ''' allows only one open reader at a time. Ordinals 0 to 28 of the header query come from
        ''' tblShipments.*, so they depend on that table's column order, and ordinals 29 to 31 are
        ''' the joined descriptions.
        ''' </summary>
        Friend Sub LoadShipment(DocNumber As String)
            Dim cm As SqlClient.SqlCommand
            Dim cm2 As SqlClient.SqlCommand
            Dim Row As C1.Win.C1FlexGrid.Row

            ' Can and will be changed in future but send value to both to start with.
            txtDocNumber.Text = DocNumber
            ' The same document number goes into both txtDocNumber and strTempGuid.
            strTempGuid = DocNumber
            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' blnPosted is left True after loading, and that is the condition mnuNavPrevious
                ' checks before it does anything.
                blnPosted = True
                blnAdjusting = False

                flxSales.Rows.Count = 1

                cm2 = New SqlClient.SqlCommand("SELECT tblShipments.*, tblDeliveryRoutes.strDelRouteDesc, tblDeliveryVehicles.strDelVehicleDesc, tblDeliveryDrivers.strDelDriverDesc FROM tblShipments LEFT OUTER JOIN tblDeliveryRoutes ON tblShipments.strDelRouteCode = tblDeliveryRoutes.strDelRouteCode LEFT OUTER JOIN tblDeliveryVehicles ON tblShipments.strDelVehicleCode = tblDeliveryVehicles.strDelVehicleCode LEFT OUTER JOIN tblDeliveryDrivers ON tblShipments.strDelDriverCode = tblDeliveryDrivers.strDelDriverCode WHERE tblShipments.strShpDocID = @SQDocNumber", cn)
                cm2.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                cm = New SqlClient.SqlCommand("SELECT * FROM tblShipmentsDT WHERE strShpDocID = @SQDocNumber ORDER BY strInvDocID, intLineNo", cn)
                cm.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

                Using dtr2 As SqlClient.SqlDataReader = cm2.ExecuteReader()
                    ' If no shipment matches, Read returns False and the first field access
                    ' throws. The Catch then shows the error and clears the form.
                    dtr2.Read()
                    blnCustMultiple = CBool(dtr2(22))

                    ' Setting Value below MinDate throws, so MinDate is first lowered to any
                    ' stored date that is earlier.
                    If CDate(dtr2(2)) < dtpDocDate.MinDate Then dtpDocDate.MinDate = CDate(dtr2(2))
                    dtpDocDate.Value = CDate(dtr2(2))

                    dtpRequested.Value = CDate(dtr2(3))

                    ' A multi-customer shipment shows a blank customer number, because each row
                    ' carries its own customer in column 44.
                    If blnCustMultiple = True Then
                        txtCustNumber.Text = ""
                    Else
                        txtCustNumber.Text = dtr2(5)
                    End If

                    txtCustInfo.Text = dtr2(6)

                    txtShipTo.Text = dtr2(7)
                    txtNotes.Text = dtr2(10)

                    txtReference.Text = dtr2(8)
                    txtTrackingNo.Text = dtr2(11)
                    txtWaybillNo.Text = dtr2(12)

                    nudWidth.Value = dtr2(16)
                    nudHeight.Value = dtr2(17)
                    nudDeep.Value = dtr2(18)
                    nudCube.Value = dtr2(19)
                    nudWeight.Value = dtr2(20)
                    cboType.Text = dtr2(21)

                    ' Route, vehicle and driver codes may be null. The left joins also give null
                    ' descriptions when a code has no matching row, so each of these maps to an
                    ' empty string.
                    If dtr2.IsDBNull(23) = True Then
                        txtDelRouteCode.Text = ""
                    Else
                        txtDelRouteCode.Text = CStr(dtr2(23))
                    End If
                    If dtr2.IsDBNull(24) = True Then
                        txtDelVehicleCode.Text = ""
                    Else
                        txtDelVehicleCode.Text = CStr(dtr2(24))
                    End If
                    If dtr2.IsDBNull(25) = True Then
                        txtDelDriverCode.Text = ""
                    Else
                        txtDelDriverCode.Text = CStr(dtr2(25))
                    End If

                    nudVolWeightCL.Value = dtr2(26)
                    nudFactorCL.Value = dtr2(27)
                    txtUnitOfMeasureCL.Text = (dtr2(28))

                    If dtr2.IsDBNull(29) = True Then
                        txtDelRouteDesc.Text = ""
                    Else
                        txtDelRouteDesc.Text = (dtr2(29))
                    End If
                    If dtr2.IsDBNull(30) = True Then
                        txtDelVehicleDesc.Text = ""
                    Else
                        txtDelVehicleDesc.Text = (dtr2(30))
                    End If
                    If dtr2.IsDBNull(31) = True Then
                        txtDelDriverDesc.Text = ""
                    Else
                        txtDelDriverDesc.Text = (dtr2(31))
                    End If

                    dtr2.Close()
                End Using

                flxSales.Redraw = False

                ' Detail rows come back sorted by invoice ID and then line number, which can
                ' differ from the order lines were checked during conversion. The stored number in
                ' ordinal 50 is kept in column 48.
                Using dtr As SqlClient.SqlDataReader = cm.ExecuteReader()

                    Do While dtr.Read() = True

                        Row = flxSales.Rows.Add()

                        ' Ordinals 1 to 10 map straight to grid columns 1 to 10. Ordinals 11 and
                        ' 12 are skipped, and 13 to 45 fill columns 11 to 43.
                        Row(1) = CStr(dtr(1))
                        Row(2) = CInt(dtr(2))
                        Row(3) = CStr(dtr(3))
                        Row(4) = CStr(dtr(4))
                        Row(5) = CDec(dtr(5))
                        Row(6) = CDec(dtr(6))
                        Row(7) = CStr(dtr(7))
                        Row(8) = CDec(dtr(8))
                        Row(9) = CDec(dtr(9))
                        Row(10) = CDec(dtr(10))

                        ' the rest of it
                        Row(11) = CStr(dtr(13))  ' HEADER "strReference"
                        Row(12) = CStr(dtr(14))  ' HEADER "strField1"
                        Row(13) = CStr(dtr(15))  ' HEADER "strField2"
                        Row(14) = CStr(dtr(16))  ' HEADER "strField3"
                        Row(15) = CStr(dtr(17))  ' HEADER "strField4"

                        Row(16) = CStr(dtr(18))      'HEADER "strField5"
                        Row(17) = CStr(dtr(19))      'HEADER "strField6"
                        Row(18) = CStr(dtr(20))      'HEADER "strField7"
                        Row(19) = CStr(dtr(21))      'HEADER "strField8"
                        Row(20) = CStr(dtr(22))      'HEADER "strField9"
                        Row(21) = CStr(dtr(23))      'HEADER "strField10"
                        Row(22) = CStr(dtr(24))      'HEADER "strField11"
                        Row(23) = CStr(dtr(25))      'HEADER "strField12"

                        Row(24) = CDate(dtr(26))     'HEADER "dteField13" 
                        Row(25) = CDate(dtr(27))     'HEADER "dteField14"

                        Row(26) = CStr(dtr(28))      'DETAIL "strInvField1" 
                        Row(27) = CStr(dtr(29))      'DETAIL "strInvField2"  
                        Row(28) = CStr(dtr(30))      'DETAIL "strInvField3"  
                        Row(29) = CStr(dtr(31))      'DETAIL "strInvField4"  
                        Row(30) = CStr(dtr(32))      'DETAIL "strInvField5"  
                        Row(31) = CStr(dtr(33))      'DETAIL "strInvField6"

                        Row(32) = CStr(dtr(34))      'DETAIL "strLineField1"  
                        Row(33) = CStr(dtr(35))      'DETAIL "strLineField2"  
                        Row(34) = CStr(dtr(36))      'DETAIL "strLineField3"  
                        Row(35) = CStr(dtr(37))      'DETAIL "strLineField4"  
                        Row(36) = CStr(dtr(38))      'DETAIL "strLineField5"  
                        Row(37) = CStr(dtr(39))      'DETAIL "strLineField6"  
                        Row(38) = CStr(dtr(40))      'DETAIL "strLineField7"  
                        Row(39) = CStr(dtr(41))      'DETAIL "strLineField8"  
                        Row(40) = CStr(dtr(42))      'DETAIL "strLineField9"  
                        Row(41) = CStr(dtr(43))      'DETAIL "strLineField10" 
                        Row(42) = CStr(dtr(44))      'DETAIL "strLineField11" 
                        Row(43) = CStr(dtr(45))      'DETAIL "strLineField12"

                        ' Ordinals 46 to 49 hold the per-row customer, sold-to, ship-to and notes.
                        ' Nulls become empty strings.
                        If dtr.IsDBNull(46) = True Then
                            Row(44) = ""
                        Else
                            Row(44) = CStr(dtr(46))    'tmpCust      'g.strCustName
                        End If

                        If dtr.IsDBNull(47) = True Then
                            Row(45) = ""
                        Else
                            Row(45) = CStr(dtr(47))    'tmpSoldTo    'g.strSoldTo
                        End If

                        If dtr.IsDBNull(48) = True Then
                            Row(46) = ""
                        Else
                            Row(46) = CStr(dtr(48))    'tmpShipTo    'g.strShipTo
                        End If

                        If dtr.IsDBNull(49) = True Then
                            Row(47) = ""
                        Else
                            Row(47) = CStr(dtr(49))    'tmpNotes     'g.strNotes
                        End If

                        Row(48) = CDec(dtr(50))

                    Loop

                    dtr.Close()

                End Using

                ' Unlike the conversion path, no controls are enabled again after the lockdown.
                LockDownAfterRecord()

            Catch ex As System.Exception

                ' Errors end the load here. The Finally still closes the connection and restores
                ' redraw, but AutoSizeRows and the selection step below are skipped.
                ErrorDialog.Show(ex, Me, False)

                ' Well clear the form and let them start again.
                ClearForm(True)

                Exit Sub

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

                flxSales.Redraw = True

            End Try

            flxSales.AutoSizeRows()

            ' So as to force some of the estimated output parameters to update
            ' We need to send a SE down the line.
            If flxSales.Rows.Count - 1 > 0 Then

                ' Selecting two different cells in turn makes sure the selection actually changes,
                ' even when cell (1,1) was already selected.
                flxSales.Select(1, 2, True)
                flxSales.Select(1, 1, True)

            End If

        End Sub
        ''' <summary>
        ''' Works only when blnPosted is True. It looks for the highest shipment ID lower than the
        ''' current one for the same customer value, leaving out rows with bitHistoryTrans set.
        ''' </summary>
        Private Sub mnuNavPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPrevious.Click
            If blnPosted = True Then
                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim id As String
                    Dim cm As SqlClient.SqlCommand
                    ' The IDs are compared as strings, so "previous" follows text order. For
                    ' example, "10" sorts before "9".
                    cm = New SqlClient.SqlCommand("SELECT MAX(strShpDocID) FROM tblShipments WHERE strCustName = @SQCustomer AND strShpDocID < @SQDocNumber AND bitHistoryTrans = 0", cn)
                    cm.Parameters.AddWithValue("@SQCustomer", txtCustNumber.Text)
                    cm.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    ' With no match, MAX gives NULL, and CStr of the DBNull result throws. The
                    ' Catch below then shows the message, and the form has not been cleared yet.
                    id = CStr(cm.ExecuteScalar())

                    ' The form is cleared without a confirmation prompt. LoadShipment handles its
                    ' own errors and closes cn itself, so its failures do not reach this Catch.
                    ClearForm(True)
                    LoadShipment(id)

                Catch

                    ' Any exception raised before LoadShipment, such as a failure to open the
                    ' connection, also shows this message.
                    MessageBox.Show("No further documents found for this " & PL_NameCustomer & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Finally

                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch

                    End Try

                End Try

            End If
        End Sub
    End Class
End Namespace
