' Code-behind for the contract billing invoice window. uFillDataInvoice loads the contract header,
' lines, customer, split payments, auto-build BOM parts, company logo and inventory locations into
' a dsContract for printing, keyed by the document number and customer text boxes.
' GetItemAttachmentList and OptionalFields both walk the item grid's part numbers: the first
' writes matching inventory attachments to the export directory, and the second lists the part
' numbers in the optional-fields form. GetContractInvoiceDetails reads the selected billing type
' and fills the frequency, first, end and next billing dates. All of these share the window's
' connection cn, and each opens it before use.
Imports DevExpress.XtraRichEdit
Imports Palladium.Controls
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mEntEnums
Imports System.Globalization
Imports Palladium.BusinessService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winContractBillingInvoices : Inherits System.Windows.Window

    ''' <summary>
    ''' Builds the dataset the invoice report prints from. blnDisplayLogo has no other effect here;
    ''' it is only echoed into tblCompany as bitDisplayLogo, so the report can decide whether to
    ''' show the logo. Any error is rethrown to the caller rather than shown.
    ''' </summary>
    Private Function uFillDataInvoice(ByVal blnDisplayLogo As Boolean) As dsContract
        Try
            Dim dsContract As New dsContract
            ' Header query. The dates are converted to varchar on the server, so they reach the
            ' dataset as text. SUBSTRING with start 0 and length 13 returns at most the first 12
            ' characters of strReference and strAddInfo.
            Dim Cmd As New SqlClient.SqlCommand("SELECT strContDocID, " _
                                                & "Convert(varchar,dteSystemDate) AS  dteSystemDate," _
                                                & "Convert(varchar,dteJournalDate) AS dteJournalDate, strUserName, " _
                                                & "strCustName, strContractTo, SUBSTRING(strReference,0,13) AS strReference, decSubTotal, " _
                                                & "decTotal, strNotes, strOrdDocID, bitPrinted, bitEmailed, strSalesName, " _
                                                & "SUBSTRING(strAddInfo,0,13) AS strAddInfo, strCurrency, strTerm, strField1, strField2, strField3, " _
                                                & "strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, " _
                                                & "dtpField13, dtpField14, strSubFormated, strTotFormatted, strVATFormatted, decDiscPerc, " _
                                                & "decDiscAmt, decDiscAmtF, strDiscFormatted, strPaidBy, strDelMethodCode, strContBillType, " _
                                                & "blnAllowAnnualIncrease, intContractPriceIncrease, dtpIncreaseStartDate, bitInactive, strShipTo, decVAT, bitIsForeign, " _
                                                & "dtpLastProcessDate, intTotalProcessCount, decSubTotalF, decVATF, decTotalF, decExchange " _
                                                & "FROM tblContractBill WHERE strContDocID =  @SQDocNumber", cn)
            Cmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' Line query. Each CASE returns the foreign-currency column when the line's
            ' bitIsForeign is 1 and the local column otherwise, so the report reads one set of
            ' price, total, tax and discount columns. The inner join to tblInv drops any line
            ' whose part number has no inventory record. Rows are ordered by intLineNo.
            Dim Cmd2 As New SqlClient.SqlCommand("SELECT strContDocID, intLineNo, tblContractBillDT.strPartNumber, strLocation, strPartDesc," _
                                                 & " decQty,strUnit, tblContractBillDT.intType, CASE WHEN bitIsForeign = 1 THEN tblcontractBillDt.decEaIncTaxF" _
                                                 & " ELSE tblContractBillDT.decPriceEaInc END AS decPrice, CASE WHEN bitIsForeign = 1 THEN tblContractBillDT.decTotIncTaxF" _
                                                 & " ELSE tblContractBillDT.decLineTotInc END AS decLineTot, CASE WHEN bitIsForeign = 1 THEN tblContractBillDT.decLineTaxAmtF" _
                                                 & " ELSE tblContractBillDT.decLineTaxAmt END AS decLineTaxAmt, strSalesName, strTaxCode,strCurrency, bitIsForeign," _
                                                 & " decLineDiscPerc, CASE WHEN bitIsForeign = 1 THEN tblContractBillDT.decLineDiscAmtF ELSE tblContractBillDT.decLineDiscAmt" _
                                                 & " END AS decLineDiscAmt, bitDiscountTax, strContBillType, blnAllowAnnualIncrease, intContractPriceIncrease, dtpIncreaseStartDate, dtpSetUpDate, dtpActivationDate," _
                                                 & " dtpTerminationDate, dtpExpirationDate, dtpBillingSchduleStart, strBillingFrequncy, " _
                                                 & "dtpLastBillDate, dtpNextBillDate, tblInv.bitInvExtDescOnSI AS bitShowExtendedDesc FROM tblContractBillDT INNER JOIN tblInv ON tblContractBillDT.strPartNumber = " _
                                                 & "tblInv.strPartNumber WHERE tblContractBillDT.strContDocID = @SQDocNumber " _
                                                 & "ORDER BY tblContractBillDT.intLineNo", cn)
            Cmd2.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The customer is matched on strCustName using the text of txtCustomerNumber.
            Dim Cmd3 As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName",
                                                 cn)
            Cmd3.Parameters.AddWithValue("@SQCustName", txtCustomerNumber.Text)

            Dim Cmd4 As New SqlClient.SqlCommand("SELECT * FROM tblContractInvoiceDocSplitPmt WHERE strContDocID = @SQDocNumber",
                                                 cn)
            Cmd4.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' Returns one row per BOM component per contract line, but only for parts flagged
            ' bitAutoBuild = 1. intLineNo ties each component to its line.
            Dim Cmd5 As New SqlClient.SqlCommand("SELECT tblInvBOM.strPartNumber, tblContractBillDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, " _
                                                 & "tblInvBOM.strLocName " _
                                                 & "FROM tblInvBOM INNER JOIN tblContractBillDT On tblInvBOM.strPartNumber = tblContractBillDT.strPartNumber " _
                                                 & "INNER JOIN tblInv On tblContractBillDT.strPartNumber = tblInv.strPartNumber WHERE tblContractBillDT.strContDocID = @SQDocNumber " _
                                                 & "And tblInv.bitAutoBuild = 1", cn)
            Cmd5.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            ' The parameter is selected as a constant column, so every company row carries the
            ' same bitDisplayLogo value.
            Dim Cmd6 As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo As bitDisplayLogo FROM tblCompany", cn)
            Cmd6.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo) 'Set the bitDisplayLogo value as the display logo value.

            Dim Cmd7 As New SqlClient.SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE " _
                                                 & "strPartNumber In (SELECT DISTINCT strPartNumber FROM tblContractBillDT WHERE strContDocID = @SQDocNumber)", cn)
            ' The location criteria come from the strLocation values of this contract's lines in
            ' tblContractBillDT. The outer WHERE limits the function's inventory rows to the
            ' distinct part numbers on the contract.
            Cmd7.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblContractBillDT", "strContDocID", txtDocNumber.Text, "strLocation", cn))
            Cmd7.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            Dim aSalesOrderDA As New SqlClient.SqlDataAdapter(Cmd)
            Dim aSalesOrderDA_DT As New SqlClient.SqlDataAdapter(Cmd2)
            Dim aSalesOrderDA_Cust As New SqlClient.SqlDataAdapter(Cmd3)
            Dim aSalesOrderDA_Pymt As New SqlClient.SqlDataAdapter(Cmd4)
            Dim aSalesOrderDA_Bom As New SqlClient.SqlDataAdapter(Cmd5)
            Dim aCompanyDA As New SqlClient.SqlDataAdapter(Cmd6)
            Dim aInvLocDA As New SqlClient.SqlDataAdapter(Cmd7)

            ' Each Fill runs its own query into the dsContract table of the given name.
            ' SqlDataAdapter opens cn when it is closed and closes it again afterwards, so no
            ' explicit open is needed here.
            aSalesOrderDA_Cust.Fill(dsContract, "tblCustomers")
            aSalesOrderDA.Fill(dsContract, "tblContractBill")
            aSalesOrderDA_DT.Fill(dsContract, "tblContractBillDT")
            aSalesOrderDA_Pymt.Fill(dsContract, "tblContractInvoiceDocSplitPmt")
            aSalesOrderDA_Bom.Fill(dsContract, "tblInvBOM")
            aCompanyDA.Fill(dsContract, "tblCompany")
            aInvLocDA.Fill(dsContract, "tblInv")

            'Convert the logo image to be of smaller size, to ensure the report loads quickly.
            Try
                ' Each non-null logo is decoded into a Bitmap and replaced by the bytes that
                ' ImageHelper.ConvertImage returns. Any failure is swallowed by the empty Catch,
                ' so the stored bytes stay as they were and the invoice can still be built.
                For Each row As DataRow In dsContract.tblCompany
                    If Not IsDBNull(row("imgLogo")) Then
                        Dim img As New Bitmap(New System.IO.MemoryStream(DirectCast(row("imgLogo"), Byte())))
                        row("imgLogo") = ImageHelper.ConvertImage(img, 120, 120, 100, "")
                    End If
                Next
            Catch
            End Try

            'Convert Extended Description from HTML to Plain Text
            For Each row As DataRow In dsContract.tblInv
                If Not IsDBNull(row("strExtendedDesc")) Then
                    ' A RichEditControl is created for each row that has an extended description
                    ' and is used only as an HTML-to-text converter. Reading Text back yields the
                    ' plain text that the report prints. Null descriptions are left as they are.
                    Dim rtfConvert As New RichEditControl()
                    rtfConvert.HtmlText = CStr(row("strExtendedDesc"))
                    row("strExtendedDesc") = rtfConvert.Text
                End If
            Next

            Return dsContract
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Passes only the byte array to ResizeImage.Resize_Image and returns that result.
    ''' </summary>
    Public Shared Function MakeThumbnail(ByVal myImage() As Byte, ByVal thumbWidth As Integer, ByVal thumbHeight As Integer) As Byte()
        Dim resize As New ResizeImage
        Return resize.Resize_Image(myImage)
    End Function

    ''' <summary>
    ''' Returns file paths for attachments on the grid's part numbers, saved to the export
    ''' directory, for example to attach to an invoice email. On any error it shows the error dialog
    ''' and returns an empty list. The Finally block closes cn whether or not it was open on entry.
    ''' </summary>
    Private Function GetItemAttachmentList() As List(Of String)
        Try
            Dim strFoundFile As String
            Dim RetList As New List(Of String) From {}
            Dim attachOn As PL_AttachInvFilesOn = PL_AttachInvFilesOn.billing

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The two enum members are concatenated into the SQL as their numeric values. This
            ' limits the rows to attachments marked for no specific document or for billing. The
            ' part number is the only parameter, and it is cleared and re-added for each grid row
            ' so that one command serves all rows.
            Dim docAttach As New SqlClient.SqlCommand("SELECT strFileName, imgFile FROM tblInvF WHERE strPartNumber = @SQstrPartNumber And bitEnc = 0 And intAttachOn In (" & PL_AttachInvFilesOn.no & ", " & attachOn & ")", cn)

            Dim ItemsSource = CType(dgDocItems.ItemsSource, System.Collections.ObjectModel.ObservableCollection(Of TestObject))
            If ItemsSource IsNot Nothing AndAlso ItemsSource.Count > 0 Then
                For i As Integer = 0 To ItemsSource.Count - 1 Step 1
                    If Not String.IsNullOrWhiteSpace(ItemsSource(i).strNumbers) Then
                        'Search for the file
                        docAttach.Parameters.Clear()
                        ' The part number is checked on the bound item and then read again from
                        ' the grid cell, which is the value actually passed to the query.
                        If CType(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers")), String).Length > 0 Then
                            docAttach.Parameters.AddWithValue("@SQstrPartNumber", CType(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers")), String))

                            Using grdRep As DataTableReader = JSqlCommand.ExecuteReader(docAttach)
                                While grdRep.Read
                                    ' Column 1 is imgFile. UBound gives the last index, so the
                                    ' byte count is fhand + 1. For example, a 2048-byte file gives
                                    ' UBound 2047, and 2048 bytes are written.
                                    Dim data As Byte() = grdRep.Item(1)
                                    Dim fhand As Long = UBound(data)
                                    ' Files are named by strFileName alone. If two parts carry
                                    ' attachments with the same name, the later one overwrites the
                                    ' earlier file and the same path is added to the list twice.
                                    strFoundFile = System.IO.Path.Combine(clExportReports.GetDirectoryPath(), CType(grdRep.Item(0), String))
                                    'Create the file
                                    Dim aFile2 As New System.IO.FileStream(strFoundFile, IO.FileMode.Create, IO.FileAccess.Write)
                                    'Populate the file with the image data
                                    aFile2.Write(data, 0, CInt(fhand + 1))
                                    aFile2.Close()
                                    If System.IO.File.Exists(strFoundFile) = True Then
                                        RetList.Add(strFoundFile)
                                    End If
                                End While
                                grdRep.Close()
                            End Using
                        End If
                    End If
                Next
            End If

            Return RetList
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            Return New List(Of String)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing without showing anything when no grid row has a part number. Otherwise it
    ''' loads each part number into column 1 of the optional-fields grid. When blnMandatory is set
    ''' and the form reports GoodToGo, it returns Nothing without showing the dialog; in every other
    ''' case it returns the result of ShowDialog. Errors are shown and also give Nothing.
    ''' </summary>
    Private Function OptionalFields(Optional blnMandatory As Boolean = False) As Object
        Try
            Dim boolFound As Boolean = False
            Dim ItemsSource = CType(dgDocItems.ItemsSource, System.Collections.ObjectModel.ObservableCollection(Of TestObject))
            If ItemsSource IsNot Nothing AndAlso ItemsSource.Count > 0 Then
                For i As Integer = 0 To ItemsSource.Count - 1
                    If Not String.IsNullOrWhiteSpace(ItemsSource(i).strNumbers) Then
                        If Len(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers")).ToString) > 0 Then
                            boolFound = True
                            Exit For
                        End If
                    End If
                Next
            End If
            ' boolFound only records that at least one part number exists, so the form is never
            ' created for an empty or blank grid.
            If boolFound Then
                Dim Optional_Fields_Form As New frmOptDocLines(frmOptDocLines.LoadType.Sales, blnMandatory)
                Dim ItemsSource1 = CType(dgDocItems.ItemsSource, System.Collections.ObjectModel.ObservableCollection(Of TestObject))
                If ItemsSource1 IsNot Nothing AndAlso ItemsSource1.Count > 0 Then
                    For i As Integer = 0 To ItemsSource1.Count - 1
                        ' ItemsSource and ItemsSource1 are cast from the same
                        ' dgDocItems.ItemsSource, so indexing either one refers to the same row.
                        If Not String.IsNullOrWhiteSpace(ItemsSource(i).strNumbers) Then
                            If Len(dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers")).ToString) > 0 Then
                                Dim newrow As C1.Win.C1FlexGrid.Row = Optional_Fields_Form.flxOptional.Rows.Add()
                                newrow.Item(1) = dgDocItems.GetCellValue(i, dgDocItems.Columns("strNumbers")).ToString
                            End If
                        End If
                    Next
                End If
                ' When the record button is disabled, the document cannot be saved from this
                ' window. The form is then shown read-only, with only a Close button.
                If Not btnRecord.IsEnabled Then
                    'Disable the save button.
                    Optional_Fields_Form.OK_Button.Visible = False
                    Optional_Fields_Form.Cancel_Button.Text = "Close"
                    Optional_Fields_Form.AllowEditing(False)
                Else
                    Optional_Fields_Form.AllowEditing(True)
                End If

                If blnMandatory AndAlso Optional_Fields_Form.GoodToGo Then Return Nothing
                Return Optional_Fields_Form.ShowDialog
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the schedule controls from the billing type chosen in cboContratType. dtpSetUpDate and
    ''' the first billing date are based on today, and the end date is left blank when
    ''' bitLimitOccourance is false. Any exception is swallowed, so the controls keep whatever had
    ''' been set before the error.
    ''' </summary>
    Private Sub GetContractInvoiceDetails()
        ' Records whether this method opened cn. The Finally block then closes only a connection
        ' it opened, and leaves a caller's open connection open.
        Dim connectionOpen As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then
                Call cn.Open()
                connectionOpen = True
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT lngID, strContBillType, strContBillTypeDesc, intChargeonFreq, intChargeonFreqType, " _
                                  & "intChargeonDay, bitChargeImmediate, bitLimitOccourance, intLimitOccouranceTimes, dteSystemDate, bitInactive FROM tblContractBillTypes " _
                                  & "WHERE [strContBillType] = @SQContBillType", cn)
            cmd.Parameters.AddWithValue("@SQContBillType", cboContratType.SelectedItem)
            Using rep As SqlDataReader = cmd.ExecuteReader
                While rep.Read

                    '//Set up Date and work out when the next invoice and end date will be
                    dtpSetUpDate.Text = Date.Now.Date
                    Dim dtreportDate As Date = Date.Now.Date

                    ' Weekly billing starts today. With a limit of n occurrences, the end date is
                    ' n - 1 weeks after the start, so n = 4 ends three weeks later and the start
                    ' date counts as the first bill. The next bill falls one week after today.
                    If Convert.ToInt32(rep.Item("intChargeonFreqType")) = ChargeonFreqType.Weekly Then
                        '//Weekly
                        cboFrequency.Text = "Weekly"
                        '//Work out first billing date first
                        dtpBillingSheduleDate.Text = Date.Now().Date()
                        '//Work out end date
                        If Convert.ToBoolean(rep.Item("bitLimitOccourance")) Then
                            dtpBillingEndDate.Text = CultureInfo.InvariantCulture.Calendar.AddWeeks(dtpBillingSheduleDate.DateTime, Convert.ToInt32(rep.Item("intLimitOccouranceTimes")) - 1).Date
                        Else
                            dtpBillingEndDate.Text = String.Empty
                        End If
                        '//Now work NEXT invoice date
                        dtpNextBillingDate.Text = CultureInfo.InvariantCulture.Calendar.AddWeeks(Date.Now(), 1).Date

                    ElseIf Convert.ToInt32(rep.Item("intChargeonFreqType")) = ChargeonFreqType.Monthly Then
                        '//Monthly
                        cboFrequency.Text = "Monthly"
                        '//Work out first billing date first
                        If Convert.ToInt32(rep.Item("intChargeonDay")) <> 29 Then
                            ' When the charge day has already been reached this month, the first
                            ' bill moves to that day next month. For example, if today is the
                            ' 15th, charge day 10 gives the 10th of next month, while charge day
                            ' 20 gives the 20th of this month. A charge day larger than the
                            ' current month's length makes the Date constructor throw, and the
                            ' outer Catch then ends the method.
                            If Convert.ToInt32(rep.Item("intChargeonDay")) <= dtreportDate.Day Then
                                '//Move to next month then
                                Dim date1 As New Date(dtreportDate.Year, dtreportDate.Month, Convert.ToInt32(rep.Item("intChargeonDay")))
                                dtpBillingSheduleDate.Text = date1.AddMonths(1).Date()
                            Else
                                dtpBillingSheduleDate.Text = New Date(dtreportDate.Year, dtreportDate.Month, Convert.ToInt32(rep.Item("intChargeonDay"))).Date()
                            End If
                        Else
                            ' Charge day 29 is treated as the month's last day. On 10 April this
                            ' gives 30 April. On 30 April, the last day has been reached, so the
                            ' date is built from day 29 plus one month, giving 29 May.
                            Dim lastDay As Integer = DateTime.DaysInMonth(dtreportDate.Year, dtreportDate.Month)
                            Dim thisDay As New Date(dtreportDate.Year, dtreportDate.Month, lastDay)

                            If (thisDay.Day <= dtreportDate.Day) Then
                                '//Move to next month then
                                Dim date1 As New Date(dtreportDate.Year, dtreportDate.Month, Convert.ToInt32(rep.Item("intChargeonDay")))
                                dtpBillingSheduleDate.Text = date1.AddMonths(1).Date()
                            Else
                                dtpBillingSheduleDate.Text = New Date(dtreportDate.Year, dtreportDate.Month, thisDay.Day).Date()
                            End If
                        End If

                        '//Now work out end date
                        If Convert.ToBoolean(rep.Item("bitLimitOccourance")) Then
                            ' The end date is n - 1 months after the first billing date, so 12
                            ' occurrences starting 10 May end on 10 April of the next year. The
                            ' next date is one month after the first billing date.
                            dtpBillingEndDate.Text = dtpBillingSheduleDate.DateTime.AddMonths(Convert.ToInt32(rep.Item("intLimitOccouranceTimes")) - 1).Date
                        Else
                            dtpBillingEndDate.Text = String.Empty
                        End If
                        '//Now work NEXT invoice date
                        dtpNextBillingDate.Text = dtpBillingSheduleDate.DateTime.AddMonths(1).Date()

                    ElseIf Convert.ToInt32(rep.Item("intChargeonFreqType")) = ChargeonFreqType.Quarterly Then
                        '//Quarterly
                        cboFrequency.Text = "Quarterly"
                        '//Work out first billing date first
                        dtpBillingSheduleDate.Text = Date.Now().Date
                        '//Work out end date
                        If Convert.ToBoolean(rep.Item("bitLimitOccourance")) Then
                            ' Quarterly billing starts today and ends n × 3 - 1 months later. For
                            ' example, 4 quarters give 11 months, so the last quarter's start plus
                            ' two months. The next date is measured from today plus three months,
                            ' not from the schedule control.
                            dtpBillingEndDate.Text = dtpBillingSheduleDate.DateTime.AddMonths((Convert.ToInt32(rep.Item("intLimitOccouranceTimes")) * 3) - 1).Date
                        Else
                            dtpBillingEndDate.Text = String.Empty
                        End If
                        '//Now work NEXT invoice date
                        dtpNextBillingDate.Text = Date.Now.AddMonths(3).Date()

                    ElseIf Convert.ToInt32(rep.Item("intChargeonFreqType")) = ChargeonFreqType.SixMonthly Then
                        '//6 Monthly
                        cboFrequency.Text = "6 Monthly"
                        '//Work out first billing date first
                        dtpBillingSheduleDate.Text = Date.Now().Date
                        '//Work out end date
                        If Convert.ToBoolean(rep.Item("bitLimitOccourance")) Then
                            ' Six-monthly billing ends n × 6 - 1 months after today. For example,
                            ' 2 occurrences give 11 months. The next bill falls six months after
                            ' today.
                            dtpBillingEndDate.Text = dtpBillingSheduleDate.DateTime.AddMonths((Convert.ToInt32(rep.Item("intLimitOccouranceTimes")) * 6) - 1).Date
                        Else
                            dtpBillingEndDate.Text = String.Empty
                        End If
                        '//Now work NEXT invoice date
                        dtpNextBillingDate.Text = Date.Now.AddMonths(6).Date()

                    ElseIf Convert.ToInt32(rep.Item("intChargeonFreqType")) = ChargeonFreqType.Annually Then
                        '//Annualy
                        cboFrequency.Text = "Annually"
                        '//Work out first billing date first
                        dtpBillingSheduleDate.Text = Date.Now().Date
                        '//Work out end date
                        If Convert.ToBoolean(rep.Item("bitLimitOccourance")) Then
                            ' Annual billing ends n - 1 years after today. For example, 3
                            ' occurrences end two years later. The next bill falls one year after
                            ' today.
                            dtpBillingEndDate.Text = dtpBillingSheduleDate.DateTime.AddYears(Convert.ToInt32(rep.Item("intLimitOccouranceTimes")) - 1).Date
                        Else
                            dtpBillingEndDate.Text = String.Empty
                        End If
                        '//Now work NEXT invoice date
                        dtpNextBillingDate.Text = Date.Now.AddYears(1).Date()
                    End If
                End While
                ' If the billing type matches no row, the loop never runs and every schedule
                ' control keeps its previous value.
                rep.Close()
            End Using
        Catch
        Finally
            Try
                If connectionOpen AndAlso cn.State <> ConnectionState.Closed Then
                    Call cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
