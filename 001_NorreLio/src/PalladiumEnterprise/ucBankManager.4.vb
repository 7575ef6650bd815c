' Turns bank statement files into rows of a caller-supplied DataTable. It handles a CSV file, two
' fixed-width text layouts, a delimited text file and an Excel sheet. Each importer fills a fresh
' string array per statement line: index 0 is CREDIT or DEBIT, 1 the date, 2 the unsigned amount,
' 4 the description, 6 Receipt or Payment and 7 a running line number. ImportText also fills 8 to
' 10. The array is then passed to dt.Rows.Add. The CSV, delimited-text and Excel importers also
' update progress on mySplForm and call DoSomething for each row. Most field or line failures are
' swallowed, so a bad line is dropped or left partly blank, while an unrecognised date format
' stops the CSV and Excel imports and sets blnInvalidFile.
#Region "Imports"

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports Palladium.Constants
Imports Palladium.BusinessService
Imports Palladium.DataAccess.Repository
Imports Palladium.DAL
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.PalladiumEnterprise
Imports System.Windows

#End Region

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class ucBankManager
        Inherits System.Windows.Controls.UserControl

        ''' <summary>
        ''' Reads the CSV into an intermediate table, then maps each row by column name, falling
        ''' back to column position when a named column is absent or unusable.
        ''' </summary>
        Private Sub ImportCSV_Else(ByVal strFile As String, ByVal dt As DataTable)
            Dim intLineCount As Integer = 1
            Try
                Dim blnOk As Boolean = True
                Dim mydt As New DataTable
                Try
                    ' An ArgumentException while reading leaves blnOk False, so the method returns
                    ' with no rows and no message.
                    mydt = GetDataTableFromCsv(strFile, True, 0, Nothing)
                Catch ex As ArgumentException
                    blnOk = False
                End Try
                If blnOk = True Then
                    Dim strValues(7) As String

                    For Each mydr As DataRow In mydt.Rows
                        Try
                            ' Any failure updating the progress form is ignored so that the import
                            ' itself carries on.
                            mySplForm.lblStatus.Text = "Importing Statement Line ... " & intLineCount & " Of " & mydt.Rows.Count
                            mySplForm.proStatusBar.Maximum = mydt.Rows.Count
                            mySplForm.proStatusBar.Value = intLineCount
                        Catch

                        End Try
                        DoSomething()
                        ' A fresh array per row keeps values from the previous row out of a row
                        ' whose fields fail to parse.
                        strValues = New String(7) {}
                        Try
                            Dim strDateFormat As String = ""
                            ' GetDateFormat chooses the parse pattern from the raw text. An empty
                            ' result stops the whole import, but rows already added to dt stay
                            ' there.
                            strDateFormat = GetDateFormat(Convert.ToString(mydr("Date")))
                            If strDateFormat = "" Then
                                System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Information)
                                blnInvalidFile = True
                                Exit Sub
                            End If

                            ' The parsed date is normalised to yyyy-MM-dd and converted with
                            ' CDate. Storing that Date in the String array turns it back into text
                            ' in the current culture's format.
                            Dim _myDate As DateTime = DateTime.ParseExact(mydr("Date"), strDateFormat, CultureInfo.InvariantCulture)
                            Dim _strDate As String = _myDate.ToString("yyyy-MM-dd")
                            If IsDate(_strDate) Then
                                strValues(1) = CDate(_strDate)
                            End If
                        Catch

                            ' If the first attempt throws, the same parse is tried once more. A
                            ' second failure leaves the date slot empty.
                            Try
                                Dim strDateFormat As String = ""
                                strDateFormat = GetDateFormat(Convert.ToString(mydr("Date")))
                                If strDateFormat = "" Then
                                    System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Information)
                                    blnInvalidFile = True
                                    Exit Sub
                                End If

                                Dim _myDate As DateTime = DateTime.ParseExact(mydr("Date"), strDateFormat, CultureInfo.InvariantCulture)
                                Dim _strDate As String = _myDate.ToString("yyyy-MM-dd")
                                If IsDate(_strDate) Then
                                    strValues(1) = CDate(_strDate)
                                End If
                            Catch

                            End Try
                        End Try
                        Try
                            ' The sign decides the direction, and the amount is stored unsigned.
                            ' For example, -250.50 becomes DEBIT, Payment and "250.50", while 100
                            ' becomes CREDIT, Receipt and "100".
                            If CDec(mydr("Amount")) >= 0 Then
                                strValues(0) = "CREDIT"
                                strValues(6) = "Receipt"
                                strValues(2) = CStr((mydr("Amount")))
                            Else
                                strValues(0) = "DEBIT"
                                strValues(6) = "Payment"
                                strValues(2) = (CDec(mydr("Amount")) * -1).ToString
                            End If
                        Catch
                            ' This fallback uses column 3 when the Amount column is missing or
                            ' cannot be converted.
                            Try
                                If CDec(mydr(3)) >= 0 Then
                                    strValues(0) = "CREDIT"
                                    strValues(6) = "Receipt"
                                    strValues(2) = CStr((mydr(3)))
                                Else
                                    strValues(0) = "DEBIT"
                                    strValues(6) = "Payment"
                                    strValues(2) = (CDec(mydr(3)) * -1).ToString
                                End If
                            Catch

                            End Try

                        End Try

                        Try
                            strValues(4) = mydr("Description")
                        Catch
                            Try
                                ' This fallback uses column 2 as the description when there is no
                                ' Description column.
                                strValues(4) = mydr(2)
                            Catch

                            End Try
                        End Try

                        ' A row with no date, amount or description is dropped without using up a
                        ' line number, so the numbers in column 7 stay contiguous.
                        If strValues(1) Is Nothing And strValues(2) Is Nothing And strValues(4) Is Nothing Then

                        Else
                            strValues(7) = intLineCount
                            dt.Rows.Add(strValues)

                            intLineCount += 1
                        End If

                    Next

                End If
            Catch ex As Exception
                ' The full exception text is shown, and rows added before the failure remain in
                ' dt.
                MsgBox("An error occured when trying to import the file" + vbNewLine + ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Parses a fixed-width text layout one line at a time. Lines beginning with BANK are
        ''' skipped. Any line too short for the fixed offsets makes Substring throw and is silently
        ''' skipped.
        ''' </summary>
        Private Sub ImportArionBankiTxt(ByVal File As String, ByVal dt As DataTable)
            Dim intLineCount As Integer = 1
            Dim mySR As New StreamReader(File)
            Dim strStatementLine As String
            Dim strCreditDate As String
            Dim strDescription As String
            Dim strAmount As String
            Dim strCrOrDb As String
            Dim strValues(11) As String
            Do While mySR.EndOfStream <> True
                strStatementLine = mySR.ReadLine()
                Try
                    If strStatementLine.Substring(0, 4) <> "BANK" Then

                        ' Fixed offsets are used: amount at 61–76, date at 15–19, description at
                        ' 36–59 and the direction code at 94–95.
                        strAmount = strStatementLine.Substring(61, 16).Trim()
                        strCreditDate = strStatementLine.Substring(15, 5).Trim()
                        strDescription = strStatementLine.Substring(36, 24).Trim()
                        strCrOrDb = strStatementLine.Substring(94, 2).Trim()
                        ' Dots are removed before conversion, so "12.500" becomes 12500. Any other
                        ' separator is left for CDec to read in the current culture.
                        strAmount = strAmount.Replace(".", "").ToString
                        strValues = New String(11) {}
                        strAmount = CDec(strAmount).ToString()
                        Dim strDay As String
                        Dim strMonth As String
                        strDay = strCreditDate.Substring(0, 2)
                        strMonth = strCreditDate.Substring(3, 2)
                        Dim strCreditDateAbs As String = ""
                        ' The date field carries only day and month, so the year is inferred. A
                        ' month later than the current month is taken as last year. For example, a
                        ' run in February reading 15.11 yields 15/11 of the previous year.
                        If CDbl(strMonth) > DateTime.Now.Month Then
                            strCreditDateAbs = strDay & "/" & strMonth & "/" & CStr(DateTime.Now.AddYears(-1).Year())
                        Else
                            strCreditDateAbs = strDay & "/" & strMonth & "/" & CStr(DateTime.Now.Year())
                        End If

                        ' Only the code "01" means a debit. Any other value, including blank, is
                        ' treated as a credit.
                        If strCrOrDb = "01" Then
                            strValues(0) = "DEBIT"
                            strValues(6) = "Payment"
                        Else
                            strValues(0) = "CREDIT"
                            strValues(6) = "Receipt"
                        End If
                        ' The date is stored as dd/MM/yyyy text.
                        strValues(1) = strCreditDateAbs
                        strValues(2) = strAmount
                        strValues(4) = strDescription
                        strValues(7) = intLineCount
                        dt.Rows.Add(strValues)

                        intLineCount += 1

                    End If
                Catch ex As Exception

                End Try

            Loop
            mySR.Close()
        End Sub

        ''' <summary>
        ''' Imports a delimited text file through GetDataTableFromTxtCSV and maps columns purely by
        ''' position.
        ''' </summary>
        Private Sub ImportStandardBankTxt(ByVal strFile As String, ByVal dt As DataTable)

            Try
                Dim intLineCount As Integer = 1
                Dim blnOk As Boolean = True
                Dim mydt As New DataTable
                Try
                    mydt = GetDataTableFromTxtCSV(strFile, False, 0)
                Catch ex As ArgumentException
                    blnOk = False
                End Try
                If blnOk = True Then
                    Dim strValues(7) As String
                    ' An 8-column file has its fifth column removed so that the later indexes
                    ' match the 7-column layout.
                    If mydt.Columns.Count = 8 Then
                        mydt.Columns.RemoveAt(4)
                    End If

                    For Each mydr As DataRow In mydt.Rows

                        Try
                            ' Unlike the other importers, a progress update failure here shows a
                            ' message box for every affected row.
                            mySplForm.lblStatus.Text = "Importing Statement Line ... " & intLineCount & " Of " & mydt.Rows.Count
                            mySplForm.proStatusBar.Maximum = mydt.Rows.Count
                            mySplForm.proStatusBar.Value = intLineCount
                        Catch ex As Exception
                            MsgBox("An error occured when trying to import the file" + vbNewLine + ex.Message)
                        End Try
                        DoSomething()
                        strValues = New String(7) {}

                        ' Column 1 holds an integer date. For example, 20240315 is formatted as
                        ' "2024/03/15", because "/" is a literal in a numeric format. This step
                        ' and the amount check are not guarded, so a bad value aborts the import
                        ' through the outer handler.
                        strValues(1) = String.Format("{0:0000/00/00}", Integer.Parse(mydr(1)))
                        If CDec(mydr(3)) >= 0 Then
                            strValues(0) = "CREDIT"
                            strValues(6) = "Receipt"
                            strValues(2) = CStr((mydr(3)))
                        Else
                            strValues(0) = "DEBIT"
                            strValues(6) = "Payment"
                            strValues(2) = (CDec(mydr(3)) * -1).ToString
                        End If

                        Try
                            ' Opening and closing balance lines and ACC-NO header lines are
                            ' skipped before a line number is assigned.
                            If (mydr(4).ToString.Trim = "OPEN BALANCE") Or (mydr(4).ToString.Trim = "CLOSE BALANCE") Or (mydr(2).ToString.Trim = "ACC-NO") Then
                                Continue For
                            Else
                                ' The description joins columns 2 and 4 with a space. If that
                                ' fails, the description is left empty rather than dropping the
                                ' row.
                                strValues(4) = mydr(2) & " " & mydr(4)
                            End If
                        Catch ex As Exception
                            strValues(4) = ""
                        End Try
                        Try
                            strValues(7) = intLineCount
                            dt.Rows.Add(strValues)

                            intLineCount += 1
                        Catch ex As Exception
                            MsgBox("An error occured when trying to import the file" + vbNewLine + ex.Message)
                        End Try
                    Next
                End If
            Catch ex As Exception
                MsgBox("An error occured when trying to import the file" & vbNewLine & ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Parses a fixed-width text layout in which only records beginning with 052 are imported.
        ''' Every other record type is ignored, and any line that throws is skipped.
        ''' </summary>
        Public Sub ImportText(ByVal file As String, ByVal dt As DataTable)
            Dim intLineCount As Integer = 1
            Dim mySR As New StreamReader(file)
            Dim strStatementLine As String
            Dim strCreditDate As String
            Dim strDescription As String
            Dim strAmmount As String
            Dim strReference As String
            Dim strOtherReference As String
            Dim strValues(11) As String
            Do While mySR.EndOfStream <> True
                strStatementLine = mySR.ReadLine()
                Try
                    'Second line
                    If strStatementLine.Substring(0, 3) = "052" Then
                        ' The fixed offsets are: description 3–50, amount 51–61, credit date
                        ' 62–72, debit date 73–83, reference 84–90, and the other reference from
                        ' 91 to the end.
                        Dim strLineDescription As String = strStatementLine.Substring(3, 48).Trim()
                        strDescription = strLineDescription
                        strAmmount = strStatementLine.Substring(51, 11).Trim()
                        strCreditDate = strStatementLine.Substring(62, 11).Trim()
                        Dim strDebitDate As String = strStatementLine.Substring(73, 11).Trim()
                        strReference = strStatementLine.Substring(84, 7).Trim()
                        strOtherReference = strStatementLine.Substring(91).Trim()

                        strValues = New String(11) {}
                        ' The amount carries implied cents. For example, "00000012345" becomes
                        ' 12345 and then "123" and "45", giving "123.45". A one-digit amount makes
                        ' Substring throw, so that line is skipped.
                        strAmmount = CDec(strAmmount).ToString()
                        Dim strRands = strAmmount.Substring(0, strAmmount.Length - 2)
                        Dim strCents As String = strAmmount.Substring(strAmmount.Length - 2, 2)
                        Dim strDay As String
                        Dim strMonth As String
                        Dim strYear As String
                        ' The credit date is read as yyMMdd and rebuilt month-first with a fixed
                        ' 20 century. For example, "240315" becomes "03/15/2024".
                        strDay = strCreditDate.Substring(4, 2)
                        strMonth = strCreditDate.Substring(2, 2)
                        strYear = strCreditDate.Substring(0, 2)
                        Dim strCreditDateAbs As String = strMonth + "/" + strDay + "/" + "20" + strYear

                        ' Every record from this layout is recorded as a credit receipt.
                        strValues(0) = "CREDIT"
                        strValues(1) = strCreditDateAbs
                        strValues(2) = strRands + "." + strCents
                        strValues(4) = strOtherReference

                        strValues(6) = "Receipt"
                        ' Columns 8 to 10 are filled only when the record has a description. They
                        ' hold the customer name from mSystemVariables, the reference and the
                        ' description.
                        If strDescription <> "" Then
                            strValues(8) = mSystemVariables.PL_NameCustomer
                            strValues(9) = strReference
                            strValues(10) = strDescription
                        End If
                        strValues(7) = intLineCount
                        dt.Rows.Add(strValues)

                        intLineCount += 1

                    End If
                Catch ex As Exception

                End Try

            Loop
            mySR.Close()
        End Sub

        ''' <summary>
        ''' Loads the sheet into a C1FlexGrid including fixed cells, converts it with
        ''' CreateDataTable, and maps the columns by their Portuguese header names.
        ''' </summary>
        Public Sub ImportExcel(ByVal file As String, ByVal dt As DataTable)
            Dim intLineCount As Integer = 1
            Dim ff As New C1.Win.C1FlexGrid.C1FlexGrid
            ff.LoadExcel(file, FileFlags.IncludeFixedCells)
            Dim mydt As New DataTable
            mydt = CreateDataTable(ff, 0)
            Dim strValues(7) As String
            For Each mydr As DataRow In mydt.Rows
                Try
                    mySplForm.lblStatus.Text = "Importing Statement Line ... " & intLineCount & " Of " & mydt.Rows.Count
                    mySplForm.proStatusBar.Maximum = mydt.Rows.Count
                    mySplForm.proStatusBar.Value = intLineCount
                Catch ex As Exception
                End Try
                DoSomething()
                strValues = New String(7) {}

                Try
                    ' The cell value is used directly. Only if that assignment throws is the text
                    ' reparsed through GetDateFormat, and an unrecognised format stops the import.
                    strValues(1) = mydr("Data da transacção")
                Catch ex As Exception
                    Dim strDateFormat As String = ""
                    strDateFormat = GetDateFormat(Convert.ToString(mydr("Data da transacção")))
                    If strDateFormat = "" Then
                        System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, Windows.MessageBoxButton.OK, Windows.MessageBoxImage.Information)
                        blnInvalidFile = True
                        Exit Sub
                    End If

                    Dim _myDate As DateTime = DateTime.ParseExact(mydr("Data da transacção"), strDateFormat, CultureInfo.InvariantCulture)
                    Dim _strDate As String = _myDate.ToString("yyyy-MM-dd")
                    If IsDate(_strDate) Then
                        strValues(1) = CDate(_strDate)
                    End If
                End Try

                Try
                    ' Débito is checked first and has its minus signs stripped. Because Crédito is
                    ' checked afterwards, a row with both values ends up as a credit.
                    If Not IsDBNull(mydr("Débito")) Then
                        strValues(0) = "DEBIT"
                        strValues(6) = "Payment"
                        strValues(2) = mydr("Débito").ToString().Replace("-", "")
                    End If

                Catch ex As Exception

                End Try

                Try
                    If Not IsDBNull(mydr("Crédito")) Then
                        strValues(0) = "CREDIT"
                        strValues(6) = "Receipt"
                        strValues(2) = CStr((mydr("Crédito")))
                    End If
                Catch ex As Exception

                End Try

                Try
                    strValues(4) = mydr("Descrição")
                Catch ex As Exception

                End Try

                ' There is no empty-row check here, so every row returned by CreateDataTable is
                ' added. Fully empty sheet rows were already removed there.
                strValues(7) = intLineCount
                dt.Rows.Add(strValues)

                intLineCount += 1

            Next
        End Sub

        ''' <summary>
        ''' Builds a DataTable from the grid starting at column Fixed - 1. Row 0 values become
        ''' column names, and each column's DataType becomes the column type, or Object when it is
        ''' unset.
        ''' </summary>
        Private Function CreateDataTable(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, Optional ByVal startRow As Integer = 0) As DataTable
            Dim dt As Object = New DataTable
            Dim c As Integer, r As Integer, col As Object, cellVal As Object, colType As Object
            For c = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                col = flex.Cols(c)
                cellVal = flex(0, c)
                colType = If(col.DataType Is Nothing, GetType(Object), col.DataType)
                ' Column names come from header cell values. A repeated header value makes
                ' Columns.Add throw a duplicate-name exception.
                dt.Columns.Add(cellVal, colType)
            Next
            ' A startRow of 0 means the data begins at the first non-fixed row.
            If startRow = 0 Then startRow = flex.Rows.Fixed
            For r = startRow To flex.Rows.Count - 1
                Dim empty As Boolean = True, dr As Object = dt.NewRow()
                For c = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    cellVal = flex(r, c)
                    If cellVal IsNot Nothing Then
                        ' The grid column c maps to table column c - Fixed + 1. For example, with
                        ' one fixed column, grid column 0 goes to table column 0.
                        dr(c - flex.Cols.Fixed + 1) = cellVal
                        empty = False
                    End If
                Next
                ' A row whose cells are all Nothing is skipped.
                If Not empty Then dt.Rows.Add(dr)
            Next
            Return dt
        End Function

    End Class
End Namespace
