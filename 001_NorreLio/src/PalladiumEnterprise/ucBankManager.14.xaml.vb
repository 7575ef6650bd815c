' Bank statement files are read into the caller's DataTable using fixed column positions: 0 is
' DEBIT or CREDIT, 1 is the date, 2 is the amount (negative for debits), 4 is the narration, 6 is
' Payment or Receipt and 7 is a running line number. Sources are loaded through a C1FlexGrid,
' Excel interop or a plain StreamReader. Each importer reports progress on mySplForm row by row.
' When a date or amount cannot be read, it shows a message, sets blnInvalidFile and returns, and
' rows added before that point stay in dt.
Imports System.Globalization
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Microsoft.Office.Interop
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.DataAccess
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports NorreLio.DAL
Imports NorreLio.PalladiumEnterprise.PalladiumDAL

Namespace NorreLio.PalladiumEnterprise

Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl
    ''' <summary>
    ''' Reads the sheet from fixed row 0 through CreateDataTable and looks up the NARRATION, POSTING
    ''' DATE, DEBIT and CREDIT columns by name.
    ''' </summary>
    Public Sub ImportExcel_DiamondBank(ByVal file As String, ByVal dt As DataTable)
        Dim lineId As Integer = 1
        Dim fg As New C1.Win.C1FlexGrid.C1FlexGrid
        fg.LoadExcel(file, FileFlags.IncludeFixedCells)

        Dim dtTmp As New DataTable
        dtTmp = CreateDataTable(fg, 0)
        Dim row(7) As String
        For Each dr As DataRow In dtTmp.Rows
            Try
                ' The progress updates are wrapped in a Try, so a failure on the status form never
                ' stops the import.
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & lineId & " Of " & dtTmp.Rows.Count
                mySplForm.proStatusBar.Maximum = dtTmp.Rows.Count
                mySplForm.proStatusBar.Value = lineId
            Catch ex As Exception

            End Try
            DoSomething()
            ' A fresh array is made for each row so that no DEBIT or CREDIT value from the
            ' previous line carries over.
            row = New String(7) {}
            ' Opening balance rows are skipped without raising lineId, so the line numbers stay
            ' consecutive over imported rows only.
            If dr("NARRATION") = "OPENING BALANCE" Then
                'skip
            Else

                Try
                    ' The cell is first assigned as it stands. If that fails, the catch gets a
                    ' format from GetDateFormat, parses the cell with the invariant culture and
                    ' stores it as yyyy-MM-dd.
                    row(1) = dr("POSTING DATE")
                Catch ex As Exception
                    Dim strSearchDateFormat As String = ""
                    strSearchDateFormat = GetDateFormat(Convert.ToString(dr("POSTING DATE")))
                    If strSearchDateFormat = "" Then
                        System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                        blnInvalidFile = True
                        Exit Sub
                    End If

                    Dim ddate As Date = Date.ParseExact(dr("POSTING DATE"), strSearchDateFormat, CultureInfo.InvariantCulture)
                    Dim pDate As String = ddate.ToString("yyyy-MM-dd")
                    If IsDate(pDate) Then
                        row(1) = CDate(pDate)
                    End If
                End Try

                Try
                    ' DEBIT is tested before CREDIT, so if both are filled the CREDIT values
                    ' replace the type, label and amount. For example, a DEBIT of 250 is stored as
                    ' -250. A DEBIT that is not numeric aborts the whole import.
                    If dr("DEBIT").ToString.Trim.Length > 0 Then
                        row(0) = "DEBIT"
                        row(6) = "Payment"
                        row(2) = dr("DEBIT") * -1
                    End If
                Catch ex As Exception
                    System.Windows.MessageBox.Show("Invalid amount. Please check the DEBIT and CREDIT columns.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                    blnInvalidFile = True
                    Exit Sub
                End Try

                Try
                    ' Errors here are swallowed, so a bad CREDIT cell keeps whatever the DEBIT
                    ' step set.
                    If dr("CREDIT").ToString.Trim.Length > 0 Then
                        row(0) = "CREDIT"
                        row(6) = "Receipt"
                        row(2) = dr("CREDIT")
                    End If
                Catch ex As Exception

                End Try

                Try
                    row(4) = dr("NARRATION")
                    row(3) = "1"
                Catch ex As Exception

                End Try


                ' Position 5 is left empty. Position 3 is set to "1" only when the narration read
                ' succeeds.
                row(7) = lineId

                dt.Rows.Add(row)
                lineId += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the workbook in Excel and reads the worksheet named Sheet1. Row 1 is skipped as a
    ''' header, and rows 2 through the UsedRange row count are read. Column 8 holds the date, column
    ''' 7 the amount and column 9 the narration. Every row is stored as a CREDIT Receipt.
    ''' </summary>
    Public Sub ImportExcelSX(ByVal file As String, ByVal dt As DataTable)
        Dim lineId As Integer = 1
        Dim app As New Excel.Application
        Dim WB As Excel.Workbook = Nothing
        Try
        WB = app.Workbooks.Open(file)
        Dim WS As Excel.Worksheet = WB.Sheets("Sheet1")
        Dim UsedRg As Excel.Range = WS.UsedRange
        Dim RowNum As Integer = UsedRg.Rows.Count
        For iRow As Integer = 2 To RowNum
            Dim csvRowMine As DataRow
            Try
                mySplForm.lblStatus.Text = "Importing Statement Line ... " & lineId & " Of " & RowNum - 1
                mySplForm.proStatusBar.Maximum = RowNum - 1
                mySplForm.proStatusBar.Value = lineId
            Catch ex As Exception

            End Try

            DoSomething()
            ' dt must already have at least 13 columns, because indexes up to 12 are written
            ' below.
            csvRowMine = dt.NewRow()
            Dim strSearchDateFormat As String = ""
            strSearchDateFormat = GetDateFormat(Convert.ToString(WS.Cells(iRow, 8).Value.ToString()))
            If strSearchDateFormat = "" Then
                System.Windows.MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
                blnInvalidFile = True
                Exit Sub
            End If

            ' The date is parsed with the format that GetDateFormat detected, then stored as
            ' yyyy-MM-dd.
            Dim ddate As Date = Date.ParseExact(WS.Cells(iRow, 8).Value.ToString(), strSearchDateFormat, CultureInfo.InvariantCulture)
            Dim pDate As String = ddate.ToString("yyyy-MM-dd")
            If IsDate(pDate) Then
                csvRowMine(1) = CDate(pDate)
            End If

            csvRowMine(0) = "CREDIT"
            csvRowMine(6) = "Receipt"
            csvRowMine(2) = WS.Cells(iRow, 7).Value.ToString()
            csvRowMine(4) = WS.Cells(iRow, 9).Value.ToString()
            csvRowMine(8) = PL_NameCustomer
            csvRowMine(9) = ""
            csvRowMine(10) = ""
            csvRowMine(11) = ""
            csvRowMine(12) = ""
            csvRowMine(7) = lineId
            dt.Rows.Add(csvRowMine)

            lineId += 1
        Next
        Finally

        ' The Finally block runs on the early Exit Sub as well, so the workbook is closed and
        ' Excel quits on every exit path. Errors while closing are ignored.
        Try
            If WB IsNot Nothing Then WB.Close()
            app.Quit()
        Catch ex As Exception

        End Try
        End Try

    End Sub
    ''' <summary>
    ''' For the nedbank name, the start row becomes the row after the first "BROUGHT FORWARD" in
    ''' column 1. For example, a match at grid row 5 gives startRow 6. If there is no match, the
    ''' passed value plus one is used.
    ''' </summary>
    Private Function GetDataTableFromCsv(ByVal csvPath As String, ByVal isFirstRowHeader As Boolean, Optional ByVal startRow As Integer = 0, Optional bankName As String = Nothing) As DataTable


        Dim fg As New C1.Win.C1FlexGrid.C1FlexGrid
        fg.LoadExcel(csvPath, FileFlags.IncludeFixedCells)
        If bankName = "nedbank" Then
            For i As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                If fg(i, 1) = "BROUGHT FORWARD" Then
                    startRow = i
                    Exit For
                End If
            Next
            startRow = startRow + 1

        End If


        Dim dtTmp As New DataTable

        dtTmp = CreateDataTable(fg, startRow)
        Return dtTmp
    End Function
    ''' <summary>
    ''' Returns an empty table when the file does not exist.
    ''' </summary>
    Private Function GetDataTableFromTxtCSV(ByVal csvPath As String, ByVal isFirstRowHeader As Boolean, Optional ByVal startRow As Integer = 0) As DataTable
        Dim dtCsv As New DataTable()
        Dim IsFirstRow As Boolean = True
        Dim colCount As Integer = 0

        If File.Exists(csvPath) Then
            Using csvReader As StreamReader = New StreamReader(csvPath)

                While Not csvReader.EndOfStream

                    If IsFirstRow Then

                        IsFirstRow = False


                        ' The header line is used only to count fields. The columns are named "1",
                        ' "2" and so on, all typed String. The same loop pass then goes on to read
                        ' the first data line.
                        Dim headers As String() = csvReader.ReadLine().Split(New Char() {","c})
                        colCount = 0
                        For Each header As String In headers
                            colCount = colCount + 1

                            dtCsv.Columns.Add(New DataColumn(colCount, GetType(String)))
                        Next

                    End If

                    Try
                        Dim newRow As String() = csvReader.ReadLine().Split(New Char() {","c})
                        For i = 0 To newRow.Length - 1
                            ' Quote characters are removed after splitting on commas, so a quoted
                            ' field that contains a comma still splits in two.
                            newRow(i) = newRow(i).Replace("""", "")
                        Next

                        ' An 8-field line against a 7-column header is treated as a narration
                        ' split by a comma. Fields 4 and 5 are rejoined with a comma.
                        If newRow.Count = 8 And dtCsv.Columns.Count = 7 Then
                            Dim data As String() = New String(6) {}
                            data(0) = newRow(0)
                            data(1) = newRow(1)
                            data(2) = newRow(2)
                            data(3) = newRow(3)
                            data(4) = newRow(4) & "," & newRow(5)
                            data(5) = newRow(6)
                            data(6) = newRow(7)
                            dtCsv.Rows.Add(data.ToArray())
                        ElseIf newRow.Count = dtCsv.Columns.Count Then
                            dtCsv.Rows.Add(newRow.ToArray())
                        End If

                    Catch ex As Exception

                    End Try

                End While
            End Using
        End If

        Return dtCsv
    End Function

    Function ExcelSerialDateToDate(ByVal SerialDate As Integer) As DateTime

        ' Correct for Google documented error in Excel
        ' see http://code.google.com/p/google-spreadsheets-sdk/wiki/DataLimitations
        If SerialDate > 59 Then SerialDate -= 1 'Excel/Lotus 2/29/1900 bug   

        ' Serial 1 gives 1 January 1900, and serial 61 becomes 60 and gives 1 March 1900. Serials
        ' 59 and 60 both give 28 February 1900.
        Return #12/31/1899#.AddDays(SerialDate)
    End Function
End Class
End Namespace
