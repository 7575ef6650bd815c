' Loads a sales import spreadsheet chosen by the user into the import/export grid and rejects it
' if its layout or any row's data is not acceptable. The sheet is read straight into
' flxImportExport, a frozen row-number column is prepended, and row 0 must carry the expected
' column headers in a fixed order. Cells are then normalised and checked one row at a time. Some
' cells get defaults, domestic rows have their foreign-currency amounts forced, and the first
' problem found raises an exception. The shared handler then empties the grid and reports the
' error, so the grid holds either a fully validated sheet or nothing.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

#Region "Methods"

    ''' <summary>
    ''' Reads the file named in the ofdExcel dialog into flxImportExport and leaves it there only if
    ''' every check passes. All column positions used below are grid indexes after the numbering
    ''' column has been inserted, so sheet column A is grid column 1. Any exception, whether thrown
    ''' here on purpose or raised by the grid while loading, ends in the single Catch block.
    ''' </summary>
    Private Sub LoadSQStandard()
        ' Every rejection below is a Throw rather than a return, so one handler can reset the grid
        ' and show the message, and the Finally block always restores painting.
        Try

            ' prevent flicker during extensive update to flexgrid
            flxImportExport.Redraw = False

            ' Clean the flexgrid
            flxImportExport.Rows.Count = 1
            ' No columns remain after this, so the column layout comes entirely from the loaded
            ' sheet.
            flxImportExport.Cols.Count = 0
            ' With no fixed columns, the sheet's first column loads as ordinary data instead of
            ' being taken for a frozen row-header column.
            flxImportExport.Cols.Fixed = 0

            ' load selected Excel Worksheet into import/export spreadsheet 
            If ofdExcel.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

                ' Only a path confirmed with OK gets here; on Cancel the grid stays in the cleared
                ' state set above.
                Dim strFilePath As String = ofdExcel.FileName

                ' Exit Sub inside the Try still runs the Finally block, so Redraw is switched back
                ' on even on this early exit.
                If Len(strFilePath) = 0 Then
                    Exit Sub
                End If

                ' IncludeFixedCells makes the sheet's top row fill grid row 0, the one row kept by
                ' the clear above, and that is where the header checks read their names.
                flxImportExport.LoadExcel(strFilePath, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

                ' Insert a col 0 and freeze it to act as nRow numbering tool
                flxImportExport.Cols.Insert(0)
                ' Inserting at 0 moves every loaded column one place to the right, and freezing it
                ' keeps the row numbers in view while the user scrolls sideways.
                flxImportExport.Cols.Fixed = 1

                ' Narrow fixed width, enough for the row numbers written below.
                flxImportExport.Cols(0).Width = 24
                ' This is done before the header row is pinned to a fixed display height further
                ' down.
                flxImportExport.Rows(0).Height = -1 ' set headings to auto fit

                ' place values in first col (0) and max row
                For nRow As Integer = 1 To flxImportExport.Rows.Count - 1
                    ' The grid row index is both the number shown and the "Line" number in the
                    ' validation messages. For example, the first data row under the header is
                    ' grid row 1 and is reported as "Line: 1".
                    flxImportExport(nRow, 0) = nRow
                    ' Each data row gets the same height treatment as the header here and is
                    ' pinned to a fixed height once it passes validation.
                    flxImportExport.Rows(nRow).Height = -1
                Next

                'Commencing validation & method of selection

                If flxImportExport.Cols.Count <= 1 Then
                    ' The numbering column is always present, so a count of 1 means the sheet
                    ' brought in no columns at all. A sheet with only column A gives a count of 2
                    ' and goes on to the header checks.
                    Throw New Settings.ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
                End If

                ' Each header check compares one grid column of row 0 with an exact field name.
                ' CompareMethod.Text ignores case, so "STRORDDOCID" is accepted but "strOrdDocID "
                ' with a trailing space is not. The checks run left to right and the first
                ' mismatch throws, so the message names only the first missing header.
                If StrComp("strOrdDocID", flxImportExport(0, 1), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Document Number): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strCustAcct", flxImportExport(0, 2), CompareMethod.Text) <> 0 Then
                    ' PL_NameCustomer supplies the wording for this column's label, and the same
                    ' value is used again in the row messages for column 2.
                    Throw New Settings.ImportArgumentException("(" & PL_NameCustomer & " Number): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Column 3 is the one mandatory date. Unlike the dates in columns 25 and 26 below,
                ' a bad value here rejects the file.
                If StrComp("dteJournalDate", flxImportExport(0, 3), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Journal Date): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strReference", flxImportExport(0, 4), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Reference): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strAddInfo", flxImportExport(0, 5), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Additional Info): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("bitCleared", flxImportExport(0, 6), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Cleared): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("bitIsForeign", flxImportExport(0, 7), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Is Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strCurrency", flxImportExport(0, 8), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Currency Code): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Column 9 is overwritten with 1 for any row marked as not foreign, so its header
                ' must exist even though domestic rows ignore what the sheet holds there.
                If StrComp("decExchange", flxImportExport(0, 9), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Exchange Rate): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decDiscPerc", flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Discount Percentage): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decDiscAmt", flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Discount Amount): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decDiscAmtF", flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Discount Amount Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Columns 13 to 24 are twelve free-text header fields. Only their headers are
                ' checked, and their row values pass without validation.
                If StrComp("strField1", flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field1): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField2", flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field2): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField3", flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field3): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField4", flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field4): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField5", flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field5): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField6", flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field6): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField7", flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field7): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField8", flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field8): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField9", flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field9): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField10", flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field10): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField11", flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field11): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strField12", flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field12): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Columns 25 and 26 are the two date fields that get today's date as a fallback in
                ' the row loop, instead of causing a rejection.
                If StrComp("dteField13", flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field13): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("dteField14", flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field14): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("dteField14", flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Field14): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' The header sequence goes on from column 27, so the fourteen header fields span
                ' grid columns 1 to 30 and the line fields start at column 32.
                If StrComp("decTotalWeight", flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Total Weight): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decTotalVolWeight", flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Total VolWeight): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decDeliveryCost", flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Delivery Cost): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decDeliveryCostF", flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Delivery Cost Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strStoreNumber", flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Store Number): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' The line section starts here. Each sheet row holds one document line, with its
                ' header fields repeated in columns 1 to 31.
                If StrComp("intLineNo", flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Number): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strPartNumber", flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Number): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLocation", flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decQty", flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strUnit", flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Unit): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("intType", flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Type): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strTaxCode", flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Tax Code): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Columns 39 to 43 hold home-currency line amounts, and columns 44 to 48 hold the
                ' foreign counterparts that are zeroed for domestic rows.
                If StrComp("decPriceEaExc", flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Price Each Excl): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineTotExc", flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Total Excl): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineTaxAmt", flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - VAT): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decPriceEaInc", flxImportExport(0, 42), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Price Each Incl): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineTotInc", flxImportExport(0, 43), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Total Incl): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decPriceEaExcF", flxImportExport(0, 44), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Price Each Excl Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineTotExcF", flxImportExport(0, 45), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Total Excl Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineTaxAmtF", flxImportExport(0, 46), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - VAT Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decEaIncTaxF", flxImportExport(0, 47), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Price Each Incl Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decTotIncTaxF", flxImportExport(0, 48), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Total Incl Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineDiscPerc", flxImportExport(0, 49), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Discount Percentage): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineDiscAmt", flxImportExport(0, 50), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Discount Amount): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decLineDiscAmtF", flxImportExport(0, 51), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line - Discount Amount Foreign): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Columns 52 to 57 are inventory text fields, and columns 58 to 69 are line
                ' optional fields. Their headers are checked but their row values are not.
                If StrComp("strInvField1", flxImportExport(0, 52), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Field1): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strInvField2", flxImportExport(0, 53), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Field2): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strInvField3", flxImportExport(0, 54), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Field3): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strInvField4", flxImportExport(0, 55), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Field4): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strInvField5", flxImportExport(0, 56), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Field5): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strInvField6", flxImportExport(0, 57), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Inventory Field6): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField1", flxImportExport(0, 58), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field1): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField2", flxImportExport(0, 59), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field2): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField3", flxImportExport(0, 60), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field3): Import file is missing header (top row) and is therefore rejected.")
                End If


                If StrComp("strLineField4", flxImportExport(0, 61), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field4): Import file is missing header (top row) and is therefore rejected.")
                End If


                If StrComp("strLineField5", flxImportExport(0, 62), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field5): Import file is missing header (top row) and is therefore rejected.")
                End If


                If StrComp("strLineField6", flxImportExport(0, 63), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field6): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField7", flxImportExport(0, 64), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field7): Import file is missing header (top row) and is therefore rejected.")
                End If


                If StrComp("strLineField8", flxImportExport(0, 65), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field8): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField9", flxImportExport(0, 66), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field9): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField10", flxImportExport(0, 67), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field10): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField11", flxImportExport(0, 68), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field11): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("strLineField12", flxImportExport(0, 69), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Line Optional Field12): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' The last headers cover part description, cost, weights and a container flag in
                ' columns 70 to 74.
                If StrComp("strPartExtendedDesc", flxImportExport(0, 70), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Part Extended Description): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decBuyoutCost", flxImportExport(0, 71), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Buyout Cost): Import file is missing header (top row) and is therefore rejected.")
                End If

                If StrComp("decItemWeight", flxImportExport(0, 72), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Item Weight): Import file is missing header (top row) and is therefore rejected.")
                End If


                If StrComp("decVolumetricWeight", flxImportExport(0, 73), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Volumetric Weight): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' This is the last header checked. Columns after 74 may hold anything, and any
                ' past column 80 are removed next.
                If StrComp("bitContainerItem", flxImportExport(0, 74), CompareMethod.Text) <> 0 Then
                    Throw New Settings.ImportArgumentException("(Container Item): Import file is missing header (top row) and is therefore rejected.")
                End If

                ' Walking from the last index down to 81 removes columns without shifting the
                ' indexes still to be visited, which keeps grid columns 0 to 80. For example, a
                ' grid of 90 columns loses indexes 89 down to 81. With 81 or fewer columns the
                ' loop body never runs.
                For nCol As Integer = flxImportExport.Cols.Count - 1 To 81 Step -1
                    flxImportExport.Cols.Remove(nCol)
                Next

                ' Pins the header row's displayed height after the earlier auto-size setting.
                flxImportExport.Rows(0).HeightDisplay = 21

                'loop through and set any empty fields to empty string rather than the datatype-specific empty value in this case Empty = 0 and this  causes valdiation errors 
                'Cannot 'Is Nothing' w/o being nothing  therefore its quicker to loop and set everything to empty string if empty. 
                For nRow As Integer = 1 To flxImportExport.Rows.Count - 1
                    ' Column 0 holds the row numbers and is skipped. Once this loop has run, every
                    ' blank data cell holds an empty string, so in the checks below a blank
                    ' mandatory field fails its Length = 0 test.
                    For nCol As Integer = 1 To flxImportExport.Cols.Count - 1

                        If IsNothing(flxImportExport(nRow, nCol)) Then
                            flxImportExport(nRow, nCol) = String.Empty
                        End If
                    Next
                Next

                ' validate the entries in the spreadsheet
                For nRow As Integer = 1 To flxImportExport.Rows.Count - 1

                    '-Document Number Mandatory (Max 50)
                    If Not IsNothing(flxImportExport(nRow, 1)) Then
                        ' Document number is mandatory and must be 1 to 50 characters. As with
                        ' every check below, the first failure rejects the whole file, not just
                        ' this row.
                        If CStr(flxImportExport(nRow, 1)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Document Number Is Required.", nRow))
                        ElseIf CStr(flxImportExport(nRow, 1)).Length > 50 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Document Number Is 50.", nRow))
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Document Number Is Required.", nRow))
                    End If

                    '-Customer Account   Mandatory (Max 50)
                    If Not IsNothing(flxImportExport(nRow, 2)) Then
                        ' Customer account follows the same 1 to 50 character rule as the document
                        ' number.
                        If CStr(flxImportExport(nRow, 2)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: {1} Number Is Required.", nRow, PL_NameCustomer))
                        ElseIf CStr(flxImportExport(nRow, 2)).Length > 50 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of {1} Number Is 50.", nRow, PL_NameCustomer))
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: {1} Number Is Required.", nRow, PL_NameCustomer))
                    End If

                    ' Journal date Mandatory Must Be Date
                    If Not IsNothing(flxImportExport(nRow, 3)) Then
                        ' Presence is checked first so that a blank cell gives "Is Required"
                        ' rather than the date-format message.
                        If CStr(flxImportExport(nRow, 3)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Journal Date Is Required.", nRow))
                        Else
                            ' Only whether the text parses as a date in the current culture
                            ' matters here. The parsed value is discarded and the cell keeps its
                            ' original content.
                            If Not Date.TryParse(CStr(flxImportExport(nRow, 3)), Nothing) Then
                                Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Journal Date Must Be A Date.", nRow))

                            End If
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Journal Date Is Required.", nRow))
                    End If


                    'Reference Optional (Max 50)
                    If IsNothing(flxImportExport(nRow, 4)) Then
                        ' Optional field: a blank is allowed, and only a length over 50 characters
                        ' rejects the row.
                        flxImportExport(nRow, 4) = String.Empty
                    Else
                        If CStr(flxImportExport(nRow, 4)).Length > 50 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Reference Is 50.", nRow))
                        End If
                    End If


                    'Additional Information optional (Max 50)
                    If IsNothing(flxImportExport(nRow, 5)) Then
                        flxImportExport(nRow, 5) = String.Empty
                    Else
                        ' Same optional, 50-character rule as Reference.
                        If CStr(flxImportExport(nRow, 5)).Length > 50 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Additional Information Is 50.", nRow))
                        End If
                    End If

                    'Cleared
                    If IsNothing(flxImportExport(nRow, 6)) OrElse CStr(flxImportExport(nRow, 6)).Length = 0 Then
                        ' A blank Cleared cell is stored as the Boolean False, whose CStr is
                        ' "False" and passes the parse below.
                        flxImportExport(nRow, 6) = False
                    End If


                    Dim bCleared As Boolean = False

                    ' Boolean.TryParse accepts only "True" or "False" in any letter case, with
                    ' surrounding spaces. A cell holding "1" or "Yes" rejects the file. Only the
                    ' parse result matters, and the cell keeps its value.
                    If Not Boolean.TryParse(CStr(flxImportExport(nRow, 6)), bCleared) Then
                        Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Cleared Must Be A Boolean.", nRow))
                    End If

                    'is foreign
                    If IsNothing(flxImportExport(nRow, 7)) OrElse CStr(flxImportExport(nRow, 7)).Length = 0 Then
                        ' A blank Is Foreign cell defaults to False, which routes the row into the
                        ' domestic branch below.
                        flxImportExport(nRow, 7) = False
                    End If


                    Dim bIsForeign As Boolean = False

                    ' Same True/False rule as Cleared, but here the parsed value is used to choose
                    ' the branch.
                    If Not Boolean.TryParse(CStr(flxImportExport(nRow, 7)), bIsForeign) Then
                        Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Is Foreign Must Be A Boolean.", nRow))
                    Else
                        ' For a domestic row, the exchange rate in column 9 becomes 1. The foreign
                        ' discount amount (12), foreign line prices and totals (44 to 48) and
                        ' foreign line discount (51) become 0, replacing whatever the sheet held.
                        ' Foreign rows keep their sheet values unchanged.
                        If bIsForeign = False Then
                            flxImportExport(nRow, 9) = 1
                            flxImportExport(nRow, 12) = 0
                            flxImportExport(nRow, 44) = 0
                            flxImportExport(nRow, 45) = 0
                            flxImportExport(nRow, 46) = 0
                            flxImportExport(nRow, 47) = 0
                            flxImportExport(nRow, 48) = 0
                            flxImportExport(nRow, 51) = 0
                        End If
                    End If

                    'Currency Code Mandatory (Max 3) 
                    If Not IsNothing(flxImportExport(nRow, 8)) Then
                        ' Currency code is required even for domestic rows and may be 1 to 3
                        ' characters, so "ZAR" passes and "RAND" is rejected.
                        If CStr(flxImportExport(nRow, 8)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Currency Code Is Required.", nRow))
                        ElseIf CStr(flxImportExport(nRow, 8)).Length > 3 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: The Maximum Length Of Currency Code Is 3.", nRow))
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line: {0}: Currency Code Is Required.", nRow))
                    End If


                    'TRANSACTION LINE SECTION

                    ' Load default values if column left blank in spreadsheet
                    If IsNothing(flxImportExport(nRow, 25)) Then
                        ' set to todays date
                        flxImportExport(nRow, 25) = Date.Today
                    End If

                    Dim dteField13 As Date
                    ' The cell is parsed as text in the current culture. A blank cell holds an
                    ' empty string by now, fails the parse, and so gets today's date. An
                    ' unreadable date is also replaced silently instead of being rejected.
                    If Not Date.TryParse((flxImportExport(nRow, 25)), dteField13) Then
                        ' set to todays date
                        flxImportExport(nRow, 25) = Date.Today.ToShortDateString
                    End If

                    ' Column 26 is handled the same way as column 25: blank or unparseable values
                    ' become today's short date string.
                    If IsNothing(flxImportExport(nRow, 26)) Then
                        ' set to todays date
                        flxImportExport(nRow, 26) = Date.Today
                    End If
                    Dim dteField14 As Date
                    If Not Date.TryParse((flxImportExport(nRow, 26)), dteField14) Then
                        ' set to todays date
                        flxImportExport(nRow, 26) = Date.Today.ToShortDateString
                    End If


                    'VALIDATION OF LINE
                    'Part No Mandatory(Max 50) 
                    If Not IsNothing(flxImportExport(nRow, 33)) Then
                        ' Part number is mandatory at 1 to 50 characters. Its messages use "Line
                        ' {0}" without the colon used for the header fields.
                        If CStr(flxImportExport(nRow, 33)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Part Number Is Required.", nRow))
                        ElseIf CStr(flxImportExport(nRow, 33)).Length > 50 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Part Number Is 50.", nRow))
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Part Number Is Required.", nRow))
                    End If

                    'Location Mandatory (Max 10) 
                    If Not IsNothing(flxImportExport(nRow, 34)) Then
                        ' Location is mandatory with a limit of 10 characters, shorter than the
                        ' other text fields, so "WAREHOUSE01" (11 characters) is rejected.
                        If CStr(flxImportExport(nRow, 34)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Location Is Required.", nRow))
                        ElseIf CStr(flxImportExport(nRow, 34)).Length > 10 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Location Is 10.", nRow))
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Location Is Required.", nRow))
                    End If

                    'Quantity Mandatory (Decimal>0)
                    If Not IsNothing(flxImportExport(nRow, 35)) Then
                        ' Without this check a blank cell would fail the decimal parse below and
                        ' give the less helpful "Must Be A Decimal Number" message.
                        If CStr(flxImportExport(nRow, 35)).Length = 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Quantity Is Required.", nRow))
                        End If

                        Dim dQuantity As Decimal = 0
                        ' Parsing uses the current culture. For example "2.5" passes, while "0"
                        ' and "-3" parse but fail the greater-than-zero test, and "abc" fails the
                        ' parse. The cell itself is left as text.
                        If Not Decimal.TryParse(CStr(flxImportExport(nRow, 35)), dQuantity) Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Quantity Must Be A Decimal Number.", nRow))
                        ElseIf dQuantity <= 0 Then
                            Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Quantity Must Be Greater Than 0.", nRow))
                        End If
                    Else
                        Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: Quantity Is Required.", nRow))
                    End If

                    'Tax Code (Max.2)
                    If IsNothing(flxImportExport(nRow, 38)) Then
                        ' A tax code that is Nothing gets a two-character default, which passes
                        ' the length check further down.
                        flxImportExport(nRow, 38) = "EA"
                    End If

                    'Unit (Max.15) 
                    If CStr(flxImportExport(nRow, 36)).Length = 0 Then
                        flxImportExport(nRow, 36) = "EA"
                    ElseIf CStr(flxImportExport(nRow, 36)).Length > 15 Then
                        Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Unit Is 15", nRow))
                    End If

                    ' Checked after Unit, so when both are too long the Unit message is the one
                    ' the user sees.
                    If CStr(flxImportExport(nRow, 38)).Length > 2 Then
                        Throw New Settings.InvalidUserOperationException(String.Format("Line {0}: The Maximum Length For Tax Code Is 2", nRow))
                    End If

                    ' Only rows that have passed every check get here and have their display
                    ' height pinned.
                    flxImportExport.Rows(nRow).HeightDisplay = 21

                Next

            End If

        Catch ex As Exception
            ' reset the flexgrid
            flxImportExport.Rows.Count = 1
            ' Leaves just the header row and the fixed numbering column, so no part of a rejected
            ' sheet stays visible or available for later use.
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ' Every failure, from a blank sheet or a wrong header to a bad cell or an error raised
            ' by the grid itself, is shown to the user through this one dialog with the
            ' exception's message.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' ensure repaint of flexgrid
            flxImportExport.Redraw = True
        End Try

    End Sub

#End Region

End Class
End Namespace
