' Notifies pending purchase-quote approvers by SMS and email and can attach a requisition PDF; it
' also computes a grid line's cost variance and edits a line's dimension profile.
' SendNotificatioToPOApprover fills the message templates for each approver row. It queues SMS
' text through SendSMSNotificationForPOApproval and mails through clEmail, optionally attaching
' the file that GeneratePDFForRequisition exports. CalculateCostVariance compares a line's unit
' value against three reference costs and can reset the price and call itself again.
' LoadDimensions edits the dimension profiles held in DimensionsList, writes the resulting
' quantity back to the grid and re-runs FlxAfterEdit. Several of these methods open and close the
' shared connection cn.
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Windows.Forms.DialogResult
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form


#Region " SEND NOTIFICATION FROM SMS AND EMAIL "
    ''' <summary>
    ''' Each row of dt is one approver, and only rows whose strDocStatus equals the Pending name are
    ''' notified. The SMS and email checks are independent, so one approver may get both.
    ''' </summary>
    Private Sub SendNotificatioToPOApprover(dt As DataTable, Optional blnIsRequiredToGeneratePDF As Boolean = False)

        Dim ClPOApprover As New ClPOApprovers
        Dim dtNotificationMessages As DataTable
        ' The templates are read once before the loop, and row 0 supplies both NotificationSMS and
        ' NotificationEMAIL for every approver. An empty result fails at the first Rows(0) access.
        dtNotificationMessages = ClPOApprover.GetNotificationMessages(0, 1) 'SMS notification message
        For intRowCount As Integer = 0 To dt.Rows.Count - 1

            'send notification to PQ approver only whose status is pending and set their notification preference as SMS 
            If dt.Rows(intRowCount)("strDocStatus") = ClPOApprovers.PQUserApprovalStatus.Pending.ToString() Then

                ' Contains is case-sensitive and matches substrings, so a preference value holding
                ' both "SMS" and "EMAIL" triggers both branches.
                Dim blnIsSMSPreference As Boolean = dt.Rows(intRowCount)("PreferredNotification").ToString().Contains("SMS")

                If blnIsSMSPreference Then 'send SMS notification
                    Dim strApproverCellNo As String = ""
                    Try
                        ' Lookup errors are swallowed and Nothing becomes an empty string, so an
                        ' approver with no cell number is silently skipped by the length test
                        ' below.
                        strApproverCellNo = Trim(ClPOApprover.GetApproverCellNumber(dt.Rows(intRowCount)("strUserName")))
                        If strApproverCellNo Is Nothing Then strApproverCellNo = ""
                    Catch
                        strApproverCellNo = ""
                    End Try

                    If strApproverCellNo.Length > 0 Then

                        Dim strSMSMessage As String = dtNotificationMessages.Rows(0)("NotificationSMS")

                        ' The tokens are *NN* for the document number, *DD* for today's short
                        ' date, *UU* for the requisition creator, *TT* for the total, *PP* for the
                        ' supplier number and *MM* for the supplier name. The SMS version puts the
                        ' unformatted nudTotal text into *TT*.
                        strSMSMessage = Replace(strSMSMessage, "*NN*", txtDocNumber.Text)
                        strSMSMessage = Replace(strSMSMessage, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                        strSMSMessage = Replace(strSMSMessage, "*UU*", dt.Rows(intRowCount)("strRequisitionCreatedUName"))
                        strSMSMessage = Replace(strSMSMessage, "*TT*", nudTotal.Text)
                        strSMSMessage = Replace(strSMSMessage, "*PP*", dt.Rows(intRowCount)("strSupplierNumber"))
                        strSMSMessage = Replace(strSMSMessage, "*MM*", dt.Rows(intRowCount)("strSupplierName"))
                        SendSMSNotificationForPOApproval(strApproverCellNo, strSMSMessage)

                    End If
                End If

                Dim blnIsEmailPreference As Boolean = dt.Rows(intRowCount)("PreferredNotification").ToString().Contains("EMAIL")

                If blnIsEmailPreference Then 'send email notification
                    Dim strApproverEmailAddress As String = ""

                    Try
                        strApproverEmailAddress = Trim(ClPOApprover.GetApproverEmailAddress(dt.Rows(intRowCount)("strUserName")))
                        If strApproverEmailAddress Is Nothing Then strApproverEmailAddress = ""
                    Catch
                        strApproverEmailAddress = ""
                    End Try

                    If (strApproverEmailAddress.Length > 0) Then
                        Dim oEmail As New clEmail
                        Dim strMailMsg As String = dtNotificationMessages.Rows(0)("NotificationEMAIL")

                        strMailMsg = Replace(strMailMsg, "*NN*", txtDocNumber.Text)
                        strMailMsg = Replace(strMailMsg, "*DD*", FormatDateTime(Now, DateFormat.ShortDate))
                        strMailMsg = Replace(strMailMsg, "*UU*", dt.Rows(intRowCount)("strRequisitionCreatedUName"))

                        ' A visible exchange control suppresses the home currency symbol.
                        ' Otherwise it is prefixed, so a total of 1234.5 becomes "Total: " plus
                        ' the symbol and 1,234.50 under a culture that groups with commas.
                        If nudExchange.Visible Then
                            strMailMsg = Replace(strMailMsg, "*TT*", "Total: " & FormatNumber(CDec(nudTotal.Text), 2))
                        Else
                            strMailMsg = Replace(strMailMsg, "*TT*", "Total: " & mSystemVariables.PL_HomeCurrencySymbol & FormatNumber(CDec(nudTotal.Text), 2))
                        End If

                        strMailMsg = Replace(strMailMsg, "*PP*", dt.Rows(intRowCount)("strSupplierNumber"))
                        strMailMsg = Replace(strMailMsg, "*MM*", dt.Rows(intRowCount)("strSupplierName"))

                        Dim strAttchmentFilePath As String = ""
                        ' The PDF is regenerated for every email recipient, overwriting the same
                        ' file each time. On failure GeneratePDFForRequisition returns "", and the
                        ' mail is still sent with that empty attachment path.
                        If blnIsRequiredToGeneratePDF Then
                            strAttchmentFilePath = GeneratePDFForRequisition()
                        End If

                        oEmail.SendMail(strApproverEmailAddress, "Purchase Quote Approval", strMailMsg, strAttchmentFilePath, Nothing, True, False)
                    End If
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Queues the message as a row in tblSMSMessages, then asks clSMSGateway to send and receive.
    ''' An insert error is shown in the error dialog without stopping the gateway call.
    ''' </summary>
    Private Sub SendSMSNotificationForPOApproval(strCellNo As String, strMessage As String)
        Try

            Dim cmdSMS As SqlCommand
            ' The Finally below closes cn whether or not it was open before this method ran.
            If cn.State <> ConnectionState.Open Then cn.Open()

            cmdSMS = New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy," &
                                    "dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES " &
                                    "(@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)
            cmdSMS.Parameters.AddWithValue("@strCellNumber", strCellNo)
            cmdSMS.Parameters.AddWithValue("@strMessage", strMessage)
            cmdSMS.Parameters.AddWithValue("@strSentBy", "System")

            ' The row is stored with no sent date, not processed and not a reply, and the
            ' database's GetDate() stamps dteEntered.
            cmdSMS.Parameters.AddWithValue("@dteSent", DBNull.Value)

            cmdSMS.Parameters.AddWithValue("@strServerID", "")
            cmdSMS.Parameters.AddWithValue("@bitProcessed", False)
            cmdSMS.Parameters.AddWithValue("@bitReply", False)
            cmdSMS.ExecuteNonQuery()


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' This is a separate Try, so gateway errors are reported on their own and run even after a
        ' failed insert.
        Try
            Dim oGateway As New clSMSGateway
            oGateway.uSendAndReceive()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub
    ''' <summary>
    ''' Loads the report named by clFormsSets.RQ and fills it from uFillData. It sets company
    ''' parameters from tblCompany and exports a PDF into the internet cache folder, optionally
    ''' encrypting it with the vendor password. It returns the file path, or "" after showing any
    ''' error. The Finally closes and disposes the report on every path.
    ''' </summary>
    Private Function GeneratePDFForRequisition() As String
        Dim RP As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            Dim Email As New clEmail
            Dim FormsSets As New clFormsSets()              'New Instance Of Form Printing
            Dim strReportName As String = FormsSets.RQ      'get path for requisition report.....

            RP = New CrystalDecisions.CrystalReports.Engine.ReportDocument()
            ' OpenReportByTempCopy makes the engine work on a temporary copy rather than the
            ' report file itself.
            RP.Load(strReportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)          'Load Path

            Dim ds As dsPurchases = uFillData(mSysVariables.PL_LogoAPQuotes)

            ' An empty first table raises NoDataFoundException, which the Catch below turns into a
            ' shown error and an "" return.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Global.Palladium.Common.Helpers.NoDataFoundException("The report requested was blank and therefore cancelled.") 'No Data Exception
            End If

            RP.SetDataSource(ds)                        'Fill Data Set to Report
            ' Opens cn here if it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only the first tblCompany row is read, and columns are taken by position: 0 to 5 for
            ' name and address, then 7 to 12 for phones, fax, email and the CK and VAT numbers,
            ' with index 6 never used. Only CoName has its own Try, so a null or failing value in
            ' any later column aborts the whole export.
            Dim da As New SqlCommand("SELECT * FROM tblCompany", cn)          'Company Set Up
            Using dr As SqlDataReader = da.ExecuteReader
                If Not dr.HasRows Then Throw New Global.Palladium.Common.Helpers.NoDataFoundException("Company Info is Missing.")
                dr.Read()

                'Add Company Address to Report.....
                Try
                    Dim oField As New CrystalDecisions.Shared.ParameterValues
                    oField.AddValue(CStr(dr(0)))
                    RP.ParameterFields("CoName").CurrentValues = oField
                Catch : End Try

                Dim oField1 As New CrystalDecisions.Shared.ParameterValues
                oField1.AddValue(CStr(dr(1)))
                RP.ParameterFields("CoAddress1").CurrentValues = oField1

                Dim oField2 As New CrystalDecisions.Shared.ParameterValues
                oField2.AddValue(CStr(dr(2)))
                RP.ParameterFields("CoAddress2").CurrentValues = oField2

                Dim oField3 As New CrystalDecisions.Shared.ParameterValues
                oField3.AddValue(CStr(dr(3)))
                RP.ParameterFields("CoCity").CurrentValues = oField3

                Dim oField4 As New CrystalDecisions.Shared.ParameterValues
                oField4.AddValue(CStr(dr(4)))
                RP.ParameterFields("CoProvince").CurrentValues = oField4

                Dim oField5 As New CrystalDecisions.Shared.ParameterValues
                oField5.AddValue(CStr(dr(5)))
                RP.ParameterFields("CoPostal").CurrentValues = oField5

                Dim oField6 As New CrystalDecisions.Shared.ParameterValues
                oField6.AddValue(CStr(dr(7)))
                RP.ParameterFields("CoPhone1").CurrentValues = oField6

                Dim oField7 As New CrystalDecisions.Shared.ParameterValues
                oField7.AddValue(CStr(dr(8)))
                RP.ParameterFields("CoPhone2").CurrentValues = oField7

                Dim oField8 As New CrystalDecisions.Shared.ParameterValues
                oField8.AddValue(CStr(dr(9)))
                RP.ParameterFields("CoFax").CurrentValues = oField8

                Dim oField9 As New CrystalDecisions.Shared.ParameterValues
                oField9.AddValue(CStr(dr(10)))
                RP.ParameterFields("CoEmail").CurrentValues = oField9

                Dim oField10 As New CrystalDecisions.Shared.ParameterValues
                oField10.AddValue(CStr(dr(11)))
                RP.ParameterFields("CoCK").CurrentValues = oField10

                Dim oField11 As New CrystalDecisions.Shared.ParameterValues
                oField11.AddValue(CStr(dr(12)))
                RP.ParameterFields("CoVAT").CurrentValues = oField11

                dr.Close()

            End Using

            ' The file is named after the document number, so repeated exports for the same
            ' document replace the earlier file.
            Dim strFilePath1 As String = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & txtDocNumber.Text & ".pdf"


            RP.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFilePath1)

            ' When PL_IsVendAttchEmailPassword is set, the exported file is encrypted in place,
            ' keyed by the vendor number with the Vendor password type.
            If PL_IsVendAttchEmailPassword Then
                clExportReports.EncryptPDF(strFilePath1, txtVendNumber.Text, clExportReports.EnumPasswordType.Vendor)
            End If

            Return strFilePath1

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Return ""
        Finally
            If RP IsNot Nothing Then
                RP.Close()
                RP.Dispose()
            End If
        End Try


    End Function
#End Region


    ''' <summary>
    ''' Row and bln_ShowWarning are untyped. The unit value comes from one of two sources. If tax is
    ''' set up and column 15 holds a clTaxLine with tax included, it is the tax subtotal divided by
    ''' quantity column 4, rounded to 2 places; for example 115 / 10 gives 11.5. Otherwise it is the
    ''' price in column 10.
    ''' </summary>
    Private Sub CalculateCostVariance(ByVal Row, ByVal bln_ShowWarning)
        Dim blnIsWarn As Boolean = False
        Dim strErrorMessage As String = ""

        Dim dec_totalValueofOneItem As Decimal = 0.0
        If oTaxCodes.TaxNotSetup = False And flxPurchases(Row, 15) IsNot Nothing Then
            Dim oTaxline As Palladium.Common.Tax.clTaxLine = DirectCast(flxPurchases(Row, 15), Palladium.Common.Tax.clTaxLine)
            If oTaxline.ReturnTaxIncluded = True Then
                dec_totalValueofOneItem = Math.Round(oTaxline.ReturnSubTotal / CDec(flxPurchases(Row, 4)), 2)
            Else 'Return the Line Price....... 
                dec_totalValueofOneItem = flxPurchases(Row, 10)
            End If
        Else
            dec_totalValueofOneItem = flxPurchases(Row, 10)
        End If

        'Last Invoice Cost Variance ----------------------------------------------------------

        If dec_totalValueofOneItem > 0 And numLastInvioceCost.Value > 0 Then
            ' The variance is a percentage of the reference cost. A unit value of 11.5 against a
            ' last invoice cost of 10 gives (11.5 - 10) / 10 * 100 = 15. A unit value or cost of
            ' zero or below gives 0.
            numLastInvioceCostVar.Value = ((dec_totalValueofOneItem - numLastInvioceCost.Value) / numLastInvioceCost.Value) * 100
        Else
            numLastInvioceCostVar.Value = 0
        End If

        ' Only the last-invoice variance raises the warning and builds its message, and it uses a
        ' strict greater-than. A variance exactly equal to Dec_WarnPercent is therefore not
        ' flagged, and nothing is flagged unless B_IsWarn is True.
        If numLastInvioceCostVar.Value > Dec_WarnPercent And B_IsWarn = True Then
            numLastInvioceCostVar.ForeColor = Color.Red
            blnIsWarn = True
            strErrorMessage = "Your Purchase Price Variance Exceeds your Allowable tolerance of " & Math.Round(Dec_WarnPercent, 2) & "%." & vbCrLf & vbCrLf & PL_MessageDisplay & Environment.NewLine
        Else
            numLastInvioceCostVar.ForeColor = Color.Black
        End If

        'Average Cost Variance ---------------------------------------------------------------

        If (dec_totalValueofOneItem > 0 And numAverageCost.Value > 0) Then
            numAverageCostVar.Value = ((dec_totalValueofOneItem - numAverageCost.Value) / numAverageCost.Value) * 100
        Else
            numAverageCostVar.Value = 0
        End If

        ' The average-cost variance only colours its box and never triggers the dialog.
        If numAverageCostVar.Value > Dec_WarnPercent And B_IsWarn = True Then
            numAverageCostVar.ForeColor = Color.Red
        Else
            numAverageCostVar.ForeColor = Color.Black
        End If

        'Standard Cost Variance --------------------------------------------------------------

        If (dec_totalValueofOneItem > 0 And numStandardCost.Value > 0) Then
            numStandardCostVar.Value = ((dec_totalValueofOneItem - numStandardCost.Value) / numStandardCost.Value) * 100
        Else
            numStandardCostVar.Value = 0
        End If

        ' The standard-cost variance is treated the same way: colour only, no dialog.
        If numStandardCostVar.Value > Dec_WarnPercent And B_IsWarn = True Then
            numStandardCostVar.ForeColor = Color.Red
        Else
            numStandardCostVar.ForeColor = Color.Black
        End If

        ' Choosing Cancel puts the last invoice cost back into price column 10 and recomputes with
        ' bln_ShowWarning False, so no second dialog appears. On the untaxed path the recomputed
        ' last-invoice variance is then 0. Choosing OK records the row in List_exists_RowWarn, and
        ' a row is added again on every accepted warning.
        If blnIsWarn And bln_ShowWarning = True Then 'Warning to be shown
            If MessageBox.Show(strErrorMessage, Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
                'Return the Last Invoice Price 
                flxPurchases(Row, 10) = numLastInvioceCost.Value

                numLastInvioceCostVar.Value = 0
                numAverageCostVar.Value = 0
                numStandardCostVar.Value = 0

                numLastInvioceCostVar.ForeColor = Color.Black
                numAverageCostVar.ForeColor = Color.Black
                numStandardCostVar.ForeColor = Color.Black


                CalculateCostVariance(Row, False)
            Else
                List_exists_RowWarn.Add(Row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 55 holds the dimension profile code, and column 56 holds the GUID that ties the grid
    ''' line to its LineDimensionProfile entries in DimensionsList.
    ''' </summary>
    Private Sub LoadDimensions(ByVal Row As Integer)
        Dim oLoadDimensionsDialog As frmSalesDimensions = Nothing
        Try
            If (flxPurchases(Row, 55) = "") Then
                Throw New Global.Palladium.Common.Helpers.InvalidUserOperationException("Dimension Profile Not Set Up For This Item.")
            End If

            'Check that Line Dimensions is checked in the part
            Dim SQCommand As New SqlCommand("SELECT bitDimProPurchases FROM tblInv WHERE strPartNumber = @SQPartNumber", cn)
            SQCommand.Parameters.AddWithValue("@SQPartNumber", CStr(flxPurchases(Row, 1)))
            ' If the part is not found, ExecuteScalar gives Nothing and CBool turns it into False.
            ' The method then returns without opening the dialog.
            Dim blnSupplyDimProfiles As Boolean = CBool(SQCommand.ExecuteScalar())
            If (Not blnSupplyDimProfiles) Then Return

            oLoadDimensionsDialog = New frmSalesDimensions(True, False)
            oLoadDimensionsDialog.strDimProCode = CStr(flxPurchases(Row, 55)) 'strDimProCode
            ' The GUID is assigned only on first use, so later edits of the same line find and
            ' replace the same stored profile.
            If (flxPurchases(Row, 56) Is Nothing) Then 'strDimProDocGUID
                flxPurchases(Row, 56) = Guid.NewGuid()
            End If

            oLoadDimensionsDialog.oDimensions = DimensionsList.FirstOrDefault(Function(e) e.DocGUID = flxPurchases(Row, 56))

            If (Not IsNothing(oLoadDimensionsDialog.oDimensions)) Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                'Check if Profile Matches to Code being used....
                Dim SQCommand3 As New SqlCommand("SELECT COUNT(intLineNo) FROM tblDimProLines WHERE strDimProCode = @SQstrDimProCode AND bitVisible = 1", cn)
                SQCommand3.Parameters.AddWithValue("@SQstrDimProCode", flxPurchases(Row, 55))
                Dim intIDNo As Integer = SQCommand3.ExecuteScalar
                Dim intDimXMLCount = oLoadDimensionsDialog.oDimensions.ProfileItems.FindAll(Function(x) x.LineNo = 1 And x.Visible = True).Count
                If intIDNo <> intDimXMLCount Then
                    If System.Windows.MessageBox.Show("The Dimension Profile Has Changed. Continuing Will Remove All prior Entries For The Line." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) <> System.Windows.MessageBoxResult.Yes Then
                        Exit Sub
                    Else
                        oLoadDimensionsDialog.oDimensions = Nothing
                    End If
                End If
            End If

            ' A cancelled dialog leaves both DimensionsList and the grid line unchanged.
            If (oLoadDimensionsDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK) Then Return

            ' FindAll returns a separate list, which is why entries can be removed from
            ' DimensionsList inside this loop.
            For Each Profile As LineDimensionProfile In DimensionsList.FindAll(Function(x) x.DocGUID = flxPurchases(Row, 56))
                DimensionsList.Remove(Profile)
            Next

            With oLoadDimensionsDialog
                ' The dialog total becomes the line quantity and is negated for purchase returns,
                ' so a total of 12 is stored as -12.
                If (TransactionType = frmPurchases.PurchaseType.PurchaseReturns) Then
                    flxPurchases(Row, 4) = .nudTotal.Value * -1
                Else
                    flxPurchases(Row, 4) = .nudTotal.Value
                End If
                Application.DoEvents()

                Dim LineProfiles As New LineDimensionProfile
                With LineProfiles
                    .DocGUID = flxPurchases(Row, 56)
                End With
                ' Rows start at 1 and columns run from 1 to Cols.Count - 2, so column 0 and the
                ' last column are never stored. Each cell keeps its heading, visibility and
                ' editability so the check at the top can later compare visible items.
                For R1 As Integer = 1 To .flxSalesDimensions.Rows.Count - 1
                    For C1 As Integer = 1 To .flxSalesDimensions.Cols.Count - 2
                        Dim itm As New Dimensions
                        itm.LineNo = R1
                        itm.ColNo = C1

                        itm.Value = .flxSalesDimensions(R1, C1)
                        itm.ColHeading = .flxSalesDimensions.Cols(C1).Caption
                        itm.Visible = .flxSalesDimensions.Cols(C1).Visible
                        itm.AllowEditing = .flxSalesDimensions.Cols(C1).AllowEditing

                        LineProfiles.ProfileItems.Add(itm)
                    Next
                Next
                DimensionsList.Add(LineProfiles)
            End With
            ' Re-runs the grid's after-edit handling for column 4 so the line recalculates as if
            ' its quantity had been typed.
            FlxAfterEdit(4, Row, False, False, False, False, False)

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
            If oLoadDimensionsDialog IsNot Nothing Then oLoadDimensionsDialog.Dispose()
        End Try
    End Sub

End Class
End Namespace
