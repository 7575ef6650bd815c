' Imports sales orders from the rows of flxImportExport into new frmSales forms, with one method
' per import variant. Each method first checks every row against the database over the shared
' connection cn: the customer and the item must exist, and the quantity, selling price and total
' price must not be negative. Only after all rows pass does a second pass build the orders. A new
' form is opened whenever the PO in column 1 changes, and each row's item, quantity and price are
' written into the form's grid. An order is recorded through btnRecord when the PO changes or the
' last row is reached. cn is opened at the start and closed in Finally.
#Region " Imports Statements "
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports System.Resources
Imports System.Net.Mail
Imports System.Drawing
Imports System.Data.SqlClient
Imports DevExpress.XtraRichEdit
Imports NorreLio.Palladium.BusinessObjects.Settings
#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

#Region " Variables "
#End Region

    ''' <summary>
    ''' Edcon variant. Items may match by part number or barcode, and leading zeros are stripped
    ''' from item numbers. Before each order is recorded, its EDI number, PO and store and customer
    ''' GLN values are passed to the sales form and then cleared again.
    ''' </summary>
    Public Sub ImportSOEdcon()
        Dim sImportForm As frmSales
        Dim strPOField As String
        Dim strLastPOField As String
        Dim strStoreGLN As String
        Dim strLastStoreGLN As String
        Dim strCustomerGLN As String
        Dim strLastCustomerGLN As String
        Dim strORField As String
        Dim strLastORField As String

        Try
            ' The connection stays open for all validation queries and is closed in Finally
            ' whether the import succeeds or fails.
            If cn.State = ConnectionState.Open = False Then cn.Open()

            ' The first pass only validates, starting at row 1 because row 0 is the header. The
            ' first bad row throws ImportArgumentException, which goes to the outer Catch, so no
            ' order is created for any row.
            For intCntr As Integer = 1 To flxImportExport.Rows.Count - 1
                Dim sdr As New SqlCommand("SELECT Count(strCustName) " _
                                & "FROM tblCustomers " _
                                & "WHERE strCustName = @SQstrCustName", cn)
                ' Column 4 is matched against strCustName even though the message calls it a
                ' number. The same value is later typed into txtCustNumber.
                sdr.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport.Rows(intCntr)(4))).SqlDbType = System.Data.SqlDbType.NVarChar

                If CInt(sdr.ExecuteScalar) <= 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException(PL_NameCustomer & " Number (" & CStr(flxImportExport.Rows(intCntr)(4)) & ") not found.")
                End If

                ' An item is accepted if it has intType = 1 and column 9 equals its part number,
                ' barcode or second barcode.
                Dim sdr1 As New SqlCommand("SELECT Count(strPartNumber) " _
                                & "FROM tblInv " _
                                & "WHERE (intType = 1) AND (tblInv.strPartNumber = @SQstrPartNumber " _
                                & "OR tblInv.strBarCode = @SQstrPartNumber OR tblInv.strBarCode2 = @SQstrPartNumber)", cn)
                sdr1.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport.Rows(intCntr)(9))).SqlDbType = System.Data.SqlDbType.NVarChar
                If CInt(sdr1.ExecuteScalar) <= 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") not found.")
                End If

                ' Only values below zero are rejected; zero passes. A non-numeric cell makes CDec
                ' throw, and that error also ends the import in the outer Catch.
                If CDec(flxImportExport.Rows(intCntr)(8)) < 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") has a negative quantity value. Negative values are not allowed.")
                End If

                If CDec(flxImportExport.Rows(intCntr)(10)) < 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") has a negative selling price value. Negative values are not allowed.")
                End If

                If CDec(flxImportExport.Rows(intCntr)(11)) < 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") has a negative total price value. Negative values are not allowed.")
                End If
            Next intCntr

            ' These starting texts are markers. While strLastPOField still holds
            ' "strLastPONumber", no sales form has been opened yet (see the test below).
            strORField = "strEDINumber"
            strLastORField = "strLastEDINumber"
            strStoreGLN = "strStoreGLN"
            strLastStoreGLN = "strLastStoreGLN"
            strCustomerGLN = "strCustomerGLN"
            strLastCustomerGLN = "strLastCustomerGLN"
            strPOField = "strPONumber"
            strLastPOField = "strLastPONumber"

            ' The second pass groups rows into orders by comparing each row's PO only with the
            ' previous row, so rows of one PO must be next to each other. For example, POs A, A,
            ' B, A give three orders.
            If flxImportExport.Rows.Count > 1 Then
                For intCntr As Integer = 1 To flxImportExport.Rows.Count - 1
                    strPOField = CStr(flxImportExport.Rows(intCntr)(1))
                    strORField = CStr(flxImportExport.Rows(intCntr)(15))

                    strStoreGLN = CStr(flxImportExport.Rows(intCntr)(5))
                    strCustomerGLN = CStr(flxImportExport.Rows(intCntr)(16))

                    If strPOField <> strLastPOField Then
                        ' From the second PO group onward, the order already open is recorded
                        ' before a new one is started.
                        If strLastPOField <> "strLastPONumber" Then
                            ' The recording uses the strLast values because the current row
                            ' already belongs to the next order. blnMustStartNewAfterRecord is
                            ' False only around the PerformClick and is set back to True before
                            ' the form is closed.
                            sImportForm.blnMustStartNewAfterRecord = False
                            sImportForm.strEDI = strLastORField
                            sImportForm.strPONumber = strLastPOField
                            sImportForm.strStoreGLN = strLastStoreGLN
                            sImportForm.strCustomerGLN = strLastCustomerGLN
                            sImportForm.btnRecord.PerformClick()
                            sImportForm.strStoreGLN = ""
                            sImportForm.strCustomerGLN = ""
                            sImportForm.strEDI = ""
                            sImportForm.strPONumber = ""
                            sImportForm.blnMustStartNewAfterRecord = True
                            sImportForm.Close()
                            sImportForm.Dispose()
                        End If

                        ' Show lets the form run its load logic, and Hide keeps it out of sight
                        ' for the rest of the import.
                        sImportForm = New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                        sImportForm.Show()
                        sImportForm.Hide()

                        sImportForm.txtCustNumber.Text = CStr(flxImportExport.Rows(intCntr)(4))
                        ' The customer text is set first so that SetCustomer can apply that
                        ' customer before the delivery location is chosen.
                        sImportForm.SetCustomer(False, False, False)

                        ' Column 5 is selected as the delivery location. Any exception from
                        ' setting it is swallowed, so a value that cannot be selected does not
                        ' stop the import.
                        Try
                            sImportForm.cboDelLocations.SelectedValue = CStr(flxImportExport.Rows(intCntr)(5))
                        Catch ex As Exception
                            'purposely empty
                        End Try


                        ' The reference is set only when the PO is not empty; otherwise the form
                        ' keeps its own value.
                        If Len(CStr(flxImportExport.Rows(intCntr)(1))) > 0 Then
                            sImportForm.txtReference.Text = CStr(flxImportExport.Rows(intCntr)(1))
                        End If
                    End If

                    ' The last row of flxSales is used as the entry row. After each cell is
                    ' written, FlxAfterEdit runs for that column (1 item, 4 quantity, 8 price), in
                    ' that order, so the form handles each value as if it had been edited there.
                    Dim intNewRow As Integer = sImportForm.flxSales.Rows.Count - 1

                    ' Leading zeros are trimmed, so "000123" becomes "123". Validation above
                    ' checked the untrimmed value.
                    sImportForm.flxSales.Rows(intNewRow)(1) = CStr(flxImportExport.Rows(intCntr)(9)).TrimStart(CChar("0"))
                    sImportForm.FlxAfterEdit(1, intNewRow, False, False, False, False, False, False, False, False, 1D, False, False, False)

                    sImportForm.flxSales.Rows(intNewRow)(4) = CDec(flxImportExport.Rows(intCntr)(8))
                    sImportForm.FlxAfterEdit(4, intNewRow, False, False, False, False, False, False, False, False, 1D, False, False, False)

                    ' In warning mode the user is asked only when the system price (column 13) and
                    ' the import price (column 10) differ. For 12.50 against 12.00, Yes uses 12.50
                    ' and No uses 12.00; equal prices use column 10 without asking. optImportPrice
                    ' always uses column 10, and any other choice uses column 13.
                    If optWarning.Checked = True Then
                        If CDec(flxImportExport.Rows(intCntr)(13)) <> CDec(flxImportExport.Rows(intCntr)(10)) Then
                            If MessageBox.Show("System and import prices for item (" & CStr(flxImportExport.Rows(intCntr)(7)) & ") are different" & vbCrLf &
                                               "System Price: " & CStr(flxImportExport.Rows(intCntr)(13)) & vbCrLf &
                                               "Import Price: " & CStr(flxImportExport.Rows(intCntr)(10)) & vbCrLf &
                                               "Do you want to use the system price?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                                sImportForm.flxSales.Rows(intNewRow)(8) = CDec(flxImportExport.Rows(intCntr)(13))
                            Else
                                sImportForm.flxSales.Rows(intNewRow)(8) = CDec(flxImportExport.Rows(intCntr)(10))
                            End If
                        Else
                            sImportForm.flxSales.Rows(intNewRow)(8) = CDec(flxImportExport.Rows(intCntr)(10))
                        End If
                    ElseIf optImportPrice.Checked = True Then
                        sImportForm.flxSales.Rows(intNewRow)(8) = CDec(flxImportExport.Rows(intCntr)(10))
                    Else
                        sImportForm.flxSales.Rows(intNewRow)(8) = CDec(flxImportExport.Rows(intCntr)(13))
                    End If

                    sImportForm.FlxAfterEdit(8, intNewRow, False, False, False, False, False, False, False, False, 1D, False, False, False)

                    ' This row's values are kept so the next row can detect a PO change, and so
                    ' the recording uses this order's values rather than the next one's.
                    strLastPOField = strPOField
                    strLastORField = strORField
                    strLastStoreGLN = strStoreGLN
                    strLastCustomerGLN = strCustomerGLN

                    ' On the last row no later PO change will record the open order, so it is
                    ' recorded here with the same steps.
                    If intCntr = flxImportExport.Rows.Count - 1 Then
                        sImportForm.blnMustStartNewAfterRecord = False
                        sImportForm.strEDI = strLastORField
                        sImportForm.strPONumber = strLastPOField
                        sImportForm.strStoreGLN = strLastStoreGLN
                        sImportForm.strCustomerGLN = strLastCustomerGLN
                        sImportForm.btnRecord.PerformClick()
                        sImportForm.strStoreGLN = ""
                        sImportForm.strCustomerGLN = ""
                        sImportForm.strPONumber = ""
                        sImportForm.strEDI = ""
                        sImportForm.blnMustStartNewAfterRecord = True
                        sImportForm.Close()
                        sImportForm.Dispose()
                    End If
                Next intCntr

                ' The import grid is cut back to its header row only after every order is
                ' recorded. If an error occurs, the rows stay for another try.
                flxImportExport.Rows.Count = 1
            End If
        Catch ex As Exception
            ' A form left open by a failure is disposed. Orders already recorded before the
            ' failure remain.
            If sImportForm IsNot Nothing AndAlso Not sImportForm.IsDisposed Then
                sImportForm.Dispose()
            End If
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are ignored so they do not hide the import result or an
                ' error already shown.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Game variant. Items match on part number only, item numbers are used untrimmed, the form
    ''' stays visible, the import price is always used, and no EDI or GLN values are passed.
    ''' </summary>
    Private Sub ImportSOGame()
        Dim sImportForm As frmSales
        Dim strPOField As String
        Dim strLastPOField As String

        Try
            If cn.State = ConnectionState.Open = False Then cn.Open()

            For intCntr As Integer = 1 To flxImportExport.Rows.Count - 1
                Dim sdr As New SqlCommand("SELECT Count(strCustName) " _
                                & "FROM tblCustomers " _
                                & "WHERE strCustName = @SQstrCustName", cn)
                sdr.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport.Rows(intCntr)(4))).SqlDbType = System.Data.SqlDbType.NVarChar

                If CInt(sdr.ExecuteScalar) <= 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException(PL_NameCustomer & " Number (" & CStr(flxImportExport.Rows(intCntr)(4)) & ") not found.")
                End If

                ' Unlike the Edcon check, barcodes are not accepted here.
                Dim sdr1 As New SqlCommand("SELECT Count(strPartNumber) " _
                                & "FROM tblInv " _
                                & "WHERE (intType = 1) AND (strPartNumber = @SQstrPartNumber)", cn)
                sdr1.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport.Rows(intCntr)(9))).SqlDbType = System.Data.SqlDbType.NVarChar
                If CInt(sdr1.ExecuteScalar) <= 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") not found.")
                End If

                If CDec(flxImportExport.Rows(intCntr)(8)) < 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") has a negative quantity value. Negative values are not allowed.")
                End If

                If CDec(flxImportExport.Rows(intCntr)(10)) < 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") has a negative selling price value. Negative values are not allowed.")
                End If

                If CDec(flxImportExport.Rows(intCntr)(11)) < 0 Then
                    Throw New Palladium.Common.Settings.ImportArgumentException("Item Number (" & CStr(flxImportExport.Rows(intCntr)(9)) & ") has a negative total price value. Negative values are not allowed.")
                End If
            Next intCntr

            ' "strLastPONumber" marks that no form has been opened yet, as in the Edcon variant.
            strPOField = "strPONumber"
            strLastPOField = "strLastPONumber"

            If flxImportExport.Rows.Count > 1 Then
                For intCntr As Integer = 1 To flxImportExport.Rows.Count - 1
                    strPOField = CStr(flxImportExport.Rows(intCntr)(1))

                    ' Grouping works as in the Edcon variant: a PO differing from the previous row
                    ' ends the open order.
                    If strPOField <> strLastPOField Then
                        If strLastPOField <> "strLastPONumber" Then
                            ' The order is recorded without setting any PO, EDI or GLN values on
                            ' the form.
                            sImportForm.blnMustStartNewAfterRecord = False
                            sImportForm.btnRecord.PerformClick()
                            sImportForm.blnMustStartNewAfterRecord = True
                            sImportForm.Close()
                            sImportForm.Dispose()
                        End If

                        sImportForm = New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                        ' The form is shown and stays visible while its rows are filled.
                        sImportForm.Show()

                        sImportForm.txtCustNumber.Text = CStr(flxImportExport.Rows(intCntr)(4))
                        sImportForm.SetCustomer(False, False, False)

                        Try
                            sImportForm.cboDelLocations.SelectedValue = CStr(flxImportExport.Rows(intCntr)(5))
                        Catch ex As Exception
                            'purposely empty
                        End Try


                        If Len(CStr(flxImportExport.Rows(intCntr)(1))) > 0 Then
                            sImportForm.txtReference.Text = CStr(flxImportExport.Rows(intCntr)(1))
                        End If
                    End If

                    Dim intNewRow As Integer = sImportForm.flxSales.Rows.Count - 1

                    ' The item number is entered exactly as imported, leading zeros included.
                    sImportForm.flxSales.Rows(intNewRow)(1) = CStr(flxImportExport.Rows(intCntr)(9))
                    sImportForm.FlxAfterEdit(1, intNewRow, False, False, False, False, False, False, False, False, 1D, False, False, False)

                    sImportForm.flxSales.Rows(intNewRow)(4) = CDec(flxImportExport.Rows(intCntr)(8))
                    sImportForm.FlxAfterEdit(4, intNewRow, False, False, False, False, False, False, False, False, 1D, False, False, False)

                    ' Column 10 is always the price, so optWarning and optImportPrice have no
                    ' effect on this variant.
                    sImportForm.flxSales.Rows(intNewRow)(8) = CDec(flxImportExport.Rows(intCntr)(10))
                    sImportForm.FlxAfterEdit(8, intNewRow, False, False, False, False, False, False, False, False, 1D, False, False, False)

                    strLastPOField = strPOField

                    ' The last row records the still-open order, since no later PO change will
                    ' trigger it.
                    If intCntr = flxImportExport.Rows.Count - 1 Then
                        sImportForm.blnMustStartNewAfterRecord = False
                        sImportForm.btnRecord.PerformClick()
                        sImportForm.blnMustStartNewAfterRecord = True
                        sImportForm.Close()
                        sImportForm.Dispose()
                    End If
                Next intCntr

                ' The grid is cleared to its header only after all orders are recorded.
                flxImportExport.Rows.Count = 1
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

End Class
End Namespace
