' Covers the end-of-sale work of the POS sales form. It queues a notification text message after
' an invoice, prints the current invoice and the drawer's day-end report through Crystal Reports,
' and drives a 20-character pole display over a serial port. It also switches between invoice,
' order and quote modes, including converting an existing order or quote into an invoice. Database
' work shares the form's connection cn: SendSMSIfNecessary, Print and cmdCloseDay_Click open it
' when needed and close it in a Finally block, while uFillDataInvoice relies on its caller having
' opened it. The number in tslDocNumber is the key that printing loads and marks as printed, and
' every mode toggle replaces it through GetNextDocNumber. The pole display routines share
' SerialPort1, setting its port name and opening it for each write.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form

#Region " Variables "


    'Sales Variables

    'POS variables

    'Pole Display

    'Sales Variables

    'Convert from Order / Quotes

#End Region

#Region " Send SMS "
    ''' <summary>
    ''' Queues a text message by inserting a row into tblSMSMessages, with bitProcessed False,
    ''' dteSent null and an empty server ID, rather than sending anything itself. Nothing happens
    ''' unless a cell number is set, messaging is not disabled, automatic invoice messages are on
    ''' and the grand total is above zero. A total of exactly 0.00 or a negative total sends
    ''' nothing. Insert failures are shown in the error dialog and not rethrown, so the caller
    ''' carries on.
    ''' </summary>
    Private Sub SendSMSIfNecessary()
        'Only Execute if the number is populated for notification
        If Len(strCellNumber) = 0 Then Exit Sub

        ' Checked after the cell number, so an empty number exits first whether or not messaging
        ' is disabled.
        If PL_SMSDisabled Then Exit Sub

        Dim strSMSMessage As String = ""

        If blnAutoSMSInv Then
            'If the invoice value is 0.00 then do not send a SMS at all
            If decGrandTotal <= 0 Then Exit Sub

            ' The configured automatic invoice text is used as it stands; nothing from the current
            ' sale is inserted into it here.
            strSMSMessage = strAutoSMSInv
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' dteEntered is stamped by the database server's clock through GetDate(), not by
                ' the workstation's clock; dteSent is left null for the row's later processing.
                Dim cmd As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn)
                cmd.Parameters.AddWithValue("@strCellNumber", strCellNumber)
                cmd.Parameters.AddWithValue("@strMessage", strSMSMessage)
                cmd.Parameters.AddWithValue("@strSentBy", PL_oCurrentUser.UserName)
                cmd.Parameters.AddWithValue("@dteSent", DBNull.Value)
                cmd.Parameters.AddWithValue("@strServerID", "")
                cmd.Parameters.AddWithValue("@bitProcessed", False)
                cmd.Parameters.AddWithValue("@bitReply", False)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                ' Closing has its own Try so that an error while closing is swallowed instead of
                ' escaping from the Finally block after the error dialog has already been shown.
                Try
                    If (cn.State <> ConnectionState.Closed) Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
#End Region

#Region " Print "
    ''' <summary>
    ''' Builds the typed dataset that the POS invoice report binds to, for the document number
    ''' currently shown in tslDocNumber. It holds the header, the lines with any project number and
    ''' name, the customer row matched by name from strCustomer, and stock location rows for the
    ''' parts on the invoice. It uses cn in whatever state it finds it, so the caller opens it
    ''' first, as Print does. Any error is rethrown to the caller.
    ''' </summary>
    Private Function uFillDataInvoice() As dsInvoice
        Try
            Dim dsINV As New dsInvoice
            Dim cmdINVHeader As New SqlCommand("SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", cn)
            cmdINVHeader.Parameters.AddWithValue("@SQDocNumber", tslDocNumber.Text)
            ' Both joins are LEFT joins, so lines without a project still appear with null project
            ' columns. The project table is matched on document and line number together, and the
            ' result is ordered by intLineNo so report lines follow line-number order.
            Dim cmdINVLines As New SqlCommand("SELECT tblInvoiceDocDT.*, tblInvoiceDocDTPrj.strProjNumber, tblProjects.strProjName FROM tblInvoiceDocDT LEFT JOIN tblInvoiceDocDTPrj ON tblInvoiceDocDT.strInvDocID = tblInvoiceDocDTPrj.strInvDocID AND tblInvoiceDocDT.intLineNo = tblInvoiceDocDTPrj.intLineNo LEFT JOIN tblProjects ON tblInvoiceDocDTPrj.strProjNumber = tblProjects.strProjNumber WHERE tblInvoiceDocDT.strInvDocID = @SQDocNumber ORDER BY tblInvoiceDocDT.intLineNo", cn)
            cmdINVLines.Parameters.AddWithValue("@SQDocNumber", tslDocNumber.Text)
            Dim cmdCust As New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            cmdCust.Parameters.AddWithValue("@SQCustName", strCustomer)
            ' The criteria string comes from GetLocationCriteria, given this invoice's line table,
            ' key column, document number and strLocation column. The IN filter then keeps only
            ' the location rows for parts that appear on this invoice.
            Dim cmdINVLocations As New SqlCommand("SELECT * FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocNumber)", cn)
            cmdINVLocations.Parameters.AddWithValue("@SQDocNumber", tslDocNumber.Text)
            cmdINVLocations.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblInvoiceDocDT", "strInvDocID", tslDocNumber.Text, "strLocation", cn))
            Dim daINVHeader As New SqlDataAdapter(cmdINVHeader)
            Dim daINVLines As New SqlDataAdapter(cmdINVLines)
            Dim daCustomer As New SqlDataAdapter(cmdCust)
            Dim daINVLocations As New SqlDataAdapter(cmdINVLocations)
            ' Each Fill names its target table, and the name must match a dsInvoice table so that
            ' the rows land in the typed tables the report reads.
            daCustomer.Fill(dsINV, "tblCustomers")
            daINVHeader.Fill(dsINV, "tblInvoiceDoc")
            daINVLines.Fill(dsINV, "tblInvoiceDocDT")
            daINVLocations.Fill(dsINV, "tblInv")

            'Converts the HTML formatted data in strExtendedDesc (tblInv) to Normal Text
            For Each rowINVDT As dsInvoice.tblInvRow In dsINV.tblInv
                ' Null descriptions are left as they are. For the others, a temporary rich edit
                ' control parses the HTML, and its Text property, which is plain text, overwrites
                ' the HTML in the same row before the report sees it.
                If IsDBNull(rowINVDT.Item("strExtendedDesc")) = False Then
                    Using oRichEditControlExtDesc As New DevExpress.XtraRichEdit.RichEditControl
                        oRichEditControlExtDesc.HtmlText = rowINVDT.Item("strExtendedDesc")
                        rowINVDT.Item("strExtendedDesc") = oRichEditControlExtDesc.Text
                    End Using
                End If
            Next

            'Add TotalTendered to dsINV for subtotal calculation
            Dim rowDTSplitPmnt As DataRow
            ' Appends one row holding decTotalTendered in column 0 of tblSplitPmnt, giving the
            ' report a value that none of the queries above supply. The table must already exist
            ' in dsInvoice with the tendered amount as its first column.
            rowDTSplitPmnt = dsINV.Tables("tblSplitPmnt").NewRow()
            rowDTSplitPmnt(0) = decTotalTendered
            dsINV.Tables("tblSplitPmnt").Rows.Add(rowDTSplitPmnt)

            Return dsINV
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Prints one copy of the current invoice using the POS report file configured in clFormsSets.
    ''' The report is bound to the invoice dataset plus company and customer VAT parameters, and
    ''' bitPrinted is then set on the invoice. Any error up to and including PrintToPrinter is shown
    ''' to the user and ends the method, so the printed flag is only set after printing returns. A
    ''' failure of the flag update itself is ignored.
    ''' </summary>
    Private Sub Print()
        Dim rptPOS As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim strRptN As String 'Report file name to open

            Dim oClFormsSets As New clFormsSets
            strRptN = oClFormsSets.POS

            rptPOS = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            rptPOS.Load(strRptN, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

            Dim dsINV As dsInvoice = uFillDataInvoice()
            ' An empty first table cancels the print with a NoDataFoundException before the report
            ' is bound; the outer Catch turns it into a message for the user.
            If dsINV.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            rptPOS.SetDataSource(dsINV)

            ' Only the first row of tblCompany is read, and its fields are taken by column
            ' position, not by name. Ordinals 0 to 5 feed the name, address, city, province and
            ' postal parameters, 7 to 9 the two phones and the fax, 10 the e-mail, and 11 and 12
            ' CoCK and CoVAT; ordinal 6 is skipped. Reordering the table's columns shifts these
            ' values, and a null in any of them makes CStr raise an error that cancels the print.
            Dim cmdCoInfo As New SqlCommand("SELECT * FROM tblCompany", cn)
            Using rdCoInfo As SqlDataReader = cmdCoInfo.ExecuteReader
                If rdCoInfo.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                rdCoInfo.Read()

                Dim CoName As New CrystalDecisions.Shared.ParameterValues
                CoName.AddValue(CStr(rdCoInfo(0)))
                rptPOS.ParameterFields("CoName").CurrentValues = CoName
                Dim CoAddress1 As New CrystalDecisions.Shared.ParameterValues
                CoAddress1.AddValue(CStr(rdCoInfo(1)))
                rptPOS.ParameterFields("CoAddress1").CurrentValues = CoAddress1
                Dim CoAddress2 As New CrystalDecisions.Shared.ParameterValues
                CoAddress2.AddValue(CStr(rdCoInfo(2)))
                rptPOS.ParameterFields("CoAddress2").CurrentValues = CoAddress2
                Dim CoCity As New CrystalDecisions.Shared.ParameterValues
                CoCity.AddValue(CStr(rdCoInfo(3)))
                rptPOS.ParameterFields("CoCity").CurrentValues = CoCity
                Dim CoProvince As New CrystalDecisions.Shared.ParameterValues
                CoProvince.AddValue(CStr(rdCoInfo(4)))
                rptPOS.ParameterFields("CoProvince").CurrentValues = CoProvince
                Dim CoPostal As New CrystalDecisions.Shared.ParameterValues
                CoPostal.AddValue(CStr(rdCoInfo(5)))
                rptPOS.ParameterFields("CoPostal").CurrentValues = CoPostal
                Dim CoTel1 As New CrystalDecisions.Shared.ParameterValues
                CoTel1.AddValue(CStr(rdCoInfo(7)))
                rptPOS.ParameterFields("CoPhone1").CurrentValues = CoTel1
                Dim CoTel2 As New CrystalDecisions.Shared.ParameterValues
                CoTel2.AddValue(CStr(rdCoInfo(8)))
                rptPOS.ParameterFields("CoPhone2").CurrentValues = CoTel2
                Dim CoFax As New CrystalDecisions.Shared.ParameterValues
                CoFax.AddValue(CStr(rdCoInfo(9)))
                rptPOS.ParameterFields("CoFax").CurrentValues = CoFax
                Dim CoEmail As New CrystalDecisions.Shared.ParameterValues
                CoEmail.AddValue(CStr(rdCoInfo(10)))
                rptPOS.ParameterFields("CoEmail").CurrentValues = CoEmail
                Dim CoCK As New CrystalDecisions.Shared.ParameterValues
                CoCK.AddValue(CStr(rdCoInfo(11)))
                rptPOS.ParameterFields("CoCK").CurrentValues = CoCK
                Dim CoVAT As New CrystalDecisions.Shared.ParameterValues
                CoVAT.AddValue(CStr(rdCoInfo(12)))
                rptPOS.ParameterFields("CoVAT").CurrentValues = CoVAT
                Dim CustVAT As New CrystalDecisions.Shared.ParameterValues
                ' CustVAT is the only parameter not taken from tblCompany; it comes from the
                ' form's strCustVATID.
                CustVAT.AddValue(strCustVATID)
                rptPOS.ParameterFields("CustVAT").CurrentValues = CustVAT

                'Close dataReader, Otherwise connection is busy
                rdCoInfo.Close()
            End Using

            'only print a copy when specified in frmSettings
            If Len(oClFormsSets.PrinterPOS) > 0 Then
                'Send to the right printer
                Try
                    ' An unusable printer name is rethrown as InvalidPrinterException carrying the
                    ' configured name. When no POS printer is configured, the report keeps
                    ' whatever printer its own print options already hold.
                    rptPOS.PrintOptions.PrinterName = oClFormsSets.PrinterPOS
                Catch ex As Exception
                    Throw New InvalidPrinterException(oClFormsSets.PrinterPOS)
                End Try
            End If

            'Print Document
            rptPOS.PrintToPrinter(1, True, 0, 0)


            ' The report is closed and a collection forced straight after printing, before the
            ' database update. Errors here are swallowed so they cannot stop the printed flag from
            ' being set.
            Try
                If ((Not (rptPOS) Is Nothing)) Then
                    rptPOS.Close()
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            'Update tblInvoiceDoc so the document is marked as printed
            Try
                ' Marks the same document number that the dataset was loaded from. The reader
                ' above has been closed, so the shared connection is free for this command.
                Dim cmdUPD As New SqlCommand("UPDATE tblInvoiceDoc SET bitPrinted = 1 WHERE strInvDocID = @SQDocID", cn)
                cmdUPD.Parameters.AddWithValue("@SQDocID", tslDocNumber.Text)
                cmdUPD.ExecuteNonQuery()
            Catch
            End Try

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Cleanup runs after both success and failure, and each step has its own Try so that a
            ' failure closing the report does not keep the connection open.
            Try
                If rptPOS IsNot Nothing Then rptPOS.Close()
            Catch
            End Try
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Ends the drawer session identified by PL_POSDrawerSessionID. After the user confirms, the
    ''' drawer row gets the ClosedAtDayEnd status and the server's cash-out time, and decCurrentVal
    ''' is copied into decCloseVal. The day-end report is then built from the session's drawer row
    ''' and payment totals, printed, and the form closes. A sale in progress blocks the whole
    ''' action, and answering No to the confirmation changes nothing.
    ''' </summary>
    Private Sub cmdCloseDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseDay.Click
        Try
            'No sales at the same time
            If SaleInProgress() Then Throw New InvalidUserOperationException("Please finish current sale before closing day.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            flxSales.Focus()
            Exit Sub
        End Try

        If MessageBox.Show("Are you sure you have processed all sales for the day and wish to cash out your drawer?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                'update POS Drawer
                Dim cmdClose As New SqlCommand("UPDATE tblPOSDrs SET intStatus = @SQintStatus,dteCashedOut = GetDate(),decCloseVal = decCurrentVal WHERE uidSessionID = @SQuidSessionID", cn)
                cmdClose.Parameters.AddWithValue("@SQintStatus", mEntEnums.PL_POSDrawerStatus.ClosedAtDayEnd)
                cmdClose.Parameters.AddWithValue("@SQuidSessionID", PL_POSDrawerSessionID)
                cmdClose.ExecuteNonQuery()

                'print dayend report
                Dim dsDayEnd As New dsPOSDayEnd
                Dim rptDayEnd As New crPOSDayEnd

                'tblPOSDrs
                Dim cmdGetPOSDrs As New SqlCommand("SELECT * FROM tblPOSDrs WHERE uidSessionID = @SQDrawerSession", cn)
                cmdGetPOSDrs.Parameters.AddWithValue("@SQDrawerSession", PL_POSDrawerSessionID)

                ' Totals the session's takings by payment type. Rows whose document number
                ' contains "RC-" take the type and amount from tblCustPay, matched on strSource,
                ' while all other rows take them from the invoice's split payments. ISNULL sends a
                ' null document number down the split-payment branch. Example: an invoice split as
                ' 50.00 Cash and 20.00 Card, plus an RC- document paid 30.00 by Cash, gives two
                ' rows: Cash 80.00 and Card 20.00.
                Dim cmdGetTotalPaidByPaymentType As New SqlCommand("SELECT CASE WHEN ISNULL(tblPOSDrsDT.strInvDocID,'') LIKE '%RC-%' THEN tblCustPay.strPaidBy ELSE tblInvoiceDocSplitPmt.strPaymentTypeName END AS strPaymentTypeName, SUM(CASE WHEN ISNULL(tblPOSDrsDT.strInvDocID,'') LIKE '%RC-%' THEN tblCustPay.decAmount ELSE tblInvoiceDocSplitPmt.decTotal END) AS decTotal FROM tblPOSDrsDT LEFT JOIN tblInvoiceDocSplitPmt ON tblPOSDrsDT.strInvDocID = tblInvoiceDocSplitPmt.strInvDocID LEFT JOIN tblCustPay ON tblPOSDrsDT.strInvDocID = tblCustPay.strSource WHERE uidSessionID = @SQDrawerSession GROUP BY CASE WHEN ISNULL(tblPOSDrsDT.strInvDocID,'') LIKE '%RC-%' THEN tblCustPay.strPaidBy ELSE tblInvoiceDocSplitPmt.strPaymentTypeName END", cn)
                cmdGetTotalPaidByPaymentType.Parameters.AddWithValue("@SQDrawerSession", PL_POSDrawerSessionID)

                Dim dtaGetPOSDrs As New SqlDataAdapter(cmdGetPOSDrs)
                ' The table names given to Fill must match the dsPOSDayEnd tables for the report
                ' to pick up the rows.
                dtaGetPOSDrs.Fill(dsDayEnd, "tblPOSDrs")
                Dim dtaGetTotalPaidByPaymentType As New SqlDataAdapter(cmdGetTotalPaidByPaymentType)
                dtaGetTotalPaidByPaymentType.Fill(dsDayEnd, "tblPOSSplitPayment")

                rptDayEnd.SetDataSource(dsDayEnd)

                ' With auto print on, one copy prints at once and the question then offers further
                ' copies. With it off, nothing prints until the user answers Yes, and each Yes
                ' prints another copy. In both branches the form is closed once the user answers
                ' No.
                If PL_POSAutoPrint Then
                    'Print Report
                    Do
1:                      rptDayEnd.PrintToPrinter(1, True, 0, 0)
                    Loop While MessageBox.Show("Print / Re-Print Day End Report?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes
                    Me.Close()
                Else
                    Do
5:                      If MessageBox.Show("Print / Re-Print Day End Report?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Do
                        rptDayEnd.PrintToPrinter(1, True, 0, 0)
                    Loop

                    Me.Close()

                End If


                ' As in Print, the report is closed and a collection forced, with any error
                ' swallowed so the connection cleanup below still runs.
                Try
                    If ((Not (rptDayEnd) Is Nothing)) Then
                        rptDayEnd.Close()
                    End If
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                Catch
                End Try
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If (cn.State <> ConnectionState.Closed) Then cn.Close()
                Catch
                End Try
            End Try

        End If
    End Sub
#End Region

#Region " Pole Display Routines "
    ''' <summary>
    ''' Sends only the form-feed character, the same control character that each of the other pole
    ''' routines writes before its own text. The port name is assigned from PL_PoleDisplayPort
    ''' before every open, so a changed setting applies on the next write. Any error, such as a
    ''' missing port, is swallowed and the display is left as it was.
    ''' </summary>
    Private Sub PoleDisplayClear()
        If PL_PoleDisplayDisabled Then Exit Sub
        Try
            SerialPort1.PortName = PL_PoleDisplayPort
            SerialPort1.Open()
            SerialPort1.Write(Chr(12))
            SerialPort1.Close()
        Catch
            'Do nothing on error, either means no port not functioning...
        Finally
            Try
                ' Closes the port if an error struck between Open and Close, so that a later
                ' routine's Open does not meet a port that is still open.
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Writes the two configured idle lines separated by CR LF. PoleDisplayDoLastLine also falls
    ''' back to this routine when its own update fails.
    ''' </summary>
    Private Sub PoleDisplayDoIdle()
        If PL_PoleDisplayDisabled Then Exit Sub
        Try
            SerialPort1.PortName = PL_PoleDisplayPort
            SerialPort1.Open()
            SerialPort1.Write(Chr(12))
            SerialPort1.Write(PL_PoleDisplayIdleLine1 & vbCrLf & PL_PoleDisplayIdleLine2)
            SerialPort1.Close()
        Catch
            'Do nothing on error, either means no port not functioning...
        Finally
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Shows the last sale line as two 20-character rows written back to back with no separator.
    ''' Row one is the grid's column 3 text, cut or space-padded to exactly 20 characters. Row two
    ''' is column 4 followed by "@", padded with spaces so the formatted column 6 amount ends at
    ''' character 20.
    ''' </summary>
    Private Sub PoleDisplayDoLastLine()
        If PL_PoleDisplayDisabled Then Exit Sub
        Dim strFirstLine, strSecondLine, strRightAmount, strAmount As String
        Dim endPos As Integer
        Try
            Dim iLastLine As Integer = 0
            ' Scans upward from the bottom row, stopping before header row 0, for the last row
            ' that has a value in column 1 and non-empty text in column 3. If no row qualifies,
            ' nothing is sent to the display.
            For x As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                If Not flxSales(x, 1) Is Nothing And Len(CStr(flxSales(x, 3))) > 0 Then
                    iLastLine = x
                    Exit For
                End If
            Next
            If iLastLine = 0 Then Exit Sub
            'Get first line of first cell
            strFirstLine = flxSales(iLastLine, 3)
            strFirstLine = Mid(strFirstLine, 1, 20)
            While (Len(strFirstLine) <> 20)
                strFirstLine = strFirstLine & " "
            End While

            strRightAmount = CStr(flxSales(iLastLine, 4)) & "@"
            strAmount = oCurrencyFormat.FormatNumberToCurrency(flxSales(iLastLine, 6), PL_HomeCurrencyCode)

            ' Example: column 4 text "3" gives "3@" (2 characters), and with a 9-character
            ' formatted amount endPos is 20 - 11 = 9 spaces, making exactly 20. When the two parts
            ' together exceed 20, endPos is zero or negative, no spaces are added, and the Mid
            ' below cuts off the end of the amount.
            endPos = 20 - (Len(strRightAmount) + Len(strAmount))
            strSecondLine = strRightAmount
            If endPos > 0 Then
                While (endPos > 0)
                    strSecondLine = strSecondLine & " "
                    endPos = endPos - 1
                End While
            End If
            strSecondLine = strSecondLine & strAmount

            strSecondLine = Mid(strSecondLine, 1, 20)
            SerialPort1.PortName = PL_PoleDisplayPort
            SerialPort1.Open()
            SerialPort1.Write(Chr(12))
            SerialPort1.Write(strFirstLine & strSecondLine)
            SerialPort1.Close()
        Catch ex As Exception
            ' Any failure, including a grid value that cannot be converted or a port that will not
            ' open, replaces the line display with the idle text.
            PoleDisplayDoIdle()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the label on the first row and the formatted amount right-aligned on a 20-character
    ''' second row. Example: an 8-character amount gets 12 leading spaces. An amount wider than 20
    ''' characters is sent unpadded and untruncated. Errors are swallowed, and the Finally closes
    ''' the port.
    ''' </summary>
    Private Sub PoleDisplayDoAmountDue(ByVal AmountDue As Decimal)
        If PL_PoleDisplayDisabled Then Exit Sub
        Dim strSpaces As String = ""
        Dim strAmountDue As String
        Try
            SerialPort1.PortName = PL_PoleDisplayPort
            SerialPort1.Open()
            SerialPort1.Write(Chr(12))
            strAmountDue = oCurrencyFormat.FormatNumberToCurrency(AmountDue, PL_HomeCurrencyCode)
            Dim endPos As Integer = 20 - Len(strAmountDue)
            If endPos > 0 Then
                While (endPos > 0)
                    strSpaces = strSpaces & " "
                    endPos = endPos - 1
                End While
            End If
            strAmountDue = strSpaces & strAmountDue
            SerialPort1.Write("AMOUNT DUE:" & vbCrLf & strAmountDue)
            SerialPort1.Close()

        Catch
        Finally
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same layout as PoleDisplayDoAmountDue, with the CHANGE: label and the change amount
    ''' right-aligned in 20 characters.
    ''' </summary>
    Private Sub PoleDisplayDoTenderedChange(ByVal ChangeAmount As Decimal)
        If PL_PoleDisplayDisabled Then Exit Sub
        Dim strSpaces As String = ""
        Dim strChangeDue As String
        Try
            SerialPort1.PortName = PL_PoleDisplayPort
            SerialPort1.Open()
            SerialPort1.Write(Chr(12))
            strChangeDue = oCurrencyFormat.FormatNumberToCurrency(ChangeAmount, PL_HomeCurrencyCode)
            Dim endPos As Integer = 20 - Len(strChangeDue)
            If endPos > 0 Then
                While (endPos > 0)
                    strSpaces = strSpaces & " "
                    endPos = endPos - 1
                End While
            End If
            strChangeDue = strSpaces & strChangeDue
            SerialPort1.Write("CHANGE:" & vbCrLf & strChangeDue)
            SerialPort1.Close()
        Catch
        Finally
            Try
                If SerialPort1.IsOpen Then SerialPort1.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " Convert Doc "
    ''' <summary>
    ''' The three mode check boxes act as one group: checking one unchecks the other two, and
    ''' clearing the last checked one re-checks chkInvoice, so invoice is the fallback mode. Setting
    ''' Checked inside these handlers raises the other handlers, so one click can run several of
    ''' them in turn. Each one fetches a new document number and resets blnDoConvert. Only invoice
    ''' mode shows the convert buttons and the tendering caption on cmdRecord.
    ''' </summary>
    Private Sub chkInvoice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvoice.CheckedChanged
        tslDocNumber.Text = GetNextDocNumber(0)
        If chkInvoice.Checked Then
            chkOrder.Checked = False
            chkQuote.Checked = False
            cmdRecord.Text = "F12: Amount Tendered"
            ' A title that already contains a dash, as each mode handler sets it, is rebuilt with
            ' strCustomer. A title without one uses the configured cash customer name instead.
            If Me.Text.Contains("-") = True Then
                Me.Text = "Sales - " & strCustomer
            Else
                Me.Text = "Sales - " & PL_POSCashCustomer
            End If
        End If
        ' If no mode is left checked, chkInvoice is checked. This re-enters this same handler,
        ' which then takes the Checked branch above.
        If Not chkInvoice.Checked And Not chkOrder.Checked And Not chkQuote.Checked Then chkInvoice.Checked = True

        'Convert button visibility
        btnConvertOrder.Visible = chkInvoice.Checked
        ' The convert buttons follow the invoice box because both conversions load an order or
        ' quote into an invoice.
        btnConvertQuote.Visible = chkInvoice.Checked

        'Reset DoConvert flag
        blnDoConvert = False
        lblShortcuts.Text = "Alt+C to Convert a Document"

        txtInput.Focus()
    End Sub

    Private Sub chkOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOrder.CheckedChanged
        tslDocNumber.Text = GetNextDocNumber(0)
        If chkOrder.Checked Then
            chkInvoice.Checked = False
            chkQuote.Checked = False
            cmdRecord.Text = "F12: Record"
            ' Order and quote titles always use strCustomer, never the cash customer name used by
            ' invoice mode.
            Me.Text = "Order - " & strCustomer
        End If
        If Not chkInvoice.Checked And Not chkOrder.Checked And Not chkQuote.Checked Then chkInvoice.Checked = True

        'Reset DoConvert flag
        blnDoConvert = False
        lblShortcuts.Text = "Alt+C to Convert a Document"

        txtInput.Focus()
    End Sub

    Private Sub chkQuote_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQuote.CheckedChanged
        tslDocNumber.Text = GetNextDocNumber(0)
        If chkQuote.Checked Then
            chkOrder.Checked = False
            chkInvoice.Checked = False
            cmdRecord.Text = "F12: Record"
            Me.Text = "Quote - " & strCustomer
        End If
        If Not chkInvoice.Checked And Not chkOrder.Checked And Not chkQuote.Checked Then chkInvoice.Checked = True

        'Reset DoConvert flag
        blnDoConvert = False
        lblShortcuts.Text = "Alt+C to Convert a Document"

        txtInput.Focus()
    End Sub

    ''' <summary>
    ''' Lets the user pick a sales order and loads it into the form as an invoice. The picker's
    ''' start and end dates are written back to dtePickerStartDate and dtePickerEndDate whether or
    ''' not a document is picked, so the next picker opens on the same range. On OK, the title takes
    ''' the picked customer's name, and strExistingSoNumber and blnSoToInvoice are set before
    ''' LoadDocumentForConversion is called with the picked number.
    ''' </summary>
    Private Sub btnConvertOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvertOrder.Click
        Dim frmPickDocument As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.SalesOrders, dtePickerStartDate, dtePickerEndDate, True, False, False, "", False, "")
        If frmPickDocument.ShowDialog(Me) <> DialogResult.OK Then
            'Get previous user selection
            dtePickerStartDate = frmPickDocument.dtpStart.Value
            dtePickerEndDate = frmPickDocument.dtpEnd.Value

            'In case the form opens behind whatever is active...
            txtInput.Focus()
            Exit Sub
        End If

        dtePickerStartDate = frmPickDocument.dtpStart.Value
        dtePickerEndDate = frmPickDocument.dtpEnd.Value

        'Set new customer
        Me.Text = "Sales - " & frmPickDocument.strPickedCustName

        'Convert
        Dim strDocNumber As String = frmPickDocument.strPickedDocNumber
        strExistingSoNumber = frmPickDocument.strPickedDocNumber
        blnSoToInvoice = True

        'Load Document
        LoadDocumentForConversion(strDocNumber)

        'In case the form opens behind whatever is active...
        txtInput.Focus()
    End Sub

    ''' <summary>
    ''' Works like btnConvertOrder_Click but for quotes: it opens the picker on quotes and fills
    ''' strExistingQuoteNumber and blnQuoteToInvoice before loading the picked document for
    ''' conversion.
    ''' </summary>
    Private Sub btnConvertQuote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvertQuote.Click
        Dim frmPickDocument As New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Quotes, dtePickerStartDate, dtePickerEndDate, True, False, False, "", False, "")
        If frmPickDocument.ShowDialog(Me) <> DialogResult.OK Then
            'Get previous user selection
            dtePickerStartDate = frmPickDocument.dtpStart.Value
            dtePickerEndDate = frmPickDocument.dtpEnd.Value

            'In case the form opens behind whatever is active...
            txtInput.Focus()
            Exit Sub
        End If

        dtePickerStartDate = frmPickDocument.dtpStart.Value
        dtePickerEndDate = frmPickDocument.dtpEnd.Value

        'Set new customer
        Me.Text = "Sales - " & frmPickDocument.strPickedCustName

        'Convert
        Dim strDocNumber As String = frmPickDocument.strPickedDocNumber
        strExistingQuoteNumber = frmPickDocument.strPickedDocNumber
        blnQuoteToInvoice = True

        'Load Document
        LoadDocumentForConversion(strDocNumber)

        'In case the form opens behind whatever is active...
        txtInput.Focus()
    End Sub
#End Region

End Class
End Namespace
