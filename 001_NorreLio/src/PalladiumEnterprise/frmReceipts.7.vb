' Prints a customer receipt through a Crystal report, first offering to record the transaction
' when it is not yet posted. The click handler chooses the report file and printer for the
' selected document form and loads data from uFillData. It fills parameters from the first
' tblCompany row, the form's fields and the currency settings, then prints one or two copies and
' marks the payment as printed. When chkDocFormAll is ticked, GoTo jumps send it back to print
' every entry of cboDocForm, starting with the selected one. getMurchantCopyPrintDetails decides
' whether an extra merchant copy is printed, and it runs on the shared connection cn, which the
' handler opens before calling it.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Fields"

#End Region

#Region "Properties"

#End Region

#End Region

#Region "Method"
    ''' <summary>
    ''' Handles three print controls. Control flows through the labels Exchange, ExchangePrint,
    ''' ChecksOK and OhWell rather than through loops, so their order and the GoTo jumps decide what
    ''' runs.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click
        ' Holds the cboDocForm index that printing started from, which marks where the print-all
        ' cycle begins and ends.
        Dim intCount As Integer
        Dim ReportCheckFormat As ReportDocument


        ' Nothing happens while a record is under way, whether that is flagged by
        ' blnRecordInProgress or by btnRecord.Tag holding "Record".
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then

        Else

' An unposted transaction has to be recorded before it can print. A posted one skips this block
' and falls through to Exchange.
Ask:        If blnPosted = False Then
                Try
                    ' Check if the user actually wants to record
                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        ' Declining the prompt leaves without recording or printing anything.
                        Exit Sub
                    Else
                        ' Flag the fact that the record was activated from here
                        blnRecordInProgress = True
                        ' Flag yourself as recording
                        btnRecord.Tag = "Record"
                        Cursor = Cursors.WaitCursor

                        ' Any exception from FileRecord is swallowed by the empty Catch, so
                        ' whether printing follows depends only on blnPosted afterwards.
                        Call FileRecord()
                    End If

                Catch
                    ' Do nothing
                Finally
                    ' Reset the cursor
                    Me.Cursor = Cursors.Default
                    ' Flag the fact that the record is wrapping up
                    blnRecordInProgress = False
                    ' Flag yourself as not recording any more
                    btnRecord.Tag = ""
                End Try
                ' blnPosted is read again after FileRecord. If it is still False, the handler
                ' exits through OhWell and prints nothing.
                If blnPosted = True Then
                    GoTo Exchange
                Else
                    GoTo OhWell
                End If
            End If
Exchange:
            ' Remember the document form the printing starts from
            intCount = cboDocForm.SelectedIndex

' Loop target for printing each document form when chkDocFormAll is ticked. Each pass resolves the
' form again and builds a fresh ReportDocument.
ExchangePrint:        ' call tag for check printing
109:
            ' Supress the printer name firstly
            Dim strPrinterName As String = ""
            ' Initialize the form string
            Dim strFormCheck As String = ""

            ' A GoTo back to ExchangePrint leaves this Try, so its Finally closes the report and
            ' the connection on every pass. The state check below reopens cn for the next pass.
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Get the stored procedure and the printer for that form
                '   Check to see if the form default is set
                'Setup object based on form class

                If blnDocFormDefault = True Or StrComp(cboDocForm.Text, "<<COPY>>", CompareMethod.Text) = 0 Then
                    ' Set default Forms Set based on form requirements
                    Dim FormSet As New clFormsSets

                    ' With the default forms set, index intRCCopyDefault uses the copy-default
                    ' report and every other index uses the standard RC report. strPrinterName
                    ' stays empty here, so PrintOptions.PrinterName is never changed.
                    If cboDocForm.SelectedIndex = intRCCopyDefault Then
                        strFormCheck = FormSet.RCCopyDefault
                    Else
                        strFormCheck = FormSet.RC
                    End If


                Else
                    ' Set Forms Set based on form requirements
                    Dim FormSet As New clFormDocSets(False, clFormsSets.Module.RC, True, False)
                    ' Looks up the named document form's RCCopy report and printer, and falls back
                    ' to the same form's RC report on any exception. If the fallback also throws,
                    ' the outer Catch shows the error.
                    Try
                        strFormCheck = FormSet(cboDocForm.Text, clFormDocSets.Report.RCCopy).Form
                        strPrinterName = FormSet(cboDocForm.Text, clFormDocSets.Report.RCCopy).Printer
                    Catch ex As Exception
                        'In case document defined does not exist for active form set
                        strFormCheck = FormSet(cboDocForm.Text, clFormDocSets.Report.RC).Form
                        strPrinterName = FormSet(cboDocForm.Text, clFormDocSets.Report.RC).Printer
                    End Try

                End If

                ' Start creating the report
                ReportCheckFormat = New ReportDocument
                ' The report is opened from a temporary copy of the file at strFormCheck.
                ReportCheckFormat.Load(strFormCheck, OpenReportMethod.OpenReportByTempCopy)

                Dim Ds As dsReceipt

                ' An empty first table aborts with NoDataFoundException, which the outer Catch
                ' shows. In that case nothing is printed and tblCustPay is not marked.
                Ds = uFillData(NorreLio.Palladium.Common.Settings.mSysVariables.PL_LogoARReceipts)
                ' Display the report (or messagebox)
                If Ds.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                End If
                ReportCheckFormat.SetDataSource(Ds)


                ' Fill report parameters from company table

                Dim cmdCompany As New SqlCommand("SELECT * FROM tblCompany", cn)


                ' Only the first tblCompany row is read, and its columns are taken by position
                ' from SELECT *. The table's column order must therefore match these indexes. CStr
                ' on a DBNull column throws, and the outer Catch reports it.
                Using dr As SqlDataReader = cmdCompany.ExecuteReader

                    ' With no company row the report cannot be filled, so printing stops here with
                    ' an error dialog.
                    If dr.HasRows = False Then
                        Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("Company Info is Missing.")
                    End If

                    dr.Read()
                    Dim ParamValues As New ParameterValues

                    ParamValues.AddValue(CStr(dr(0)))
                    ReportCheckFormat.ParameterFields("CoName").CurrentValues = ParamValues
                    Dim ParamValues1 As New ParameterValues

                    ParamValues1.AddValue(CStr(dr(1)))
                    ReportCheckFormat.ParameterFields("CoAddress1").CurrentValues = ParamValues1
                    Dim ParamValues2 As New ParameterValues

                    ParamValues2.AddValue(CStr(dr(2)))
                    ReportCheckFormat.ParameterFields("CoAddress2").CurrentValues = ParamValues2
                    Dim ParamValues3 As New ParameterValues

                    ParamValues3.AddValue(CStr(dr(3)))
                    ReportCheckFormat.ParameterFields("CoCity").CurrentValues = ParamValues3
                    Dim ParamValues4 As New ParameterValues

                    ParamValues4.AddValue(CStr(dr(4)))
                    ReportCheckFormat.ParameterFields("CoProvince").CurrentValues = ParamValues4
                    Dim ParamValues5 As New ParameterValues

                    ParamValues5.AddValue(CStr(dr(5)))
                    ReportCheckFormat.ParameterFields("CoPostal").CurrentValues = ParamValues5
                    ' Column index 6 is skipped; the phone, fax, email and the last two parameters
                    ' come from columns 7 to 12.
                    Dim ParamValues7 As New ParameterValues

                    ParamValues7.AddValue(CStr(dr(7)))
                    ReportCheckFormat.ParameterFields("CoPhone1").CurrentValues = ParamValues7
                    Dim ParamValues8 As New ParameterValues

                    ParamValues8.AddValue(CStr(dr(8)))
                    ReportCheckFormat.ParameterFields("CoPhone2").CurrentValues = ParamValues8
                    Dim ParamValues9 As New ParameterValues

                    ParamValues9.AddValue(CStr(dr(9)))
                    ReportCheckFormat.ParameterFields("CoFax").CurrentValues = ParamValues9
                    Dim ParamValues10 As New ParameterValues

                    ParamValues10.AddValue(CStr(dr(10)))
                    ReportCheckFormat.ParameterFields("CoEmail").CurrentValues = ParamValues10
                    Dim ParamValues11 As New ParameterValues

                    ParamValues11.AddValue(CStr(dr(11)))
                    ReportCheckFormat.ParameterFields("CoCK").CurrentValues = ParamValues11
                    Dim ParamValues12 As New ParameterValues

                    ParamValues12.AddValue(CStr(dr(12)))
                    ReportCheckFormat.ParameterFields("CoVAT").CurrentValues = ParamValues12

                    dr.Close()
                End Using

                ' Reference joins the source document and the comment with ", ". For example,
                ' "RC100" and "Deposit" give "RC100, Deposit".
                Dim myCustomer As New ParameterValues
                myCustomer.AddValue(txtCustName.Text)
                ReportCheckFormat.ParameterFields("Customer").CurrentValues = myCustomer
                Dim myRef As New ParameterValues
                myRef.AddValue(txtSourceDoc.Text & ", " & txtComment.Text)
                ReportCheckFormat.ParameterFields("Reference").CurrentValues = myRef
                Dim myDate As New ParameterValues
                myDate.AddValue(dtpDocDate.Value)
                ReportCheckFormat.ParameterFields("Date").CurrentValues = myDate
                Dim receipttotal As New ParameterValues
                ' The receipt total and the withholding tax are both formatted in the customer's
                ' currency code.
                receipttotal.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(nudTotal.Value, strCustCurrencyCode))
                ReportCheckFormat.ParameterFields("ReceiptTotal").CurrentValues = receipttotal
                Dim intWithholdTax As New ParameterValues
                intWithholdTax.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(nudWithholdTaxAmt.Value, strCustCurrencyCode))
                ReportCheckFormat.ParameterFields("WithholdingTax").CurrentValues = intWithholdTax

                ' Document and Comment each sit in their own Try, so a report that lacks one of
                ' these parameters still gets the other.
                Try
                    Dim myDocument As New ParameterValues
                    myDocument.AddValue(txtSourceDoc.Text)
                    ReportCheckFormat.ParameterFields("Document").CurrentValues = myDocument
                Catch
                    ' So have old report
                End Try
                Try

                    Dim myComment As New ParameterValues
                    myComment.AddValue(txtComment.Text)
                    ReportCheckFormat.ParameterFields("Comment").CurrentValues = myComment

                Catch
                    ' So have old report
                End Try

                ' One Try covers all the currency parameters. The first parameter the report lacks
                ' skips every assignment after it in this block, but printing still goes on.
                Try

                    Dim myBankCurrency As New ParameterValues
                    myBankCurrency.AddValue(strBankCurrencyCode)
                    ReportCheckFormat.ParameterFields("BankCurrencyCode").CurrentValues = myBankCurrency


                    Dim myBnkCurrSymbol As New ParameterValues
                    myBnkCurrSymbol.AddValue(mSystemVariables.oCurrencyFormat.CurrencySymbol(strBankCurrencyCode))
                    ReportCheckFormat.ParameterFields("BankCurrencySymbol").CurrentValues = myBnkCurrSymbol


                    Dim myBankAmount As New ParameterValues
                    myBankAmount.AddValue(oCurrencyFormat.FormatNumberToCurrency(nudBankAmount.Value, strBankCurrencyCode))
                    ReportCheckFormat.ParameterFields("BankAmount").CurrentValues = myBankAmount

                    Dim myBankExchange As New ParameterValues
                    myBankExchange.AddValue(nudBankExchange.Value)
                    ReportCheckFormat.ParameterFields("BankExchangeRate").CurrentValues = myBankExchange

                    Dim myCustomerCurrency As New ParameterValues
                    myCustomerCurrency.AddValue(strCustCurrencyCode)
                    ReportCheckFormat.ParameterFields("CustomerCurrencyCode").CurrentValues = myCustomerCurrency


                    Dim myCustCurrSymbol As New ParameterValues
                    myCustCurrSymbol.AddValue(mSystemVariables.oCurrencyFormat.CurrencySymbol(strCustCurrencyCode))
                    ReportCheckFormat.ParameterFields("CustomerCurrencySymbol").CurrentValues = myCustCurrSymbol

                    Dim myCustomerExchange As New ParameterValues
                    myCustomerExchange.AddValue(nudCustExchange.Value)
                    ReportCheckFormat.ParameterFields("CustomerExchangeRate").CurrentValues = myCustomerExchange

                    ' The customer amount is the receipt amount times the customer exchange rate.
                    ' For example, 200 at a rate of 1.25 shows as 250 in the customer's currency.
                    Dim myCustomerAmount As New ParameterValues
                    ' Use the exchange to display the figure
                    myCustomerAmount.AddValue(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(nudReceiptAmt.Value * nudCustExchange.Value, strCustCurrencyCode))
                    ReportCheckFormat.ParameterFields("CustomerAmount").CurrentValues = myCustomerAmount

                    Dim myHomeCurrency As New ParameterValues
                    myHomeCurrency.AddValue(PL_HomeCurrencyCode)
                    ReportCheckFormat.ParameterFields("HomeCurrencyCode").CurrentValues = myHomeCurrency

                    Dim myHomeCurrSymbol As New ParameterValues
                    myHomeCurrSymbol.AddValue(oCurrencyFormat.CurrencySymbol(PL_HomeCurrencyCode))
                    ReportCheckFormat.ParameterFields("HomeCurrencySymbol").CurrentValues = myHomeCurrSymbol

                Catch
                    'report is older and just need to ignore
                End Try

                ' Send report to specific printer if given
                If Len(strPrinterName) > 0 Then
                    ' A printer name that PrintOptions rejects is rethrown as
                    ' InvalidPrinterException, which the outer Catch shows before anything prints.
                    Try
                        ReportCheckFormat.PrintOptions.PrinterName = strPrinterName
                    Catch ex As Exception
                        Throw New NorreLio.Palladium.Common.Settings.InvalidPrinterException(strPrinterName)
                    End Try
                End If

                ' One copy by default, plus a merchant copy when the tender type asks for one.
                ' That check queries through cn, which is open at this point.
                Dim intNumCopies As Integer = 1

                ' get murchant copy count and print accordingly
                If (getMurchantCopyPrintDetails(txtSourceDoc.Text, cboPaidBy.Text)) Then
                    intNumCopies = intNumCopies + 1
                End If

                ' Prints collated; a start and end page of 0 prints every page.
                ReportCheckFormat.PrintToPrinter(intNumCopies, True, 0, 0)

                Try
                    ' Closes the report before the next pass builds a new one. The Finally closes
                    ' it again and ignores any failure there.
                    If ReportCheckFormat IsNot Nothing Then ReportCheckFormat.Close()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch

                End Try

                Try

                    ' Marks every tblCustPay row with this source document as printed. Failures
                    ' are ignored, so a print that has already gone out is not reported as an
                    ' error.
                    Dim cmdUpdateSOPay As New SqlCommand("UPDATE tblCustPay SET bitPrinted = 1 WHERE strSource = @SQDocID", cn)
                    cmdUpdateSOPay.Parameters.AddWithValue("@SQDocID", txtSourceDoc.Text)
                    cmdUpdateSOPay.ExecuteNonQuery()


                Catch
                End Try

                ' Cycles through all forms, starting with the one that was selected. With four
                ' entries and a start at 2, the passes print 2, 0, 1 and 3, and then index 2 is
                ' selected again.
                If chkDocFormAll.Checked = True Then
                    ' The first pass is still on the starting index, so it moves to index 0, or to
                    ' index 1 when the start was 0.
                    If cboDocForm.SelectedIndex = intCount Then
                        If cboDocForm.SelectedIndex = 0 Then
                            cboDocForm.SelectedIndex = 1
                        Else
                            cboDocForm.SelectedIndex = 0
                        End If
                        GoTo ExchangePrint
                    Else
                        ' After the last entry prints, the selection returns to the starting index
                        ' and control falls through to ChecksOK.
                        If cboDocForm.SelectedIndex = cboDocForm.Items.Count - 1 Then
                            cboDocForm.SelectedIndex = intCount
                        Else
                            cboDocForm.SelectedIndex += 1
                            ' Steps over the starting index, since that form printed first. If the
                            ' starting index is also the last entry, the cycle ends at ChecksOK.
                            If cboDocForm.SelectedIndex = intCount Then
                                If cboDocForm.SelectedIndex <> cboDocForm.Items.Count - 1 Then
                                    cboDocForm.SelectedIndex += 1
                                Else
                                    cboDocForm.SelectedIndex = intCount
                                    GoTo ChecksOK
                                End If
                            End If
                            GoTo ExchangePrint
                        End If
                    End If
                End If

ChecksOK:
119:
                ' When reprinting the original receipt is blocked, choosing another form or
                ' printing all of them is disabled after this print.
                If blnBlockOrigReceiptReprint = True Then
                    cboDocForm.Enabled = False
                    chkDocFormAll.Checked = False
                    chkDocFormAll.Enabled = False
                End If


                ' Now reset the document form
                cboDocForm.SelectedIndex = intRCCopyDefault

            Catch ex As Exception

                ' Any failure while resolving, filling or printing ends the passes here, and
                ' ChecksOK and the form reset are skipped.
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally

                Try
                    ' The report may already be closed by the normal path; errors from closing it
                    ' again are ignored.
                    If ReportCheckFormat IsNot Nothing Then ReportCheckFormat.Close()
                Catch

                End Try

                Try
                    ' Also runs on every GoTo back to ExchangePrint, which is why each pass checks
                    ' the connection state before opening it.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try
        End If


        ' Normal end after printing, or when a record is already in progress.
        Exit Sub

OhWell:
        ' Reached when recording did not leave the transaction posted.
        Exit Sub


    End Sub

    ''' <summary>
    ''' Returns True when a merchant copy should be printed for the given document and tender type.
    ''' Every failure, including a closed cn, gives False, so only one copy prints.
    ''' </summary>
    Private Function getMurchantCopyPrintDetails(strDocNum As String, strTenderType As String) As Boolean
        Try
            ' Split payments check every split line of the invoice document rather than a single
            ' tender type.
            If (strTenderType = "Split Payment") Then
                Dim cmdSearchMerchantCopy As New SqlCommand("Select Count(TT.bitFEFTPrintMerchantCopy) As MerchantCopy from tblInvoiceDocSplitPmt INVSP inner join tblTenderTypes AS TT ON INVSP.strPaymentTypeName = TT.strName where INVSP.strInvDocID = @SQDocID and TT.bitFEFTPrintMerchantCopy=1", cn)
                cmdSearchMerchantCopy.Parameters.AddWithValue("@SQDocID", strDocNum)
                ' True when at least one split payment line uses a tender type with
                ' bitFEFTPrintMerchantCopy set to 1.
                If (CInt(cmdSearchMerchantCopy.ExecuteScalar) > 0) Then
                    Return True
                Else
                    Return False
                End If
            Else
                Dim cmdSearchMerchantCopy As New SqlCommand("Select top 1 bitFEFTPrintMerchantCopy from tblTenderTypes Where strName = @SQTenderType", cn)
                cmdSearchMerchantCopy.Parameters.AddWithValue("@SQTenderType", strTenderType)
                ' An unknown tender type makes ExecuteScalar return Nothing, which CBool turns
                ' into False. A DBNull flag throws, and the Catch returns False.
                Return CBool(cmdSearchMerchantCopy.ExecuteScalar())
            End If
        Catch ex As Exception
            ' Query and conversion errors fall back to printing a single copy.
            Return False
        End Try

    End Function

#End Region


End Class
End Namespace
