' Loads a recurring-sales spreadsheet chosen by the user into flxImportExport, checks its layout
' and passes the result to CheckINRecurring. The method opens the shared connection cn and empties
' the grid. It then asks for a file through ofdExcel, loads the file and adds a fixed numbering
' column. Trailing empty rows are dropped, 47 header names are checked at fixed positions, extra
' columns are cut off and empty cells are filled with empty strings. Any exception clears the grid
' and shows ErrorDialog, and the Finally block always turns drawing back on and closes cn.
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmSalesImportExport
    Inherits System.Windows.Forms.Form

#Region "SALES - Recurring Information (Import)"
    ''' <summary>
    ''' Runs the whole import load in one Try: every rejection is an ImportArgumentException thrown
    ''' from inside the Try, so user-facing errors and unexpected failures all go through the same
    ''' Catch.
    ''' </summary>
    Private Sub LoadINRecurring()
        Try
            ' The connection is opened before any file work and stays open through the call to
            ' CheckINRecurring; the Finally block closes it on every exit path, including cancel
            ' and rejection.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If


            ' Drawing is suspended while rows and columns are inserted, removed and resized so the
            ' grid is not repainted for each change; Finally sets it back even when an error is
            ' thrown.
            flxImportExport.Redraw = False

            'Reset Rows and Columns of Grid
            flxImportExport.Rows.Count = 1
            ' Removing all columns and keeping only row 0 clears any earlier import, so a
            ' cancelled or rejected load never leaves stale data behind.
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            Dim drExcel As DialogResult
            drExcel = ofdExcel.ShowDialog(Me)

            ' Exit Try on cancel skips straight to the Finally block, so the grid stays empty and
            ' no error dialog is shown.
            If drExcel <> Windows.Forms.DialogResult.OK Then Exit Try


            Dim strFileName As String
            strFileName = ofdExcel.FileName

            'Ensure a file was selected or exit procedure
            If Len(strFileName) = 0 Then Exit Try

            Dim i As Integer

            ' IncludeFixedCells makes the sheet's first row land in grid row 0, which is the row
            ' whose cells are compared to the expected header names below; data starts at row 1.
            flxImportExport.LoadExcel(strFileName, FileFlags.IncludeFixedCells)

            'Add in extra column to hold numbers.
            flxImportExport.Cols.Insert(0)
            ' After the insert, every sheet column moves one place to the right, so the sheet's
            ' first column is grid column 1; all header positions and later loops count from 1 for
            ' this reason.
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24


            'Recalculate row heights after we've added a column to the display.
            flxImportExport.Rows(0).Height = -1

            'Insert line numbers
            For i = 1 To flxImportExport.Rows.Count - 1
                ' Each data row is numbered with its own grid index, e.g. the third data row shows
                ' 3; setting Height to -1 returns the row to the default height now that the
                ' layout changed.
                flxImportExport(i, 0) = i
                flxImportExport.Rows(i).Height = -1
            Next

            'Remove trailing empty rows
            For i = flxImportExport.Rows.Count - 1 To 1 Step -1
                ' Only columns 1 and 2 decide whether a row is empty, so a row with those two
                ' blank but other cells filled is still removed. The scan stops at the first row
                ' from the bottom that has either value, so blank rows between data rows are kept.
                If IsNothing(flxImportExport(i, 1)) And IsNothing(flxImportExport(i, 2)) Then
                    flxImportExport.Rows.Remove(i)
                Else
                    Exit For
                End If
            Next

            'Check for blank file
            If flxImportExport.Cols.Count <= 1 Then
                ' A count of 1 or less means nothing beyond the inserted numbering column was
                ' loaded, i.e. the sheet had no columns.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            'Search to ensure all header columns exist in the import file
            If StrComp("strREName", flxImportExport.Item(0, 1), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Recurring Name): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dteLastProcDate", flxImportExport.Item(0, 2), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Last Processed Date): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strCustAcct", flxImportExport.Item(0, 3), CompareMethod.Text) <> 0 Then
                ' The label in this message is built from PL_NameCustomer instead of fixed text,
                ' unlike most messages in this list.
                Throw New ImportArgumentException("(" & PL_NameCustomer & " Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strCustName", flxImportExport.Item(0, 4), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(" & PL_NameCustomer & " Name): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strSoldTo", flxImportExport.Item(0, 5), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Sold To): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strShipTo", flxImportExport.Item(0, 6), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Ship To): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strReference", flxImportExport.Item(0, 7), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Reference): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("decSubTotal", flxImportExport.Item(0, 8), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Subtotal): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("decVAT", flxImportExport.Item(0, 9), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(VAT): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decTotal", flxImportExport.Item(0, 10), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Total): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("decDiscPerc", flxImportExport.Item(0, 11), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Discount Percentage): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decDiscAmt", flxImportExport.Item(0, 12), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Discount Amount): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strAddInfo", flxImportExport.Item(0, 13), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Additional Info): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strPaidBy", flxImportExport.Item(0, 14), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Payment Term): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("intAccount", flxImportExport.Item(0, 15), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Account Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strNotes", flxImportExport.Item(0, 16), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Notes): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' The expected layout continues without gaps: column 17 must be intLineNo and each
            ' later column follows in sequence up to column 47.
            If StrComp("intLineNo", flxImportExport.Item(0, 17), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strPartNumber", flxImportExport.Item(0, 18), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strPartDesc", flxImportExport.Item(0, 19), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Description): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLocation", flxImportExport.Item(0, 20), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Location): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decQty", flxImportExport.Item(0, 21), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strUnit", flxImportExport.Item(0, 22), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Unit): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("decPriceEaInc", flxImportExport.Item(0, 23), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line - Price Each Incl): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strTaxCode", flxImportExport.Item(0, 24), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Tax Code): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("decLineTaxAmt", flxImportExport.Item(0, 25), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line - VAT): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("decLineTotInc", flxImportExport.Item(0, 26), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line - Total Incl): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decLineDiscPerc", flxImportExport.Item(0, 27), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line - Discount Percentage): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decLineDiscAmt", flxImportExport.Item(0, 28), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line - Discount Amount): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strInvField1", flxImportExport.Item(0, 29), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Field1): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strInvField2", flxImportExport.Item(0, 30), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Field2): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strInvField3", flxImportExport.Item(0, 31), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Field3): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strInvField4", flxImportExport.Item(0, 32), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Field4): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strInvField5", flxImportExport.Item(0, 33), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Field5): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strInvField6", flxImportExport.Item(0, 34), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inventory Field6): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strLineField1", flxImportExport.Item(0, 35), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field1): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField2", flxImportExport.Item(0, 36), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field2): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField3", flxImportExport.Item(0, 37), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field3): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField4", flxImportExport.Item(0, 38), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field4): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField5", flxImportExport.Item(0, 39), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field5): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strLineField6", flxImportExport.Item(0, 40), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field6): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField7", flxImportExport.Item(0, 41), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field7): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField8", flxImportExport.Item(0, 42), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field8): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField9", flxImportExport.Item(0, 43), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field9): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField10", flxImportExport.Item(0, 44), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field10): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strLineField11", flxImportExport.Item(0, 45), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field11): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strLineField12", flxImportExport.Item(0, 46), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Line Optional Field12): Import file is missing header (top row) and is therefore rejected.")
            End If
            ' strSalesName at column 47 is the last required header; nothing after it is checked.
            If StrComp("strSalesName", flxImportExport.Item(0, 47), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Sales Name): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' Columns beyond 47 are removed without any message, so extra sheet columns never
            ' reach CheckINRecurring. The loop runs backwards so removing one column does not
            ' shift the index of the next one to remove. For example, with Cols.Count of 50,
            ' columns 49 and 48 are removed, leaving columns 0 to 47.
            For i = flxImportExport.Cols.Count - 1 To 48 Step -1
                flxImportExport.Cols.Remove(i)
            Next

            ' The header row gets a fixed display height after the earlier -1 reset.
            flxImportExport.Rows(0).HeightDisplay = 21
            For i = 1 To flxImportExport.Rows.Count - 1
                For j As Integer = 1 To flxImportExport.Cols.Count - 1
                    ' Cells that Excel left unset come in as Nothing. Replacing them with
                    ' String.Empty lets later code read every data cell in columns 1 to 47 as a
                    ' string. Column 0 is skipped because it holds the line numbers.
                    If IsNothing(flxImportExport(i, j)) Then
                        flxImportExport(i, j) = String.Empty
                    End If
                Next
            Next

            ' Runs only after the header checks, column trimming and empty-cell filling are done;
            ' any exception it throws is handled by the same Catch block and clears the grid.
            CheckINRecurring()

        Catch ex As Exception
            ' The grid is reduced to one fixed row and one fixed column, so no part of a rejected
            ' file stays on screen.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Redraw = True
            Try
                ' The inner Try stops a failure while closing from escaping the Finally block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region
End Class
End Namespace
