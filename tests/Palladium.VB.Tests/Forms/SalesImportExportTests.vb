' 001's sales import/export (frmSalesImportExport, the control panel's 'SalesData' import): a
' standard-template invoice workbook (invoice, bin and serial/lot sheets) read by Load File through
' the form's own loader, picked in its open-file dialog; against a company database made by CreateDB
' on the SQL Server stand-in.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports ClosedXML.Excel
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise
Imports Palladium.VB.Tests.Settings
Imports Xunit

Namespace Forms

    <Collection("VBSqlServer")>
    Public Class SalesImportExportTests
        Private ReadOnly server As SqlServerFixture

        Public Sub New(ByVal server As SqlServerFixture)
            Me.server = server
        End Sub

        <Fact>
        Public Sub StandardInvoiceWorkbookIsLoadedWithItsDefaults()
            ' An empty company is enough here because the test only loads the workbook into the
            ' grids and imports nothing.
            mSystemVariables.cn = New SqlConnection(server.CreateCompany())
            Call New Global.Palladium.BusinessService.ManageConnectionString().SetConnectionString()
            mSystemVariables.PL_oCurrentUser = New cUser With {.UserName = "Administrator"}
            ' The year end and session date are set so the workbook's journal date falls within
            ' the current year and before the session date.
            mSysVariables.dteCurrentYearEnds = #12/31/2026#
            mSysVariables.dteSessionDate = #12/15/2026#
            ' The standard template's header row is written space-separated, with Field1–Field12,
            ' InvField1–6 and LineField1–12 expanded. Column positions matter, because the line
            ' cells below are written at fixed column numbers.
            Dim strHeaders As String = "DocID SystemDate JournalDate RequiredDate IsReservedNumber ReservedNumber UserName CustomerNo CustomerName SoldTo ShipTo Reference SubTotal VAT DeliveryMethod DeliveryCost Total FromSO SONumber IsPrinted IsEmailed SalesName AddInfo Currency IsForeign SubTotalF VATF DeliveryCostF TotalF Exchange Term Dept " &
                String.Join(" ", Enumerable.Range(1, 12).Select(Function(i) "Field" & i)) & " Field13 Field14 DiscPerc DiscAmt DiscAmtF FreehandQuoteDocNumber statusCode PartExtendedDesc LineNo PartNumber PartDesc Location Qty Unit PriceEaExc LineTotExc LineTaxAmt PriceEaInc LineTotInc TaxCode PriceEaExcF LineTotExcF LineTaxAmtF UnitPriceInclF LineTotalInclF " &
                String.Join(" ", Enumerable.Range(1, 6).Select(Function(i) "InvField" & i)) & " " & String.Join(" ", Enumerable.Range(1, 12).Select(Function(i) "LineField" & i)) & " LineDiscPerc LineDiscAmt LineDiscAmtF IsContainerItem ItemWeight VolumetricWeight IsPODRequired"
            ' A GUID in the file name keeps runs from clashing. The Finally block deletes the
            ' file.
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "h-asm-invoices" & Guid.NewGuid().ToString("N") & ".xlsx")
            Using book As New XLWorkbook()
                ' The helper writes the values into row r from column 1 onward.
                ' XLCellValue.FromObject keeps numbers numeric and strings as text.
                Dim put = Sub(ws As IXLWorksheet, r As Integer, vals As IEnumerable(Of Object))
                              For Each v In vals.Select(Function(x, i) New With {x, i})
                                  ws.Cell(r, v.i + 1).Value = XLCellValue.FromObject(v.x)
                              Next
                          End Sub
                Dim sheets = {book.AddWorksheet("Invoices"), book.AddWorksheet("Bin Locations"), book.AddWorksheet("Serial Lot Num")}
                put(sheets(0), 1, strHeaders.Split(" "c))
                ' Rows 2 and 3 share DocID IMP-1 with an empty SystemDate, so they are two lines
                ' of one invoice.
                put(sheets(0), 2, {"IMP-1", "", "2026/12/01"})
                put(sheets(0), 3, {"IMP-1", "", "2026/12/01"})
                put(sheets(1), 1, {"DocID", "LineNo", "BinCode", "Qty"})
                put(sheets(1), 2, {"IMP-1", 1, "A1", 2})
                put(sheets(2), 1, {"DocID", "LineNo", "SerialNumber", "Qty", "IsExpiryDate", "ExpiryDate", "BinCode"})
                ' Each array holds a sheet row first, then values for columns 8 CustomerNo, 24
                ' Currency, 25 IsForeign, 53 LineNo, 54 PartNumber, 56 Location, 57 Qty and 58
                ' Unit. The KETTLE line leaves Unit empty.
                For Each line In {New Object() {2, "CASH", "ZAR", False, 1, "KETTLE", "Main", 2, ""}, New Object() {3, "CASH", "ZAR", False, 2, "TOASTER", "Main", 1.5, "BOX"}}
                    ' line(i + 1) skips line(0), which is the target row number, so the k-th
                    ' column pairs with the k-th value.
                    For Each cell In {8, 24, 25, 53, 54, 56, 57, 58}.Select(Function(col, i) New With {col, .v = line(i + 1)})
                        sheets(0).Cell(CInt(line(0)), cell.col).Value = XLCellValue.FromObject(cell.v)
                    Next
                Next
                book.SaveAs(strFile)
            End Using
            Try
                Using frm As New frmSalesImportExport
                    ' Showing the form through DialogPlay with a function that returns False
                    ' accepts no dialog during load.
                    DialogPlay.Play(Sub() frm.Show(), Function(dlg) False)
                    frm.cboType.SelectedIndex = frm.cboType.Items.IndexOf("Invoices (Standard Template)")
                    DialogPlay.Play(Sub() frm.btnLoadFile.PerformClick(),
                        Function(dlg)
                            ' The last plain ComboBox found is used as the file-name box, and the
                            ' Open button is matched after removing the '&' mnemonic marker. If
                            ' either is missing, the dialog is not handled.
                            Dim name = AllControls(dlg).Where(Function(c) c.GetType() Is GetType(ComboBox)).LastOrDefault() ' File name:
                            Dim open = AllControls(dlg).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open")
                            If name Is Nothing OrElse open Is Nothing Then Return False
                            name.Text = strFile
                            open.PerformClick()
                            Return True
                        End Function)

                    Dim grid = frm.flxImportExport
                    ' The grid keeps the workbook's column numbers (1, 8, 54, 56, 57, 58).
                    ' KETTLE's empty unit is loaded as "EA", while TOASTER keeps BOX and the
                    ' fractional 1.5.
                    Assert.Equal({"IMP-1|CASH|KETTLE|Main|2|EA", "IMP-1|CASH|TOASTER|Main|1.5|BOX"},
                                 Enumerable.Range(1, grid.Rows.Count - 1).Select(Function(r) String.Join("|", {1, 8, 54, 56, 57, 58}.Select(Function(c) CStr(grid(r, c))))).ToArray())
                    ' Column 3 of the bin grid holds the bin code from the bin sheet.
                    Assert.Equal("A1", CStr(frm.flxImportExportBin(1, 3)))
                End Using
            Finally
                ' The temporary workbook is deleted even when an assertion above fails.
                IO.File.Delete(strFile)
            End Try
        End Sub

        <Fact>
        Public Sub RecurringInvoiceRowIsCheckedAgainOnImport()
            ' The recurring row below names a customer and the WIDGET item that this company is
            ' expected to hold.
            SalesTests.StockedCompany(server)
            ' The values written in row 2 fill only the first 28 headers, through decLineDiscAmt.
            ' The InvField, LineField and strSalesName columns stay empty.
            Dim strHeaders As String = "strREName dteLastProcDate strCustAcct strCustName strSoldTo strShipTo strReference decSubTotal decVAT decTotal decDiscPerc decDiscAmt strAddInfo strPaidBy intAccount strNotes intLineNo strPartNumber strPartDesc strLocation decQty strUnit decPriceEaInc strTaxCode decLineTaxAmt decLineTotInc decLineDiscPerc decLineDiscAmt " &
                String.Join(" ", Enumerable.Range(1, 6).Select(Function(i) "strInvField" & i)) & " " & String.Join(" ", Enumerable.Range(1, 12).Select(Function(i) "strLineField" & i)) & " strSalesName"
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "recurring" & Guid.NewGuid().ToString("N") & ".xlsx")
            Using book As New XLWorkbook()
                Dim ws = book.AddWorksheet("Recurring")
                For Each cell In strHeaders.Split(" "c).Select(Function(h, i) New With {h, i})
                    ws.Cell(1, cell.i + 1).Value = cell.h
                Next
                ' Blue Bay's monthly entry: two widgets at 20.00 from the main store, standard rate, paid in cash.
                For Each cell In New Object() {"Monthly", "2026/06/01", "Blue Bay Traders", "", "Blue Bay Traders", "12 Harbour Street", "R1", 40, 6, 46, 0, 0, "", "Cash", 0, "", 1, "WIDGET", "Widget", "MAIN", 2, "Each", 20, "S", 6, 40, 0, 0}.Select(Function(v, i) New With {v, i})
                    ' Worked figures: 2 × 20.00 = 40 subtotal, 6 VAT (15% of 40), 46 total.
                    ' Customer name is left empty in column 4 for the loader to fill.
                    ws.Cell(2, cell.i + 1).Value = XLCellValue.FromObject(cell.v)
                Next
                book.SaveAs(strFile)
            End Using
            Dim strRefused As String = Nothing
            Try
                Using frm As New frmSalesImportExport
                    DialogPlay.Play(Sub() frm.Show(), Function(dlg) False)
                    frm.cboType.SelectedIndex = frm.cboType.Items.IndexOf("Invoices (Recurring)")
                    DialogPlay.Play(Sub() frm.btnLoadFile.PerformClick(),
                        Function(dlg)
                            Dim name = AllControls(dlg).Where(Function(c) c.GetType() Is GetType(ComboBox)).LastOrDefault() ' File name:
                            Dim open = AllControls(dlg).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Open")
                            If name Is Nothing OrElse open Is Nothing Then Return False
                            name.Text = strFile
                            open.PerformClick()
                            Return True
                        End Function)
                    ' Loaded and checked: the customer's description is filled in.
                    Assert.Equal("Monthly|Blue Bay Traders|Blue Bay Traders", String.Join("|", {1, 3, 4}.Select(Function(c) CStr(frm.flxImportExport(1, c)))))
                    ' The customer changed in the grid to one the company lacks: Import's check refuses the row.
                    frm.flxImportExport(1, 3) = "Nobody Ltd"
                    DialogPlay.Play(Sub() frm.btnImport.PerformClick(),
                        Function(dlg)
                            If TypeOf dlg IsNot frmErrorDialog Then Return False
                            strRefused = DirectCast(dlg, frmErrorDialog).lblErrorMessage.Text
                            ' Cancelling the error dialog closes it and keeps the refused row out.
                            dlg.DialogResult = DialogResult.Cancel
                            Return True
                        End Function)
                End Using
            Finally
                IO.File.Delete(strFile)
            End Try
            ' The message is asserted after the form is disposed, using the text captured while
            ' the dialog was open. Line numbers in it count from 1.
            Assert.Equal("Line: 1: Customer Number Doesn't Exist (Nobody Ltd)", strRefused)
        End Sub

        ''' <summary>
        ''' Yields every control depth-first, each one before its children, so nested controls of
        ''' the file dialog are searched too. LastOrDefault above takes the last ComboBox in that
        ''' order.
        ''' </summary>
        Private Shared Function AllControls(ByVal ctl As Control) As IEnumerable(Of Control)
            Return ctl.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
        End Function

    End Class

End Namespace
