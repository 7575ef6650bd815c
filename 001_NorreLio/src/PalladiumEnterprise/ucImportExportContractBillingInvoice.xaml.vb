' Moves contract billing data between the database, an on-screen DevExpress grid and Excel files.
' Get Data reads contract headers joined to their lines for a date range into a table built by
' CreateDataTable and binds it to dgContractItems. Export writes that grid to an .xls file. Load
' File reads an .xls back through a hidden C1FlexGrid into the same table shape. Import walks the
' grid rows and, inside one SQL transaction, updates or inserts header and line rows and then
' copies the lines into revision rows. UserControl_Loaded sets parentForm and dal, which the other
' handlers share.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Common
Imports PallComLibSt
Imports RennoLia
Imports Palladium.DAL.DAL
Imports RennoLia.Helpers
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Hosted in a Windows Forms ElementHost. Each grid row is one contract line with the contract's
''' header fields repeated, and Get Data, Load File and Import all use this same column set.
''' </summary>
Public Class ucImportExportContractBillingInvoice
    Dim parentForm As System.Windows.Forms.Form
    Public blnFlag As Boolean = True
    ''' <summary>
    ''' Created in UserControl_Loaded from the session connection string, and created again in
    ''' ImportContractBilling if it is still Nothing there. In the shown code it is used only to
    ''' save one revision entry for each imported grid row.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL


    ''' <summary>
    ''' WPF can raise Loaded again each time the control is re-added to a visual tree. Each time,
    ''' dal is rebuilt, parentForm is looked up again and both date pickers are reset to their
    ''' defaults, which overwrites any range the user had picked.
    ''' </summary>
    Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        ' The same constructor call, with the same session connection string, appears again in
        ' ImportContractBilling. A change to how dal is created has to be made in both places.
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        ' Find which form is hosting this WPF panel.
        Dim source As System.Windows.Interop.HwndSource
        ' parentForm stays Nothing when no HwndSource is found. It is the owner for ErrorDialog,
        ' the source of the export file name and the target of the Home button.
        source = TryCast(System.Windows.PresentationSource.FromVisual(Me), System.Windows.Interop.HwndSource)

        ' FromVisual gives Nothing while the control is not yet shown in a window. In that case
        ' this block is skipped and parentForm keeps whatever value it already had.
        If (Not source Is Nothing) Then
            Dim host As System.Windows.Forms.Integration.ElementHost
            ' FromChildHandle maps the WPF window handle to the Windows Forms control that owns
            ' it. The TryCast leaves host as Nothing if that control is not an ElementHost.
            host = TryCast(System.Windows.Forms.Control.FromChildHandle(source.Handle), System.Windows.Forms.Integration.ElementHost)
            ' Only a form that is the ElementHost's direct parent is found. If the host sits
            ' inside a panel or other container, TryCast yields Nothing for parentForm.
            parentForm = TryCast(host.Parent, System.Windows.Forms.Form)
        End If


        ' The label shows the current company name from the session settings, so the user can see
        ' which company's data will be read or written.
        lblCursorPosition.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

        ' One month before the session date. DateAdd keeps the day where it can, so 15 March gives
        ' 15 February and 31 March gives the last day of February.
        dtpStartDate.Text = DateAdd(DateInterval.Month, -1, NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate)
        ' The default range therefore runs from one month before the session date to the current
        ' year end held in the session settings.
        dtpEndDate.Text = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds

    End Sub

    ''' <summary>
    ''' Column 0 gets a fixed width, and the loop starts at 1 so that width is kept. Any failure is
    ''' swallowed.
    ''' </summary>
    Public Sub ResizeFlexGrid(ByVal blnFixedCol As Boolean)
        Try

            If blnFixedCol Then
                ' The fixed width is set only when the caller asks for it. With blnFixedCol False,
                ' column 0 keeps whatever width it already had. When blnFixedCol is True and the
                ' grid has no columns, Columns(0) throws and the empty Catch ends the method with
                ' nothing resized.
                dgContractItems.Columns(0).Width = 23

            End If

            ' With a single column the loop body never runs, so only column 0 is touched.
            For intLoop As Integer = 1 To dgContractItems.Columns.Count - 1 'resize column width
                dgContractItems.Columns(intLoop).Width = -1
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The guard counts visible rows, so a grid filtered down to no rows is not exported even when
    ''' its bound table still holds data.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        ' With no visible rows or no columns there is nothing to export.
        If dgContractItems.VisibleRowCount <= 0 Or dgContractItems.Columns.Count <= 0 Then Exit Sub

        Try
            ' Hidden so the ID column stays out of the file. Nothing here shows it again, so it
            ' stays hidden after the export.
            dgContractItems.Columns(0).Visible = False
            ' This is the WPF dialog from Microsoft.Win32. Its ShowDialog returns Nullable(Of
            ' Boolean), and comparing that with True is false for both Cancel and Nothing, so no
            ' file is written in either case.
            Dim FSFD As New Microsoft.Win32.SaveFileDialog
            ' The suggested name is the host form's caption plus .xls: a form titled Contracts
            ' suggests Contracts.xls. With parentForm Nothing, this line throws and the Catch
            ' below reports the error, but column 0 has already been hidden by then.
            FSFD.FileName = parentForm.Text & ".xls"
            FSFD.DefaultExt = "Excel Documents (*.xls)|*.xls"
            ' Restricts the picker to .xls, the format that ExportToXls writes here and that
            ' ImportExcelXLS reads back.
            FSFD.Filter = "Excel Documents (*.xls)|*.xls"
            If FSFD.ShowDialog = True Then
                Dim FilePath As String = FSFD.FileName

                ' ExportToXls writes the visible columns under their header captions.
                ' LoadINRecurring looks columns up by caption ("Contract Number", "Qty" and so
                ' on), so the two must agree for a file to load back.
                Me.tableView1.ExportToXls(FilePath)
            End If

        Catch ex As Exception
            ' Any failure, including one from the file write, is reported with the host form as
            ' owner. Column 0 stays hidden whichever way the method ends.
            ErrorDialog.Show(ex, parentForm, False)
        End Try


    End Sub

    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click

        ' Load File only fills the grid. Nothing reaches the database until Import is pressed and
        ' confirmed.
        LoadINRecurring()

    End Sub


    ''' <summary>
    ''' Row 0 of the grid is the header row and supplies the column names; data starts at row 1.
    ''' Columns with a blank header cell are left out, and each named column takes its cells from
    ''' its own grid column. Every column is String, so values reach
    ''' the caller as text, and a repeated header name throws DuplicateNameException.
    ''' </summary>
    Public Shared Function C1FlexGridToDataSet(ByVal c1flexImport As C1.Win.C1FlexGrid.C1FlexGrid) As DataSet
        Dim dt As New DataTable()
        Dim ds As New DataSet()
        ' srcCols maps each DataTable column index to the grid column it came from, so skipped
        ' blank headers do not shift the data. Example: headers Qty, blank, Unit give table
        ' columns Qty and Unit with srcCols = {0, 2}, so table column 1 reads from grid column 2.
        Dim srcCols As New System.Collections.Generic.List(Of Integer)

        ' With no grid columns the table gets no columns, but the row loop below still adds one
        ' empty row for each sheet row after the header.
        If c1flexImport.Cols.Count > 0 Then
            For intColumnsLoop As Integer = 0 To c1flexImport.Cols.Count - 1
                If c1flexImport.Rows(0)(intColumnsLoop) <> String.Empty Then
                    ' The header text becomes the column name as it stands. DataColumnCollection
                    ' lookups fall back to a case-insensitive match, so the captions
                    ' LoadINRecurring asks for must agree with the sheet in spelling and spacing.
                    dt.Columns.Add(c1flexImport.Rows(0)(intColumnsLoop))
                    srcCols.Add(intColumnsLoop)
                End If
            Next
        End If

        ' A sheet that holds only its header row yields a table with columns and zero rows.
        If c1flexImport.Rows.Count > 0 Then
            For intRowsLoop As Integer = 1 To c1flexImport.Rows.Count - 1
                ' NewRow gives an empty row shaped like dt. It becomes part of the table only when
                ' Rows.Add runs after every column is filled.
                Dim dr As DataRow = dt.NewRow()
                For intCtr As Integer = 0 To dt.Columns.Count - 1
                    ' intCtr walks the table's columns, and srcCols(intCtr) picks the matching
                    ' grid column. Each cell is stored in a String column, so numbers and dates
                    ' reach LoadINRecurring as text.
                    dr(intCtr) = c1flexImport.Rows(intRowsLoop)(srcCols(intCtr))
                Next
                dt.Rows.Add(dr)
            Next
        End If

        ' The DataSet wraps just this one table, which callers read as Tables(0).
        ds.Tables.Add(dt)
        Return ds
    End Function


    ''' <summary>
    ''' IncludeFixedCells makes the sheet's first row fill grid row 0, which C1FlexGridToDataSet
    ''' reads as the headers.
    ''' </summary>
    Public Shared Function ImportExcelXLS(ByVal FileName As String, ByVal hasHeaders As Boolean) As DataSet
        ' This grid is created only in code and never placed on screen. It serves only to read the
        ' workbook into cells that C1FlexGridToDataSet can walk.
        Dim flxTemp As New C1.Win.C1FlexGrid.C1FlexGrid
        flxTemp.LoadExcel(FileName, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
        Return C1FlexGridToDataSet(flxTemp)
    End Function
    ''' <summary>
    ''' Reads an .xls file chosen by the user into the grid. The sheet passes through ImportExcelXLS
    ''' into text columns keyed by caption, and each sheet row is copied field by field into a table
    ''' from CreateDataTable, whose typed columns convert the text. The grid is rebound only after
    ''' every row has converted, and nothing is written to the database here.
    ''' </summary>
    Private Sub LoadINRecurring()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' No Filter is set on this dialog, so any file can be picked, and it is handed
            ' straight to LoadExcel.
            Dim dlg As New Microsoft.Win32.OpenFileDialog
            Dim intCount As Integer

            ' ShowDialog returns a nullable Boolean, so Cancel or closing the dialog leaves the
            ' grid as it was.
            If dlg.ShowDialog() Then
                Dim FileName As String = dlg.FileName
                intCount = 0
                Dim dsDataSet As DataSet = ImportExcelXLS(FileName, True)

                ' A new table is built on each load, so the grid is replaced rather than appended
                ' to, and rows that were loaded or fetched earlier are dropped.
                Dim ContractDataTable As DataTable = CreateDataTable()


                ' Tables(0) is the single table that C1FlexGridToDataSet builds.
                If dsDataSet IsNot Nothing And dsDataSet.Tables(0).Rows.Count > 0 Then


                    ' Each sheet row becomes one grid row, that is, one contract line with its
                    ' header fields repeated, kept in sheet order.
                    For Each ExcelRow As DataRow In dsDataSet.Tables(0).Rows()

                        Dim Rows As DataRow = ContractDataTable.NewRow()

                        ' ID is renumbered 1, 2, 3 in sheet order, and no ID value is read from
                        ' the file.
                        intCount += 1
                        ' The ID column is typed String, so the counter is stored as text, for
                        ' example "3".
                        Rows("ID") = intCount
                        ' Columns are looked up by these header captions. If the sheet's first row
                        ' lacks any of them, an ArgumentException ends the load and the grid keeps
                        ' what it showed before.
                        Rows("strContDocID") = ExcelRow("Contract Number")
                        Rows("dteSystemDate") = ExcelRow("System Date")
                        Rows("dteJournalDate") = ExcelRow("Journal Date")
                        Rows("strUserName") = ExcelRow("User Name")
                        Rows("strCustAcct") = ExcelRow("Customer Account")
                        Rows("strCustName") = ExcelRow("Customer Name")
                        Rows("strContractTo") = ExcelRow("Contract To")
                        Rows("strShipTo") = ExcelRow("Ship To")
                        Rows("strReference") = ExcelRow("Reference")
                        ' Values land in the typed columns of CreateDataTable. Text that does not
                        ' convert, such as letters under "Sub Total", throws and abandons the load
                        ' in the same way.
                        Rows("decSubTotal") = ExcelRow("Sub Total")
                        Rows("decVAT") = ExcelRow("VAT")
                        Rows("decTotal") = ExcelRow("Total")
                        Rows("strSalesName") = ExcelRow("Sales Name")
                        Rows("strAddInfo") = ExcelRow("Additional Info")
                        Rows("strCurrency") = ExcelRow("Currency")
                        ' Only the exact text "Unchecked" gives False. Any other text, including
                        ' "False" or "0", gives True.
                        Rows("bitIsForeign") = IIf(CStr(ExcelRow("Is Foreign")) = "Unchecked", False, True)
                        Rows("decDiscPerc") = ExcelRow("Disc %")
                        Rows("decDiscAmt") = ExcelRow("Disc Amount")
                        Rows("decDiscAmtF") = ExcelRow("Disc AmountF")
                        Rows("strTerm") = ExcelRow("Terms")
                        Rows("strField1") = ExcelRow("Field1")
                        Rows("strField2") = ExcelRow("Field2")
                        Rows("strField3") = ExcelRow("Field3")
                        Rows("strField4") = ExcelRow("Field4")
                        Rows("strField5") = ExcelRow("Field5")
                        Rows("strField6") = ExcelRow("Field6")
                        Rows("strField7") = ExcelRow("Field7")
                        Rows("strField8") = ExcelRow("Field8")
                        Rows("strField9") = ExcelRow("Field9")
                        Rows("strField10") = ExcelRow("Field10")
                        Rows("strField11") = ExcelRow("Field11")
                        Rows("strField12") = ExcelRow("Field12")
                        ' Field13 and Field14 are Date columns, so these two free fields must hold
                        ' dates in the sheet. Field1 to Field12 are text and accept anything.
                        Rows("dtpField13") = ExcelRow("Field13")
                        Rows("dtpField14") = ExcelRow("Field14")
                        ' Line No lands in an Int32 column, so the sheet must hold a whole number
                        ' there.
                        Rows("intLineNo") = ExcelRow("Line No")
                        Rows("strPartNumber") = ExcelRow("Part Number")
                        Rows("strLocation") = ExcelRow("Location")
                        Rows("strPartDesc") = ExcelRow("Part Description")
                        ' Qty, Price, Line Total and the other amount columns are Decimal, so each
                        ' needs numeric text in the sheet.
                        Rows("decQty") = ExcelRow("Qty")
                        Rows("strUnit") = ExcelRow("Unit")
                        Rows("decPrice") = ExcelRow("Price")
                        Rows("decLineTot") = ExcelRow("Line Total")
                        Rows("decLineDiscAmt") = ExcelRow("Line Discount Amt")
                        Rows("decLineTaxAmt") = ExcelRow("Line Tax Amt")
                        Rows("strTaxCode") = ExcelRow("Tax Code")
                        ' Discount Tax, and below it Printed, Emailed and Allow Annual Increase,
                        ' use the same Unchecked test as Is Foreign. A change to that rule has to
                        ' be made in all five places.
                        Rows("bitDiscountTax") = IIf(CStr(ExcelRow("Discount Tax")) = "Unchecked", False, True)
                        Rows("decLineDiscPerc") = ExcelRow("Line Disc %")
                        Rows("decLineDiscAmtF") = ExcelRow("Line Disc AmtF")
                        Rows("strNotes") = ExcelRow("Notes")
                        Rows("bitPrinted") = IIf(CStr(ExcelRow("Printed")) = "Unchecked", False, True)
                        Rows("bitEmailed") = IIf(CStr(ExcelRow("Emailed")) = "Unchecked", False, True)
                        Rows("strSubFormated") = ExcelRow("Sub Formated")
                        Rows("strTotFormatted") = ExcelRow("Tot Formatted")
                        Rows("strDiscFormatted") = ExcelRow("Disc Formatted")
                        Rows("strPaidBy") = ExcelRow("Paid By")
                        Rows("strDelMethodCode") = ExcelRow("Del Method Code")
                        Rows("strContBillType") = ExcelRow("Cont Bill Type")
                        Rows("blnAllowAnnualIncrease") = IIf(CStr(ExcelRow("Allow Annual Increase")) = "Unchecked", False, True)
                        ' Contract Price Increase is an Int32 column, and Increase Start Date is a
                        ' Date column.
                        Rows("intContractPriceIncrease") = ExcelRow("Contract Price Increase")
                        Rows("dtpIncreaseStartDate") = ExcelRow("Increase Start Date")
                        ' The "Status" column feeds bitInactive, so "Unchecked" there stores
                        ' bitInactive as False.
                        Rows("bitInactive") = IIf(CStr(ExcelRow("Status")) = "Unchecked", False, True)
                        ContractDataTable.Rows.Add(Rows)

                    Next

                End If

                ' Also reached when the sheet has no data rows, in which case the grid is rebound
                ' to an empty table.
                dgContractItems.ItemsSource = ContractDataTable

            End If
        Catch ex As Exception
            ' Errors from the dialog, the file read or any row conversion all land here.
            ' ItemsSource is assigned only after the loop has finished, so a partly converted
            ' sheet is never shown.
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Writes the grid rows to the database within one SqlTransaction. For each row with a contract
    ''' number it updates or inserts the header in tblContractBill, then updates or inserts the line
    ''' in tblContractBillDT, then saves a revision entry through dal, and finally copies the
    ''' contract's stored lines into tblInvoiceDocREVDT.
    ''' </summary>
    Private Sub ImportContractBilling()

        ' At least two visible rows and two columns are required, so a grid holding a single row
        ' is not imported.
        If dgContractItems.VisibleRowCount <= 1 Or dgContractItems.Columns.Count <= 1 Then Exit Sub

        If System.Windows.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then

            For intColCount As Integer = 0 To dgContractItems.Columns.Count - 1
                For intRowCount As Integer = 0 To dgContractItems.VisibleRowCount - 1
                    dgContractItems.GetCellValue(intRowCount, CStr(intColCount))

                Next

            Next

            ' Starts as Nothing so the catch blocks can tell whether a transaction was begun
            ' before rolling back.
            Dim cnTrans As SqlTransaction = Nothing

            Dim intRowEffect As Integer
            Dim intTotalUpdateCount As Integer
            Dim intTotalAddCount As Integer
            Dim intTotalDTUpdateCount As Integer
            ' intLoop is declared outside the For so that the catch blocks can name the failing
            ' row. That number is zero-based: a failure on the first grid row is reported as row
            ' 0.
            Dim intLoop As Integer

            intTotalUpdateCount = 0
            intTotalAddCount = 0
            intTotalDTUpdateCount = 0

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' One transaction covers every command below that runs on cnTrans. Any error rolls
                ' back all headers, lines and revision rows written so far, so one bad row cancels
                ' the whole import.
                cnTrans = cn.BeginTransaction


                ' The loop runs once per grid row, and each row is one contract line that carries
                ' the contract's header fields. A contract shown on three rows therefore has its
                ' header written three times and gets three revision entries, and each entry
                ' copies all of its stored lines.
                For intLoop = 0 To dgContractItems.VisibleRowCount - 1

                    ' Rows without a contract number are skipped and get no header, line or
                    ' revision writes.
                    If Len(CStr(dgContractItems.GetCellValue(intLoop, "strContDocID"))) <= 0 Then
                        ' The jump lands on the label just before Next, so the loop still moves on
                        ' to the following row.
                        GoTo GetNext
                    End If

                    'Find old contract billing then update it
                    Dim cmdSave As New SqlCommand("Update tblContractBill SET dteSystemDate=@SQdteSystemDate,dteJournalDate=@SQdteJournalDate,strUserName=@SQstrUserName,strCustName=@SQstrCustName,strContractTo=@SQstrContractTo,strReference=@SQstrReference,decSubTotal=@SQdecSubTotal,decTotal=@SQdecTotal,strNotes=@SQstrNotes,bitPrinted=@SQbitPrinted,bitEmailed=@SQbitEmailed,strSalesName=@SQstrSalesName,strAddInfo=@SQstrAddInfo,strCurrency=@SQstrCurrency,strTerm=@SQstrTerm,strField1=@SQstrField1,strField2=@SQstrField2,strField3=@SQstrField3,strField4=@SQstrField4,strField5=@SQstrField5,strField6=@SQstrField6,strField7=@SQstrField7,strField8=@SQstrField8,strField9=@SQstrField9,strField10=@SQstrField10,strField11=@SQstrField11,strField12=@SQstrField12,dtpField13=@SQdtpField13,dtpField14=@SQdtpField14,strSubFormated= @SQstrSubFormated,strTotFormatted= @SQstrTotFormatted,decDiscPerc= @SQdecDiscPerc,decDiscAmt= @SQdecDiscAmt,decDiscAmtF= @SQdecDiscAmtF,strDiscFormatted= @SQstrDiscFormated,strPaidBy= @SQstrPaidby,strDelMethodCode= @SQstrDelMetCode,strContBillType= @SQstrContBillType,blnAllowAnnualIncrease= @SQblnAllowAnnualIncrease,intContractPriceIncrease= @SQintContractPriceIncrease,dtpIncreaseStartDate= @SQdtpIncreaseStartDate,bitInactive=@bitInactive,strShipTo= @SQstrShipTo,decVAT= @SQdecVAT,bitIsForeign= @SQbitIsForeign where strContDocID=@SQstrContDocID", cn, cnTrans)
                    ' Every value is sent as text produced by CStr, and SQL Server converts it to
                    ' the column's type when it writes the row. Text that does not convert raises
                    ' an SqlException, which the general Catch reports after rolling everything
                    ' back.
                    cmdSave.Parameters.AddWithValue("@SQstrContDocID", CStr(dgContractItems.GetCellValue(intLoop, strContDocID)))
                    ' CStr formats a Date in the current Windows culture, and SQL Server then
                    ' parses that text using the session's language settings. The two must agree
                    ' on day and month order, or dates are read wrongly or rejected.
                    cmdSave.Parameters.AddWithValue("@SQdteSystemDate", CStr(dgContractItems.GetCellValue(intLoop, dteSystemDate)))
                    cmdSave.Parameters.AddWithValue("@SQdteJournalDate", CStr(dgContractItems.GetCellValue(intLoop, dteJournalDate)))
                    cmdSave.Parameters.AddWithValue("@SQstrUserName", CStr(dgContractItems.GetCellValue(intLoop, strUserName)))
                    ' btnGetData_Click loads tblContractBill.strCustName under the alias
                    ' strCustAcct and puts the tblCustomers description in strCustName, so the
                    ' account code is what goes back into strCustName.
                    cmdSave.Parameters.AddWithValue("@SQstrCustName", CStr(dgContractItems.GetCellValue(intLoop, strCustAcct)))
                    cmdSave.Parameters.AddWithValue("@SQstrContractTo", CStr(dgContractItems.GetCellValue(intLoop, strContractTo)))
                    cmdSave.Parameters.AddWithValue("@SQstrReference", CStr(dgContractItems.GetCellValue(intLoop, strReference)))
                    cmdSave.Parameters.AddWithValue("@SQdecSubTotal", CStr(dgContractItems.GetCellValue(intLoop, decSubTotal)))
                    cmdSave.Parameters.AddWithValue("@SQdecTotal", CStr(dgContractItems.GetCellValue(intLoop, decTotal)))
                    cmdSave.Parameters.AddWithValue("@SQstrNotes", CStr(dgContractItems.GetCellValue(intLoop, strNotes)))
                    ' CStr of a Boolean gives "True" or "False", which SQL Server converts to bit
                    ' 1 or 0.
                    cmdSave.Parameters.AddWithValue("@SQbitPrinted", CStr(dgContractItems.GetCellValue(intLoop, bitPrinted)))
                    cmdSave.Parameters.AddWithValue("@SQbitEmailed", CStr(dgContractItems.GetCellValue(intLoop, bitEmailed)))
                    cmdSave.Parameters.AddWithValue("@SQstrSalesName", CStr(dgContractItems.GetCellValue(intLoop, strSalesName)))
                    cmdSave.Parameters.AddWithValue("@SQstrAddInfo", CStr(dgContractItems.GetCellValue(intLoop, strAddInfo)))
                    ' A blank currency is stored as the home currency code. The same rule is
                    ' repeated for the header insert and both detail commands, and all four must
                    ' stay in step.
                    If Len(CStr(dgContractItems.GetCellValue(intLoop, strCurrency))) = 0 Then
                        cmdSave.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    Else
                        cmdSave.Parameters.AddWithValue("@SQstrCurrency", CStr(dgContractItems.GetCellValue(intLoop, strCurrency)))
                    End If
                    cmdSave.Parameters.AddWithValue("@SQstrTerm", CStr(dgContractItems.GetCellValue(intLoop, strTerm)))
                    cmdSave.Parameters.AddWithValue("@SQstrField1", CStr(dgContractItems.GetCellValue(intLoop, strField1)))
                    cmdSave.Parameters.AddWithValue("@SQstrField2", CStr(dgContractItems.GetCellValue(intLoop, strField2)))
                    cmdSave.Parameters.AddWithValue("@SQstrField3", CStr(dgContractItems.GetCellValue(intLoop, strField3)))
                    cmdSave.Parameters.AddWithValue("@SQstrField4", CStr(dgContractItems.GetCellValue(intLoop, strField4)))
                    cmdSave.Parameters.AddWithValue("@SQstrField5", CStr(dgContractItems.GetCellValue(intLoop, strField5)))
                    cmdSave.Parameters.AddWithValue("@SQstrField6", CStr(dgContractItems.GetCellValue(intLoop, strField6)))
                    cmdSave.Parameters.AddWithValue("@SQstrField7", CStr(dgContractItems.GetCellValue(intLoop, strField7)))
                    cmdSave.Parameters.AddWithValue("@SQstrField8", CStr(dgContractItems.GetCellValue(intLoop, strField8)))
                    cmdSave.Parameters.AddWithValue("@SQstrField9", CStr(dgContractItems.GetCellValue(intLoop, strField9)))
                    cmdSave.Parameters.AddWithValue("@SQstrField10", CStr(dgContractItems.GetCellValue(intLoop, strField10)))
                    cmdSave.Parameters.AddWithValue("@SQstrField11", CStr(dgContractItems.GetCellValue(intLoop, strField11)))
                    cmdSave.Parameters.AddWithValue("@SQstrField12", CStr(dgContractItems.GetCellValue(intLoop, strField12)))
                    cmdSave.Parameters.AddWithValue("@SQdtpField13", CStr(dgContractItems.GetCellValue(intLoop, dtpField13)))
                    cmdSave.Parameters.AddWithValue("@SQdtpField14", CStr(dgContractItems.GetCellValue(intLoop, dtpField14)))
                    cmdSave.Parameters.AddWithValue("@SQstrSubFormated", CStr(dgContractItems.GetCellValue(intLoop, strSubFormated)))
                    cmdSave.Parameters.AddWithValue("@SQstrTotFormatted", CStr(dgContractItems.GetCellValue(intLoop, strTotFormatted)))
                    cmdSave.Parameters.AddWithValue("@SQdecDiscPerc", CStr(dgContractItems.GetCellValue(intLoop, decDiscPerc)))
                    cmdSave.Parameters.AddWithValue("@SQdecDiscAmt", CStr(dgContractItems.GetCellValue(intLoop, decDiscAmt)))
                    cmdSave.Parameters.AddWithValue("@SQdecDiscAmtF", CStr(dgContractItems.GetCellValue(intLoop, decDiscAmtF)))
                    cmdSave.Parameters.AddWithValue("@SQstrDiscFormated", CStr(dgContractItems.GetCellValue(intLoop, strDiscFormatted)))
                    cmdSave.Parameters.AddWithValue("@SQstrPaidby", CStr(dgContractItems.GetCellValue(intLoop, strPaidBy)))
                    cmdSave.Parameters.AddWithValue("@SQstrDelMetCode", CStr(dgContractItems.GetCellValue(intLoop, strDelMethodCode)))
                    cmdSave.Parameters.AddWithValue("@SQstrContBillType", CStr(dgContractItems.GetCellValue(intLoop, strContBillType)))
                    cmdSave.Parameters.AddWithValue("@SQblnAllowAnnualIncrease", CStr(dgContractItems.GetCellValue(intLoop, blnAllowAnnualIncrease)))
                    cmdSave.Parameters.AddWithValue("@SQintContractPriceIncrease", CStr(dgContractItems.GetCellValue(intLoop, intContractPriceIncrease)))
                    cmdSave.Parameters.AddWithValue("@SQdtpIncreaseStartDate", CStr(dgContractItems.GetCellValue(intLoop, dtpIncreaseStartDate)))
                    ' This command names the parameter @bitInactive, while the insert below uses
                    ' @SQbitInactive. Each name must match its own SQL text.
                    cmdSave.Parameters.AddWithValue("@bitInactive", CStr(dgContractItems.GetCellValue(intLoop, bitInactive)))
                    cmdSave.Parameters.AddWithValue("@SQstrShipTo", CStr(dgContractItems.GetCellValue(intLoop, strShipTo)))
                    ' A blank VAT cell is sent as 0 rather than as empty text.
                    If dgContractItems.GetCellValue(intLoop, decVAT).ToString <> "" Then
                        cmdSave.Parameters.AddWithValue("@SQdecVAT", CStr(dgContractItems.GetCellValue(intLoop, decVAT)))
                    Else
                        ' The blank case sends the Integer 0, while the filled case sends text.
                        ' SQL Server converts both to the column's type.
                        cmdSave.Parameters.AddWithValue("@SQdecVAT", 0)
                    End If
                    cmdSave.Parameters.AddWithValue("@SQbitIsForeign", CStr(dgContractItems.GetCellValue(intLoop, bitIsForeign)))

                    ' ExecuteNonQuery returns the number of header rows matched by strContDocID; 0
                    ' means the contract is new.
                    intRowEffect = cmdSave.ExecuteNonQuery

                    ' Counted once per grid row, so an existing contract shown on three rows adds
                    ' 3.
                    intTotalUpdateCount += intRowEffect

                    ' Example: a new contract shown on three grid rows. Row one's update matches
                    ' nothing, so the header is inserted. Rows two and three each match that
                    ' header, so intTotalUpdateCount grows by 2.
                    If intRowEffect = 0 Then 'Got no existing record, then create new record and add
                        ' There is no column list, so the values must follow tblContractBill's
                        ' column order exactly, and the five literals at the end fill its trailing
                        ' columns. Adding or reordering a column in that table makes this
                        ' statement fail.
                        Dim cmdAdd As New SqlCommand("INSERT INTO tblContractBill VALUES (@SQstrContDocID,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrCustName,@SQstrContractTo,@SQstrReference,@SQdecSubTotal,@SQdecTotal,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQstrSalesName,@SQstrAddInfo,@SQstrCurrency,@SQstrTerm,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrField7,@SQstrField8,@SQstrField9,@SQstrField10,@SQstrField11,@SQstrField12,@SQdtpField13,@SQdtpField14,@SQstrSubFormated,@SQstrTotFormatted,@SQdecDiscPerc,@SQdecDiscAmt,@SQdecDiscAmtF,@SQstrDiscFormated,@SQstrPaidby,@SQstrDelMetCode,@SQstrContBillType,@SQblnAllowAnnualIncrease,@SQintContractPriceIncrease,@SQdtpIncreaseStartDate,@SQbitInactive,@SQstrShipTo,@SQdecVAT,@SQbitIsForeign,NULL,NULL,1,0,'')", cn, cnTrans)

                        ' The insert rebuilds the same parameter values as the update, with the
                        ' same blank-currency and blank-VAT rules. A change to one parameter list
                        ' has to be made in the other as well.
                        cmdAdd.Parameters.AddWithValue("@SQstrContDocID", CStr(dgContractItems.GetCellValue(intLoop, strContDocID)))
                        cmdAdd.Parameters.AddWithValue("@SQdteSystemDate", CStr(dgContractItems.GetCellValue(intLoop, dteSystemDate)))
                        cmdAdd.Parameters.AddWithValue("@SQdteJournalDate", CStr(dgContractItems.GetCellValue(intLoop, dteJournalDate)))
                        cmdAdd.Parameters.AddWithValue("@SQstrUserName", CStr(dgContractItems.GetCellValue(intLoop, strUserName)))
                        ' As in the update, the account code from strCustAcct is stored in the
                        ' table's strCustName column.
                        cmdAdd.Parameters.AddWithValue("@SQstrCustName", CStr(dgContractItems.GetCellValue(intLoop, strCustAcct)))
                        cmdAdd.Parameters.AddWithValue("@SQstrContractTo", CStr(dgContractItems.GetCellValue(intLoop, strContractTo)))
                        cmdAdd.Parameters.AddWithValue("@SQstrReference", CStr(dgContractItems.GetCellValue(intLoop, strReference)))
                        cmdAdd.Parameters.AddWithValue("@SQdecSubTotal", CStr(dgContractItems.GetCellValue(intLoop, decSubTotal)))
                        cmdAdd.Parameters.AddWithValue("@SQdecTotal", CStr(dgContractItems.GetCellValue(intLoop, decTotal)))
                        cmdAdd.Parameters.AddWithValue("@SQstrNotes", CStr(dgContractItems.GetCellValue(intLoop, strNotes)))
                        cmdAdd.Parameters.AddWithValue("@SQbitPrinted", CStr(dgContractItems.GetCellValue(intLoop, bitPrinted)))
                        cmdAdd.Parameters.AddWithValue("@SQbitEmailed", CStr(dgContractItems.GetCellValue(intLoop, bitEmailed)))
                        cmdAdd.Parameters.AddWithValue("@SQstrSalesName", CStr(dgContractItems.GetCellValue(intLoop, strSalesName)))
                        cmdAdd.Parameters.AddWithValue("@SQstrAddInfo", CStr(dgContractItems.GetCellValue(intLoop, strAddInfo)))
                        If Len(CStr(dgContractItems.GetCellValue(intLoop, strCurrency))) = 0 Then
                            cmdAdd.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                        Else
                            cmdAdd.Parameters.AddWithValue("@SQstrCurrency", CStr(dgContractItems.GetCellValue(intLoop, strCurrency)))
                        End If
                        cmdAdd.Parameters.AddWithValue("@SQstrTerm", CStr(dgContractItems.GetCellValue(intLoop, strTerm)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField1", CStr(dgContractItems.GetCellValue(intLoop, strField1)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField2", CStr(dgContractItems.GetCellValue(intLoop, strField2)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField3", CStr(dgContractItems.GetCellValue(intLoop, strField3)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField4", CStr(dgContractItems.GetCellValue(intLoop, strField4)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField5", CStr(dgContractItems.GetCellValue(intLoop, strField5)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField6", CStr(dgContractItems.GetCellValue(intLoop, strField6)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField7", CStr(dgContractItems.GetCellValue(intLoop, strField7)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField8", CStr(dgContractItems.GetCellValue(intLoop, strField8)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField9", CStr(dgContractItems.GetCellValue(intLoop, strField9)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField10", CStr(dgContractItems.GetCellValue(intLoop, strField10)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField11", CStr(dgContractItems.GetCellValue(intLoop, strField11)))
                        cmdAdd.Parameters.AddWithValue("@SQstrField12", CStr(dgContractItems.GetCellValue(intLoop, strField12)))
                        cmdAdd.Parameters.AddWithValue("@SQdtpField13", CStr(dgContractItems.GetCellValue(intLoop, dtpField13)))
                        cmdAdd.Parameters.AddWithValue("@SQdtpField14", CStr(dgContractItems.GetCellValue(intLoop, dtpField14)))
                        cmdAdd.Parameters.AddWithValue("@SQstrSubFormated", CStr(dgContractItems.GetCellValue(intLoop, strSubFormated)))
                        cmdAdd.Parameters.AddWithValue("@SQstrTotFormatted", CStr(dgContractItems.GetCellValue(intLoop, strTotFormatted)))
                        cmdAdd.Parameters.AddWithValue("@SQdecDiscPerc", CStr(dgContractItems.GetCellValue(intLoop, decDiscPerc)))
                        cmdAdd.Parameters.AddWithValue("@SQdecDiscAmt", CStr(dgContractItems.GetCellValue(intLoop, decDiscAmt)))
                        cmdAdd.Parameters.AddWithValue("@SQdecDiscAmtF", CStr(dgContractItems.GetCellValue(intLoop, decDiscAmtF)))
                        cmdAdd.Parameters.AddWithValue("@SQstrDiscFormated", CStr(dgContractItems.GetCellValue(intLoop, strDiscFormatted)))
                        cmdAdd.Parameters.AddWithValue("@SQstrPaidby", CStr(dgContractItems.GetCellValue(intLoop, strPaidBy)))
                        cmdAdd.Parameters.AddWithValue("@SQstrDelMetCode", CStr(dgContractItems.GetCellValue(intLoop, strDelMethodCode)))
                        cmdAdd.Parameters.AddWithValue("@SQstrContBillType", CStr(dgContractItems.GetCellValue(intLoop, strContBillType)))
                        cmdAdd.Parameters.AddWithValue("@SQblnAllowAnnualIncrease", CStr(dgContractItems.GetCellValue(intLoop, blnAllowAnnualIncrease)))
                        cmdAdd.Parameters.AddWithValue("@SQintContractPriceIncrease", CStr(dgContractItems.GetCellValue(intLoop, intContractPriceIncrease)))
                        cmdAdd.Parameters.AddWithValue("@SQdtpIncreaseStartDate", CStr(dgContractItems.GetCellValue(intLoop, dtpIncreaseStartDate)))
                        cmdAdd.Parameters.AddWithValue("@SQbitInactive", CStr(dgContractItems.GetCellValue(intLoop, bitInactive)))
                        cmdAdd.Parameters.AddWithValue("@SQstrShipTo", CStr(dgContractItems.GetCellValue(intLoop, strShipTo)))
                        If dgContractItems.GetCellValue(intLoop, decVAT).ToString <> "" Then
                            cmdAdd.Parameters.AddWithValue("@SQdecVAT", CStr(dgContractItems.GetCellValue(intLoop, decVAT)))
                        Else
                            cmdAdd.Parameters.AddWithValue("@SQdecVAT", 0)
                        End If
                        cmdAdd.Parameters.AddWithValue("@SQbitIsForeign", CStr(dgContractItems.GetCellValue(intLoop, bitIsForeign)))

                        cmdAdd.ExecuteNonQuery()
                    End If


                    '################# CONTRACT BILL DETAIL  ###########################################################
                    'Find old contract billing detail then update it
                    Dim cmdSaveDT As New SqlCommand("Update tblContractBillDT SET intLineNo= @SQintLineNo,strPartNumber= @SQstrPartNumber,strLocation=@SQstrLocation,strPartDesc= @SQstrPartDesc,decQty=@SQdecQty,strUnit= @SQstrUnit,intType= 0,decPrice= @SQdecPrice,decLineTot=@SQdecLineTot,decLineTaxAmt= @SQdecLineTaxAmt,strSalesName=@SQsalesName,strTaxCode=@SQstrTaxCode,strCurrency=@SQstrCurrency,bitIsForeign=@SQbitIsForeign,decLineDiscPerc= @SQdecLineDiscPerc,decLineDiscAmt= @SQdecLineDiscAmt,decLineDiscAmtF= @SQdecLineDiscAmtF,bitDiscountTax= @SQbitDiscountTax,strContBillType=@SQstrContBillType,blnAllowAnnualIncrease= @SQblnAllowAnnualIncrease,intContractPriceIncrease= @SQintContractPriceIncrease,dtpIncreaseStartDate= @SQdtpIncreaseStartDate Where strContDocID=@SQstrContDocID", cn, cnTrans)

                    ' The WHERE clause matches on contract number alone, so every stored line of
                    ' that contract, intLineNo included, is set to this grid row's line values.
                    ' When several grid rows share a contract, the last one processed decides what
                    ' the lines hold.
                    cmdSaveDT.Parameters.AddWithValue("@SQstrContDocID", CStr(dgContractItems.GetCellValue(intLoop, strContDocID)))
                    cmdSaveDT.Parameters.AddWithValue("@SQintLineNo", CStr(dgContractItems.GetCellValue(intLoop, intLineNo)))
                    cmdSaveDT.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgContractItems.GetCellValue(intLoop, strPartNumber)))
                    cmdSaveDT.Parameters.AddWithValue("@SQstrLocation", CStr(dgContractItems.GetCellValue(intLoop, strLocation)))
                    cmdSaveDT.Parameters.AddWithValue("@SQstrPartDesc", CStr(dgContractItems.GetCellValue(intLoop, strPartDesc)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecQty", CStr(dgContractItems.GetCellValue(intLoop, decQty)))
                    cmdSaveDT.Parameters.AddWithValue("@SQstrUnit", CStr(dgContractItems.GetCellValue(intLoop, strUnit)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecPrice", CStr(dgContractItems.GetCellValue(intLoop, decPrice)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecLineTot", CStr(dgContractItems.GetCellValue(intLoop, decLineTot)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecLineTaxAmt", CStr(dgContractItems.GetCellValue(intLoop, decLineTaxAmt)))
                    ' The line's strSalesName comes from the header's Sales Name cell, because the
                    ' grid has no separate sales name for each line.
                    cmdSaveDT.Parameters.AddWithValue("@SQsalesName", CStr(dgContractItems.GetCellValue(intLoop, strSalesName)))
                    ' A blank tax code is stored as NULL, unlike a blank currency, which falls
                    ' back to the home currency.
                    If Len(CStr(dgContractItems.GetCellValue(intLoop, strTaxCode))) = 0 Then
                        cmdSaveDT.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                    Else
                        cmdSaveDT.Parameters.AddWithValue("@SQstrTaxCode", CStr(dgContractItems.GetCellValue(intLoop, strTaxCode)))
                    End If

                    If Len(CStr(dgContractItems.GetCellValue(intLoop, strCurrency))) = 0 Then
                        cmdSaveDT.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    Else
                        cmdSaveDT.Parameters.AddWithValue("@SQstrCurrency", CStr(dgContractItems.GetCellValue(intLoop, strCurrency)))
                    End If

                    cmdSaveDT.Parameters.AddWithValue("@SQbitIsForeign", CStr(dgContractItems.GetCellValue(intLoop, bitIsForeign)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecLineDiscPerc", CStr(dgContractItems.GetCellValue(intLoop, decLineDiscPerc)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecLineDiscAmt", CStr(dgContractItems.GetCellValue(intLoop, decLineDiscAmt)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdecLineDiscAmtF", CStr(dgContractItems.GetCellValue(intLoop, decLineDiscAmtF)))
                    cmdSaveDT.Parameters.AddWithValue("@SQbitDiscountTax", CStr(dgContractItems.GetCellValue(intLoop, bitDiscountTax)))
                    cmdSaveDT.Parameters.AddWithValue("@SQstrContBillType", CStr(dgContractItems.GetCellValue(intLoop, strContBillType)))
                    cmdSaveDT.Parameters.AddWithValue("@SQblnAllowAnnualIncrease", CStr(dgContractItems.GetCellValue(intLoop, blnAllowAnnualIncrease)))
                    cmdSaveDT.Parameters.AddWithValue("@SQintContractPriceIncrease", CStr(dgContractItems.GetCellValue(intLoop, intContractPriceIncrease)))
                    cmdSaveDT.Parameters.AddWithValue("@SQdtpIncreaseStartDate", CStr(dgContractItems.GetCellValue(intLoop, dtpIncreaseStartDate)))

                    ' A count of zero means the contract has no stored lines yet.
                    intRowEffect = cmdSaveDT.ExecuteNonQuery()
                    intTotalDTUpdateCount += intRowEffect

                    ' Example: for a new contract on three grid rows, row one inserts a line. Rows
                    ' two and three then each update that same line, so one detail line remains
                    ' and it holds row three's values.
                    If intRowEffect = 0 Then 'Got no existing record, then create new record and add

                        ' Positional like the header insert. The eighth value 0 fills intType, as
                        ' in the update, and the final 0 fills the table's last column.
                        Dim cmdAddDT As New SqlCommand("INSERT INTO tblContractBillDT VALUES (@SQstrContDocID,@SQintLineNo,@SQstrPartNumber,@SQstrLocation,@SQstrPartDesc,@SQdecQty,@SQstrUnit,0,@SQdecPrice,@SQdecLineTot,@SQdecLineTaxAmt,@SQsalesName,@SQstrTaxCode,@SQstrCurrency,@SQbitIsForeign,@SQdecLineDiscPerc,@SQdecLineDiscAmt,@SQdecLineDiscAmtF,@SQbitDiscountTax,@SQstrContBillType,@SQblnAllowAnnualIncrease,@SQintContractPriceIncrease,@SQdtpIncreaseStartDate,0)", cn, cnTrans)

                        ' The same values and blank rules as cmdSaveDT, so the two parameter lists
                        ' have to change together.
                        cmdAddDT.Parameters.AddWithValue("@SQstrContDocID", CStr(dgContractItems.GetCellValue(intLoop, strContDocID)))
                        cmdAddDT.Parameters.AddWithValue("@SQintLineNo", CStr(dgContractItems.GetCellValue(intLoop, intLineNo)))
                        cmdAddDT.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgContractItems.GetCellValue(intLoop, strPartNumber)))
                        cmdAddDT.Parameters.AddWithValue("@SQstrLocation", CStr(dgContractItems.GetCellValue(intLoop, strLocation)))
                        cmdAddDT.Parameters.AddWithValue("@SQstrPartDesc", CStr(dgContractItems.GetCellValue(intLoop, strPartDesc)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecQty", CStr(dgContractItems.GetCellValue(intLoop, decQty)))
                        cmdAddDT.Parameters.AddWithValue("@SQstrUnit", CStr(dgContractItems.GetCellValue(intLoop, strUnit)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecPrice", CStr(dgContractItems.GetCellValue(intLoop, decPrice)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecLineTot", CStr(dgContractItems.GetCellValue(intLoop, decLineTot)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecLineTaxAmt", CStr(dgContractItems.GetCellValue(intLoop, decLineTaxAmt)))
                        cmdAddDT.Parameters.AddWithValue("@SQsalesName", CStr(dgContractItems.GetCellValue(intLoop, strSalesName)))
                        If Len(CStr(dgContractItems.GetCellValue(intLoop, strTaxCode))) = 0 Then
                            cmdAddDT.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                        Else
                            cmdAddDT.Parameters.AddWithValue("@SQstrTaxCode", CStr(dgContractItems.GetCellValue(intLoop, strTaxCode)))
                        End If
                        If Len(CStr(dgContractItems.GetCellValue(intLoop, strCurrency))) = 0 Then
                            cmdAddDT.Parameters.AddWithValue("@SQstrCurrency", mSystemVariables.PL_HomeCurrencyCode)
                        Else
                            cmdAddDT.Parameters.AddWithValue("@SQstrCurrency", CStr(dgContractItems.GetCellValue(intLoop, strCurrency)))
                        End If
                        cmdAddDT.Parameters.AddWithValue("@SQbitIsForeign", CStr(dgContractItems.GetCellValue(intLoop, bitIsForeign)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecLineDiscPerc", CStr(dgContractItems.GetCellValue(intLoop, decLineDiscPerc)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecLineDiscAmt", CStr(dgContractItems.GetCellValue(intLoop, decLineDiscAmt)))
                        cmdAddDT.Parameters.AddWithValue("@SQdecLineDiscAmtF", CStr(dgContractItems.GetCellValue(intLoop, decLineDiscAmtF)))
                        cmdAddDT.Parameters.AddWithValue("@SQbitDiscountTax", CStr(dgContractItems.GetCellValue(intLoop, bitDiscountTax)))
                        cmdAddDT.Parameters.AddWithValue("@SQstrContBillType", CStr(dgContractItems.GetCellValue(intLoop, strContBillType)))
                        cmdAddDT.Parameters.AddWithValue("@SQblnAllowAnnualIncrease", CStr(dgContractItems.GetCellValue(intLoop, blnAllowAnnualIncrease)))
                        cmdAddDT.Parameters.AddWithValue("@SQintContractPriceIncrease", CStr(dgContractItems.GetCellValue(intLoop, intContractPriceIncrease)))
                        cmdAddDT.Parameters.AddWithValue("@SQdtpIncreaseStartDate", CStr(dgContractItems.GetCellValue(intLoop, dtpIncreaseStartDate)))

                        cmdAddDT.ExecuteNonQuery()

                    End If
                    'tblinvoicedocrev
                    'get max lnEntID from tblinvoicedocrev + 1
                    Dim LngEntID As Long = New SqlCommand("SELECT ISNULL(MAX(lngEntID),0) + 1 FROM tblInvoiceDocREV", cn, cnTrans).ExecuteScalar

                    ' LngEntID above is one more than the highest lngEntID across all contracts: a
                    ' highest value of 40 gives 41, and an empty table gives 1. This query works
                    ' the same way for one contract, so a contract with revisions 1 and 2 gets 3.
                    ' Both reads run inside the transaction and see rows written earlier in this
                    ' import.
                    Dim cmdGetRevID As New SqlCommand("SELECT ISNULL(MAX(intRevisionNumber),0) + 1 FROM tblInvoiceDocREV WHERE strInvDocID = @SQDocID", cn, cnTrans)
                    cmdGetRevID.Parameters.AddWithValue("@SQDocID", CStr(dgContractItems.GetCellValue(intLoop, strContDocID)))

                    ' ExecuteScalar returns an Object, and the assignment converts it to Integer
                    ' implicitly.
                    Dim intRevID As Integer = cmdGetRevID.ExecuteScalar

                    Dim NewStatus As Integer = 12
                    ' dal is set only in UserControl_Loaded, so this covers an import that runs
                    ' before that handler did.
                    If dal Is Nothing Then
                        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                    End If
                    ' LngEntID is narrowed with CInt. Above 2,147,483,647 this throws and the
                    ' import rolls back.
                    dal.ContractBillInvoicesRevision_Save(CStr(dgContractItems.GetCellValue(intLoop, strContDocID)), CInt(LngEntID), NewStatus)

                    'tblinvoicedocrevdt
                    Dim IntEntIDDT As Integer = 1


                    ' This must run after the detail update or insert, because the SELECT copies
                    ' what tblContractBillDT now holds for the contract as seen inside the same
                    ' transaction. Values map to the column list by position: LngEntID fills
                    ' lngEntID and IntEntIDDT fills intStatus. Columns this import never sets,
                    ' such as decStockQty or the billing dates, are copied as stored.
                    Dim cmdAddToRevDT As New SqlCommand("INSERT INTO [tblInvoiceDocREVDT] ([lngEntID],[strInvDocID],[intLineNo],[strPartNumber],[strLocation],[strPartDesc],[decQty],[strUnit],[intType],[decPriceEaExc],[decLineTotExc],[decLineTaxAmt],[decPriceEaInc],[decLineTotInc],[strTaxCode],[imgTaxObj],[strCurrency],[bitIsForeign],[decPriceEaExcF],[decLineTotExcF],[decLineTaxAmtF],[decEaIncTaxF],[decTotIncTaxF],[strInvField1],[strInvField2],[strInvField3],[strInvField4],[strInvField5],[strInvField6],[strLineField1],[strLineField2],[strLineField3],[strLineField4],[strLineField5],[strLineField6],[strLineField7],[strLineField8],[strLineField9],[strLineField10],[strLineField11],[strLineField12],[decLineDiscPerc],[decLineDiscAmt],[decLineDiscAmtF],[bitDiscountTax],[decStockQty],[strStockUnit],[decStandardCost],[decLastPPUnit],[strSalesName],[decCOGS],[decSOQty],[decSOQtyRemain],[strPartExtendedDesc],[decItemWeight],[decVolumetricWeight],[bitContainerItem],[bitDelCost],[decBuyQty],[decBuyQtyRemain],[strBuyUnit],[decEaIncTax],[decTotIncTax],[strOrdSODocID],[decStockQtyRemain],[decBuyoutCost],[decQtyRemaining],[intStatus],[uidTransactionFieldID], " _
                                                & "[strContBillType],[blnAllowAnnualIncrease],[intContractPriceIncrease], [dtpIncreaseStartDate], [dtpSetUpDate], [dtpActivationDate], [dtpTerminationDate], [dtpExpirationDate], [dtpBillingSchduleStart], [strBillingFrequncy], [dtpLastBillDate], [dtpNextBillDate], [dtpNextInvoiceDate])" _
                                                & "( SELECT " & LngEntID & ", strContDocID,intLineNo,strPartNumber,strLocation,strPartDesc,decQty,strUnit,intType,decPrice,decLineTot,decLineTaxAmt,'','',strTaxCode,null,strCurrency,bitIsForeign, '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF,bitDiscountTax, decStockQty,strStockUnit, null,null,strSalesName,null, null, null, null, '', '', null, '', null, null, null,null,null, null, null, null, null,  " & IntEntIDDT & ", uidTransactionFieldID, " _
                                                & "strContBillType,blnAllowAnnualIncrease,intContractPriceIncrease, dtpIncreaseStartDate, dtpSetUpDate, dtpActivationDate, dtpTerminationDate, dtpExpirationDate, dtpBillingSchduleStart, strBillingFrequncy, dtpLastBillDate, dtpNextBillDate, dtpNextInvoiceDate FROM tblContractBillDT WHERE strContDocID = @SQDocID)", cn, cnTrans)
                    ' @SQDocID limits the copy to the lines stored for this row's contract number.
                    ' LngEntID and IntEntIDDT are numbers placed into the SQL text itself rather
                    ' than passed as parameters.
                    cmdAddToRevDT.Parameters.AddWithValue("@SQDocID", CStr(dgContractItems.GetCellValue(intLoop, strContDocID)))
                    ' Example: a contract with two stored lines gets two rows here, both carrying
                    ' the same LngEntID. Each further grid row for that contract adds two more
                    ' rows under a new LngEntID.
                    cmdAddToRevDT.ExecuteNonQuery()

' Skipped rows jump here, past the header, line and revision writes.
GetNext:
                Next

                ' Nothing is committed until every row has gone through. RefreshAllForms runs only
                ' after a successful commit.
                cnTrans.Commit()
                MainForm.RefreshAllForms()


            Catch sqlex As System.Data.SqlClient.SqlException When sqlex.Number = 547
                Try
                    ' The rollback is wrapped in its own Try, so a failure while rolling back does
                    ' not stop the message below from being shown.
                    If cnTrans IsNot Nothing Then cnTrans.Rollback()
                Catch
                End Try
                ' SQL Server error 547 is a constraint conflict, such as a foreign key value with
                ' no matching row. The message lists the lookup tables a code might be missing
                ' from, and it reports the zero-based grid row index.
                System.Windows.MessageBox.Show("Pricelist / Department / Currency / Category / Tender Type / Matrix Type / Contract Pricing / Tax Code not found on row: " & intLoop & vbNewLine & "Import Cancelled", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                ' Leaves before the summary message; Finally still runs and closes cn.
                Exit Sub

            Catch sqlex As System.Data.SqlClient.SqlException When sqlex.Number = 8152
                Try
                    If cnTrans IsNot Nothing Then cnTrans.Rollback()
                Catch
                End Try
                ' SQL Server error 8152 means a string or binary value would be truncated to fit
                ' its column. As with 547, the row number shown is zero-based.
                System.Windows.MessageBox.Show("Text length limit exceeded on row: " & intLoop & vbNewLine & "Import Cancelled", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
                Exit Sub

            Catch ex As Exception
                Try
                    If cnTrans IsNot Nothing Then cnTrans.Rollback()
                Catch

                End Try
                ' Any other error, including a failed conversion or a failed revision save, is
                ' rolled back and reported with the host form as owner.
                ErrorDialog.Show(ex, parentForm, False)
                ' Every catch ends with Exit Sub, so the Updated/Added summary after the Try is
                ' shown only when the commit has succeeded.
                Exit Sub
            Finally
                Try
                    ' cn.State converts to Boolean: Closed is 0 and gives False, and every other
                    ' state gives True, so the connection is closed.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try


            ' Updated is the sum of header rows matched, counted once per grid row.
            System.Windows.MessageBox.Show("Updated: " & intTotalUpdateCount & " Added: " & intTotalAddCount, Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
        End If

    End Sub

    ''' <summary>
    ''' Fills the grid with contract lines whose header date, chosen by the option buttons, falls
    ''' between the two pickers. The result replaces whatever the grid showed before, and nothing is
    ''' written back.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGetData.Click

        ' Both dates are required; with either one blank the button does nothing.
        If String.IsNullOrWhiteSpace(dtpStartDate.Text) OrElse String.IsNullOrWhiteSpace(dtpEndDate.Text) Then Exit Sub
        ' Convert.ToDateTime parses the picker text in the current culture.
        If Convert.ToDateTime(dtpStartDate.Text) > Convert.ToDateTime(dtpEndDate.Text) Then
            System.Windows.MessageBox.Show("Start date can't be after ending date.", Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Exclamation)
            Return
        End If

        'GET DATA HERE
        Try

            'DB Parameters
            Dim strDateParam As String = ""
            ' strDateParam is spliced into the SQL text, so it must stay one of these fixed column
            ' names and never come from user input.
            If optDocumentDate.IsChecked = True Then
                ' Document Date filters on dteJournalDate, Date Entered on dteSystemDate, and the
                ' two field options on the header's dtpField13 and dtpField14.
                strDateParam = "dteJournalDate"
            ElseIf optDateEntered.IsChecked = True Then
                strDateParam = "dteSystemDate"
            ElseIf optField1.IsChecked = True Then
                strDateParam = "dtpField13"
            ElseIf optField2.IsChecked = True Then
                strDateParam = "dtpField14"
            Else
                ' This is reached only when no option is checked. The Catch below reports it, and
                ' the grid keeps its current contents.
                Throw New ArgumentException("Unknown Filter Parameter")
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdCount As New SqlCommand("SELECT COUNT(tblContractBill.strContDocID) " &
                   "FROM tblContractBill " &
                   "WHERE strContDocID IN (SELECT strContDocID FROM tblContractBill WHERE (" & strDateParam & " BETWEEN @SQStart AND @SQEnd))", cn)
            cmdCount.Parameters.AddWithValue("@SQStart", dtpStartDate.SelectedDate)
            cmdCount.Parameters.AddWithValue("@SQEnd", dtpEndDate.SelectedDate)

            Dim TotCount As Integer = cmdCount.ExecuteScalar

            ' The inner join yields one row per contract line, so a contract without lines is not
            ' listed. ID is numbered 1 to n in contract number order. The CASE columns come back
            ' as 'True' or 'False' text, which the Boolean grid columns convert.
            Dim cmd As New SqlCommand("SELECT ROW_NUMBER() OVER (ORDER BY tblContractBill.strContDocID) AS [ID]," &
                                      "tblContractBill.strContDocID, tblContractBill.dteSystemDate, tblContractBill.dteJournalDate," &
                                      "tblContractBill.strUserName, tblContractBill.strCustName AS strCustAcct," &
                                      "(SELECT strCustDesc FROM tblCustomers WHERE strCustName = tblContractBill.strCustName) as strCustName, " &
                                      "tblContractBill.strContractTo, tblContractBill.strShipTo, tblContractBill.strReference, tblContractBill.decSubTotal, " &
                                      "tblContractBill.decVAT, tblContractBill.decTotal, tblContractBill.strSalesName, tblContractBill.strAddInfo, tblContractBill.strCurrency, " &
                                      "CASE WHEN (tblContractBill.bitIsForeign = 0) THEN 'False' ELSE 'True' END AS bitIsForeign,  " &
                                      "tblContractBill.decDiscPerc,tblContractBill.decDiscAmt, tblContractBill.decDiscAmtF, tblContractBill.strTerm, tblContractBill.strField1, " &
                                      "tblContractBill.strField2, tblContractBill.strField3, tblContractBill.strField4, tblContractBill.strField5, tblContractBill.strField6, " &
                                      "tblContractBill.strField7, tblContractBill.strField8, tblContractBill.strField9, tblContractBill.strField10, tblContractBill.strField11, " &
                                      "tblContractBill.strField12, tblContractBill.dtpField13, tblContractBill.dtpField14, tblContractBillDT.intLineNo, tblContractBillDT.strPartNumber, " &
                                      "tblContractBillDT.strLocation, tblContractBillDT.strPartDesc, tblContractBillDT.decQty, tblContractBillDT.strUnit, tblContractBillDT.decPriceEaExc," &
                                      "tblContractBillDT.decLineTotExc, tblContractBillDT.decLineDiscAmt, tblContractBillDT.decLineTaxAmt, tblContractBillDT.strTaxCode, " &
                                      "CASE WHEN (tblContractBillDT.bitDiscountTax = 0) THEN 'False' ELSE 'True' END AS bitDiscountTax, " &
                                      "tblContractBillDT.decLineDiscPerc,tblContractBillDT.decLineDiscAmtF," &
                                      "tblContractBill.strNotes,tblContractBill.bitPrinted,tblContractBill.bitEmailed,tblContractBill.strSubFormated,tblContractBill.strTotFormatted," &
                                      "tblContractBill.strDiscFormatted,tblContractBill.strPaidBy,tblContractBill.strDelMethodCode,tblContractBill.strContBillType," &
                                      "tblContractBill.blnAllowAnnualIncrease,tblContractBill.intContractPriceIncrease,tblContractBill.dtpIncreaseStartDate,tblContractBill.bitInactive " &
                                        " FROM tblContractBill INNER JOIN tblContractBillDT ON tblContractBill.strContDocID = tblContractBillDT.strContDocID WHERE (" & strDateParam & " BETWEEN @SQStart AND @SQEnd) ORDER BY tblContractBill.strContDocID", cn)

            ' BETWEEN includes both ends. SelectedDate carries midnight, so if the date column
            ' stores times, entries later than midnight on the end date are left out.
            cmd.Parameters.AddWithValue("@SQStart", dtpStartDate.SelectedDate)
            cmd.Parameters.AddWithValue("@SQEnd", dtpEndDate.SelectedDate)
            ' The reader stays open while its rows are copied into the table, and it is closed
            ' after the grid has been bound.
            Dim dr As SqlDataReader = cmd.ExecuteReader()

            ' This is the same column layout that Load File fills, so the grid and Export see
            ' identical columns whichever path filled the table.
            Dim ContractDataTable As DataTable = CreateDataTable()

            While dr.Read()

                Dim Rows As DataRow = ContractDataTable.NewRow()
                ' ROW_NUMBER returns a bigint, which the String ID column stores as text such as
                ' "1".
                Rows("ID") = dr("ID")
                Rows("strContDocID") = dr("strContDocID")
                Rows("dteSystemDate") = dr("dteSystemDate")
                Rows("dteJournalDate") = dr("dteJournalDate")
                Rows("strUserName") = dr("strUserName")
                Rows("strCustAcct") = dr("strCustAcct")
                ' The subquery returns NULL when no tblCustomers row matches, which gives a DBNull
                ' description. If more than one row matches, SQL Server raises an error and the
                ' Catch reports it.
                Rows("strCustName") = dr("strCustName")
                Rows("strContractTo") = dr("strContractTo")
                Rows("strShipTo") = dr("strShipTo")
                Rows("strReference") = dr("strReference")
                Rows("decSubTotal") = dr("decSubTotal")
                Rows("decVAT") = dr("decVAT")
                Rows("decTotal") = dr("decTotal")
                Rows("strSalesName") = dr("strSalesName")
                Rows("strAddInfo") = dr("strAddInfo")
                Rows("strCurrency") = dr("strCurrency")
                Rows("bitIsForeign") = dr("bitIsForeign")
                Rows("decDiscPerc") = dr("decDiscPerc")
                Rows("decDiscAmt") = dr("decDiscAmt")
                Rows("decDiscAmtF") = dr("decDiscAmtF")
                Rows("strTerm") = dr("strTerm")
                Rows("strField1") = dr("strField1")
                Rows("strField2") = dr("strField2")
                Rows("strField3") = dr("strField3")
                Rows("strField4") = dr("strField4")
                Rows("strField5") = dr("strField5")
                Rows("strField6") = dr("strField6")
                Rows("strField7") = dr("strField7")
                Rows("strField8") = dr("strField8")
                Rows("strField9") = dr("strField9")
                Rows("strField10") = dr("strField10")
                Rows("strField11") = dr("strField11")
                Rows("strField12") = dr("strField12")
                Rows("dtpField13") = dr("dtpField13")
                Rows("dtpField14") = dr("dtpField14")

                Rows("intLineNo") = dr("intLineNo")
                Rows("strPartNumber") = dr("strPartNumber")
                Rows("strLocation") = dr("strLocation")
                Rows("strPartDesc") = dr("strPartDesc")
                Rows("decQty") = dr("decQty")
                Rows("strUnit") = dr("strUnit")
                ' The table's decPriceEaExc and decLineTotExc are shown under decPrice and
                ' decLineTot.
                Rows("decPrice") = dr("decPriceEaExc")
                Rows("decLineTot") = dr("decLineTotExc")
                Rows("decLineDiscAmt") = dr("decLineDiscAmt")
                Rows("decLineTaxAmt") = dr("decLineTaxAmt")
                Rows("strTaxCode") = dr("strTaxCode")
                Rows("bitDiscountTax") = dr("bitDiscountTax")
                Rows("decLineDiscPerc") = dr("decLineDiscPerc")
                Rows("decLineDiscAmtF") = dr("decLineDiscAmtF")

                Rows("strNotes") = dr("strNotes")
                ' bitPrinted and bitEmailed, like bitInactive, are read directly from bit columns
                ' rather than through a CASE expression.
                Rows("bitPrinted") = dr("bitPrinted")
                Rows("bitEmailed") = dr("bitEmailed")
                Rows("strSubFormated") = dr("strSubFormated")
                Rows("strTotFormatted") = dr("strTotFormatted")
                Rows("strDiscFormatted") = dr("strDiscFormatted")
                Rows("strPaidBy") = dr("strPaidBy")
                Rows("strDelMethodCode") = dr("strDelMethodCode")
                Rows("strContBillType") = dr("strContBillType")
                Rows("blnAllowAnnualIncrease") = dr("blnAllowAnnualIncrease")
                Rows("intContractPriceIncrease") = dr("intContractPriceIncrease")
                Rows("dtpIncreaseStartDate") = dr("dtpIncreaseStartDate")
                Rows("bitInactive") = dr("bitInactive")

                ContractDataTable.Rows.Add(Rows)


            End While

            dgContractItems.AutoGenerateColumns = CType(-1, DevExpress.Xpf.Grid.AutoGenerateColumnsMode)
            ' Binding the new table replaces the previous contents. An empty result leaves an
            ' empty grid.
            dgContractItems.ItemsSource = ContractDataTable


            dr.Close()

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
            ' Exit Sub still runs the Finally block below.
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Column names must match the grid FieldNames and the names written by LoadINRecurring and
    ''' btnGetData_Click. The column types decide how loaded values are converted.
    ''' </summary>
    Private Function CreateDataTable() As DataTable

        ' Each call builds a new, empty table, so callers never share rows.
        Dim dtResult As New DataTable

        ' ID is held as text, so a sort on it orders "10" before "2".
        dtResult.Columns.Add("ID", GetType(String))
        dtResult.Columns.Add("strContDocID", GetType(String))
        ' The Date, Decimal, Boolean and Int32 columns convert whatever is assigned to them. Bad
        ' text in a loaded sheet therefore fails as it is assigned in LoadINRecurring, before any
        ' import can run.
        dtResult.Columns.Add("dteSystemDate", GetType(Date))
        dtResult.Columns.Add("dteJournalDate", GetType(Date))
        dtResult.Columns.Add("strUserName", GetType(String))
        dtResult.Columns.Add("strCustAcct", GetType(String))
        dtResult.Columns.Add("strCustName", GetType(String))
        dtResult.Columns.Add("strContractTo", GetType(String))
        dtResult.Columns.Add("strShipTo", GetType(String))
        dtResult.Columns.Add("strReference", GetType(String))
        dtResult.Columns.Add("decSubTotal", GetType(Decimal))
        dtResult.Columns.Add("decVAT", GetType(Decimal))
        dtResult.Columns.Add("decTotal", GetType(Decimal))
        dtResult.Columns.Add("strSalesName", GetType(String))
        dtResult.Columns.Add("strAddInfo", GetType(String))
        dtResult.Columns.Add("strCurrency", GetType(String))
        dtResult.Columns.Add("bitIsForeign", GetType(Boolean))
        dtResult.Columns.Add("decDiscPerc", GetType(Decimal))
        dtResult.Columns.Add("decDiscAmt", GetType(Decimal))
        dtResult.Columns.Add("decDiscAmtF", GetType(Decimal))
        dtResult.Columns.Add("strTerm", GetType(String))
        dtResult.Columns.Add("strField1", GetType(String))
        dtResult.Columns.Add("strField2", GetType(String))
        dtResult.Columns.Add("strField3", GetType(String))
        dtResult.Columns.Add("strField4", GetType(String))
        dtResult.Columns.Add("strField5", GetType(String))
        dtResult.Columns.Add("strField6", GetType(String))
        dtResult.Columns.Add("strField7", GetType(String))
        dtResult.Columns.Add("strField8", GetType(String))
        dtResult.Columns.Add("strField9", GetType(String))
        dtResult.Columns.Add("strField10", GetType(String))
        dtResult.Columns.Add("strField11", GetType(String))
        dtResult.Columns.Add("strField12", GetType(String))
        dtResult.Columns.Add("dtpField13", GetType(Date))
        dtResult.Columns.Add("dtpField14", GetType(Date))

        dtResult.Columns.Add("intLineNo", GetType(Int32))
        dtResult.Columns.Add("strPartNumber", GetType(String))
        dtResult.Columns.Add("strLocation", GetType(String))
        dtResult.Columns.Add("strPartDesc", GetType(String))
        dtResult.Columns.Add("decQty", GetType(Decimal))
        dtResult.Columns.Add("strUnit", GetType(String))
        dtResult.Columns.Add("decPrice", GetType(Decimal))
        dtResult.Columns.Add("decLineTot", GetType(Decimal))
        dtResult.Columns.Add("decLineDiscAmt", GetType(Decimal))
        dtResult.Columns.Add("decLineTaxAmt", GetType(Decimal))
        dtResult.Columns.Add("strTaxCode", GetType(String))
        dtResult.Columns.Add("bitDiscountTax", GetType(Boolean))
        dtResult.Columns.Add("decLineDiscPerc", GetType(Decimal))
        dtResult.Columns.Add("decLineDiscAmtF", GetType(Decimal))

        dtResult.Columns.Add("strNotes", GetType(String))
        dtResult.Columns.Add("bitPrinted", GetType(Boolean))
        dtResult.Columns.Add("bitEmailed", GetType(Boolean))
        dtResult.Columns.Add("strSubFormated", GetType(String))
        dtResult.Columns.Add("strTotFormatted", GetType(String))
        dtResult.Columns.Add("strDiscFormatted", GetType(String))
        dtResult.Columns.Add("strPaidBy", GetType(String))
        dtResult.Columns.Add("strDelMethodCode", GetType(String))
        dtResult.Columns.Add("strContBillType", GetType(String))
        dtResult.Columns.Add("blnAllowAnnualIncrease", GetType(Boolean))
        dtResult.Columns.Add("intContractPriceIncrease", GetType(Int32))
        dtResult.Columns.Add("dtpIncreaseStartDate", GetType(Date))
        dtResult.Columns.Add("bitInactive", GetType(Boolean))


        Return dtResult

    End Function


    ''' <summary>
    ''' The same guard as in ImportContractBilling: with only one visible row or only one column,
    ''' the click does nothing.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        If dgContractItems.VisibleRowCount <= 1 Or dgContractItems.Columns.Count <= 1 Then Exit Sub

        If System.Windows.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question) = System.Windows.MessageBoxResult.Yes Then

            ' ImportContractBilling asks the same Yes/No question again before it writes anything.
            ImportContractBilling()

        End If

    End Sub

    ''' <summary>
    ''' Wired from the XAML Click attribute rather than a Handles clause.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Passes the host form found in UserControl_Loaded, which is Nothing when the control was
        ' not placed directly on a form.
        clCommon.BackToHome(parentForm)
    End Sub

End Class
End Namespace
