' A window for maintaining customer item codes in the tblInvCustomer table. Data can reach the
' grid in two ways: from the database, filtered by the customer name given to the constructor, or
' from an Excel sheet the user picks. Both paths build rows through CreateDataTable, so the grid
' always has the same five text columns. The import step then writes the grid into the database as
' an update-or-insert inside one transaction. The export step saves the grid view to an Excel
' file. Each database step opens the shared connection if needed and closes it in a Finally block.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows
Imports Microsoft.VisualBasic
Imports Palladium.Common.Helpers
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Public Class winInvImportExportCust
    Dim strCustomerName As String
    ''' <summary>
    ''' Starts as Cancel and becomes OK only after an import commits. Every failed or declined
    ''' import leaves it as Cancel.
    ''' </summary>
    Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Dim parentForm As System.Windows.Forms.Form = Nothing
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' An empty name, which is the default, makes btnGetData_Click load every customer's rows
    ''' instead of filtering.
    ''' </summary>
    Friend Sub New(Optional strCustName As String = "")
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strCustomerName = strCustName
    End Sub
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
    End Sub
    Private Sub btnGetData_Click(sender As Object, e As RoutedEventArgs) Handles btnGetData.Click
        Try
            If cn.State = ConnectionState.Open Then
            Else
                cn.Open()
            End If
            Dim strQuery As String = "SELECT lngID, strPartNumber, strCustName, strItemCode, strItemDesc FROM tblInvCustomer ORDER BY strPartNumber, strCustName"
            ' The parameterised WHERE clause is used only when a customer name was supplied. The
            ' same length check below decides whether the parameter is added, so the two checks
            ' must stay in step.
            If strCustomerName.Length > 0 Then
                strQuery = "SELECT lngID, strPartNumber, strCustName, strItemCode, strItemDesc FROM tblInvCustomer WHERE strCustName = @SQCustName ORDER BY strPartNumber, strCustName"
            End If
            Dim cmd1 As New SqlCommand(strQuery, cn)
            If strCustomerName.Length > 0 Then
                cmd1.Parameters.AddWithValue("@SQCustName", strCustomerName)
            End If
            Dim results As SqlDataReader = cmd1.ExecuteReader
            ' Every column in the table is a String, so lngID is shown as text. A database NULL
            ' stays DBNull in the row.
            Dim tbl As DataTable = CreateDataTable()
            While results.Read
                Dim row As DataRow = tbl.NewRow()
                row("lngID") = results("lngID")
                row("strPartNumber") = results("strPartNumber")
                row("strCustName") = results("strCustName")
                row("strItemCode") = results("strItemCode")
                row("strItemDesc") = results("strItemDesc")
                tbl.Rows.Add(row)
            End While
            dgDetails.AutoGenerateColumns = True
            dgDetails.ItemsSource = tbl
            ' The reader is closed only on success. On an error, closing the connection in Finally
            ' ends the read.
            results.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                ' Closing is wrapped in its own Try so that a failure here cannot hide the error
                ' already reported above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Shared by the database load and the file load, so both grid sources have identical column
    ''' names and types. ImportCustomerItems reads cells by these names.
    ''' </summary>
    Private Function CreateDataTable() As DataTable
        Dim tbl As New DataTable
        tbl.Columns.Add("lngID", GetType(String))
        tbl.Columns.Add("strPartNumber", GetType(String))
        tbl.Columns.Add("strCustName", GetType(String))
        tbl.Columns.Add("strItemCode", GetType(String))
        tbl.Columns.Add("strItemDesc", GetType(String))
        Return tbl
    End Function
    Private Sub Window_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
    End Sub
    Private Sub btnExport_Click(sender As Object, e As RoutedEventArgs)
        ' Nothing is exported when the grid has no visible rows or no columns.
        If dgDetails.VisibleRowCount <= 0 Or dgDetails.Columns.Count <= 0 Then Exit Sub
        Try
            Dim saveDialog As New Microsoft.Win32.SaveFileDialog
            saveDialog.FileName = "Import & Export Customer Items.xls"
            saveDialog.DefaultExt = "xls"
            saveDialog.Filter = "Excel Documents |*.xls|Excel 2007|*.xlsx"
            saveDialog.Title = "Save Excel File As..."
            saveDialog.RestoreDirectory = True
            If saveDialog.ShowDialog().Value Then
                Dim strFileName As String = saveDialog.FileName
                ' The export is built from the table view, so it reflects the columns and rows as
                ' the grid currently shows them.
                Dim link1 As New DevExpress.Xpf.Printing.PrintableControlLink(tableView1)
                ' The format is chosen from the file name, ignoring case, not from the filter
                ' index. For example, "Items.XLSX" becomes an xlsx export, and any name without
                ' ".xlsx" is written as xls.
                If saveDialog.FileName.ToLower.Contains(".xlsx") Then
                    Dim options = New DevExpress.XtraPrinting.XlsxExportOptions()
                    options.SheetName = "Import & Export Customer Items"
                    link1.ExportToXlsx(saveDialog.FileName, options)
                Else
                    Dim options = New DevExpress.XtraPrinting.XlsExportOptions()
                    options.SheetName = "Import & Export Customer Items"
                    link1.ExportToXls(saveDialog.FileName, options)
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
    Private Sub btnLoadFile_Click(sender As Object, e As RoutedEventArgs) Handles btnLoadFile.Click
        Try
            If cn.State = ConnectionState.Open Then
            Else
                cn.Open()
            End If
            Dim saveDiag As New Microsoft.Win32.OpenFileDialog
            If saveDiag.ShowDialog Then
                Dim strFileName As String = saveDiag.FileName
                Dim lngRowCnt As Integer = 0
                Dim ds As New DataSet
                ' The sheet is read with its first row treated as headers. The loop below then
                ' needs columns named strPartNumber, strCustName, strItemCode and strItemDesc. If
                ' any is missing, the row indexer throws, and the error is shown through
                ' ErrorDialog.
                ds.Tables.Add(CommonFunctions.ExportExcelToDataTable(strFileName, True))
                Dim tbl As DataTable = CreateDataTable()
                If ds IsNot Nothing And ds.Tables(0).Rows.Count > 0 Then
                    For Each dr As DataRow In ds.Tables(0).Rows
                        Dim row As DataRow = tbl.NewRow()
                        lngRowCnt = lngRowCnt + 1
                        ' File rows have no database id, so lngID is filled with a running row
                        ' number: 1 for the first data row, 2 for the next, and so on. The import
                        ' ignores this column.
                        row("lngID") = lngRowCnt
                        row("strPartNumber") = dr("strPartNumber")
                        row("strCustName") = dr("strCustName")
                        row("strItemCode") = dr("strItemCode")
                        row("strItemDesc") = dr("strItemDesc")
                        tbl.Rows.Add(row)
                    Next
                End If
                ' The loaded rows only replace the grid contents. Nothing is written to the
                ' database until the import button is used.
                dgDetails.ItemsSource = tbl
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Public Shared Function ImportExcelXLS(ByVal FileName As String, ByVal hasHeaders As Boolean) As DataSet
        Dim c1flex As New C1.Win.C1FlexGrid.C1FlexGrid
        c1flex.LoadExcel(FileName, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
        Return C1FlexGridToDataSet(c1flex)
    End Function
    ''' <summary>
    ''' Row 0 of the grid supplies the column names, and only columns with a non-empty header are
    ''' kept. srcCols maps each DataTable column back to its source grid column. For example,
    ''' headers "A", "", "C" give DataTable columns A and C with srcCols = [0, 2], so column C reads
    ''' grid column 2. Two identical header names make Columns.Add throw.
    ''' </summary>
    Public Shared Function C1FlexGridToDataSet(c1flexImport As C1.Win.C1FlexGrid.C1FlexGrid) As DataSet
        Dim colIndex As Integer
        Dim rowIndex As Integer
        Dim dt As New DataTable
        Dim ds As New DataSet
        Dim srcCols As New System.Collections.Generic.List(Of Integer)
        'add column names
        If c1flexImport.Cols.Count > 0 Then
            For colIndex = 0 To c1flexImport.Cols.Count - 1
                If c1flexImport.Rows(0)(colIndex) <> String.Empty Then
                    dt.Columns.Add(c1flexImport.Rows(0)(colIndex))
                    srcCols.Add(colIndex)
                End If
            Next
        End If
        'add data 
        If c1flexImport.Rows.Count > 0 Then
            ' Data starts at grid row 1 because row 0 was used for the headers.
            For rowIndex = 1 To c1flexImport.Rows.Count - 1
                Dim dataRow As DataRow = dt.NewRow()
                For colIndex = 0 To dt.Columns.Count - 1
                    dataRow(colIndex) = c1flexImport.Rows(rowIndex).Item(srcCols(colIndex))
                Next
                dt.Rows.Add(dataRow)
            Next
        End If
        ds.Tables.Add(dt)
        Return ds
    End Function
    Private Sub btnImport_Click(sender As Object, e As RoutedEventArgs) Handles btnImport.Click
        ImportCustomerItems()
    End Sub
    Private Sub ImportCustomerItems()
        ' The import needs at least one visible row and more than one column.
        If dgDetails.VisibleRowCount < 1 Or dgDetails.Columns.Count <= 1 Then Exit Sub
        If System.Windows.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
            For i As Integer = 0 To dgDetails.Columns.Count - 1
                For n As Integer = 0 To dgDetails.VisibleRowCount - 1
                    dgDetails.GetCellValue(n, CStr(i))
                Next
            Next
            Dim t As SqlTransaction = Nothing
            Dim lngUpd As Integer = 0
            Dim lngAdd As Integer = 0
            Dim Cnt As Integer
            Try
                If cn.State = ConnectionState.Open Then
                Else
                    cn.Open()
                End If
                ' All updates and inserts share one transaction. Any failure below rolls the whole
                ' import back, so a partly applied file is never committed.
                t = cn.BeginTransaction
                For Cnt = 0 To dgDetails.VisibleRowCount - 1
                    ' Rows with an empty part number are skipped and are not counted in either
                    ' total.
                    If Len(CStr(dgDetails.GetCellValue(Cnt, "strPartNumber"))) > 0 Then
                        Dim UpdateCommand1 As New SqlCommand("UPDATE tblInvCustomer SET strItemCode = @SQstrItemCode, strItemDesc = @SQstrItemDesc WHERE strPartNumber = @SQstrPartNumber AND strCustName = @SQstrCustName",
                                             cn, t)
                        UpdateCommand1.Parameters.AddWithValue("@SQstrItemCode", CStr(dgDetails.GetCellValue(Cnt, strItemCode)))
                        UpdateCommand1.Parameters.AddWithValue("@SQstrItemDesc", CStr(dgDetails.GetCellValue(Cnt, strItemDesc)))
                        UpdateCommand1.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDetails.GetCellValue(Cnt, strPartNumber)))
                        UpdateCommand1.Parameters.AddWithValue("@SQstrCustName", CStr(dgDetails.GetCellValue(Cnt, strCustName)))
                        ' The update matches on part number together with customer name. lngUpd
                        ' adds the number of rows affected, so one grid row can add more than 1 if
                        ' several database rows match.
                        Dim lngUpdateResults As Integer = UpdateCommand1.ExecuteNonQuery
                        lngUpd = lngUpd + lngUpdateResults
                        ' When no existing row matched, the grid row is inserted as new, which
                        ' makes the loop an update-or-insert keyed on part number and customer
                        ' name.
                        If lngUpdateResults = 0 Then
                            Dim InsertCommand1 As New SqlCommand("INSERT INTO tblInvCustomer(strPartNumber,strCustName,strItemCode,strItemDesc) VALUES (@SQstrPartNumber,@SQstrCustName,@SQstrItemCode,@SQstrItemDesc)",
                                                 cn, t)
                            InsertCommand1.Parameters.AddWithValue("@SQstrItemCode", CStr(dgDetails.GetCellValue(Cnt, strItemCode)))
                            InsertCommand1.Parameters.AddWithValue("@SQstrItemDesc", CStr(dgDetails.GetCellValue(Cnt, strItemDesc)))
                            InsertCommand1.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDetails.GetCellValue(Cnt, strPartNumber)))
                            InsertCommand1.Parameters.AddWithValue("@SQstrCustName", CStr(dgDetails.GetCellValue(Cnt, strCustName)))
                            Dim lngInsertResults As Integer = InsertCommand1.ExecuteNonQuery
                            lngAdd = lngAdd + 1
                        End If
                    End If
                Next
                t.Commit()
                ' Other open forms are refreshed only after the commit succeeds, so they never
                ' show rolled-back data.
                MainForm.RefreshAllForms()
            Catch ex1 As SqlException When ex1.Number = 547
                Try
                    If t IsNot Nothing Then t.Rollback()
                Catch
                End Try
                ' The reported row is 1-based from the loop counter. A failure on the first grid
                ' row (Cnt = 0) reports "row: 1". If the failure comes before the loop starts, Cnt
                ' is still 0 and also reports row 1.
                System.Windows.MessageBox.Show("Part Number / Customer Name / Item Code not found on row: " & CStr(Cnt + 1) & vbCrLf & "Import Cancelled", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                ' Exit Sub still runs the Finally block, so the connection is closed, and result
                ' stays Cancel.
                Exit Sub
            Catch ex2 As SqlException When ex2.Number = 8152
                Try
                    If t IsNot Nothing Then t.Rollback()
                Catch
                End Try
                ' Same rollback and row report as above, but for the text-length case named in the
                ' message.
                System.Windows.MessageBox.Show("Text length limit exceeded on row: " & CStr(Cnt + 1) & vbCrLf & "Import Cancelled", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub
            Catch ex As Exception
                Try
                    If t IsNot Nothing Then t.Rollback()
                Catch
                End Try
                ' Any other failure rolls back and is passed to ErrorDialog. The totals message
                ' below is skipped.
                ErrorDialog.Show(ex, parentForm, False)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            ' Reached only after a commit, because every Catch exits first.
            result = System.Windows.Forms.DialogResult.OK
            System.Windows.MessageBox.Show("Updated: " & CStr(lngUpd) & " Added: " & CStr(lngAdd), System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
        End If
    End Sub
End Class
End Namespace
