' Loads an EDI purchase-order XML file into the import/export grid, one row per order line, and
' fills in customer, store and inventory details from SQL Server. LoadSOEdcon first rebuilds the
' grid's columns and then reads the file into a DataSet. It takes the header values from the first
' row of several tables and resolves the customer and location once through the shared connection
' cn. Each line item is then matched to an inventory part by barcode to get its description and
' its selling price for that customer. The connection is opened and closed around every query, and
' any failure leaves the grid with only its header row.
Imports System.Data.OleDb
Imports System.Data
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports GrapeCity.ActiveReports
Imports System.ComponentModel
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills flxImportExport from an XML order. When strFile is empty the user picks the file
    ''' through ofdXML, and cancelling leaves an empty grid with the new column layout.
    ''' </summary>
    Public Sub LoadSOEdcon(Optional ByVal strFile As String = "")

        Try

            ' Redraw stays off while columns and rows are built. The Finally block turns it back
            ' on for every exit path, including the early Exit Sub and errors.
            flxImportExport.Redraw = False
            ' Shrinking to one row and one column drops any earlier import and keeps only the
            ' header row and the line-number column, so the 16 columns added below land at indexes
            ' 1 to 16.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1

            For cntCol As Integer = 1 To 16
                ' c(0) is the header text in the fixed row. Each Case sets the width, header
                ' alignment and data type for the values written later at the same index.
                Dim c As Column = flxImportExport.Cols.Add()
                Select Case cntCol
                    Case 1
                        c(0) = "PO Number"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).TextAlignFixed = TextAlignEnum.RightCenter
                        flxImportExport.Cols(cntCol).DataType = GetType(Long)
                    Case 2
                        c(0) = "Transaction Date"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Date)
                    Case 3
                        c(0) = "Delivery Date"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Date)
                    Case 4
                        c(0) = PL_NameCustomer & " Name"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                    Case 5
                        c(0) = "Store Number"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                    Case 6
                        c(0) = "Store Description"
                        flxImportExport.Cols(cntCol).Width = 250
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                    Case 7
                        c(0) = "Item Description"
                        flxImportExport.Cols(cntCol).Width = 250
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                    Case 8
                        c(0) = "Quantity"
                        flxImportExport.Cols(cntCol).Width = 80
                        flxImportExport.Cols(cntCol).TextAlignFixed = TextAlignEnum.RightCenter
                        flxImportExport.Cols(cntCol).DataType = GetType(Double)
                    Case 9
                        c(0) = "Item Barcode"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                    Case 10
                        c(0) = "Import Price"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Double)
                    Case 11
                        c(0) = "Import Discount"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Double)
                    Case 12
                        c(0) = "Import Total"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Double)
                    Case 13
                        c(0) = "System Price"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Double)
                    Case 14
                        c(0) = "System Total"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(Double)
                    Case 15
                        c(0) = "EDI"
                        flxImportExport.Cols(cntCol).Width = 100
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                    Case 16
                        ' Hidden zero-width column that receives the customer identifier read from
                        ' the XML (strCustNumber).
                        c(0) = PL_NameCustomer & " GLN"
                        flxImportExport.Cols(cntCol).Visible = False
                        flxImportExport.Cols(cntCol).Width = 0
                        flxImportExport.Cols(cntCol).DataType = GetType(String)
                End Select


            Next

            ' An explicit path skips the dialog. If the dialog is cancelled, strFile stays empty
            ' and the next check exits.
            If strFile = "" Then
                If ofdXML.ShowDialog(Me) = DialogResult.OK Then strFile = ofdXML.FileName
            End If

            If Len(strFile) = 0 Then Exit Sub

            Dim myDS As New DataSet
            ' ReadXml infers one DataTable per repeating element. The code below expects tables
            ' named orderLineItem, customer, deliveryPoint, orderIdentification, deliveryDates and
            ' customerIdentifier, and a missing table surfaces as an exception that the outer
            ' Catch handles.
            myDS.ReadXml(strFile)

            ' Set variables to hold header and  detail data.
            Dim strPONumber As String = ""
            Dim strCustNumber As String = ""
            Dim strStoreName As String = ""
            Dim strStoreNumber As String = ""
            Dim strGLN As String = ""
            ' Header values default to empty strings and today's date until the first line item
            ' overwrites them.
            Dim datTransDate As Date = Date.Now.Date
            Dim datDeliveryDate As Date = Date.Now.Date
            Dim blnContinueProcess As Boolean = True
            Dim intLine As Integer = 1
            Dim strEDI As String = ""

            ' Loop through line items and retrieve relevant detail rows.
            For i As Integer = 1 To myDS.Tables("orderLineItem").Rows.Count
                ' Header data is read only on the first line item and reused for every later row.
                ' A file with no line items adds no rows.
                If i = 1 Then
                    strCustNumber = CStr(myDS.Tables("customer").Rows(0).Item(0))
                    strStoreNumber = CStr(myDS.Tables("deliveryPoint").Rows(0).Item(0))
                    strPONumber = CStr(myDS.Tables("orderIdentification").Rows(0).Item(0))
                    ' The date element holds digits in year, month, day order. Formatting the
                    ' integer with the 0000-00-00 pattern inserts dashes so CDate can parse it,
                    ' and a value with fewer than eight digits is padded with leading zeros.
                    ' Non-numeric text makes Integer.Parse throw.
                    datTransDate = CDate(String.Format("{0:0000-00-00}", Integer.Parse(CStr(myDS.Tables("orderIdentification").Rows(0)(1)))))
                    datDeliveryDate = CDate(String.Format("{0:0000-00-00}", Integer.Parse(CStr(myDS.Tables("deliveryDates").Rows(0).Item(0)))))

                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()

                        ' Resolves the customer name and location name for the delivery point. The
                        ' match is limited to the EDI customer whose GLN equals the customer value
                        ' from the XML (@SQstrGLN is bound to strCustNumber) and to one fixed EDI
                        ' switch name, and TOP (1) keeps the first match.
                        Dim dr As New SqlClient.SqlCommand("SELECT TOP (1) ISNULL(tblCustomerLoc.strCustName, N'') AS strCustName, ISNULL(tblCustomerLoc.strLocName, N'') AS strLocName, tblSalesOrderEDIs.strEDISwitch, tblSalesOrderEDICustomers.strGLN, tblSalesOrderEDIs.strEDI FROM tblCustomerLoc INNER JOIN tblSalesOrderEDICustomers ON tblCustomerLoc.strCustName = tblSalesOrderEDICustomers.strCustName INNER JOIN tblSalesOrderEDIs ON tblSalesOrderEDICustomers.strEDI = tblSalesOrderEDIs.strEDI WHERE (tblCustomerLoc.strNumber = @SQstrNumber) AND (tblSalesOrderEDIs.strEDISwitch = @SQstrEDISwitch) AND (tblSalesOrderEDICustomers.strGLN = @SQstrGLN)", cn)
                        dr.Parameters.AddWithValue("@SQstrNumber", strStoreNumber).SqlDbType = SqlDbType.NVarChar
                        dr.Parameters.AddWithValue("@SQstrGLN", strCustNumber).SqlDbType = SqlDbType.NVarChar
                        dr.Parameters.AddWithValue("@SQstrEDISwitch", "Vodacom").SqlDbType = SqlDbType.NVarChar
                        Using ds As SqlClient.SqlDataReader = dr.ExecuteReader
                            ' With no match, the name, location and EDI code stay empty. The later
                            ' price lookup is then filtered on an empty customer name, so lines
                            ' get no description and a zero system price unless a customer with an
                            ' empty name exists.
                            If ds.HasRows = False Then
                                strStoreName = ""
                                strGLN = ""
                                strEDI = ""
                            Else
                                ds.Read()
                                ' Despite the variable names, strStoreName holds the customer name
                                ' (column 0) and strGLN holds the location name (column 1). Both
                                ' go to the grid, and strStoreName also drives the price lookup.
                                strStoreName = ds(0)
                                strGLN = ds(1)
                                ' A failed conversion of the EDI code, such as a null value, is
                                ' swallowed and leaves strEDI empty.
                                Try
                                    strEDI = ds(4)
                                Catch
                                End Try

                            End If
                            ds.Close()
                        End Using
                    Catch ex As Exception
                        ' Rethrows after the Finally closes the connection, so the outer handler
                        ' clears the grid and reports the error.
                        Throw
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If


                If blnContinueProcess = True Then
                    ' Rows are added only when the XML supplied a purchase order number.
                    If Len(strPONumber) > 0 Then
                        ' Variables to hold detail data.
                        Dim strItemBarcode As String = ""
                        Dim strItemDescription As String = ""
                        Dim decQty As Decimal = 0.0
                        Dim decImportPrice As Decimal = 0.0
                        Dim decImportDiscount As Decimal = 0.0
                        Dim decImportTotal As Decimal = 0.0
                        Dim decSystemPrice As Decimal = 0.0

                        ' Retrieve relevant cell data.
                        strItemBarcode = CStr(myDS.Tables("customerIdentifier").Rows(i - 1).Item(0))
                        ' customerIdentifier rows are paired with line items by position, so the
                        ' file needs one identifier per line item in the same order. Within each
                        ' orderLineItem row, index 2 is the quantity, 3 the unit price, 5 the
                        ' discount and 6 the line total.
                        decQty = CDec(myDS.Tables("orderLineItem").Rows(i - 1).Item(2))
                        decImportPrice = CDec(myDS.Tables("orderLineItem").Rows(i - 1).Item(3))
                        decImportDiscount = CDec(myDS.Tables("orderLineItem").Rows(i - 1).Item(5))
                        decImportTotal = CDec(myDS.Tables("orderLineItem").Rows(i - 1).Item(6))

                        ' Retrieve missing detail information based on relevant barcode number.
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' Finds one stock item (intType = 1) whose part number or either
                            ' barcode equals the value, priced through the pricelist assigned to
                            ' this customer. The WHERE on tblCustomers.strCustName drops items
                            ' without such a pricelist row, despite the outer joins, and ISNULL
                            ' turns a null price into 0.
                            Dim dr As New SqlClient.SqlCommand("SELECT TOP 1 tblInv.strPartNumber, tblInv.strDesc, ISNULL(tblInvPrice.decSelling,0) FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID LEFT OUTER JOIN tblCustomers ON tblPricelists.strPricelist = tblCustomers.strPricelist WHERE (tblInv.intType = 1) AND (tblInv.strPartNumber = @SQstrPartNumber OR tblInv.strBarCode = @SQstrPartNumber OR tblInv.strBarCode2 = @SQstrPartNumber) AND (tblCustomers.strCustName = @SQstrCustName)", cn)
                            ' Leading zeros are trimmed first, so a barcode 0060012345 is looked
                            ' up as 60012345.
                            dr.Parameters.AddWithValue("@SQstrPartNumber", strItemBarcode.TrimStart(CChar("0"))).SqlDbType = SqlDbType.NVarChar
                            dr.Parameters.AddWithValue("@SQstrCustName", strStoreName).SqlDbType = SqlDbType.NVarChar
                            Using ds As SqlClient.SqlDataReader = dr.ExecuteReader
                                If ds.HasRows = True Then
                                    Do While ds.Read()
                                        ' On a match, the barcode variable is replaced with the
                                        ' part number, so the grid's Item Barcode column shows the
                                        ' part number. Because of TOP 1, this loop runs at most
                                        ' once.
                                        strItemBarcode = ds(0)
                                        strItemDescription = Convert.ToString(ds(1))
                                        decSystemPrice = ds(2)
                                    Loop

                                    ds.Close()
                                Else
                                    ds.Close()

                                    ' Try again with the untrimmed barcode.
                                    Dim uds As New SqlClient.SqlCommand("SELECT TOP 1 tblInv.strPartNumber, tblInv.strDesc, ISNULL(tblInvPrice.decSelling,0) FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist AND tblInvPrice.uidPriceBasedID = tblPricelists.uidPriceBasedID LEFT OUTER JOIN tblCustomers ON tblPricelists.strPricelist = tblCustomers.strPricelist WHERE (tblInv.intType = 1) AND (tblInv.strPartNumber = @SQstrPartNumber OR tblInv.strBarCode = @SQstrPartNumber OR tblInv.strBarCode2 = @SQstrPartNumber) AND (tblCustomers.strCustName = @SQstrCustName)", cn)
                                    ' Nothing matched, so strItemBarcode still holds the original
                                    ' value from the XML. This retry covers part numbers or
                                    ' barcodes stored with their leading zeros.
                                    uds.Parameters.AddWithValue("@SQstrPartNumber", strItemBarcode).SqlDbType = SqlDbType.NVarChar
                                    uds.Parameters.AddWithValue("@SQstrCustName", strStoreName).SqlDbType = SqlDbType.NVarChar
                                    Using ds2 As SqlClient.SqlDataReader = uds.ExecuteReader
                                        If ds2.HasRows = True Then
                                            Do While ds2.Read()
                                                strItemBarcode = ds2(0)
                                                strItemDescription = Convert.ToString(ds2(1))
                                                decSystemPrice = ds2(2)
                                            Loop

                                            ds2.Close()
                                        Else
                                            ds2.Close()

                                        End If

                                    End Using

                                End If

                            End Using

                        Catch ex As Exception
                            Throw
                        Finally
                            Try
                                If cn.State <> ConnectionState.Closed Then cn.Close()
                            Catch
                            End Try
                        End Try

                        ' Add row to grid.
                        Dim nr As Row = flxImportExport.Rows.Add()
                        ' Column 0 gets the running line number, which counts only rows actually
                        ' added.
                        nr(0) = intLine
                        nr(1) = strPONumber
                        nr(2) = datTransDate
                        nr(3) = datDeliveryDate
                        nr(4) = strStoreName
                        nr(5) = strStoreNumber
                        ' strGLN holds the location name here, shown under the Store Description
                        ' header.
                        nr(6) = strGLN
                        nr(7) = strItemDescription
                        nr(8) = decQty
                        nr(9) = strItemBarcode
                        nr(10) = decImportPrice
                        nr(11) = decImportDiscount
                        nr(12) = decImportTotal
                        nr(13) = decSystemPrice
                        ' The system total is the quantity times the looked-up selling price, for
                        ' example 3 × 12.50 = 37.50. It is 0 when no price was found.
                        nr(14) = decQty * decSystemPrice
                        nr(15) = strEDI
                        ' The customer identifier from the XML goes into the hidden last column.
                        nr(16) = strCustNumber


                        ' Increment line counter.
                        intLine += 1

                    End If
                End If
            Next


        Catch ex As Exception
            ' Any failure discards everything loaded so far, down to the fixed header row and
            ' line-number column, before the error dialog is shown.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Redraw = True
        End Try

    End Sub

End Class
End Namespace
