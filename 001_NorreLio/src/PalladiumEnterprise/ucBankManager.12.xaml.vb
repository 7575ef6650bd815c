' Turns FNB bank statement files into rows of a caller-supplied DataTable. The source is either a
' CSV parsed by GetDataTableFromCsv_FNBInterim or a workbook opened through Excel interop. Every
' path fills the same eight-slot string array per statement line: type, date, amount, a fixed "1",
' description, Receipt or Payment, and a running line number. A row is added only when its amount
' is nonzero. Dates with an unknown layout go through GetDateFormat; an empty result shows a
' message, sets blnInvalidFile and stops the import, leaving rows already added in dt. Progress is
' shown on mySplForm, and DoSomething is called once per source row.
Imports Microsoft.Win32
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Threading

Imports NorreLio.PalladiumEnterprise.PalBase
Imports System.Globalization
Imports System.ComponentModel
Imports NorreLio.PalladiumEnterprise.Views
Imports NorreLio

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Reads the CSV into an interim table and maps each row into dt only when blnFNBIntrimVerified
    ''' is True; if it is False, nothing is added and no message is shown. blnIsFNBInterim chooses
    ''' named columns (Effective Date, Amount, Description) or positional columns 0, 1 and 3. A row
    ''' is held back if its date, amount or description is DBNull, but intCount still advances when
    ''' its amount is nonzero, so line numbers in dt can have gaps. Any exception ends the import
    ''' with the full exception text; rows added before it stay in dt.
    ''' </summary>
    Private Sub ImportCSV_FNB(ByVal strFile As String, ByVal dt As DataTable)
        Dim intCount As Integer = 1
        Try
            Dim dtsrcgrvEx As DataTable = New DataTable
            dtsrcgrvEx = GetDataTableFromCsv_FNBInterim(strFile, True, 0, "FNB")

            If blnIsFNBInterim = True Then
                If blnFNBIntrimVerified = True Then
                    If (Not dtsrcgrvEx Is Nothing) And dtsrcgrvEx.Rows.Count > 0 Then
                        Dim str(7) As String
                        For Each r As DataRow In dtsrcgrvEx.Rows
                            Dim blnHasNull As Boolean = False
                            mySplForm.lblStatus.Text = "Importing Statement Line ... " & intCount & " Of " & dtsrcgrvEx.Rows.Count
                            mySplForm.proStatusBar.Maximum = dtsrcgrvEx.Rows.Count
                            mySplForm.proStatusBar.Value = intCount
                            DoSomething()
                            str = New String(7) {}
                            If IsDBNull(r("Effective Date")) = False Then
                                Dim strDateFormat As String = ""

                                ' The pattern is guessed from this one value, so the day/month
                                ' order can differ from row to row.
                                strDateFormat = GetDateFormat(Convert.ToString(r("Effective Date")))
                                If strDateFormat = "" Then
                                    MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                    blnInvalidFile = True
                                    ' No exception is raised on this path, so blnInvalidFile is
                                    ' the only sign that the file was rejected partway through.
                                    Exit Sub
                                End If

                                ' Parsing with the guessed pattern and re-emitting yyyy-MM-dd
                                ' normalises the order before CDate. For example, 25/03 followed
                                ' by a four-digit year, read as dd/MM/yyyy, becomes year-03-25.
                                ' The resulting Date is stored into a String slot, so its text
                                ' follows VB's Date-to-String conversion.
                                Dim dateTime As DateTime = DateTime.ParseExact(CStr(r("Effective Date")), strDateFormat, CultureInfo.InvariantCulture)
                                ' Now convert to the target format
                                Dim dateNewFormat As String = dateTime.ToString("yyyy-MM-dd")

                                If IsDate(dateNewFormat) Then str(1) = CDate(dateNewFormat)
                            Else
                                blnHasNull = True
                            End If
                            If IsDBNull(r("Amount")) = False Then
                                Dim strAmount As String = "0"
                                strAmount = CStr(r("Amount"))
                                Dim dbAmount As Double = 0
                                ' Parsing uses the invariant culture, so the decimal separator
                                ' must be a period. A value that does not parse throws and ends
                                ' the whole import through the Catch.
                                dbAmount = Double.Parse(strAmount, CultureInfo.InvariantCulture)
                                ' The sign picks the type: -150.25 becomes DEBIT/Payment, and
                                ' str(2) keeps the minus sign. Zero and above become
                                ' CREDIT/Receipt, but zero amounts are dropped further down.
                                If CDec(dbAmount) >= New Decimal(0) Then
                                    str(0) = "CREDIT"
                                    str(6) = "Receipt"
                                    str(2) = CStr(CDec(dbAmount))
                                Else
                                    str(0) = "DEBIT"
                                    str(6) = "Payment"
                                    str(2) = CStr(CDec(dbAmount))
                                End If
                            Else
                                blnHasNull = True
                            End If
                            If IsDBNull(r("Description")) = False Then str(4) = r("Description") Else blnHasNull = True
                            ' Slot 3 is set to "1" for every CSV row, and slot 5 is left empty.
                            str(3) = "1"
                            ' Zero-amount lines are skipped without using a line number. intCount
                            ' is also the progress bar value.
                            If CDec(str(2)) <> 0 Then
                                str(7) = intCount
                                If blnHasNull = False Then dt.Rows.Add(str)
                                intCount = intCount + 1
                            End If
                        Next
                    End If
                End If

            Else
                ' Non-interim layout uses the same mapping by position: date in column 0, amount
                ' in column 1, description in column 3. Column 2 is not read.
                If blnFNBIntrimVerified = True Then
                    If (Not dtsrcgrvEx Is Nothing) And dtsrcgrvEx.Rows.Count > 0 Then
                        Dim str(7) As String
                        For Each r As DataRow In dtsrcgrvEx.Rows
                            Dim blnHasNull As Boolean = False
                            mySplForm.lblStatus.Text = "Importing Statement Line ... " & intCount & " Of " & dtsrcgrvEx.Rows.Count
                            mySplForm.proStatusBar.Maximum = dtsrcgrvEx.Rows.Count
                            mySplForm.proStatusBar.Value = intCount
                            DoSomething()
                            str = New String(7) {}
                            If IsDBNull(r(0)) = False Then
                                Dim strDateFormat As String = ""

                                strDateFormat = GetDateFormat(Convert.ToString(r(0)))
                                If strDateFormat = "" Then
                                    MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                    blnInvalidFile = True
                                    Exit Sub
                                End If

                                Dim dateTime As DateTime = DateTime.ParseExact(CStr(r(0)), strDateFormat, CultureInfo.InvariantCulture)
                                ' Now convert to the target format
                                Dim dateNewFormat As String = dateTime.ToString("yyyy-MM-dd")

                                If IsDate(dateNewFormat) Then str(1) = CDate(dateNewFormat)

                            Else
                                blnHasNull = True
                            End If

                            If IsDBNull(r(1)) = False Then
                                Dim strAmount As String = "0"
                                strAmount = CStr(r(1))
                                Dim dbAmount As Double = 0
                                dbAmount = Double.Parse(strAmount, CultureInfo.InvariantCulture)
                                If CDec(dbAmount) >= New Decimal(0) Then
                                    str(0) = "CREDIT"
                                    str(6) = "Receipt"
                                    str(2) = CStr(CDec(dbAmount))
                                Else
                                    str(0) = "DEBIT"
                                    str(6) = "Payment"
                                    str(2) = CStr(CDec(dbAmount))
                                End If

                            Else
                                blnHasNull = True
                            End If

                            If IsDBNull(r(3)) = False Then str(4) = r(3) Else blnHasNull = True
                            str(3) = "1"
                            If CDec(str(2)) <> 0 Then
                                str(7) = intCount
                                If blnHasNull = False Then dt.Rows.Add(str)
                                intCount = intCount + 1
                            End If
                        Next
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("An error occured when trying to import the file" & vbNewLine & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Guesses a DateTime.ParseExact pattern by finding the four-character year part, then using
    ''' the range of the other two parts: a part above 12 must be the day. Slash is checked before
    ''' dash, and the text must split into exactly three parts. When neither remaining part exceeds
    ''' 12, or both do, month-first is assumed. Any other shape, or a non-numeric part that makes
    ''' CDbl throw, yields an empty string, which callers treat as an invalid file.
    ''' </summary>
    Private Function GetDateFormat(ByVal strDate As String) As String
        Try
            Dim strDateFormat As String = ""
            'Check if Date Contains "/" or "-"
            If strDate.Contains("/") Then
                Dim _arrDate() = strDate.Split("/")
                If _arrDate.Length > 0 Then
                    If _arrDate.Length = 3 Then


                        ' Example: parts of 4, 2 and 2 characters with 17 as the last part give
                        ' yyyy/MM/dd; with 17 as the middle part they give yyyy/dd/MM.
                        If _arrDate(0).Length = 4 Then
                            'YYYY/MM/DD or YYYY/DD/MM
                            If CDbl(_arrDate(1)) <= 12 And CDbl(_arrDate(2)) > 12 Then
                                Return "yyyy/MM/dd"
                            ElseIf CDbl(_arrDate(1)) > 12 And CDbl(_arrDate(2)) <= 12 Then
                                Return "yyyy/dd/MM"
                            Else
                                Return "yyyy/MM/dd"
                            End If
                        ElseIf _arrDate(1).Length = 4 Then
                            'MM/YYYY/DD or DD/YYYY/MM
                            If CDbl(_arrDate(0)) <= 12 And CDbl(_arrDate(2)) > 12 Then
                                Return "MM/yyyy/dd"
                            ElseIf CDbl(_arrDate(0)) > 12 And CDbl(_arrDate(2)) <= 12 Then
                                Return "dd/yyyy/MM"
                            Else
                                Return "MM/yyyy/dd"
                            End If

                        ElseIf _arrDate(2).Length = 4 Then
                            'MM/DD/YYYY or DD/MM/YYYY
                            If CDbl(_arrDate(1)) <= 12 And CDbl(_arrDate(0)) > 12 Then
                                ' Parts 25 and 03 before a four-digit year give dd/MM/yyyy,
                                ' because 25 cannot be a month. Parts 03 and 04 are ambiguous and
                                ' fall to MM/dd/yyyy, so they are read as month 03, day 04.
                                Return "dd/MM/yyyy"
                            ElseIf CDbl(_arrDate(1)) > 12 And CDbl(_arrDate(0)) <= 12 Then
                                Return "MM/dd/yyyy"
                            Else
                                Return "MM/dd/yyyy"
                            End If
                        Else
                            ' Reached when no part is exactly four characters, so two-digit years
                            ' are rejected. This also applies when text such as a time follows the
                            ' year in the last part.
                            Return ""
                        End If


                    Else
                        Return ""
                    End If


                Else
                    Return ""
                End If
            ElseIf strDate.Contains("-") Then
                ' Same rules as the slash branch; only the separator in the returned pattern
                ' differs.
                Dim _arrDate() = strDate.Split("-")
                If _arrDate.Length > 0 Then
                    If _arrDate.Length = 3 Then


                        If _arrDate(0).Length = 4 Then
                            'YYYY/MM/DD or YYYY/DD/MM
                            If CDbl(_arrDate(1)) <= 12 And CDbl(_arrDate(2)) > 12 Then
                                Return "yyyy-MM-dd"
                            ElseIf CDbl(_arrDate(1)) > 12 And CDbl(_arrDate(2)) <= 12 Then
                                Return "yyyy-dd-MM"
                            Else
                                Return "yyyy-MM-dd"
                            End If
                        ElseIf _arrDate(1).Length = 4 Then
                            'MM/YYYY/DD or DD/YYYY/MM
                            If CDbl(_arrDate(0)) <= 12 And CDbl(_arrDate(2)) > 12 Then
                                Return "MM-yyyy-dd"
                            ElseIf CDbl(_arrDate(0)) > 12 And CDbl(_arrDate(2)) <= 12 Then
                                Return "dd-yyyy-MM"
                            Else
                                Return "MM-yyyy-dd"
                            End If

                        ElseIf _arrDate(2).Length = 4 Then
                            'MM/DD/YYYY or DD/MM/YYYY
                            If CDbl(_arrDate(1)) <= 12 And CDbl(_arrDate(0)) > 12 Then
                                Return "dd-MM-yyyy"
                            ElseIf CDbl(_arrDate(1)) > 12 And CDbl(_arrDate(0)) <= 12 Then
                                Return "MM-dd-yyyy"
                            Else
                                Return "MM-dd-yyyy"
                            End If
                        Else
                            Return ""
                        End If
                    Else
                        Return ""
                    End If

                Else
                    Return ""
                End If

            Else
                Return ""
            End If

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Opens the workbook through Excel interop and reads the sheet's used range from row 7: date
    ''' in column 1, description in column 2, amount in column 5. Unlike the CSV path, rows with
    ''' missing cells are not filtered out; a failure reading one cell is ignored and leaves that
    ''' slot empty. Errors outside those guards, such as a missing sheet, leave the method to its
    ''' caller after Finally closes Excel.
    ''' </summary>
    Private Sub ImportExcel_FNBInterim(ByVal strFile As String, ByVal dt As DataTable)
        Dim intCount As Integer = 1

        Dim excelFile As New FileInfo(strFile)
            Dim strSheet As String = ""
            ' The sheet must be named like the file without its extension, so Statement.xlsx needs
            ' a sheet named Statement. A file name with no period makes LastIndexOf return -1, and
            ' Substring throws before Excel starts.
            strSheet = excelFile.Name.Substring(0, excelFile.Name.LastIndexOf("."))
            Dim excelApplication As Microsoft.Office.Interop.Excel.Application = Nothing
            Dim excelPackage As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Try
            excelApplication = New Microsoft.Office.Interop.Excel.Application()
            excelPackage = excelApplication.Workbooks.Open(strFile)
            Dim workSheet As Microsoft.Office.Interop.Excel.Range
            ' Range.Cells is indexed from the range's top-left cell, so the row and column numbers
            ' below match sheet positions only when the used range starts at A1.
            workSheet = CType(excelPackage.Sheets(strSheet), Microsoft.Office.Interop.Excel.Worksheet).UsedRange
            Dim str(7) As String

            ' The first six rows are skipped, so progress counts Rows.Count - 6 lines. A used
            ' range of six rows or fewer adds nothing.
            For i As Integer = 7 To workSheet.Rows.Count
                ' Progress-bar errors are ignored so that UI problems do not stop the import.
                Try

                    mySplForm.lblStatus.Text = "Importing Statement Line ... " & intCount & " Of " & workSheet.Rows.Count - 6
                    mySplForm.proStatusBar.Maximum = workSheet.Rows.Count - 6
                    mySplForm.proStatusBar.Value = intCount

                Catch ex As Exception

                End Try

                DoSomething()

                str = New String(7) {}
                Try
                    ' Cells that Excel already holds as dates convert directly; only values CDate
                    ' rejects go to GetDateFormat.
                    str(1) = CDate(workSheet.Cells(i, 1).Value)
                Catch ex As Exception

                    Dim strDateFormat As String = ""

                    strDateFormat = GetDateFormat(Convert.ToString(workSheet.Cells(i, 1).Value))
                    If strDateFormat = "" Then
                        MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                        blnInvalidFile = True
                        ' Exit Sub still runs the Finally block, so the workbook is closed and
                        ' Excel quit on this path too.
                        Exit Sub
                    End If

                    ' A value that does not match the guessed pattern throws here, inside the
                    ' Catch, which ends the method and passes the error to the caller.
                    Dim dateTime As DateTime = DateTime.ParseExact(CStr(workSheet.Cells(i, 1).Value), strDateFormat, CultureInfo.InvariantCulture)
                    ' Now convert to the target format
                    Dim dateNewFormat As String = dateTime.ToString("yyyy-MM-dd")

                    If IsDate(dateNewFormat) Then str(1) = CDate(dateNewFormat)
                End Try

                Try
                    ' An empty or non-numeric amount cell throws and is ignored, leaving slot 2
                    ' empty.
                    If (CDec(workSheet.Cells(i, 5).Value.ToString) < Decimal.Zero) Then
                        str(0) = "DEBIT"
                        str(6) = "Payment"
                        str(2) = (CDec(workSheet.Cells(i, 5).Value.ToString))
                    ElseIf (CDec(workSheet.Cells(i, 5).Value.ToString) >= Decimal.Zero) Then
                        str(0) = "CREDIT"
                        str(6) = "Receipt"
                        str(2) = (CDec(workSheet.Cells(i, 5).Value.ToString))
                    End If
                Catch ex As Exception

                End Try

                Try
                    ' Both assignments share one guard, so if reading the description throws, slot
                    ' 3 stays empty as well.
                    str(4) = workSheet.Cells(i, 2).Value
                    str(3) = "1"
                Catch ex As Exception

                End Try
                ' The line number is written before the zero check but advances only when a row is
                ' added, so Excel-imported numbers have no gaps.
                str(7) = intCount
                If CDec(str(2)) <> 0 Then
                    dt.Rows.Add(str)
                    intCount = intCount + 1
                End If

            Next
        Finally
        ' Quit ends the Excel instance started above. Errors during cleanup are ignored so they
        ' cannot replace an exception already leaving the method.
        Try
            If excelPackage IsNot Nothing Then excelPackage.Close()
            If excelApplication IsNot Nothing Then excelApplication.Quit()
        Catch ex As Exception

        End Try
        End Try
    End Sub

End Class
End Namespace
