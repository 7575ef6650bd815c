' Imports bank statement files from several banks into a caller-supplied DataTable, one
' eight-element string array per statement line. Each ImportCSV_ routine calls a
' GetDataTableFromCsv_ loader, which reads the file into a C1FlexGrid with LoadExcel and hands it
' to a CreateDataTable_ builder. The builder finds the header row and copies the lines below it
' into a DataTable whose columns are named by that header. The import loop then maps each row to
' the target layout while updating the progress label and bar on mySplForm. Shared flags
' (blnFNBIntrimVerified, blnIsFNBInterim, blnInvalidFile) carry each builder's verdict to the code
' that runs next, so the loader must run before those flags are read.
Imports System.Text.RegularExpressions
Imports System.Windows
Imports C1.Win.C1FlexGrid
Imports Microsoft.Win32
Imports NorreLio.PalladiumEnterprise.ExtensionMethods
Imports Palladium.BusinessService
Imports Palladium.BusinessService.Interface
Imports Palladium.Common
Imports Palladium.Common.enumerations
Imports Palladium.DataAccess
Imports Palladium.Entities
Imports Palladium.ViewModels
Imports Palladium.Views
Imports PallComLibSt
Imports System.Globalization

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl


#Region "BasicFunctionality"

#Region "Imports Function"
    ''' <summary>
    ''' Builds a DataTable from a seven-column Stanbic grid; when no header row is found, the table
    ''' comes back with no columns and no rows.
    ''' </summary>
    Private Function CreateDataTable_StanbicBankExcel(ByVal flex As C1FlexGrid) As DataTable
        Dim dt As Object = New DataTable
        Dim intHeaderIndex As Integer = 0
        Dim blnIsHeaderFound As Boolean = False

        ' A row counts as the header only if each of its scanned cells equals one of these exact
        ' strings; matching is case- and space-sensitive, with no trimming.
        Dim lstHeaders = New List(Of String)(New String() {"Sl.No.", "Cheque number", "Date", "Description", "Cr/Dr", "Amount", "Running Balance"})

        ' Any other column count skips the search, so blnIsHeaderFound stays False and the empty
        ' table is returned.
        If flex.Cols.Count = 7 Then
            For i As Integer = 0 To flex.Rows.Count - 1
                ' Scanning starts one column before the first scrollable column, so with one fixed
                ' column the fixed cell at index 0 is included.
                For j As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim value = flex(i, j)
                    ' A single non-matching cell ends the scan of this row and clears the flag, so
                    ' a row is accepted only when all its scanned cells match.
                    If lstHeaders.Contains(value) Then
                        blnIsHeaderFound = True
                    Else
                        blnIsHeaderFound = False
                        Exit For
                    End If
                    intHeaderIndex = i
                Next
                If blnIsHeaderFound Then Exit For
            Next
        End If

        If blnIsHeaderFound Then
            For i As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                Dim col As Object = flex.Cols(i)
                Dim colName = flex(intHeaderIndex, i)
                Dim colType = If(col.DataType Is Nothing, GetType(Object), col.DataType)
                dt.Columns.Add(colName, colType)
            Next
            ' Data rows start Rows.Fixed rows after the header row; with one fixed row and the
            ' header at index 3, copying starts at row 4.
            For i As Integer = flex.Rows.Fixed + intHeaderIndex To flex.Rows.Count - 1
                Dim dr = dt.NewRow()
                Dim emptyRow = True  'use this to check if we need to add the row or not
                For j As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim value = flex(i, j)
                    If value IsNot Nothing Then
                        ' Shifts grid column j to table column j - Fixed + 1; with Fixed = 1, grid
                        ' columns 0..6 land in table columns 0..6.
                        dr(j - flex.Cols.Fixed + 1) = value
                        emptyRow = False
                    End If
                Next
                ' Rows whose scanned cells are all Nothing are dropped, so trailing blank lines in
                ' the sheet never reach the import loop.
                If Not emptyRow Then dt.Rows.Add(dr)
            Next
        End If


        Return dt
    End Function

    ''' <summary>
    ''' Builds a DataTable from an FNB grid of four or five columns and, on success, marks the file
    ''' as verified through blnFNBIntrimVerified.
    ''' </summary>
    Private Function CreateDataTable_FNB(ByVal flex As C1FlexGrid) As DataTable
        Dim dt As Object = New DataTable
        Dim intHeaderIndex As Integer = 0
        Dim blnIsHeaderFound As Boolean = False

        Dim lstHeaders = New List(Of String)(New String() {"Date", "Amount", "Balance", "Description"})

        If flex.Cols.Count = 4 Or flex.Cols.Count = 5 Then
            For i As Integer = 0 To flex.Rows.Count - 1
                For j As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - 1
                    Dim value = flex(i, j)
                    ' Blank cells are ignored, so a header row may contain gaps, but each
                    ' non-blank cell must match one of the names once trimmed.
                    If value <> Nothing Then
                        If lstHeaders.Contains(Trim(value)) Then
                            blnIsHeaderFound = True
                        Else
                            blnIsHeaderFound = False
                            Exit For
                        End If
                        ' intHeaderIndex is updated only on a matching non-blank cell, so it ends
                        ' on the row that satisfied the test.
                        intHeaderIndex = i
                    End If
                Next
                If blnIsHeaderFound Then Exit For
            Next
        End If

        If blnIsHeaderFound Then
            Dim intColCount = 0
            ' With five columns the last grid column is left out: with Fixed = 1, columns 0..3 are
            ' copied and column 4 is ignored; with four columns, columns 0..3 are all copied.
            If flex.Cols.Count = 4 Then
                intColCount = 1
            Else
                intColCount = 2
            End If
            For i As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - intColCount
                Dim col As Object = flex.Cols(i)
                Dim colName = flex(intHeaderIndex, i)
                Dim colType = If(col.DataType Is Nothing, GetType(Object), col.DataType)
                dt.Columns.Add(colName, colType)
            Next

            For i As Integer = flex.Rows.Fixed + intHeaderIndex To flex.Rows.Count - 1
                Dim dr = dt.NewRow()
                For j As Integer = flex.Cols.Fixed - 1 To flex.Cols.Count - intColCount
                    Dim value = flex(i, j)
                    If value IsNot Nothing Then
                        dr(j - flex.Cols.Fixed + 1) = value
                    End If
                Next
                ' Unlike the Stanbic builder, every row below the header is added, including fully
                ' empty ones.
                dt.Rows.Add(dr)
            Next
            ' This flag is what GetDataTableFromCsv_FNBInterim and the import routines test
            ' afterwards.
            blnFNBIntrimVerified = True
        End If

        'Return result
        Return dt
    End Function

    ''' <summary>
    ''' Chooses the FNB builder by strFileType; any value other than the two handled strings returns
    ''' an empty DataTable.
    ''' </summary>
    Private Function GetDataTableFromCsv_FNBInterim(ByVal csvPath As String, ByVal isFirstRowHeader As Boolean, Optional ByVal startRow As Integer = 0, Optional ByVal strFileType As String = "FNB(Interim)") As DataTable
        Dim flex As New C1FlexGrid
        ' IncludeFixedCells loads the file's first row and column into the grid's fixed cells too,
        ' which is why the builders scan from Fixed - 1.
        flex.LoadExcel(csvPath, FileFlags.IncludeFixedCells)
        Dim dt = New DataTable
        If strFileType = "FNB(Interim)" Then
            dt = CreateDataTable_FNBInterim(flex)
        ElseIf strFileType = "FNB" Then
            dt = CreateDataTable_FNB(flex)
            ' When the plain FNB layout was not recognised, the file is treated as an Interim
            ' statement and parsed again, and blnIsFNBInterim records that choice.
            If Not blnFNBIntrimVerified Then
                blnIsFNBInterim = True
                dt = New DataTable
                dt = CreateDataTable_FNBInterim(flex)
            End If
        End If

        Return dt
    End Function

    ''' <summary>
    ''' Any exception while loading or building yields Nothing with no message, leaving the caller
    ''' to handle the missing table.
    ''' </summary>
    Private Function GetDataTableFromCsv_StandardBankBusinessOnline(ByVal csvPath As String) As DataTable
        Try
            Dim flex As New C1FlexGrid
            flex.LoadExcel(csvPath, FileFlags.IncludeFixedCells)
            Dim dt = New DataTable
            dt = CreateDataTable_StandardBankBusinessOnline(flex)
            Return dt
        Catch ex As Exception
            Return Nothing
        End Try
    End Function


    ''' <summary>
    ''' On failure, shows the exception, sets blnInvalidFile so callers can tell the file was
    ''' rejected, and returns Nothing.
    ''' </summary>
    Private Function GetDataTableFromCsv_StanbicBank(ByVal csvPath As String) As DataTable
        Try
            Dim flex As New C1FlexGrid
            flex.LoadExcel(csvPath, FileFlags.IncludeFixedCells)
            Dim dt = New DataTable
            dt = CreateDataTable_StanbicBank(flex)
            Return dt
        Catch ex As Exception
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString())
            blnInvalidFile = True
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Appends FNB Interim lines to dt as arrays laid out as 0 direction, 1 date, 2 signed amount,
    ''' 3 constant "1", 4 description, 6 receipt/payment, 7 line number; slot 5 is left empty.
    ''' </summary>
    Private Sub ImportCSV_FNBInterim(ByVal strFile As String, ByVal dt As DataTable)
        Dim intCount = 1
        Try
            Dim dataTbl As New DataTable
            dataTbl = GetDataTableFromCsv_FNBInterim(strFile, True, 0, "FNB(Interim)")

            ' Rows are imported only when a builder has set blnFNBIntrimVerified; otherwise the
            ' routine ends without adding anything or showing a message.
            If blnFNBIntrimVerified Then
                If dataTbl IsNot Nothing And dataTbl.Rows.Count > 0 Then
                    Dim row As String() = New String(7) {}

                    For Each dr As DataRow In dataTbl.Rows
                        Dim blnSkipRecord As Boolean = False
                        ' The bar's maximum is the total row count, while intCount only advances
                        ' on non-zero lines, so the bar can finish short of full.
                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & intCount & " Of " & dataTbl.Rows.Count
                        mySplForm.proStatusBar.Maximum = dataTbl.Rows.Count
                        mySplForm.proStatusBar.Value = intCount
                        DoSomething()
                        ' A fresh array per row keeps values from a previous row from leaking into
                        ' slots this row leaves unset.
                        row = New String(7) {}

                        'for fnb Interim file date format.
                        If Not IsDBNull(dr("Effective Date")) Then
                            Dim strDateFormat As String = ""
                            strDateFormat = GetDateFormat(Convert.ToString(dr("Effective Date")))
                            ' An unrecognised date format aborts the whole import; rows already
                            ' added to dt stay there, and blnInvalidFile tells the caller the file
                            ' failed.
                            If strDateFormat = "" Then
                                MessageBox.Show("Invalid date format. Please change the Date Format to yyyy-MM-dd.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                blnInvalidFile = True
                                Return
                            End If
                            ' The cell must match the returned format exactly; the parsed date is
                            ' re-rendered as yyyy-MM-dd, and storing it in a String slot converts
                            ' it using the current culture.
                            Dim dateString As DateTime = DateTime.ParseExact(dr("Effective Date"), strDateFormat, CultureInfo.InvariantCulture)
                            Dim formattedString As String = dateString.ToString("yyyy-MM-dd")
                            If IsDate(formattedString) Then
                                row(1) = CDate(formattedString)
                            End If
                        Else
                            blnSkipRecord = True
                        End If

                        'for amount.
                        If Not IsDBNull(dr("Amount")) Then
                            ' Invariant parsing expects a period as the decimal separator:
                            ' "-150.25" gives DEBIT/Payment with -150.25 kept negative in slot 2,
                            ' and "0" falls on the CREDIT side.
                            Dim amount As Decimal = Double.Parse(dr("Amount"), CultureInfo.InvariantCulture)
                            If amount >= 0 Then
                                row(0) = "CREDIT"
                                row(6) = "Receipt"
                                row(2) = amount
                            Else
                                row(0) = "DEBIT"
                                row(6) = "Payment"
                                row(2) = amount
                            End If
                        Else
                            blnSkipRecord = True
                        End If

                        'for description.
                        If Not IsDBNull(dr("Description")) Then
                            row(4) = dr("Description")
                        Else
                            blnSkipRecord = True
                        End If

                        row(3) = "1"
                        If CDec(row(2)) <> 0 Then
                            row(7) = intCount
                            If Not blnSkipRecord Then
                                dt.Rows.Add(row)
                            End If
                            intCount += 1
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' A missing "Effective Date", "Amount" or "Description" column, or an unparsable
            ' amount, lands here; the user sees the exception, but blnInvalidFile is not set.
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString())

        End Try
    End Sub

    ''' <summary>
    ''' Same mapping as the FNB Interim import, reading the "Date", "Amount" and "Description"
    ''' columns of a Standard Bank Business Online file.
    ''' </summary>
    Private Sub ImportCSV_StandardBankBusinessOnline(ByVal strFile As String, ByVal dt As DataTable)
        Dim intCount = 1
        Try
            Dim dataTbl As New DataTable
            dataTbl = GetDataTableFromCsv_StandardBankBusinessOnline(strFile)
            ' The same verified flag chooses the path: when it is False, the file is handed to
            ' ImportStandardBankTxt instead of the grid-based loop.
            If blnFNBIntrimVerified Then
                If dataTbl IsNot Nothing AndAlso dataTbl.Rows.Count > 0 Then
                    Dim row As String() = New String(7) {}

                    For Each dr As DataRow In dataTbl.Rows
                        Dim blnSkipRecord As Boolean = False
                        mySplForm.lblStatus.Text = "Importing Statement Line ... " & intCount & " Of " & dataTbl.Rows.Count
                        mySplForm.proStatusBar.Maximum = dataTbl.Rows.Count
                        mySplForm.proStatusBar.Value = intCount
                        DoSomething()
                        row = New String(7) {}

                        'for Standard bank date format.
                        If Not IsDBNull(dr("Date")) Then
                            Dim strDateFormat As String = ""
                            strDateFormat = GetDateFormat(Convert.ToString(dr("Date")))
                            ' An unknown date format stops the import at this row and sets
                            ' blnInvalidFile; earlier rows remain in dt.
                            If strDateFormat = "" Then
                                MessageBox.Show("Invalid Date Format. Please change the Date Format to yyyy-MM-dd.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                                blnInvalidFile = True
                                Return
                            End If
                            Dim dateString As DateTime = DateTime.ParseExact(dr("Date"), strDateFormat, CultureInfo.InvariantCulture)
                            Dim formattedString As String = dateString.ToString("yyyy-MM-dd")
                            If IsDate(formattedString) Then
                                row(1) = CDate(formattedString)
                            End If
                        Else
                            blnSkipRecord = True
                        End If
                        'for amount.
                        If Not IsDBNull(dr("Amount")) Then
                            Dim amount As Decimal = Double.Parse(dr("Amount"), CultureInfo.InvariantCulture)
                            If amount >= 0 Then
                                row(0) = "CREDIT"
                                row(6) = "Receipt"
                                row(2) = amount
                            Else
                                row(0) = "DEBIT"
                                row(6) = "Payment"
                                row(2) = amount
                            End If
                        Else
                            blnSkipRecord = True
                        End If

                        'for description.
                        If Not IsDBNull(dr("Description")) Then
                            row(4) = dr("Description")
                        Else
                            blnSkipRecord = True
                        End If

                        row(3) = "1"
                        ' Zero-amount rows get no line number, and rows missing a date, amount or
                        ' description still consume one.
                        If CDec(row(2)) <> 0 Then
                            row(7) = intCount
                            If Not blnSkipRecord Then
                                dt.Rows.Add(row)
                            End If
                            intCount += 1
                        End If
                    Next
                End If
            Else
                ImportStandardBankTxt(strFile, dt)
            End If
        Catch ex As Exception
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Imports a Stanbic file from the "Date", "Transaction Amount" and "Description" columns;
    ''' unlike the two routines above, it checks no verified flag first.
    ''' </summary>
    Private Sub ImportCSV_StanbicBank(ByVal strFile As String, ByVal dt As DataTable)
        Dim intCount = 1
        Try
            Dim dataTbl As New DataTable
            dataTbl = GetDataTableFromCsv_StanbicBank(strFile)
            ' A Nothing table means GetDataTableFromCsv_StanbicBank already reported the error and
            ' set blnInvalidFile.
            If dataTbl IsNot Nothing AndAlso dataTbl.Rows.Count > 0 Then
                Dim row As String() = New String(7) {}

                For Each dr As DataRow In dataTbl.Rows
                    Dim blnSkipRecord As Boolean = False
                    mySplForm.lblStatus.Text = "Importing Statement Line ... " & intCount & " Of " & dataTbl.Rows.Count
                    mySplForm.proStatusBar.Maximum = dataTbl.Rows.Count
                    mySplForm.proStatusBar.Value = intCount
                    DoSomething()
                    row = New String(7) {}

                    'for Stanbic bank date format.
                    If Not IsDBNull(dr("Date")) Then
                        Dim strDateFormat As String = ""
                        strDateFormat = GetDateFormat(Convert.ToString(dr("Date")))
                        If strDateFormat = "" Then
                            MessageBox.Show("Invalid Date Format. Please change the Date Format to yyyy-MM-dd.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                            blnInvalidFile = True
                            Return
                        End If
                        Dim dateString As DateTime = DateTime.ParseExact(dr("Date"), strDateFormat, CultureInfo.InvariantCulture)
                        Dim formattedString As String = dateString.ToString("yyyy-MM-dd")
                        If IsDate(formattedString) Then
                            row(1) = CDate(formattedString)
                        End If
                    Else
                        blnSkipRecord = True
                    End If

                    'for amount.
                    If Not IsDBNull(dr("Transaction Amount")) Then
                        ' Any ASCII letter rejects the whole file: "1,200.00CR" stops the import,
                        ' while "1,200.00" passes and parses as 1200, because the invariant
                        ' culture accepts a comma as the thousands separator.
                        If Regex.IsMatch((dr("Transaction Amount")), "[A-Za-z]") Then
                            MessageBox.Show("Invalid Transaction Amount.", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                            blnInvalidFile = True
                            Return
                        End If
                        Dim amount As Decimal = Double.Parse(dr("Transaction Amount"), CultureInfo.InvariantCulture)
                        If amount >= 0 Then
                            row(0) = "CREDIT"
                            row(6) = "Receipt"
                            row(2) = amount
                        Else
                            row(0) = "DEBIT"
                            row(6) = "Payment"
                            row(2) = amount
                        End If
                    Else
                        blnSkipRecord = True
                    End If

                    'for description.
                    If Not IsDBNull(dr("Description")) Then
                        row(4) = dr("Description")
                    Else
                        blnSkipRecord = True
                    End If

                    ' Slot 3 receives the constant "1" for every row, whatever the file contains.
                    row(3) = "1"
                    ' Numbering follows the same rule as the other imports: zero amounts get no
                    ' number, and skipped rows with a non-zero amount still use one.
                    If CDec(row(2)) <> 0 Then
                        row(7) = intCount
                        If Not blnSkipRecord Then
                            dt.Rows.Add(row)
                        End If
                        intCount += 1
                    End If
                Next
            End If
        Catch ex As Exception
            ' Exceptions raised while mapping rows are shown to the user here; rows added before
            ' the failure stay in dt.
            MsgBox("An error occured when trying to import the file" & vbCrLf & ex.ToString())
        End Try
    End Sub

#End Region

#End Region
End Class

End Namespace
