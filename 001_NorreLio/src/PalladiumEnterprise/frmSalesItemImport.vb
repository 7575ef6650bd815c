' Builds a preview of order lines to import, either from a plain item file (text or spreadsheet)
' or from an Excel order form read through Excel automation, into a FlexGrid of Number, Quantity
' and Matched columns. The Load handler picks the path from IsExcelOrderImport; both paths first
' ask frmOrderItemImport for a file, fill the grid, then look up each number against tblInv and
' tally matched and unmatched rows into the numeric boxes. The Excel path also checks the form's
' customer account against CustomerAccountNumber and, for order forms, an expiry date, and sets
' IsExcelOrderFormInvalid so Load closes the form. ExcelOrderNumber and OrderReferenceNumber are
' filled from the workbook for the caller to read. On closing with OK, unmatched rows trigger a
' confirmation that can cancel the close.
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesItemImport

    ''' <summary>
    ''' Set by the caller before the form loads; compared case-insensitively with the account cell
    ''' on the Excel order form.
    ''' </summary>
    Public CustomerAccountNumber As String
    ''' <summary>
    ''' Filled from the workbook only on the Excel path, after the customer check passes.
    ''' </summary>
    Public ExcelOrderNumber As String
    Public OrderReferenceNumber As String
    ''' <summary>
    ''' Chooses the Excel order form path over the plain item file path and is passed on to the file
    ''' picker.
    ''' </summary>
    Public IsExcelOrderImport As Boolean
    ''' <summary>
    ''' Set when the workbook's customer does not match or the order form has expired; Load reads it
    ''' to close the form at once.
    ''' </summary>
    Private IsExcelOrderFormInvalid As Boolean

    Private Sub frmSalesItemImport_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            ' Only an OK close with at least one unmatched row asks; Cancel closes skip the
            ' question entirely.
            If Me.DialogResult = Windows.Forms.DialogResult.OK And nudUnmatched.Value > 0 Then
                ' Any answer other than Yes cancels the close and leaves the dialog open for the
                ' user.
                If MessageBox.Show("Unmatched Items Exist." & vbCrLf & vbCrLf &
                                   PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then e.Cancel = True

            End If

        Catch ex As Exception

            ErrorDialog.Show(ex, Me, False)

        End Try

    End Sub

    Private Sub frmSalesItemImport_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        If Me.IsExcelOrderImport Then

            ExcelOrderImport()

            ' The flag is only set after the error has already been shown inside ExcelOrderImport,
            ' so the form closes without a second message.
            If IsExcelOrderFormInvalid = True Then
                Me.Hide()
                Me.Close()
                Exit Sub
            End If
        Else
            ItemImport()
        End If

    End Sub

    ''' <summary>
    ''' Loads the chosen file, keeps its first two data columns as number and quantity, then checks
    ''' each number against the inventory table and normalises quantities to two decimals.
    ''' </summary>
    Private Sub ItemImport()

        Try
            With Me.flxItemImport

                .Redraw = False

                ' Resets the grid to a lone header row with no columns so that the loaded file
                ' defines the column layout.
                .Rows.Count = 1
                .Cols.Count = 0
                .Cols.Fixed = 0

                Dim frmOrderItemImportObj As New frmOrderItemImport()

                If Me.IsExcelOrderImport Then
                    frmOrderItemImportObj.IsExcelOrderImport = True
                Else
                    frmOrderItemImportObj.IsExcelOrderImport = False
                End If

                ' A cancelled picker closes this form with Cancel; the empty file name check below
                ' then ends the method.
                If Not frmOrderItemImportObj.ShowDialog() = Windows.Forms.DialogResult.OK Then Me.Cancel_Button.PerformClick()
                Dim strFile As String = frmOrderItemImportObj.strFileName

                If Len(strFile) = 0 Then
                    Exit Sub
                End If

                ' Any path containing .TXT, in any case, is read as comma-delimited text;
                ' everything else goes to the spreadsheet loader using the cells' displayed text.
                If UCase(strFile).Contains(".TXT") Then
                    .LoadGrid(strFile, FileFormatEnum.TextComma)
                Else
                    .LoadExcel(strFile, FileFlags.AsDisplayed)
                End If

                ' Every path the picker lists is deleted from disk once the grid holds the data,
                ' so those paths must not point at files that need to survive.
                For Each strFileNameObj As String In frmOrderItemImportObj.lstFilesPath
                    If System.IO.File.Exists(strFileNameObj) = True Then
                        System.IO.File.Delete(strFileNameObj)
                    End If
                Next

                ' Inserts a fixed row-number column in front, so file columns move to index 1
                ' onward.
                .Cols.Insert(0)
                .Cols.Fixed = 1

                .Cols(0).Width = 24

                For intRow As Integer = 1 To .Rows.Count - 1
                    .Item(intRow, 0) = intRow
                Next

                ' Column counts include the fixed column: 1 means no data columns, 2 means a
                ' number column with no quantity; with more, everything past index 2 is dropped.
                If .Cols.Count = 1 Then
                    Throw New ImportArgumentException("File is Blank and cannot be Imported.")
                ElseIf .Cols.Count = 2 Then
                    Throw New ImportArgumentException("Quantity is missing. Please ensure you are importing the correct item file.")
                Else
                    For intCol As Integer = .Cols.Count - 1 To 3 Step -1
                        .Cols.Remove(intCol)
                    Next
                End If

                ' Appends the Matched column, which becomes index 3 after trimming.
                .Cols.Add(1)
                .Cols(1).AllowDragging = False
                .Cols(1).Caption = "Number"
                .Cols(1).DataType = GetType(String)
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).Width = 320

                .Cols(2).AllowDragging = False
                .Cols(2).Caption = "Quantity"
                .Cols(2).DataType = GetType(Double)
                .Cols(2).Format = "#,##0.00"
                .Cols(2).TextAlign = TextAlignEnum.RightCenter
                .Cols(2).TextAlignFixed = TextAlignEnum.RightCenter
                .Cols(2).Width = 100

                .Cols(3).AllowDragging = False
                .Cols(3).Caption = "Matched"
                .Cols(3).DataType = GetType(Boolean)
                .Cols(3).ImageAlign = ImageAlignEnum.CenterCenter
                .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(3).Width = 80

                .AllowEditing = False
                .AllowDelete = False
                .ExtendLastCol = True

                Dim intMatched As Integer = 0
                Dim intUnmatched As Integer = 0

                ' The connection is opened once for the whole lookup loop and closed in the
                ' Finally below.
                If cn.State <> ConnectionState.Open Then cn.Open()

                For intRow As Integer = 1 To .Rows.Count - 1

                    ' A row counts as matched when its number equals a part number or either
                    ' barcode column of any inventory row.
                    Dim cmdCheckPart As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQPart OR strBarCode2 = @SQPart)", cn)
                    cmdCheckPart.Parameters.AddWithValue("@SQPart", CStr(.Item(intRow, 1)))

                    If CInt(cmdCheckPart.ExecuteScalar) > 0 Then
                        ' Unmatched rows leave the Matched cell unset rather than writing False.
                        .Item(intRow, 3) = True
                        intMatched += 1
                    Else
                        intUnmatched += 1
                    End If

                    'Format QUANTITY:
                    'Special Formatting
                    Dim qtyAmt As Decimal = 0.0

                    ' Quantity rules, traced: empty gives 0; "abc" starts with a non-digit and no
                    ' minus so gives 0; "-3" and "12.5" pass IsNumeric and convert directly; "3x"
                    ' starts with a digit but fails IsNumeric, then fails invariant parsing, so
                    ' gives 0.
                    If .Item(intRow, 2) Is Nothing Then
                        qtyAmt = 0.0
                    ElseIf Not IsNumeric(CStr(.Item(intRow, 2)).Substring(0, 1)) And Not CStr(.Item(intRow, 2)).StartsWith("-") Then
                        qtyAmt = 0.0
                    Else
                        If Not IsNumeric(.Item(intRow, 2)) Then
                            Try
                                qtyAmt = Decimal.Parse(CStr(.Item(intRow, 2)), System.Globalization.CultureInfo.InvariantCulture)
                            Catch ex As Exception
                                qtyAmt = 0.0
                            End Try
                        Else
                            Try
                                qtyAmt = CDec(.Item(intRow, 2))
                            Catch ex As Exception
                                qtyAmt = 0.0
                            End Try
                        End If
                    End If

                    ' Writes the quantity back as text with two decimals, e.g. 12.5 becomes
                    ' "12.50" under the current culture's number format.
                    .Item(intRow, 2) = FormatNumber(qtyAmt, 2)

                Next

                ' Total is matched plus unmatched, which equals the number of data rows.
                Me.nudMatched.Value = intMatched
                Me.nudUnmatched.Value = intUnmatched
                Me.nudTotal.Value = intMatched + intUnmatched
            End With

        Catch ex As Exception

            ' Clears the grid to a header row and one fixed column so no partial import remains
            ' visible before the dialog closes with Cancel.
            With Me.flxItemImport
                .Rows.Count = 1
                .Cols.Count = 1
                .Cols.Fixed = 1
            End With

            ErrorDialog.Show(ex, Me, False)

            Me.Cancel_Button.PerformClick()

        Finally

            Me.flxItemImport.Redraw = True
            Try
                ' Closing errors are ignored so they cannot replace the exception already being
                ' handled.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Reads item and quantity pairs from an Excel workbook through Excel automation into a
    ''' DataTable, validates the workbook against the selected customer and expiry date, then builds
    ''' the same grid layout and matching counts as ItemImport.
    ''' </summary>
    Private Sub ExcelOrderImport()
        Dim oXl As Excel.Application
        Dim oWb As Excel.Workbook
        Dim oSheet As Excel.Worksheet

        Try
            ' Staging table; Excel is read cell by cell into it so the workbook can be closed
            ' before the grid is built.
            Dim dt As New DataTable
            dt.Columns.Add("Item")
            dt.Columns.Add("Qty")

            With Me.flxItemImport

                .Redraw = False

                .Rows.Count = 1
                .Cols.Count = 0
                .Cols.Fixed = 0

                Dim frmOrderItemImportObj As New frmOrderItemImport()

                If Me.IsExcelOrderImport Then
                    frmOrderItemImportObj.IsExcelOrderImport = True
                Else
                    frmOrderItemImportObj.IsExcelOrderImport = False
                End If

                If Not frmOrderItemImportObj.ShowDialog() = Windows.Forms.DialogResult.OK Then Me.Cancel_Button.PerformClick()
                Dim strFile As String = frmOrderItemImportObj.strFileName

                If Len(strFile) = 0 Then
                    Exit Sub
                End If

                Dim i, xStartRow, xEndRow As Integer
                Dim strSheetName As String
                oXl = New Excel.Application
                ' Data is read from row 19 down to row 360 at most, in columns A and B.
                xStartRow = 19
                xEndRow = 360

                ' .XLSM files are read from the sheet Order Form using named ranges; .XLSX files
                ' from the sheet E-mail sheet using fixed cell addresses; any other file is
                ' refused after Excel is shut down.
                If UCase(strFile).Contains(".XLSM") Then
                    strSheetName = "Order Form"
                ElseIf UCase(strFile).Contains(".XLSX") Then
                    strSheetName = "E-mail sheet"
                Else
                    oXl.Quit()
                    Runtime.InteropServices.Marshal.ReleaseComObject(oXl)
                    Throw New ImportArgumentException("Error. Invalid file selected.")
                End If

                Try
                    oXl.DisplayAlerts = False
                    oWb = oXl.Workbooks.Open(strFile)

                    oXl.Visible = False
                    oXl.DisplayAlerts = False
                    ' Fails with an exception if the workbook has no sheet of that name; the Catch
                    ' below turns it into a generic load error.
                    oSheet = DirectCast(oWb.Worksheets(strSheetName), Excel.Worksheet)

                    If strSheetName = "Order Form" Then
                        Try

                            'Check if ChequeNo field is empty(""). Otherwise raise error.
                            If CStr(oSheet.Range("TLNo").Value) <> "" Then
                                ' The check is skipped when the account cell is empty; otherwise a
                                ' mismatch in anything but letter case rejects the workbook.
                                If LCase(CustomerAccountNumber) <>
                                    LCase(CStr(oSheet.Range("TLNo").Value)) Then
                                    IsExcelOrderFormInvalid = True
                                    Dim strExpectedAcctNum = CStr(oSheet.Range("TeamLeader").Value)
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    ' Looks up the selected customer's description solely to name
                                    ' it in the error message.
                                    Dim cmd As New SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                                    cmd.Parameters.AddWithValue("@SQCustID", CustomerAccountNumber)
                                    Dim _currentSelectedCustomerName As String = CStr(cmd.ExecuteScalar)
                                    If cn.State <> ConnectionState.Closed Then cn.Close()

                                    ReleaseObject(oSheet)
                                    ' Thrown into the Catch just below, which shows it, shuts
                                    ' Excel and returns; Exit Sub still runs every enclosing
                                    ' Finally, so the workbook and application references are
                                    ' released there.
                                    Throw New InvalidUserOperationException(
                                        "The " & PL_NameCustomer & " selected (" & _currentSelectedCustomerName & ") does not match the " &
                                         PL_NameCustomer & " on the Excel Order Form (" & strExpectedAcctNum & ") and cannot be imported.")
                                End If
                            End If

                            ' Order and reference numbers are taken only after the customer check
                            ' passes.
                            ExcelOrderNumber = CStr(oSheet.Range("OrderNo").Value)
                            OrderReferenceNumber = CStr(oSheet.Range("RefNo").Value)
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)

                            ReleaseObject(oSheet)

                            oWb.Close()
                            oXl.Quit()
                            Runtime.InteropServices.Marshal.ReleaseComObject(oXl)

                            Exit Sub
                        Finally
                            ReleaseObject(oSheet)
                        End Try

                    End If
                    If strSheetName = "E-mail sheet" Then
                        Try

                            'Check if ChequeNo field is empty(""). Otherwise raise error.
                            If CStr(oSheet.Range("D5").Value) <> "" Then
                                If LCase(CustomerAccountNumber) <>
                                    LCase(CStr(oSheet.Range("D5").Value)) Then
                                    IsExcelOrderFormInvalid = True
                                    Dim strExpectedAcctNum = CStr(oSheet.Range("D3").Value)
                                    If cn.State <> ConnectionState.Open Then cn.Open()
                                    Dim cmd As New SqlCommand("SELECT strCustDesc FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                                    cmd.Parameters.AddWithValue("@SQCustID", CustomerAccountNumber)
                                    Dim _currentSelectedCustomerName As String = CStr(cmd.ExecuteScalar)
                                    If cn.State <> ConnectionState.Closed Then cn.Close()

                                    ReleaseObject(oSheet)
                                    Throw New InvalidUserOperationException(
                                        "The " & PL_NameCustomer & " selected (" & _currentSelectedCustomerName & ") does not match the " &
                                        PL_NameCustomer & " on the Excel Order Form (" & strExpectedAcctNum & ") and cannot be imported.")
                                End If
                            End If

                            ExcelOrderNumber = CStr(oSheet.Range("D7").Value)
                            OrderReferenceNumber = CStr(oSheet.Range("D9").Value)
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)

                            ReleaseObject(oSheet)

                            oXl.Quit()
                            Runtime.InteropServices.Marshal.ReleaseComObject(oXl)

                            Exit Sub
                        Finally
                            ReleaseObject(oSheet)
                        End Try

                    End If
                    'Check if Order Form  has Expired
                    If (strSheetName = "Order Form") AndAlso
                    CStr(oWb.Sheets("Stock").Range("ExpiryDate").value) <> "" Then

                        Try
                            ' The expiry date comes from the ExpiryDate range on the Stock sheet
                            ' and is compared with today's date, so a form expiring today is still
                            ' accepted.
                            Dim ExpiryDate As Date = CDate(oWb.Sheets("Stock").Range("ExpiryDate").value)
                            If ExpiryDate < Date.Now.Date Then
                                IsExcelOrderFormInvalid = True

                                ReleaseObject(oSheet)
                                Throw New InvalidUserOperationException(
                                    "The Excel Order Form has Expired.")
                            End If
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me, False)

                            ReleaseObject(oSheet)

                            oWb.Close()
                            oXl.Quit()
                            Runtime.InteropServices.Marshal.ReleaseComObject(oXl)

                            Exit Sub
                        Finally
                            ReleaseObject(oSheet)
                        End Try
                    End If

                    ' Reading stops at the first empty cell in column A, or on the E-mail sheet at
                    ' a row whose column A reads Total, or after row 360.
                    For i = xStartRow To xEndRow

                        If strSheetName = "E-mail sheet" Then
                            If CStr(oWb.Sheets(strSheetName).Cells(i, 1).value) = "Total" Then
                                Exit For
                            End If
                        End If
                        If oWb.Sheets(strSheetName).Cells(i, 1).value Is Nothing Then
                            Exit For
                        End If
                        Dim dr As DataRow = dt.NewRow
                        dr("Item") = oWb.Sheets(strSheetName).Cells(i, 1).value
                        ' Column B holds the quantity; it is copied as Excel returns it and parsed
                        ' later in the quantity rules.
                        dr("Qty") = oWb.Sheets(strSheetName).Cells(i, 2).value 'qty column in excel file
                        dt.Rows.Add(dr)

                    Next
                    ReleaseObject(oSheet)



                    oWb.Close()
                    oXl.Quit()

                Catch ex As Exception
                    ReleaseObject(oSheet)
                    oXl.Quit()
                    Runtime.InteropServices.Marshal.ReleaseComObject(oXl)

                    ' Any failure while opening or reading the workbook is reported as one general
                    ' load error to the outer Catch.
                    Throw New ImportArgumentException("Error in loading data from selected file.")
                Finally
                    ' Runs on success, on error and on the Exit Sub paths above, releasing the
                    ' workbook and the Excel application wrappers.
                    ReleaseObject(oWb)
                    ReleaseObject(oXl)
                    Runtime.InteropServices.Marshal.ReleaseComObject(oXl)
                End Try

                ' As in ItemImport, every picker path is deleted once reading has finished.
                For Each strFileNameObj As String In frmOrderItemImportObj.lstFilesPath
                    If System.IO.File.Exists(strFileNameObj) = True Then
                        System.IO.File.Delete(strFileNameObj)
                    End If
                Next


                If dt.Rows.Count > 0 Then
                    ' The grid has no columns yet, so two are added: column 0 for the item and
                    ' column 1 for the quantity; row n of the grid holds DataTable row n minus 1,
                    ' after the header.
                    .Cols.Add(2)
                    For intDataRow As Integer = 0 To dt.Rows.Count - 1
                        Dim rowIndex As Integer = intDataRow + 1
                        .Rows.Add()
                        .Item(rowIndex, 0) = dt.Rows(intDataRow).Item("Item")
                        ' Empty quantity cells arrive as DBNull and are stored as Nothing so the
                        ' quantity rules treat them as zero.
                        .Item(rowIndex, 1) = If(IsDBNull(dt.Rows(intDataRow).Item("Qty")), Nothing, dt.Rows(intDataRow).Item("Qty"))
                    Next
                End If

                .Cols.Insert(0)
                .Cols.Fixed = 1

                .Cols(0).Width = 24

                For intRow As Integer = 1 To .Rows.Count - 1
                    .Item(intRow, 0) = intRow
                Next

                ' Walks backwards so removing a row does not shift rows still to be visited; row
                ' numbers were assigned before this, so remaining rows keep their original
                ' numbers.
                For i = .Rows.Count - 1 To 1 Step -1
                    If CStr(.Item(i, 1)).Length = 0 Then .Rows.Remove(i)
                Next

                ' With no rows read, the grid has only the fixed column here and the blank-file
                ' error is raised.
                If .Cols.Count = 1 Then
                    Throw New ImportArgumentException("File is Blank and cannot be Imported.")
                ElseIf .Cols.Count = 2 Then
                    Throw New ImportArgumentException("Quantity is missing. Please ensure you are importing the correct item file.")
                Else
                    For intCol As Integer = .Cols.Count - 1 To 3 Step -1
                        .Cols.Remove(intCol)
                    Next
                End If

                .Cols.Add(1)
                .Cols(1).AllowDragging = False
                .Cols(1).Caption = "Number"
                .Cols(1).DataType = GetType(String)
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).Width = 320

                .Cols(2).AllowDragging = False
                .Cols(2).Caption = "Quantity"
                .Cols(2).DataType = GetType(Double)
                .Cols(2).Format = "#,##0.00"
                .Cols(2).TextAlign = TextAlignEnum.RightCenter
                .Cols(2).TextAlignFixed = TextAlignEnum.RightCenter
                .Cols(2).Width = 100

                .Cols(3).AllowDragging = False
                .Cols(3).Caption = "Matched"
                .Cols(3).DataType = GetType(Boolean)
                .Cols(3).ImageAlign = ImageAlignEnum.CenterCenter
                .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(3).Width = 80

                .AllowEditing = False
                .AllowDelete = False
                .ExtendLastCol = True

                Dim intMatched As Integer = 0
                Dim intUnmatched As Integer = 0

                ' From here the matching and quantity handling is the same as in ItemImport.
                If cn.State <> ConnectionState.Open Then cn.Open()

                For intRow As Integer = 1 To .Rows.Count - 1

                    Dim cmdCheckPart As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQPart OR strBarCode2 = @SQPart)", cn)
                    cmdCheckPart.Parameters.AddWithValue("@SQPart", CStr(.Item(intRow, 1)))

                    If CInt(cmdCheckPart.ExecuteScalar) > 0 Then
                        .Item(intRow, 3) = True
                        intMatched += 1
                    Else
                        intUnmatched += 1
                    End If

                    'Format QUANTITY:
                    'Special Formatting
                    Dim qtyAmt As Decimal = 0.0

                    If .Item(intRow, 2) Is Nothing Then
                        qtyAmt = 0.0
                    ElseIf Not IsNumeric(CStr(.Item(intRow, 2)).Substring(0, 1)) And Not CStr(.Item(intRow, 2)).StartsWith("-") Then
                        qtyAmt = 0.0
                    Else
                        If Not IsNumeric(.Item(intRow, 2)) Then
                            Try
                                qtyAmt = Decimal.Parse(CStr(.Item(intRow, 2)), System.Globalization.CultureInfo.InvariantCulture)
                            Catch ex As Exception
                                qtyAmt = 0.0
                            End Try
                        Else
                            Try
                                qtyAmt = CDec(.Item(intRow, 2))
                            Catch ex As Exception
                                qtyAmt = 0.0
                            End Try
                        End If
                    End If

                    .Item(intRow, 2) = FormatNumber(qtyAmt, 2)

                Next

                Me.nudMatched.Value = intMatched
                Me.nudUnmatched.Value = intUnmatched
                Me.nudTotal.Value = intMatched + intUnmatched
            End With

        Catch ex As Exception

            With Me.flxItemImport
                .Rows.Count = 1
                .Cols.Count = 1
                .Cols.Fixed = 1
            End With

            ErrorDialog.Show(ex, Me, False)

            Me.Cancel_Button.PerformClick()

        Finally

            Me.flxItemImport.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Releases one COM wrapper, ignoring failures, and forces a garbage collection on every call;
    ''' clearing obj only affects the local parameter, not the caller's variable.
    ''' </summary>
    Private Sub ReleaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally

            GC.Collect()

        End Try
    End Sub

    ''' <summary>
    ''' Closing with OK runs the FormClosing check, which may keep the form open if unmatched rows
    ''' exist.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing with Cancel bypasses the unmatched-rows prompt in FormClosing.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

End Class
End Namespace
