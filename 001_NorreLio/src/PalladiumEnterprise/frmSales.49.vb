' Three routines on the sales form share its connection cn: one sends the current sale to
' Acumatica, one checks a customer's address details for a delivery method, and one looks up a
' part's stock location. ERPSendInvoiceData reads the ERP settings from tblPOSOpts, logs in to the
' Acumatica screen service, turns the header fields and the flxSales grid rows into one batch of
' commands, submits it, and logs out in its Finally block. CustomerDatavalidationForEnviron and
' FetchInvLocation open cn only if needed and close it only if it was closed on entry.
' ERPSendInvoiceData closes cn on exit whether or not it was open.
#Region " Imports "
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports Palladium.Controls
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command
Imports Palladium.ViewModels.AcumaticaWebReference



Imports NorreLio.Palladium.Common.Settings
Imports System.Data.OleDb
Imports C1.Win.C1Report
Imports C1.Win.C1Chart
Imports NorreLio.Palladium.Common
Imports NorreLio.PalladiumEnterprise.PrintThermal
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports NorreLio.Palladium.Common.System
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Entities.Tax
Imports DevExpress.Utils.Extensions

#End Region
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales

    Inherits System.Windows.Forms.Form

#Region " Private Attributes "

#Region " ERP Attributes"

#End Region

#End Region

#Region "Acumatica ERP Integration"

    ''' <summary>
    ''' Returns True when ERP integration is switched off or the invoice was submitted. Returns
    ''' False when the options row is missing, integration is on but AR sync is off or the system is
    ''' not Acumatica, or any error occurs. Errors are shown through the error dialog rather than
    ''' thrown to the caller.
    ''' </summary>
    Private Function ERPSendInvoiceData() As Boolean
        '' Add Sales Invoice data to the Sales Invoice via the Combined sales order entry screen in Acumatica ERP.
        Dim objContext As New AcumaticaWebReference.Screen
        ' Set only after a successful login, so the Finally block calls Logout only when a session
        ' exists.
        Dim syncData As Boolean = False
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
            Dim bitActivateERPIntegration As Boolean = False
            Dim bitERPAR As Boolean = False
            Dim strERPSystem As String = ""
            Dim strERPURL As String = ""
            Dim strERPUser As String = ""
            Dim strERPPassword As String = ""
            Dim cmdPOSOpts As New SqlCommand("SELECT bitActivateERPIntegration, bitERPAR, strERPSystem , strERPURL, strERPUser, strERPPassword FROM tblPOSOpts", cn)
            Using RdrOpts As SqlDataReader = cmdPOSOpts.ExecuteReader()
                If RdrOpts.HasRows Then
                    RdrOpts.Read()
                    ' The flag columns are read as text and converted implicitly to Boolean, so
                    ' they must hold "True" or "False".
                    bitActivateERPIntegration = RdrOpts("bitActivateERPIntegration").ToString()
                    bitERPAR = RdrOpts("bitERPAR").ToString()
                    strERPSystem = RdrOpts("strERPSystem").ToString()
                    strERPURL = RdrOpts("strERPURL").ToString()
                    strERPUser = RdrOpts("strERPUser").ToString()
                    strERPPassword = RdrOpts("strERPPassword").ToString()
                Else : Return False : End If
                RdrOpts.Close()
            End Using
            If bitActivateERPIntegration Then
                If bitERPAR Then
                    If strERPSystem = "Acumatica" Then
                        '' Enable cookies for the web service so that user is automatically logged out of the session when exiting the system.
                        objContext.CookieContainer = New Net.CookieContainer()
                        '' Enable decompression for faster transfer of data between server and client.
                        objContext.EnableDecompression = True
                        ' The web service timeout is in milliseconds, so each call waits up to 10
                        ' seconds.
                        objContext.Timeout = 10000
                        '' Load WSDL of the web service from the configured URL.
                        objContext.Url = strERPURL.Trim()
                        Try
                            '' Log in to the ERP system.
                            objContext.Login(strERPUser, strERPPassword)
                            ' Set straight after Login, so a failure later in the batch still ends
                            ' in a logout.
                            syncData = True
                            Dim sValue As Value
                            '' Use the GetSchema command of the web service to retrieve references to parameters and field identifiers of Sales Invoice form.
                            Dim results As SO301000Content = objContext.SO301000GetSchema
                            '' Define values for populating fields on the Combined sales order screen.
                            Dim sDocType As Value = CreateValue("IN", results.OrderSummary.OrderType)
                            '' DocType select here.
                            Dim sNumber As Value = CreateValue("<NEW>", results.OrderSummary.OrderNbr)
                            '' The document number can be left at the default value, new.
                            sValue = CreateValue(txtCustNumber.Text, results.OrderSummary.Customer)
                            Dim sDescription As Value = CreateValue(txtDocNumber.Text, results.OrderSummary.Description)
                            Dim sPONumber As Value = CreateValue("OPTIONAL", results.OrderSummary.CustomerOrder)
                            ' The date is written as MM/dd/yyyy in the invariant culture, so the
                            ' form's regional settings do not change what the service receives.
                            Dim sOrderDate As Value = CreateValue(dtpDocDate.Value.ToString("MM/dd/yyyy", Global.System.Globalization.CultureInfo.InvariantCulture), results.OrderSummary.Date)
                            '' Build array of instructions for inserting values into fields, including populating the details grid.
                            Dim commands(12 + ((flxSales.Rows.Count - 1) * 7) - 1 - 1) As [Command]
                            ' The array above holds 11 + 7×(grid rows − 1) slots. That is 7 header
                            ' slots (0–6), up to 7 per line (a NewRow plus six values, with no
                            ' NewRow on the first line) and 5 trailing slots. For a grid with a
                            ' heading row and two filled lines: 25 slots, 7 + 6 + 7 + 5 = 25 used.
                            commands(0) = sDocType
                            commands(1) = sNumber
                            commands(2) = sValue
                            commands(3) = sDescription
                            commands(4) = sPONumber
                            commands(5) = sOrderDate
                            commands(6) = results.DocumentDetails.ServiceCommands.NewRow
                            Dim X1 As Integer = 7
                            If Not cn.State = ConnectionState.Open Then cn.Open()
                            oTaxCodes = New clTaxCodes(Palladium.Common.Tax.modTxFunctions.PL_TaxType.SALES, cn)
                            For X As Integer = 1 To flxSales.Rows.Count - 1
                                ' Grid rows whose column 1 is Nothing or an empty string are
                                ' skipped, so blank trailing rows add no commands.
                                If Not CStr(flxSales(X, 1)) = Nothing Then
                                    ' NewRow goes only between lines, never after the last one.
                                    If X1 > 7 Then
                                        commands(X1) = results.DocumentDetails.ServiceCommands.NewRow
                                        X1 += 1
                                    End If
                                    commands(X1) = CreateValue(CStr(flxSales(X, 1)), results.DocumentDetails.InventoryID)
                                    X1 += 1
                                    commands(X1) = CreateValue(CStr(flxSales(X, 4)), results.DocumentDetails.Quantity)
                                    X1 += 1
                                    commands(X1) = CreateValue(CStr(flxSales(X, 7)), results.DocumentDetails.UOM)
                                    X1 += 1
                                    commands(X1) = CreateValue(CStr(flxSales(X, 8)), results.DocumentDetails.UnitPrice, True)
                                    X1 += 1
                                    commands(X1) = CreateValue(CStr(flxSales(X, 9)), results.DocumentDetails.DiscountPercent, True)
                                    X1 += 1
                                    ' When tax codes are not set up, every line is sent as
                                    ' TAXABLE. Otherwise the line's own category in column 11 is
                                    ' sent.
                                    If oTaxCodes.TaxNotSetup = True Then
                                        commands(X1) = CreateValue("TAXABLE", results.DocumentDetails.TaxCategory)
                                        X1 += 1
                                    Else
                                        commands(X1) = CreateValue(CStr(flxSales(X, 11)), results.DocumentDetails.TaxCategory)
                                        X1 += 1
                                    End If
                                End If
                            Next
                            ' Save comes first. The four field references after it ask the service
                            ' to return those fields, and the success message reads them from the
                            ' result.
                            commands(X1) = results.Actions.Save
                            X1 += 1
                            commands(X1) = results.OrderSummary.OrderType
                            X1 += 1
                            commands(X1) = results.OrderSummary.OrderNbr
                            X1 += 1
                            commands(X1) = results.OrderSummary.OrderedQty
                            X1 += 1
                            commands(X1) = results.OrderSummary.OrderTotal
                            X1 += 1
                            ' Trims the array to the X1 slots actually filled. Slots are left
                            ' unused when grid rows were skipped.
                            ReDim Preserve commands(X1 - 1)
                            '' Perform the update to insert the values into second tier of the Combined sales order entry screen and retrieve updated schema.
                            results = objContext.SO301000Submit(commands)(0)
                            MessageBox.Show("Sales Invoice data passed to Acumatica successfully." & Environment.NewLine &
                                            "Order Type: " & results.OrderSummary.OrderType.Value.ToString & Environment.NewLine &
                                            "Order Nbr: " & results.OrderSummary.OrderNbr.Value.ToString & Environment.NewLine &
                                            "Ordered Qty: " & results.OrderSummary.OrderedQty.Value.ToString & Environment.NewLine &
                                            "Order Total: " & results.OrderSummary.OrderTotal.Value.ToString, "Palladium", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                        Catch ex As Exception
                            ' Known service error texts are matched by substring and turned into
                            ' InvalidUserOperationException messages. Any other error is rethrown
                            ' unchanged. Both reach the outer Catch, which shows the dialog and
                            ' returns False.
                            If ex.Message.Contains("The remote name could not be resolved: 'http'") Then
                                Throw New InvalidUserOperationException("Invalid URL of Acumatica please set correct URL in Control Panel.")
                            ElseIf ex.Message.Contains("Invalid credentials. Please try again.") Then
                                Throw New InvalidUserOperationException("Invalid Username Or Password.")
                            ElseIf ex.Message.ToString.Contains("'Customer' cannot be found in the system") Then
                                Throw New InvalidUserOperationException("Customer cannot be found in the Acumatica system, Please add Customer in Acumatica.")
                            ElseIf ex.Message.ToString.Contains("'Inventory ID' cannot be found in the system.") Then
                                Throw New InvalidUserOperationException("Inventory ID cannot be found in the Acumatica system, Please add inventory item in Acumatica.")
                            ElseIf ex.Message.ToString.Contains("You have been logged out due to exceeding the number of users in the system.") Then
                                Throw New InvalidUserOperationException("Connection to Accumatica has failed. Please try again.")
                            Else : Throw ex : End If
                        End Try
                        ' Reached only after a successful submit; the credit limit refresh runs
                        ' before the Finally logout.
                        GetCustomerCreditLimitFromAcumatica()
                        Return True
                    Else
                        ' If ERP System is not Acumatica, so skip ERP sync
                        Return False
                    End If
                Else
                    ' If ERPAR is not activated, so skip ERP sync
                    Return False
                End If
            Else
                ' With integration off there is nothing to send, so the caller is told the step
                ' succeeded.
                Return True
            End If
        Catch exception As Exception
            ' Every failure ends here: options read errors, login errors, mapped service errors
            ' and errors from the credit limit refresh.
            mSystemVariables.ErrorDialog.Show(exception, Me, False)
            Return False
        Finally
            If syncData Then
                objContext.Logout()
            End If
            Try
                ' A failure while closing is ignored so it cannot replace the function's return
                ' value.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Runs only when the selected delivery method exists in tblDeliveryMethods, has Environ
    ''' enabled and is flagged for the current transaction type. If so, it checks the customer's
    ''' Street1, City, Postal Code and Phone. When any is blank, it names them in a message and
    ''' clears the delivery method selection. Any exception is swallowed silently.
    ''' </summary>
    Public Function CustomerDatavalidationForEnviron()
        Dim blnEnviron, blnSales, blnOrder As Boolean
        Dim blnOpen As Boolean = False
        Try
            blnOpen = (cn.State = ConnectionState.Open)
            If Not cn.State = ConnectionState.Open Then cn.Open()
            ' If no delivery method row matches, all three flags stay False and the customer check
            ' below is skipped.
            Dim cmdDelMethodsChecks As New SqlCommand("SELECT bitEnableEnviron, bitSalesInvoice, bitSalesOrder, strCourierOpt FROM tblDeliveryMethods WHERE strDelMethodCode = @SQstrDelCode", cn)
            cmdDelMethodsChecks.Parameters.AddWithValue("@SQstrDelCode", cboDelMethods.SelectedItem)
            Using rdrChecks As SqlDataReader = cmdDelMethodsChecks.ExecuteReader()
                If rdrChecks.HasRows Then
                    rdrChecks.Read()
                    blnEnviron = rdrChecks("bitEnableEnviron")
                    blnSales = rdrChecks("bitSalesInvoice")
                    blnOrder = rdrChecks("bitSalesOrder")
                    Dim strCourier As String = rdrChecks("strCourierOpt")
                End If
                rdrChecks.Close()
            End Using

            ' Sales orders need bitSalesOrder and invoices need bitSalesInvoice; other transaction
            ' types never trigger the check.
            If blnEnviron = True AndAlso ((TransactionType = SalesType.SalesOrder And blnOrder) Or (TransactionType = SalesType.Invoice And blnSales)) Then
                '' Validation for Customer Data, Customer Name,Customer Street1,Customer City,Customer PostalCode,Customer Phone none of this fields should be null when Courier will be Enabled.
                If Not cn.State = ConnectionState.Open Then cn.Open()
                Dim strCustDesc As String = ""
                Dim strAddress1 As String = ""
                Dim strAddress2 As String = ""
                Dim strSurburb As String = ""
                Dim strCity As String = ""
                Dim strCode As String = ""
                Dim strPhone As String = ""
                Dim cmdCust As New SqlCommand("SELECT strCustName, strCustDesc, strStreet1, strStreet2, strSuburb, strCity, strProvince, strPostal, strCountry, strPhone FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                cmdCust.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)
                ' When several rows match, the last one wins. When none match, the strings stay
                ' blank and every field is reported. A NULL column reads as blank.
                Using rdrCust As DataTableReader = JSqlCommand.ExecuteReader(cmdCust)
                    While rdrCust.Read
                        strCustDesc = rdrCust("strCustDesc").ToString()
                        strAddress1 = rdrCust("strStreet1").ToString()
                        strAddress2 = rdrCust("strStreet2").ToString()
                        strSurburb = rdrCust("strSuburb").ToString() & " " & rdrCust("strCity").ToString()
                        ' Only the city itself is checked; the province is not part of it.
                        strCity = rdrCust("strCity").ToString()
                        strCode = rdrCust("strPostal").ToString()
                        strPhone = rdrCust("strPhone").ToString()
                    End While
                    rdrCust.Close()
                End Using
                ' Each blank field adds "Name," to the list, so the text always ends in a comma.
                Dim empty As Boolean = False
                Dim missingValueText As String = ""

                If strAddress1.Trim.Length = 0 Then
                    empty = True
                    missingValueText += "Street1,"
                End If
                If strCity.Trim.Length = 0 Then
                    empty = True
                    missingValueText += "City,"
                End If
                If strCode.Trim.Length = 0 Then
                    empty = True
                    missingValueText += "Postal Code,"
                End If
                If strPhone.Trim.Length = 0 Then
                    empty = True
                    missingValueText += "Phone Number,"
                End If

                ' Splitting on the trailing comma leaves an empty last element, so the real names
                ' end at index Length − 2. For "Street1,City,Phone Number," this builds "Street1,
                ' City and Phone Number"; a single name stands alone. With no blanks the split
                ' gives one empty element and the loop does not run.
                Dim missingValues As String() = missingValueText.Split(",")
                missingValueText = ""
                For i = 0 To missingValues.Length - 2

                    If i = 0 Then
                        missingValueText += missingValues(i)
                    ElseIf i = missingValues.Length - 2 Then
                        missingValueText += " and " + missingValues(i)
                    Else
                        missingValueText += ", " + missingValues(i)
                    End If

                Next
                ''  Incase Courier has been activated then below validation will be performed
                If empty Then
                    MessageBox.Show("Your System Administrator has determined that " + missingValueText + " within the " + PL_NameCustomer + " Masterfile cannot be left Blank when the Courier Integration has been Activated. Please add the appropriate " + missingValueText + " and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' Clearing the selection forces the user to choose a delivery method again
                    ' after fixing the customer record.
                    cboDelMethods.SelectedIndex = -1
                End If
            End If
        Catch ex As Exception
        Finally
            Try
                ' Closes cn only if this method opened it, so a caller's open connection is left
                ' open.
                If Not blnOpen Then If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Finds an active inventory row whose part number or either barcode equals strPartNumber and
    ''' returns a stock location name for it. ExecuteScalar gives Nothing when no row matches, and
    ''' the first row's value when several match. An empty string means a row matched but no
    ''' location applied. On error the dialog is shown and "" is returned.
    ''' </summary>
    Public Function FetchInvLocation(ByVal strPartNumber As String, Optional ByVal blnOverride As Boolean = False, Optional ByVal strLocName As String = "", Optional ByVal blnESubmit As Boolean = False) As String
        Dim strLoc As String = ""
        Dim blnOpen As Boolean = False
        Try
            If cn.State = ConnectionState.Open Then
                blnOpen = True
            Else
                cn.Open()
            End If

            ' Type 5 parts and systems with users in tblUsers get the default location from
            ' tblInvLoc. Only when tblUsers is empty is the part's own default tblInvExt location
            ' used.
            If blnESubmit Then
                Dim cmdExtInvLoc = New SqlCommand("SELECT ISNULL(CASE WHEN INV.intType = 5 THEN ISNULL((SELECT strLocName FROM tblInvLoc WHERE bitDefault = 1),'') ELSE CASE WHEN ISNULL((SELECT COUNT(strUserName) FROM tblUsers (NOLOCK)),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE ISNULL((SELECT strLocName FROM tblInvLoc WHERE bitDefault = 1),'') END END,'') FROM tblInv (NOLOCK) INV WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0)", cn)
                cmdExtInvLoc.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                strLoc = cmdExtInvLoc.ExecuteScalar()
            Else
                ' Type 5 parts return the requested location name directly. With no users, the
                ' part's default tblInvExt location is used. Otherwise the part's tblInvExt row
                ' for the requested location is joined. An inactive joined row falls back to the
                ' part's default location. A missing joined row yields NULL, which the outer
                ' ISNULL turns into "".
                Dim cmdExtInvLoc = New SqlCommand("Select ISNULL(Case When INV.intType = 5 Then @SQDefLocName Else Case When ISNULL((Select COUNT(strUserName) From tblUsers (NOLOCK)),0) = 0 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE CASE WHEN ISNULL(IE.bitInactive,0) = 1 THEN ISNULL((SELECT EXT.strLocName FROM tblInvExt (NOLOCK) EXT WHERE EXT.strPartNumber = INV.strPartNumber AND EXT.bitDefault = 1),'') ELSE IE.strLocName END END END,'') FROM tblInv (NOLOCK) INV LEFT JOIN tblInvExt (NOLOCK) IE ON INV.strPartNumber = IE.strPartNumber AND IE.strLocName = @SQDefLocName WHERE (INV.strPartNumber = @SQPartNumber OR INV.strBarCode = @SQPartNumber OR INV.strBarCode2 = @SQPartNumber) AND (INV.bitInactive = 0)", cn)
                cmdExtInvLoc.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
                ' strLocName is used only when blnOverride is True and only in this branch;
                ' otherwise the form's strDefaultInvLocation is the requested location.
                If blnOverride Then
                    cmdExtInvLoc.Parameters.AddWithValue("@SQDefLocName", strLocName)
                Else
                    cmdExtInvLoc.Parameters.AddWithValue("@SQDefLocName", strDefaultInvLocation)
                End If
                strLoc = cmdExtInvLoc.ExecuteScalar()
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not blnOpen Then If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' strLoc keeps its initial "" when the query fails, and becomes Nothing when no part
        ' matched.
        Return strLoc
    End Function

End Class
End Namespace
