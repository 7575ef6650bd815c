' Holds two parts of the sales form's logic: refreshing linked CRM document details, and pushing a
' saved invoice or sales order to a courier integration through generated service classes. The
' integration reads the chosen delivery method's settings and builds a WBHInfo object from those
' settings, the customer row and the document's parcel address, then submits it. Only if that
' reply code is accepted does it read every parcel dimension row into a WBDInfo array and submit
' that in a second call. The delivery method's bitMethod column decides whether the Live or Test
' service classes are used, and the same side is used for both calls. All queries share the form's
' cn connection and use txtDocNumber and txtCustNumber as keys.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common.Enums
Imports Palladium.ViewModels
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "CRM Update CRM Document Details"
    ''' <summary>
    ''' Sends the current document number, the stored strSalesFQDocNumber and the customer number to
    ''' the CRM view model. They are tagged with the description of the ARSalesTypeCRM value that
    ''' matches the transaction type, and the CRM activity details for the same customer and
    ''' document are then reloaded. Nothing runs when strSalesFQDocNumber is null or empty.
    ''' </summary>
    Private Sub UpdateCRMDocumentDetails()
        Try
            If Not String.IsNullOrEmpty(strSalesFQDocNumber) Then
                ' A transaction type other than invoice, sales order or quote matches no case, so
                ' no update is sent, but the activity details below are still reloaded.
                Select Case TransactionType
                    Case SalesType.Invoice
                        crmWinDBCallViewModel.UpdateCRMDocumentDetails(txtDocNumber.Text, strSalesFQDocNumber, CommonFunctions.GetDescription(ARSalesTypeCRM.tINV_REF), txtCustNumber.Text)
                    Case SalesType.SalesOrder
                        crmWinDBCallViewModel.UpdateCRMDocumentDetails(txtDocNumber.Text, strSalesFQDocNumber, CommonFunctions.GetDescription(ARSalesTypeCRM.tORD_REF), txtCustNumber.Text)
                    Case SalesType.Quote
                        crmWinDBCallViewModel.UpdateCRMDocumentDetails(txtDocNumber.Text, strSalesFQDocNumber, CommonFunctions.GetDescription(ARSalesTypeCRM.tQUO_REF), txtCustNumber.Text)
                End Select
                GetCRMActivityDetails(txtCustNumber.Text, txtDocNumber.Text)
            End If
        Catch ex As Exception
            ' Failures are reported through ErrorDialog.ShowDialog and not rethrown, so the caller
            ' never receives an exception from this method.
            ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns True only when both submissions come back with accepted reply codes and the audit
    ''' flag has been written. When the delivery method is not found or has bitEnableEnviron off, it
    ''' returns the Boolean default, False. It also returns False after any exception, which the
    ''' outer handler shows to the user instead of rethrowing.
    ''' </summary>
    Private Function EnvironIntegrationProcess() As Boolean
        Try
            ' Set from the delivery method's bitMethod column. True selects the Live service
            ' classes for every call below, and False selects the Test ones.
            Dim isWBHPushComplete As Boolean = False
            Dim flagEnableEnviron As Boolean
            Dim strFinalCourierAccNo, strFinalWBHeaderAccNo, strFinalCustomerRef As String
            Dim strCourrierOpts As String
            Dim strCourrierSenderAccNo As String
            Dim strCourrierSenderContactPerson As String
            Dim strCourrierSenderCompany As String
            Dim strCourrierSenderAdd1 As String
            Dim strCourrierSenderAdd2 As String
            Dim strCourrierSenderAdd3 As String
            Dim strCourrierSenderAdd4 As String
            Dim strCourrierSenderAdd5 As String
            Dim strCourrierSenderWebsite As String
            Dim strCourrierSenderHomeTel As String
            Dim strCourrierSenderWorkTel As String
            Dim strCourrierServiceType As String
            Dim strCourrierStoreCode As String
            Dim strCourrierPrefix As String
            Dim strWaybill As String

            ' cn is the form's shared connection. Each query in this method opens it only if it is
            ' not already open, and it is left open afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdGetDeliveryMethodInfo As New SqlClient.SqlCommand("SELECT * FROM tblDeliveryMethods WHERE strDelMethodCode = @SQstrDelCode", cn)
            cmdGetDeliveryMethodInfo.Parameters.AddWithValue("@SQstrDelCode", cboDelMethods.SelectedItem)

            ' A SqlDataReader keeps cn busy until it is closed. The Using block closes it before
            ' the later commands run on the same connection.
            Using rdrDeliveryMethodInfo As SqlDataReader = cmdGetDeliveryMethodInfo.ExecuteReader
                ' Only the first matching row is read. With no row, flagEnableEnviron stays False
                ' and the whole integration is skipped.
                If rdrDeliveryMethodInfo.HasRows = True Then
                    rdrDeliveryMethodInfo.Read()
                    flagEnableEnviron = rdrDeliveryMethodInfo.Item("bitEnableEnviron")
                    If rdrDeliveryMethodInfo.Item("bitMethod") = True Then
                        isWBHPushComplete = True
                    End If
                    strCourrierOpts = rdrDeliveryMethodInfo.Item("strCourierOpt")
                    strCourrierSenderAccNo = rdrDeliveryMethodInfo.Item("strCourierSenderAccNo")
                    strCourrierSenderContactPerson = rdrDeliveryMethodInfo.Item("strCourierSenderContactPerson")
                    strCourrierSenderCompany = rdrDeliveryMethodInfo.Item("strCourierSenderCompany")
                    strCourrierSenderAdd1 = rdrDeliveryMethodInfo.Item("strCourierSenderAdd1")
                    strCourrierSenderAdd4 = rdrDeliveryMethodInfo.Item("strCourierSenderAdd4")
                    strCourrierSenderAdd5 = rdrDeliveryMethodInfo.Item("strCourierSenderAdd5")
                    strCourrierSenderWebsite = rdrDeliveryMethodInfo.Item("strCourierSenderWebsite")
                    strCourrierSenderWorkTel = rdrDeliveryMethodInfo.Item("strCourierSenderWorkTel")
                    strCourrierServiceType = rdrDeliveryMethodInfo.Item("strCourierServiceType")
                    strCourrierStoreCode = rdrDeliveryMethodInfo.Item("strCourierStoreCode")
                    ' Only the prefix goes through ToString, so a database null prefix becomes an
                    ' empty string.
                    strCourrierPrefix = rdrDeliveryMethodInfo.Item("strCourierPrefix").ToString
                End If
                rdrDeliveryMethodInfo.Close()
            End Using

            If flagEnableEnviron = True Then


                ' Declared as Object so the Live and Test WBHInfo classes, which are separate
                ' types, can share the property assignments below through late binding.
                Dim objWBHInfo As Object
                If isWBHPushComplete = True Then
                    objWBHInfo = New WBHServiceLive.WBHInfo
                Else
                    objWBHInfo = New WBHServiceTest.WBHInfo
                End If

                ' The waybill number is the courier prefix followed by the segment of the document
                ' number after its first hyphen. For example, prefix "AB" and document "INV-00042"
                ' split into {"INV", "00042"} and give "AB00042". The document number must contain
                ' a hyphen for index 1 to exist.
                Dim strInvoiceArray() As String = txtDocNumber.Text.Split("-"c)

                strFinalWBHeaderAccNo = strCourrierPrefix + strInvoiceArray(1)

                strFinalCustomerRef = txtReference.Text
                objWBHInfo.WaybillNo = strFinalWBHeaderAccNo
                objWBHInfo.SenderAdd1 = strCourrierSenderAdd1
                objWBHInfo.SenderAdd2 = strCourrierSenderAdd2
                objWBHInfo.SenderAdd3 = strCourrierSenderAdd3
                objWBHInfo.SenderAdd4 = strCourrierSenderAdd4
                objWBHInfo.SenderAdd5 = strCourrierSenderAdd5
                objWBHInfo.SenderAccNo = strCourrierSenderAccNo
                objWBHInfo.SenderSite = strCourrierSenderWebsite
                objWBHInfo.SenderCompany = strCourrierSenderCompany
                objWBHInfo.SenderWorkTel = strCourrierSenderWorkTel
                objWBHInfo.SenderHomeTel = strCourrierSenderHomeTel
                objWBHInfo.ServiceType = strCourrierServiceType
                objWBHInfo.StoreCode = strCourrierStoreCode
                objWBHInfo.CustomerRef = strFinalCustomerRef

                Dim strReceiverCompany As String = ""
                Dim strReceiverContactPerson As String = ""
                Dim strReceiverCell As String = ""
                Dim strReceiverAdd1 As String = ""
                Dim strReceiverAdd2 As String = ""
                Dim strReceiverAdd3 As String = ""
                Dim strReceiverAdd4 As String = ""
                Dim strReceiverAdd5 As String = ""
                Dim strMisc As String

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Reads the receiver's company description, contact and phone from the customer
                ' whose strCustName equals the customer number on the form.
                Dim cmdGetCustInfo As New SqlClient.SqlCommand("SELECT strCustName, strCustDesc, dbo.fnStripNonNumerics(strPhone) AS strPhone, strContact FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                cmdGetCustInfo.Parameters.AddWithValue("@SQCustID", txtCustNumber.Text)

                Using rdrCustInfo As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdGetCustInfo)
                    If rdrCustInfo.HasRows = True Then
                        rdrCustInfo.Read()
                        strReceiverCompany = rdrCustInfo.Item("strCustDesc")
                        strReceiverContactPerson = rdrCustInfo.Item("strContact")
                        strReceiverCell = rdrCustInfo.Item("strPhone")
                        strMisc = rdrCustInfo.Item("strCustName")
                    End If
                    rdrCustInfo.Close()
                End Using

                ' The receiver address comes from the parcel table for the document type: invoices
                ' use tblInvoiceDocParcels and sales orders use tblOrderDocParcels, both keyed by
                ' document number. Only the first parcel row's address is used. If there is no
                ' row, the address fields stay empty strings.
                Dim strSQL As String = ""
                If TransactionType = SalesType.Invoice Then
                    strSQL = "SELECT strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5 FROM tblInvoiceDocParcels WHERE strInvDocID = @strInvDocID"
                ElseIf TransactionType = SalesType.SalesOrder Then
                    strSQL = "SELECT strReceiverAddr1, strReceiverAddr2, strReceiverAddr3, strReceiverAddr4, strReceiverAddr5 FROM tblOrderDocParcels WHERE strOrdDocID = @strInvDocID"
                End If

                Dim cmdGetInvParcels As New SqlClient.SqlCommand(strSQL, cn)
                cmdGetInvParcels.Parameters.AddWithValue("@strInvDocID", txtDocNumber.Text)

                Using rdrInvParcels As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdGetInvParcels)
                    If rdrInvParcels.HasRows = True Then
                        rdrInvParcels.Read()
                        strReceiverAdd1 = rdrInvParcels.Item("strReceiverAddr1")
                        strReceiverAdd2 = rdrInvParcels.Item("strReceiverAddr2")
                        strReceiverAdd3 = rdrInvParcels.Item("strReceiverAddr3")
                        strReceiverAdd4 = rdrInvParcels.Item("strReceiverAddr4")
                        strReceiverAdd5 = rdrInvParcels.Item("strReceiverAddr5")
                    End If
                    rdrInvParcels.Close()
                End Using

                objWBHInfo.ReceiverCompany = strReceiverCompany
                objWBHInfo.ReceiverContactPerson = strReceiverContactPerson
                objWBHInfo.ReceiverCell = strReceiverCell
                objWBHInfo.ReceiverAdd1 = strReceiverAdd1
                objWBHInfo.ReceiverAdd2 = strReceiverAdd2
                objWBHInfo.ReceiverAdd3 = strReceiverAdd3
                objWBHInfo.ReceiverAdd4 = strReceiverAdd4
                objWBHInfo.ReceiverAdd5 = strReceiverAdd5
                objWBHInfo.Misc = strMisc

                ' The submit object is chosen from the same Live or Test side as objWBHInfo, so
                ' the info object matches the service that receives it.
                Dim objSetWBH As Object
                If isWBHPushComplete = True Then
                    objSetWBH = New WBHServiceLive.SetWBH
                Else
                    objSetWBH = New WBHServiceTest.SetWBH
                End If

                ' strAdd is read after the call as the reply code that decides whether the
                ' dimensions are sent. strAmt is not used afterwards.
                Dim strAdd As String = ""
                Dim strAmt As String = ""
                Try
                    objSetWBH.submitWBH(objWBHInfo, strAdd, strAmt)
                Catch exWBH As Exception
                    If exWBH.Message.Contains("Unable to connect to the remote server") Then
                        Throw New InvalidUserOperationException("Internet is not available, Please check Internet connection.")
                    End If
                    If exWBH.Message.Contains("The request failed with HTTP status 404: Not Found.") Then
                        Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    End If
                    If exWBH.Message.Contains("Server did not recognize the value of HTTP Header SOAPAction: http://tempuri.org/submitWBH.") Then
                        Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    End If
                    If exWBH.Message.Contains("Invalid URI: The format of the URI could not be determined.") Then
                        Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    End If
                    If exWBH.Message.Contains("Invalid URI: The Authority/Host could not be parsed.") Then
                        Throw New InvalidUserOperationException("Invalid setWBH URl, Please set correct URl.")
                    End If
                    Throw exWBH
                End Try
                ' Reply codes "0000" and "0001" both let the parcel dimensions be sent. Any other
                ' code stops here with a failure message, and the method returns False once the
                ' outer handler has shown it.
                If strAdd = "0000" Or strAdd = "0001" Then


                    Dim iCount As Integer = 0
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim strDimSQL As String = ""

                    ' The count query uses the order dimensions table for every transaction type
                    ' other than invoice.
                    If TransactionType = SalesType.Invoice Then
                        strDimSQL = "SELECT COUNT(*) FROM tblInvoiceDocParcelsDimensions WHERE strInvDocID = @strInvDocID"
                    Else
                        strDimSQL = "SELECT COUNT(*) FROM tblOrderDocParcelsDimensions WHERE strOrdDocID = @strInvDocID"
                    End If


                    Dim cmdGetInvParcelsDimensionCount As New SqlClient.SqlCommand(strDimSQL, cn)
                    cmdGetInvParcelsDimensionCount.Parameters.AddWithValue("@strInvDocID", txtDocNumber.Text)
                    ' ExecuteScalar returns the row count as an Object, which is converted
                    ' implicitly to Integer for sizing the arrays.
                    iCount = cmdGetInvParcelsDimensionCount.ExecuteScalar

                    ' Both arrays get upper bound iCount - 1, which means iCount elements. With 3
                    ' dimension rows they hold indices 0 to 2, and with no rows the bound of -1
                    ' gives empty arrays. Only the array for the chosen side is filled and sent.
                    Dim aWBD(iCount - 1) As WBDServiceLive.WBDInfo
                    Dim aWBDTest(iCount - 1) As WBDServiceTest.WBDInfo
                    Dim iLoopCount As Integer = 0

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim strDimSQL2 As String = ""
                    If TransactionType = SalesType.Invoice Then
                        strDimSQL2 = "SELECT * FROM tblInvoiceDocParcelsDimensions WHERE strInvDocID = @strInvDocID"
                    ElseIf TransactionType = SalesType.SalesOrder Then
                        strDimSQL2 = "SELECT * FROM tblOrderDocParcelsDimensions WHERE strOrdDocID = @strInvDocID"
                    End If
                    Dim cmdGetInvParcelsDimension As New SqlClient.SqlCommand(strDimSQL2, cn)
                    cmdGetInvParcelsDimension.Parameters.AddWithValue("@strInvDocID", txtDocNumber.Text)

                    Using rdrGetInvParcelsDimension As DataTableReader = Global.Palladium.Controls.JSqlCommand.ExecuteReader(cmdGetInvParcelsDimension)
                        ' Each dimension row fills the next array slot in reading order. Parcel
                        ' numbers start at 1, so the row at index 0 becomes parcel 1, and every
                        ' element carries the same waybill number as the header.
                        Do While rdrGetInvParcelsDimension.Read
                            If isWBHPushComplete = True Then
                                aWBD(iLoopCount) = New WBDServiceLive.WBDInfo
                                aWBD(iLoopCount).Height = rdrGetInvParcelsDimension.Item("decHeight")
                                aWBD(iLoopCount).Width = rdrGetInvParcelsDimension.Item("decWidth")
                                aWBD(iLoopCount).WaybillNo = strFinalWBHeaderAccNo
                                aWBD(iLoopCount).Length = rdrGetInvParcelsDimension.Item("decLength")
                                aWBD(iLoopCount).Mass = rdrGetInvParcelsDimension.Item("decMass")
                                aWBD(iLoopCount).Parcel = iLoopCount + 1
                            Else
                                aWBDTest(iLoopCount) = New WBDServiceTest.WBDInfo
                                aWBDTest(iLoopCount).Height = rdrGetInvParcelsDimension.Item("decHeight")
                                aWBDTest(iLoopCount).Width = rdrGetInvParcelsDimension.Item("decWidth")
                                aWBDTest(iLoopCount).WaybillNo = strFinalWBHeaderAccNo
                                aWBDTest(iLoopCount).Length = rdrGetInvParcelsDimension.Item("decLength")
                                aWBDTest(iLoopCount).Mass = rdrGetInvParcelsDimension.Item("decMass")
                                aWBDTest(iLoopCount).Parcel = iLoopCount + 1
                            End If
                            iLoopCount = iLoopCount + 1
                        Loop
                        rdrGetInvParcelsDimension.Close()
                    End Using


                    Dim strWBDAdd As String = ""
                    Dim strWBDAmt As String = ""
                    ' The detail call uses typed Live or Test classes, so each side passes its own
                    ' array rather than sharing one through late binding.
                    Try
                        If isWBHPushComplete = True Then
                            Dim objSetWBD As New WBDServiceLive.SetWBD
                            objSetWBD.submitWBD(aWBD, strWBDAdd, strWBDAmt)
                        Else
                            Dim objSetWBD As New WBDServiceTest.SetWBD
                            objSetWBD.submitWBD(aWBDTest, strWBDAdd, strWBDAmt)
                        End If

                        ' flagAdjustInv is cleared as soon as submitWBD returns without an
                        ' exception, before its reply code is checked.
                        flagAdjustInv = False
                    Catch exWBD As Exception
                        ' Uses the same message mapping as the header submission, with the detail
                        ' service named in the messages.
                        If exWBD.Message.Contains("Unable to connect to the remote server") Then
                            Throw New InvalidUserOperationException("Internet is not available, Please check Internet connection.")
                        End If
                        If exWBD.Message.Contains("The request failed with HTTP status 404: Not Found.") Then
                            Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                        End If
                        If exWBD.Message.Contains("Server did not recognize the value of HTTP Header SOAPAction: http://tempuri.org/submitWBD.") Then
                            Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                        End If
                        If exWBD.Message.Contains("Invalid URI: The format of the URI could not be determined.") Then
                            Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                        End If
                        If exWBD.Message.Contains("Invalid URI: The Authority/Host could not be parsed.") Then
                            Throw New InvalidUserOperationException("Invalid setWBD URl, Please set correct URl.")
                        End If
                        Throw exWBD
                    End Try

                    ' Unlike the header reply, only "0000" counts as success here. On success the
                    ' waybill number is shown to the user, and the document's
                    ' bitShipmentsAuditTrail flag is set before returning True.
                    If strWBDAdd = "0000" Then
                        MessageBox.Show("Information passed successfully." + vbNewLine + "Waybill Number: " & objWBHInfo.WaybillNo, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' Sales orders update tblOrderDoc and invoices update tblInvoiceDoc. Any
                        ' other transaction type skips the update but still returns True.
                        If TransactionType = SalesType.SalesOrder Then
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim cmdUpdateAuditTrail As New SqlClient.SqlCommand("update tblOrderDoc set bitShipmentsAuditTrail = 1 where strOrdDocId=@strOrdDocId", cn)
                            cmdUpdateAuditTrail.Parameters.AddWithValue("@strOrdDocId", txtDocNumber.Text)
                            cmdUpdateAuditTrail.ExecuteNonQuery()
                        ElseIf TransactionType = SalesType.Invoice Then
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            Dim cmdUpdateAuditTrail As New SqlClient.SqlCommand("update tblInvoiceDoc set bitShipmentsAuditTrail = 1 where strInvDocID=@strInvDocID", cn)
                            cmdUpdateAuditTrail.Parameters.AddWithValue("@strInvDocID", txtDocNumber.Text)
                            cmdUpdateAuditTrail.ExecuteNonQuery()
                        End If
                        Return True
                    Else
                        ' A detail reply other than "0000" is reported with the same failure
                        ' message as a rejected header reply.
                        Throw New InvalidUserOperationException("Connection to DawnWing has failed. Please try again.")
                    End If
                Else
                    Throw New InvalidUserOperationException("Connection to DawnWing has failed. Please try again.")
                End If
            End If
        Catch ex As Exception
            ' Every exception raised above, including the InvalidUserOperationException messages,
            ' ends here. After the error is shown, the function falls through and returns False.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Function
End Class
End Namespace
