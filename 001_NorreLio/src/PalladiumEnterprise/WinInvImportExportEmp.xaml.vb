' Moves employee records and their per-item budget lines between the database, two DevExpress
' grids and an Excel workbook. Get Data fills dgDetails with employee rows and dgDetails1 with
' budget lines. Export writes the visible upper-grid rows and the budget table to a two-sheet
' workbook through Excel interop. Load File reads such a workbook back as text, checks the first
' sheet's headers by position and replaces both grids. Import checks every upper-grid row against
' lookup tables, then, in one transaction, updates or inserts each employee, rewrites its center
' link and hands its budget lines to SaveEmpItemBudgetData. dtEmpBudget is the state shared
' between these steps, so one of the two filling actions must run before Export or Import has
' anything to work on.
Imports System.ComponentModel
Imports System.Windows
Imports DevExpress.Xpf.Grid
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise

    Public Class winInvImportExportEmp
        ''' <summary>
        ''' Starts as Cancel and is set to OK only at the very end of an import that committed;
        ''' every failure path exits before that assignment.
        ''' </summary>
        Dim result As Forms.DialogResult = Forms.DialogResult.Cancel
        ''' <summary>
        ''' Passed as the owner to each ErrorDialog.Show call in this class; nothing in this file
        ''' assigns it, so those calls receive Nothing unless it is set elsewhere.
        ''' </summary>
        Dim parentForm As Form = Nothing
        ''' <summary>
        ''' Replaced with a new DAL in SaveEmpItemBudgetData each time an employee row carries a
        ''' material issue profile.
        ''' </summary>
        Dim objDal As DAL
        ''' <summary>
        ''' Budget lines shown in dgDetails1. Get Data replaces it with a typed table, Load File
        ''' with the second sheet as read, Export copies it into the workbook, and Import filters it
        ''' per employee number. Whatever fills it must supply strEmpNumber, strPartNumber,
        ''' strBudgetFrequency and decQuantity columns, since SaveEmpItemBudgetData reads those
        ''' names.
        ''' </summary>
        Private dtEmpBudget As DataTable = New DataTable

        ''' <summary>
        ''' Friend, so only code in the same assembly can create the window; InitializeComponent
        ''' builds the XAML-defined grids and buttons before any handler runs.
        ''' </summary>
        Friend Sub New()
            InitializeComponent()
        End Sub

        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)

        End Sub

        ''' <summary>
        ''' Loads the current database state into both grids: first one row per employee-to-center
        ''' pairing into dgDetails, then every budget line that has a matching inventory item into
        ''' dgDetails1. Both grids are rebound in full, so any unsaved edits or a previously loaded
        ''' file are discarded.
        ''' </summary>
        Private Sub btnGetData_Click(sender As Object, e As RoutedEventArgs) Handles btnGetData.Click
            Try

                ' The Finally block below closes cn again, whether the reads succeed or throw.
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The LEFT JOIN keeps employees without a center link (their strProfitCenter comes
                ' back as an empty string) and repeats an employee once per tblEmployeeCenter row.
                ' The profit center path joins up to five levels with slashes and drops missing
                ' ones through ISNULL: with SQL Server's default null concatenation, strLvl1
                ' North, strLvl2 Sales and the rest NULL give North/Sales. Import rebuilds the
                ' same expression to look the path up again.
                Dim SQLString As String = "SELECT *" & _
                                            ",CASE WHEN lngProfileId IS NOT NULL THEN (SELECT strName From tblEmpMaterialIssueProfile WHERE lngId = lngProfileId) ELSE '' END As strProfileName" & _
                                            ",CASE WHEN uidCenterID IS NOT NULL THEN (SELECT (strLvl1 + ISNULL('/' + strLvl2,'' )+ ISNULL('/' + strLvl3,'' )+ ISNULL('/' + strLvl4,'' )+ ISNULL('/' + strLvl5,'' )) FROM tblCenters WHERE uidCenterID = tblEmployeeCenter.uidCenterID) ELSE '' END AS strProfitCenter" & _
                                          " FROM tblEmployees LEFT JOIN tblEmployeeCenter ON tblEmployees.strEmpNumber = tblEmployeeCenter.strEmpNumber ORDER BY tblEmployees.strEmpNumber"

                Dim SQCommand As New SqlClient.SqlCommand(SQLString, cn)
                Dim SQLDR As SqlClient.SqlDataReader = SQCommand.ExecuteReader

                ' The table has 29 columns in a fixed order. Load File checks exactly that order
                ' by position, so the names here and there must change together.
                Dim dt As DataTable = CreateDataTable()

                Do While SQLDR.Read
                    Dim dr As DataRow
                    dr = dt.NewRow
                    ' String columns accept DBNull directly, so nullable text columns need no
                    ' checks; only the Boolean and date columns below are handled explicitly.
                    dr("strEmpNumber") = SQLDR("strEmpNumber")
                    dr("strEmpName") = SQLDR("strEmpName")
                    dr("strTitle") = SQLDR("strTitle")
                    dr("strSurname") = SQLDR("strSurname")
                    dr("strTagNo") = SQLDR("strTagNo")
                    dr("strTelNo") = SQLDR("strTelNo")
                    dr("strEmail") = SQLDR("strEmail")
                    ' intDept is held as text in the grid table. A numeric department 105 becomes
                    ' the string 105, which is the form Load File also produces and Import
                    ' converts back with CInt.
                    dr("intDept") = SQLDR("intDept")
                    dr("strDefaultApprover") = SQLDR("strDefaultApprover")
                    ' CBool of DBNull throws, so a NULL bitInactive in any employee row ends the
                    ' whole load in the Catch below, with the grids left as they were.
                    dr("bitInactive") = CBool(SQLDR("bitInactive"))
                    ' The three dates keep NULL as DBNull instead of defaulting. Import later
                    ' rejects rows where dteLastUpdated or dteSince is null.
                    If IsDBNull(SQLDR("dteLastUpdated")) Then dr("dteLastUpdated") = DBNull.Value Else dr("dteLastUpdated") = Convert.ToDateTime(SQLDR("dteLastUpdated"))
                    If IsDBNull(SQLDR("dteSince")) Then dr("dteSince") = DBNull.Value Else dr("dteSince") = Convert.ToDateTime(SQLDR("dteSince"))
                    If IsDBNull(SQLDR("dteInactiveDate")) Then dr("dteInactiveDate") = DBNull.Value Else dr("dteInactiveDate") = Convert.ToDateTime(SQLDR("dteInactiveDate"))
                    dr("strField1") = SQLDR("strField1")
                    dr("strField2") = SQLDR("strField2")
                    dr("strField3") = SQLDR("strField3")
                    dr("strField4") = SQLDR("strField4")
                    dr("strField5") = SQLDR("strField5")
                    dr("strField6") = SQLDR("strField6")
                    dr("strField7") = SQLDR("strField7")
                    dr("strField8") = SQLDR("strField8")
                    dr("strField9") = SQLDR("strField9")
                    dr("strField10") = SQLDR("strField10")
                    dr("strField11") = SQLDR("strField11")
                    dr("strField12") = SQLDR("strField12")
                    dr("strCustNumber") = SQLDR("strCustNumber")
                    ' Already an empty string when the employee has no profile, because of the
                    ' CASE in the query.
                    dr("strProfileName") = SQLDR("strProfileName")

                    ' Budget date copied the same null-preserving way as the other dates.
                    If IsDBNull(SQLDR("dteBudgetDate")) Then dr("dteBudgetDate") = DBNull.Value Else dr("dteBudgetDate") = Convert.ToDateTime(SQLDR("dteBudgetDate"))
                    dr("strProfitCenter") = SQLDR("strProfitCenter")

                    ' Rows are added in the query's ORDER BY employee number.
                    dt.Rows.Add(dr)
                Loop
                dgDetails.AutoGenerateColumns = CType(-1, AutoGenerateColumnsMode)
                ' Binding the new table replaces whatever the upper grid showed, including rows
                ' from a loaded file.
                dgDetails.ItemsSource = dt
                ' The reader is closed only after the table is fully built and bound.
                SQLDR.Close()

                ' A fresh table each time, so budget lines from an earlier Get Data or Load File
                ' are not kept.
                dtEmpBudget = CreateBudgetDataTable()

                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' The INNER JOIN leaves out budget lines whose part number has no tblInv row.
                ' Frequency codes 0 to 5 become labels, and any other code yields NULL.
                ' SaveEmpItemBudgetData turns the labels back into codes: Monthly comes back as 3,
                ' and NULL or any unknown label comes back as 5.
                Dim strSQLString As String = "Select strEmpNumber,tblInv.strPartNumber,tblInv.strDesc As strDescription, CASE intBudgetFrequency WHEN 0 THEN 'Yearly' WHEN 1 THEN 'Half Yearly' WHEN 2 THEN 'Quarterly' WHEN 3 THEN 'Monthly' WHEN 4 THEN 'Weekly' WHEN 5 THEN 'No Budget' END AS strBudgetFrequency,decBudgetQty  from tblEmpItemBudgetDT INNER JOIN tblInv ON tblEmpItemBudgetDT.strPartNumber = tblInv.strPartNumber ORDER BY strEmpNumber"
                Dim SQCmd As New SqlClient.SqlCommand(strSQLString, mSystemVariables.cn)
                Dim SQLReader As SqlClient.SqlDataReader = SQCmd.ExecuteReader

                Do While SQLReader.Read
                    Dim dr As DataRow
                    dr = dtEmpBudget.NewRow
                    dr("strEmpNumber") = SQLReader("strEmpNumber")
                    dr("strPartNumber") = SQLReader("strPartNumber")
                    dr("strDescription") = SQLReader("strDescription")
                    dr("strBudgetFrequency") = SQLReader("strBudgetFrequency")
                    ' The database column decBudgetQty is stored under the name decQuantity, typed
                    ' as text; SaveEmpItemBudgetData reads decQuantity for employees without a
                    ' profile.
                    dr("decQuantity") = SQLReader("decBudgetQty")
                    dtEmpBudget.Rows.Add(dr)

                Loop

                dgDetails1.AutoGenerateColumns = CType(-1, AutoGenerateColumnsMode)
                ' From here on both grids and dtEmpBudget describe the same database snapshot.
                dgDetails1.ItemsSource = dtEmpBudget
                SQLReader.Close()


            Catch ex As Exception
                ' If the budget query fails, the upper grid has already been rebound while
                ' dgDetails1 and dtEmpBudget hold the fresh, partly filled table.
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                ' Errors while closing are swallowed so they never replace an exception already
                ' being reported.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch exIgnored As Exception : End Try

            End Try
        End Sub

        ''' <summary>
        ''' All 29 columns are typed so that the grid shows checkboxes and dates. Both Get Data and
        ''' Load File build their upper-grid tables here, so Import sees the same column names and
        ''' types whichever way the grid was filled.
        ''' </summary>
        Private Function CreateDataTable() As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("strEmpNumber", GetType(String))
            dt.Columns.Add("strEmpName", GetType(String))
            dt.Columns.Add("strTitle", GetType(String))
            dt.Columns.Add("strSurname", GetType(String))
            dt.Columns.Add("strTagNo", GetType(String))
            dt.Columns.Add("strTelNo", GetType(String))
            dt.Columns.Add("strEmail", GetType(String))
            dt.Columns.Add("intDept", GetType(String))
            dt.Columns.Add("strDefaultApprover", GetType(String))
            dt.Columns.Add("bitInactive", GetType(Boolean))
            dt.Columns.Add("dteLastUpdated", GetType(DateTime))
            dt.Columns.Add("dteSince", GetType(DateTime))
            dt.Columns.Add("dteInactiveDate", GetType(DateTime))
            dt.Columns.Add("strField1", GetType(String))
            dt.Columns.Add("strField2", GetType(String))
            dt.Columns.Add("strField3", GetType(String))
            dt.Columns.Add("strField4", GetType(String))
            dt.Columns.Add("strField5", GetType(String))
            dt.Columns.Add("strField6", GetType(String))
            dt.Columns.Add("strField7", GetType(String))
            dt.Columns.Add("strField8", GetType(String))
            dt.Columns.Add("strField9", GetType(String))
            dt.Columns.Add("strField10", GetType(String))
            dt.Columns.Add("strField11", GetType(String))
            dt.Columns.Add("strField12", GetType(String))
            dt.Columns.Add("strCustNumber", GetType(String))
            dt.Columns.Add("strProfileName", GetType(String))
            dt.Columns.Add("dteBudgetDate", GetType(DateTime))
            dt.Columns.Add("strProfitCenter", GetType(String))
            Return dt
        End Function

        ''' <summary>
        ''' Every column, the quantity included, is text. That matches the second sheet, which Load
        ''' File reads with all cells as text, so Import treats both sources alike.
        ''' </summary>
        Private Function CreateBudgetDataTable() As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("strEmpNumber", GetType(String))
            dt.Columns.Add("strPartNumber", GetType(String))
            dt.Columns.Add("strDescription", GetType(String))
            dt.Columns.Add("strBudgetFrequency", GetType(String))
            dt.Columns.Add("decQuantity", GetType(String))
            Return dt
        End Function

        Private Sub Window_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs)

        End Sub

        ''' <summary>
        ''' Exports only when the upper grid has at least one visible row and one column; otherwise
        ''' returns without showing the dialog.
        ''' </summary>
        Private Sub btnExport_Click(sender As Object, e As RoutedEventArgs)
            If dgDetails.VisibleRowCount <= 0 Or dgDetails.Columns.Count <= 0 Then
                Return
            End If
            Try
                'Show file dialog
                Dim dialog As New Microsoft.Win32.SaveFileDialog()
                ' The default name ends in .xls, and CreateWorkbook chooses the file format from
                ' the extension the user finally keeps.
                dialog.FileName = "Import & Export Employees.xls"
                dialog.DefaultExt = "xls"
                dialog.Filter = "Excel Documents |*.xls|Excel 2007|*.xlsx"
                dialog.Title = "Save Excel File As..."
                dialog.RestoreDirectory = True
                ' Nothing happens unless the dialog returns True.
                Dim blnSaved As Nullable(Of Boolean) = dialog.ShowDialog()

                'Proceed if dialog result is "OK"
                If blnSaved.Value = True Then
                    Dim filePath As String = dialog.FileName
                    Dim ds As New DataSet

                    Dim dt As New DataTable
                    Dim dt1 As New DataTable
                    ' Columns come from tableView1.VisibleColumns in the view's visible order, so
                    ' hidden or moved columns change the first sheet's layout. Load File accepts
                    ' only the 29 CreateDataTable names in their original positions, so a file
                    ' exported after hiding or reordering columns is rejected when loaded back.
                    For Each col As GridColumn In tableView1.VisibleColumns
                        ' Each column keeps its field type, so Boolean and date cells reach Excel
                        ' as values rather than text.
                        dt.Columns.Add(col.FieldName, col.FieldType)
                    Next


                    ' Reads each of the VisibleRowCount rows by index i, so rows filtered out of
                    ' the view are not exported.
                    For i As Integer = 0 To dgDetails.VisibleRowCount - 1
                        Dim dr As DataRow = dt.NewRow
                        For Each col As GridColumn In tableView1.VisibleColumns
                            ' Values are read through the grid, not from the bound table, so the
                            ' sheet matches what the grid shows for each visible column.
                            dr(col.FieldName) = dgDetails.GetCellValue(i, col)
                        Next
                        dt.Rows.Add(dr)
                    Next


                    ' Table order matters: CreateWorkbook writes Tables(0) to the employee sheet
                    ' and Tables(1) to the budget sheet.
                    ds.Tables.Add(dt)

                    ' The budget sheet gets every line in dtEmpBudget, not only those for the
                    ' visible employees; Copy gives the workbook writer its own table.
                    ds.Tables.Add(dtEmpBudget.Copy())
                    ' Any exception from Excel, including a save failure, reaches the Catch below
                    ' and is shown in ErrorDialog.
                    CreateWorkbook(filePath, ds)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Starts an Excel instance through interop and writes a header row from the column names,
        ''' then one row per data row, for each of the first two tables, on two sheets. It removes
        ''' any existing file, saves, and always quits Excel. Cells are set one by one through
        ''' excel.Cells, which addresses the active sheet, so the order of sheet activation decides
        ''' where data lands.
        ''' </summary>
        Public Sub CreateWorkbook(filePath As String,
                                 dataset As DataSet)

            'Create new Excel workbook
            Dim excel As New Microsoft.Office.Interop.Excel.ApplicationClass
            Try
                ' The new workbook becomes active, so ActiveSheet is its first sheet and
                ' excel.Cells writes there until another sheet is activated.
                Dim workbook As Microsoft.Office.Interop.Excel.Workbook = excel.Workbooks.Add()
                'Create new Excel worksheet

                Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet
                worksheet = workbook.ActiveSheet

                Dim table As DataTable = dataset.Tables(0)
                ' A dataset with only one table throws here before anything is written.
                Dim table1 As DataTable = dataset.Tables(1)

                Dim column As DataColumn
                Dim row As DataRow
                Dim columnIndex As Integer = 0
                Dim rowIndex As Integer = 0

                table = dataset.Tables(0)
                'Add headers
                For Each column In table.Columns
                    ' Excel is 1-based, so the counter is increased before use: the third column
                    ' header lands in row 1, column 3.
                    columnIndex += 1
                    excel.Cells(1, columnIndex) = column.ColumnName
                Next
                'Add data
                For Each row In table.Rows
                    rowIndex += 1
                    ' Reset for each row so every row starts again at column 1.
                    columnIndex = 0
                    For Each column In table.Columns
                        columnIndex += 1
                        ' rowIndex + 1 keeps row 1 for headers: the first data row goes to row 2,
                        ' the tenth to row 11.
                        excel.Cells(rowIndex + 1, columnIndex) = row(column.ColumnName)
                    Next
                Next
                'Resize columns to fit
                worksheet.Columns.AutoFit()

                Dim worksheet1 As Microsoft.Office.Interop.Excel.Worksheet
                ' The budget sheet is added directly after the employee sheet. Load File reads the
                ' budget table as the second sheet (Tables(1)), whatever number of sheets the new
                ' workbook starts with.
                worksheet1 = workbook.Worksheets.Add(, worksheet, , )
                ' excel.Cells addresses the active sheet; without this activation the budget
                ' headers and rows would overwrite the employee sheet.
                worksheet1.Activate()

                'Reset indices
                columnIndex = 0

                'Add headers
                For Each column In table1.Columns
                    ' Same 1-based header layout as the first sheet.
                    columnIndex += 1
                    excel.Cells(1, columnIndex) = column.ColumnName
                Next
                'Add data
                rowIndex = 0
                For Each row In table1.Rows
                    ' rowIndex was reset above, so budget data also starts in row 2.
                    rowIndex += 1
                    columnIndex = 0
                    For Each column In table1.Columns
                        columnIndex += 1
                        excel.Cells(rowIndex + 1, columnIndex) = row(column.ColumnName)
                    Next
                Next

                'Resize columns to fit
                worksheet1.Columns.AutoFit()

                ' Names are set after filling; only position, not name, matters to Load File,
                ' which reads sheets in order.
                worksheet.Name = "Import & Export Employees"
                worksheet1.Name = "Employee Item Budget"

                'Replace an existing file, then save and close
                Dim strFilePath As String = filePath
                Try
                    ' OpenWrite creates an empty file when none exists, and the next line deletes
                    ' it again. Any exception here, such as an access failure, is ignored and the
                    ' code goes on to delete and save.
                    IO.File.OpenWrite(strFilePath).Close()
                Catch ex As Exception
                End Try
                ' Deleting first means SaveAs finds no existing file. DisplayAlerts is still on at
                ' this point, so an existing file would otherwise bring up Excel's overwrite
                ' question.
                If IO.File.Exists(strFilePath) Then IO.File.Delete(strFilePath)
                ' The comparison ignores case, so .XLS also gets the xlExcel8 (Excel 97-2003)
                ' format; any other extension, such as .xlsx, is saved in Excel's default format.
                If IO.Path.GetExtension(strFilePath).Equals(".xls", StringComparison.OrdinalIgnoreCase) Then
                    workbook.SaveAs(strFilePath, Microsoft.Office.Interop.Excel.XlFileFormat.xlExcel8)
                Else
                    workbook.SaveAs(strFilePath)
                End If
            Finally
                ' Alerts are turned off before Quit so Excel does not ask about the unsaved
                ' workbook left open. On the error path that workbook is discarded.
                excel.DisplayAlerts = False
                excel.Quit()
            End Try

        End Sub

        ''' <summary>
        ''' Loads a workbook from disk into both grids without touching the database. The first
        ''' sheet is checked for 29 columns and the exact header names in the CreateDataTable order.
        ''' Rows with an employee number are copied into a typed table, with blank text turned into
        ''' empty strings, False, the current time or DBNull. The second sheet becomes dtEmpBudget
        ''' as read. Nothing is written until Import runs.
        ''' </summary>
        Private Sub btnLoadFile_Click(sender As Object, e As RoutedEventArgs) Handles btnLoadFile.Click
            Dim dgTable As DataTable
            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim ofd As New Microsoft.Win32.OpenFileDialog

                ' Cancelling the dialog leaves both grids and dtEmpBudget untouched.
                If ofd.ShowDialog Then

                    ' Every sheet comes back as a table of strings, in sheet order, with names
                    ' from row 1.
                    Dim ds As DataSet = ImportExcelXLS(ofd.FileName, True)

                    ' Starts empty, so a sheet with headers but no data rows still produces an
                    ' empty, correctly typed upper grid.
                    dgTable = CreateDataTable()
                    If ds IsNot Nothing Then

                        ' A sheet with no columns is rejected before the count check.
                        If ds.Tables(0).Columns.Count = 0 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")

                        ' Fewer than 29 columns is rejected. Extra columns after the 29th pass,
                        ' and their values are never read, since only named columns are copied
                        ' below.
                        If ds.Tables(0).Columns.Count < 29 Then Throw New ImportArgumentException("Excel sheet missing some of the fields and is therefore rejected.")

                        ' Header names are checked only when there is at least one data row; a
                        ' header-only sheet skips straight to binding the empty table.
                        If ds IsNot Nothing And ds.Tables(0).Rows.Count > 0 Then
                            ' CompareMethod.Text makes the match case-insensitive, so STREMPNUMBER
                            ' passes; position is fixed, though. If strTitle and strSurname were
                            ' swapped, the check at index 2 would fail with the Employee Title
                            ' message. The checks stop at the first mismatch.
                            If StrComp("strEmpNumber", ds.Tables(0).Columns(0).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Employee Number): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strEmpName", ds.Tables(0).Columns(1).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Employee Name): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strTitle", ds.Tables(0).Columns(2).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Employee Title): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strSurname", ds.Tables(0).Columns(3).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Employee Surname): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strTagNo", ds.Tables(0).Columns(4).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Employee Tag No.): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strTelNo", ds.Tables(0).Columns(5).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Telephone Number): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strEmail", ds.Tables(0).Columns(6).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Email): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("intDept", ds.Tables(0).Columns(7).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Department): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strDefaultApprover", ds.Tables(0).Columns(8).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Default Approver): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("bitInactive", ds.Tables(0).Columns(9).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Inactive): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("dteLastUpdated", ds.Tables(0).Columns(10).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Last Updated): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("dteSince", ds.Tables(0).Columns(11).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Employee Start Date): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("dteInactiveDate", ds.Tables(0).Columns(12).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Inactive Date): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField1", ds.Tables(0).Columns(13).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 1): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField2", ds.Tables(0).Columns(14).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 2): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField3", ds.Tables(0).Columns(15).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 3): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField4", ds.Tables(0).Columns(16).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 4): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField5", ds.Tables(0).Columns(17).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 5): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField6", ds.Tables(0).Columns(18).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 6): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField7", ds.Tables(0).Columns(19).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 7): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField8", ds.Tables(0).Columns(20).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 8): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField9", ds.Tables(0).Columns(21).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 9): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField10", ds.Tables(0).Columns(22).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 10): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField11", ds.Tables(0).Columns(23).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 11): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strField12", ds.Tables(0).Columns(24).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Field 12): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strCustNumber", ds.Tables(0).Columns(25).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Customer Number): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strProfileName", ds.Tables(0).Columns(26).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Profile Name): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("dteBudgetDate", ds.Tables(0).Columns(27).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Budget Date): Import file is missing header (top row) and is therefore rejected.")
                            If StrComp("strProfitCenter", ds.Tables(0).Columns(28).ColumnName, CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Profit Center): Import file is missing header (top row) and is therefore rejected.")

                            ' Counts the copied rows.
                            Dim rowCount As Integer = 0

                            ' Rows with a blank or whitespace employee number are skipped without
                            ' a message, such as formatted but empty rows that still fall inside
                            ' the used range.
                            For Each dr As DataRow In ds.Tables(0).Rows
                                ' AndAlso keeps the string conversion from running on DBNull.
                                If Not IsDBNull(dr("strEmpNumber")) AndAlso Not String.IsNullOrWhiteSpace(CType(dr("strEmpNumber"), String)) Then
                                    Dim dr1 As DataRow
                                    dr1 = dgTable.NewRow
                                    dr1("strEmpNumber") = dr("strEmpNumber")
                                    ' Blank text cells become empty strings, so Import's blank
                                    ' checks see the same values as for rows from Get Data.
                                    dr1("strEmpName") = IIf(IsDBNull(dr("strEmpName")), "", dr("strEmpName"))
                                    dr1("strTitle") = IIf(IsDBNull(dr("strTitle")), "", dr("strTitle"))
                                    dr1("strSurname") = IIf(IsDBNull(dr("strSurname")), "", dr("strSurname"))
                                    dr1("strTagNo") = IIf(IsDBNull(dr("strTagNo")), "", dr("strTagNo"))
                                    dr1("strTelNo") = IIf(IsDBNull(dr("strTelNo")), "", dr("strTelNo"))
                                    dr1("strEmail") = IIf(IsDBNull(dr("strEmail")), "", dr("strEmail"))
                                    ' The department stays as text here; Import later looks it up
                                    ' and converts it with CInt.
                                    dr1("intDept") = IIf(IsDBNull(dr("intDept")), "", dr("intDept"))
                                    dr1("strDefaultApprover") = IIf(IsDBNull(dr("strDefaultApprover")), "", dr("strDefaultApprover"))
                                    ' A blank cell becomes False. Other text goes through CBool,
                                    ' so TRUE or FALSE as Excel displays them convert, and text
                                    ' that is neither a boolean word nor a number throws and
                                    ' aborts the whole load.
                                    If String.IsNullOrWhiteSpace(CType(dr("bitInactive"), String)) Then dr1("bitInactive") = False Else dr1("bitInactive") = CBool(dr("bitInactive"))
                                    ' A blank last-updated cell becomes the current time, so
                                    ' loaded rows always pass Import's required check for this
                                    ' column. The database value is set by GetDate() during Import
                                    ' either way.
                                    If String.IsNullOrWhiteSpace(CType(dr("dteLastUpdated"), String)) Then dr1("dteLastUpdated") = Date.Now Else dr1("dteLastUpdated") = Convert.ToDateTime(dr("dteLastUpdated"))
                                    ' A blank start date becomes DBNull, and Import then stops at
                                    ' this row with Employee Since Date required.
                                    If String.IsNullOrWhiteSpace(CType(dr("dteSince"), String)) Then dr1("dteSince") = DBNull.Value Else dr1("dteSince") = Convert.ToDateTime(dr("dteSince"))
                                    ' Convert.ToDateTime parses the cell's displayed text with the
                                    ' current culture, so date cells must be formatted in a way
                                    ' that culture can read, or the load fails.
                                    If String.IsNullOrWhiteSpace(CType(dr("dteInactiveDate"), String)) Then dr1("dteInactiveDate") = DBNull.Value Else dr1("dteInactiveDate") = Convert.ToDateTime(dr("dteInactiveDate"))
                                    dr1("strField1") = IIf(IsDBNull(dr("strField1")), "", dr("strField1"))
                                    dr1("strField2") = IIf(IsDBNull(dr("strField2")), "", dr("strField2"))
                                    dr1("strField3") = IIf(IsDBNull(dr("strField3")), "", dr("strField3"))
                                    dr1("strField4") = IIf(IsDBNull(dr("strField4")), "", dr("strField4"))
                                    dr1("strField5") = IIf(IsDBNull(dr("strField5")), "", dr("strField5"))
                                    dr1("strField6") = IIf(IsDBNull(dr("strField6")), "", dr("strField6"))
                                    dr1("strField7") = IIf(IsDBNull(dr("strField7")), "", dr("strField7"))
                                    dr1("strField8") = IIf(IsDBNull(dr("strField8")), "", dr("strField8"))
                                    dr1("strField9") = IIf(IsDBNull(dr("strField9")), "", dr("strField9"))
                                    dr1("strField10") = IIf(IsDBNull(dr("strField10")), "", dr("strField10"))
                                    dr1("strField11") = IIf(IsDBNull(dr("strField11")), "", dr("strField11"))
                                    dr1("strField12") = IIf(IsDBNull(dr("strField12")), "", dr("strField12"))
                                    dr1("strCustNumber") = IIf(IsDBNull(dr("strCustNumber")), "", dr("strCustNumber"))
                                    dr1("strProfileName") = IIf(IsDBNull(dr("strProfileName")), "", dr("strProfileName"))
                                    ' Budget date follows the same blank-to-DBNull rule as the
                                    ' start date.
                                    If String.IsNullOrWhiteSpace(CType(dr("dteBudgetDate"), String)) Then dr1("dteBudgetDate") = DBNull.Value Else dr1("dteBudgetDate") = Convert.ToDateTime(dr("dteBudgetDate"))
                                    ' Profit center text is kept as shown; Import looks the
                                    ' slash-joined path up again in tblCenters.
                                    dr1("strProfitCenter") = IIf(IsDBNull(dr("strProfitCenter")), "", dr("strProfitCenter"))
                                    dgTable.Rows.Add(dr1)
                                    rowCount = rowCount + 1

                                End If
                            Next

                        End If
                    End If

                    ' Rebinding replaces any Get Data result, even when no row was copied.
                    dgDetails.ItemsSource = dgTable

                    ' The second sheet is taken as it stands, with every column as text. It must
                    ' carry strEmpNumber, strPartNumber, strBudgetFrequency and decQuantity
                    ' headers for Import. A one-sheet workbook fails here after the upper grid has
                    ' already been replaced, while dgDetails1 keeps its earlier ItemsSource.
                    dtEmpBudget = ds.Tables(1)
                    ' dgDetails1 and Import both use this same table object, so edits made in the
                    ' lower grid reach Import.
                    dgDetails1.ItemsSource = dtEmpBudget

                End If


            Catch ex As Exception
                ' Header, count and conversion failures, all thrown as exceptions above, surface
                ' here and leave the grids in whatever state they reached.
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch exIgnored As Exception : End Try

            End Try
        End Sub

        ''' <summary>
        ''' Opens the file in a new Excel instance and turns each sheet into a DataTable: row 1
        ''' supplies column names and every later used row becomes a data row of displayed cell
        ''' text. Tables are added in sheet order, which is how Load File finds the employee sheet
        ''' at Tables(0) and the budget sheet at Tables(1). Excel is quit in Finally even when
        ''' reading fails.
        ''' </summary>
        Shared Function ImportExcelXLS(ByVal FileName As String, ByVal hasHeaders As Boolean) As DataSet

            Dim excel As New Microsoft.Office.Interop.Excel.ApplicationClass
            Try
                Dim ds As New DataSet
                Dim Wkbk As Microsoft.Office.Interop.Excel.Workbook = excel.Workbooks.Open(FileName)


                'loop through all of the sheets
                For Each Wksht As Microsoft.Office.Interop.Excel.Worksheet In Wkbk.Sheets


                    'get all of the used cells in the worksheet
                    Dim RowCount As Integer = Wksht.UsedRange.Rows.Count
                    ' Counts come from UsedRange, but cells are read starting at A1, so each sheet
                    ' is expected to begin at A1.
                    Dim ColCount As Integer = Wksht.UsedRange.Columns.Count

                    'Create a new DataTable.
                    Dim table As DataTable = New DataTable

                    'Add columns.
                    Dim x As Integer = 1
                    For c As Integer = 1 To ColCount
                        ' Text returns the header as displayed. An empty header gets a default
                        ' name such as Column3 from DataTable, and a repeated header name throws
                        ' DuplicateNameException.
                        Dim A1Val As String = CStr(Wksht.Cells(1, c).Text)
                        table.Columns.Add(A1Val)

                        ' Set to 2 whenever at least one column exists, so data reading starts
                        ' below the header row; with no columns it stays 1.
                        x = 2

                    Next


                    'loop through each row and add values to our sheet row
                    For rCnt As Integer = x To RowCount
                        ' Runs from row 2 to the last used row: a used range of 11 rows gives 10
                        ' data rows, blank rows inside the range included.
                        Dim newRow As DataRow = table.NewRow()
                        For cCnt As Integer = 1 To ColCount

                            ' Displayed text, not the underlying value, is stored, so numbers and
                            ' dates arrive in their cell format, and a column too narrow for its
                            ' value yields the #### that Excel shows.
                            newRow(cCnt - 1) = Wksht.Cells(rCnt, cCnt).Text

                        Next
                        ' Every column of the new row is set, so no cell stays DBNull; empty cells
                        ' arrive as empty strings.
                        table.Rows.Add(newRow)

                    Next


                    'add the sheet to the dataset
                    ds.Tables.Add(table)


                Next


                'return the dataset
                Return ds
            Finally
                ' Quit runs on both the success and exception paths, so an exception from Open
                ' still ends the Excel instance before it propagates.
                excel.Quit()
            End Try

        End Function

        ''' <summary>
        ''' Builds a one-table DataSet from a C1FlexGrid, taking column names from grid row 0 and
        ''' values from rows 1 onward.
        ''' </summary>
        Shared Function C1FlexGridToDataSet(ByVal c1flexImport As C1.Win.C1FlexGrid.C1FlexGrid) As DataSet

            ' Create the DataTable based on the C1FlexGrid's data
            Dim dt As DataTable = New DataTable

            ' Check FlexGrid for columns
            If c1flexImport.Cols.Count > 0 Then
                ' Columns with an empty header in row 0 are left out of the table.
                For c As Integer = 0 To c1flexImport.Cols.Count - 1
                    ' Column name is pulled from Row 0 of Flex Grid (if column name is not empty)
                    If c1flexImport.Rows(0).Item(c) <> String.Empty Then
                        dt.Columns.Add(c1flexImport.Rows(0).Item(c))
                    End If
                Next
            End If

            ' Check FlexGrid for data
            If c1flexImport.Rows.Count > 0 Then
                ' Starts at 1 because row 0 held the names; with only a header row, the table has
                ' columns but no rows.
                For r As Integer = 1 To c1flexImport.Rows.Count - 1
                    ' Will cycle through each column in the DataTable
                    ' Therefore only columns with names will be imported
                    ' Any columns without names will not be imported

                    Dim newDataRow As DataRow = dt.NewRow

                    ' Values are copied by position: table column c takes grid column c. The
                    ' mapping lines up by name only when every unnamed grid column comes after all
                    ' named ones.
                    For c As Integer = 0 To dt.Columns.Count - 1
                        newDataRow.Item(c) = c1flexImport.Rows(r).Item(c)
                    Next

                    dt.Rows.Add(newDataRow)
                Next
            End If

            ' Create the dataset from the data table
            Dim ds As New DataSet
            ' The result always has exactly one table, even when the grid had no columns.
            ds.Tables.Add(dt)

            Return ds

        End Function

        ''' <summary>
        ''' Runs the whole import; all errors are handled inside ImportEmployees.
        ''' </summary>
        Private Sub btnImport_Click(sender As Object, e As RoutedEventArgs) Handles btnImport.Click
            ImportEmployees()
        End Sub


        ''' <summary>
        ''' Writes the upper grid to the database in two passes. The first pass checks every row for
        ''' required fields and existing lookup values and throws on the first bad row, before
        ''' anything is written. The second pass, inside one transaction, updates each employee by
        ''' number, inserts it when no row was updated, replaces its center link and its budget
        ''' lines, and then commits. Any failure rolls the whole import back and shows a message;
        ''' success shows the update and insert counts.
        ''' </summary>
        Private Sub ImportEmployees()
            Dim intCnt As Integer
            ' Needs at least one visible row and more than one column; otherwise it returns
            ' without asking.
            If dgDetails.VisibleRowCount < 1 Or dgDetails.Columns.Count <= 1 Then
                Exit Sub
            End If

            ' Only an explicit Yes continues; No leaves the database untouched.
            If System.Windows.MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.No Then
                Exit Sub
            End If

            Dim objErrClass As Object
            For intCounter As Integer = 0 To dgDetails.Columns.Count - 1
                For intCnt = 0 To dgDetails.VisibleRowCount - 1
                    objErrClass = dgDetails.GetCellValue(intCnt, CStr(intCounter))
                Next
            Next

            ' Stays Nothing through the check pass, so those lookup commands run without a
            ' transaction; it is set only when writing starts.
            Dim Trans As SqlClient.SqlTransaction = Nothing
            ' intUpdatedCount adds the affected-row count of each UPDATE, and intAddedCount adds
            ' one per INSERT; both appear in the final message.
            Dim intUpdatedCount, intAddedCount As Integer
            intUpdatedCount = 0 : intAddedCount = 0
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Holds the profile id of the row being written and is handed to
                ' SaveEmpItemBudgetData; 0 means no profile.
                Dim lngProfileId As Long

                ' Line numbers in the messages are 1-based: grid row 0 is reported as Line# 1.
                For intCnt = 0 To dgDetails.VisibleRowCount - 1
                    ' DBNull is turned into an empty string first, so both null and
                    ' whitespace-only employee numbers are rejected.
                    If String.IsNullOrWhiteSpace(Convert.ToString(IIf(IsDBNull(dgDetails.GetCellValue(intCnt, "strEmpNumber")), "", dgDetails.GetCellValue(intCnt, "strEmpNumber")))) Then
                        Throw New ImportArgumentException(String.Format("Line# {0}: Employee Number required", intCnt + 1))
                    End If

                    If String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strEmpName"))) Then
                        Throw New ImportArgumentException(String.Format("Line# {0}: Employee Name required", intCnt + 1))
                    End If
                    ' Rows from Load File always carry a date here; this mainly stops Get Data
                    ' rows whose database value was NULL.
                    If IsDBNull(dgDetails.GetCellValue(intCnt, "dteLastUpdated")) Then
                        Throw New ImportArgumentException(String.Format("Line# {0}: Last Updated Date required", intCnt + 1))
                    End If
                    If IsDBNull(dgDetails.GetCellValue(intCnt, "dteSince")) Then
                        Throw New ImportArgumentException(String.Format("Line# {0}: Employee Since Date required", intCnt + 1))
                    End If

                    ' The strCustNumber text is counted against tblCustomers.strCustName. A blank
                    ' value skips the check, and the write pass then stores NULL.
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strCustNumber"))) Then
                        Dim SQCustCommand As New SqlClient.SqlCommand("SELECT Count(strCustName) FROM tblCustomers WHERE strCustName = @SQstrCustName", cn, Trans)
                        SQCustCommand.Parameters.AddWithValue("@SQstrCustName", CStr(dgDetails.GetCellValue(intCnt, "strCustNumber"))).SqlDbType = SqlDbType.NVarChar
                        If CInt(SQCustCommand.ExecuteScalar) <= 0 Then
                            Throw New ImportArgumentException(mSystemVariables.PL_NameCustomer & " Number (" & CStr(dgDetails.GetCellValue(intCnt, "strCustNumber")) & ") not found.")
                        End If
                    End If
                    ' The department text is sent as NVarChar. The write pass later converts the
                    ' same text with CInt, so a value must both match here and be a whole number.
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "intDept"))) Then
                        Dim SQDeptCommand As New SqlClient.SqlCommand("SELECT Count(intDept) FROM tblDepartments WHERE intDept = @SQintDept", cn, Trans)
                        SQDeptCommand.Parameters.AddWithValue("@SQintDept", CStr(dgDetails.GetCellValue(intCnt, "intDept"))).SqlDbType = SqlDbType.NVarChar
                        If CInt(SQDeptCommand.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Department (" & CStr(dgDetails.GetCellValue(intCnt, "intDept")) & ") not found.")
                    End If
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strDefaultApprover"))) Then
                        ' The literal - None - skips the approver lookup; the write pass still
                        ' stores that text, since it is not blank.
                        If CStr(dgDetails.GetCellValue(intCnt, "strDefaultApprover")) <> "- None -" Then
                            ' The user must have an tblApprovalsDocLimit row with intApproverType
                            ' 1 and blnApproveInventoryRequistion set; several limit rows give a
                            ' count above 1, and only a count of 0 rejects the row.
                            Dim SQApproverCommand As New SqlClient.SqlCommand("SELECT Count(U.strUserName) FROM tblUsers U INNER JOIN tblApprovalsDocLimit ADL ON ADL.strUserName = U.strUserName WHERE ADL.intApproverType = 1 AND U.blnApproveInventoryRequistion = 1 AND U.strUserName = @SQstrApproverName", cn, Trans)
                            SQApproverCommand.Parameters.AddWithValue("@SQstrApproverName", CStr(dgDetails.GetCellValue(intCnt, "strDefaultApprover"))).SqlDbType = SqlDbType.NVarChar
                            If CInt(SQApproverCommand.ExecuteScalar) = 0 Then
                                Throw New ImportArgumentException("Default Approver (" & CStr(dgDetails.GetCellValue(intCnt, "strDefaultApprover")) & ") not found.")
                            End If
                        End If
                    End If
                    ' The profile must exist by name; the write pass looks up its lngId with the
                    ' same name.
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strProfileName"))) Then
                        Dim sqProfileCommand As New SqlClient.SqlCommand("SELECT Count(strName) FROM tblEmpMaterialIssueProfile WHERE strName = @SQstrProfileName", cn, Trans)
                        sqProfileCommand.Parameters.AddWithValue("@SQstrProfileName", CStr(dgDetails.GetCellValue(intCnt, "strProfileName"))).SqlDbType = SqlDbType.NVarChar
                        If CInt(sqProfileCommand.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Material Issue Profile (" & CStr(dgDetails.GetCellValue(intCnt, "strProfileName")) & ") not found.")
                    End If
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strProfitCenter"))) Then
                        ' Builds the same slash-joined path as Get Data, so a path exported from
                        ' the database matches its center row here.
                        Dim sqProfitCenterCommand As New SqlClient.SqlCommand("SELECT Count(strLvl1) FROM tblCenters WHERE (strLvl1 + ISNULL('/' + strLvl2,'' )+ ISNULL('/' + strLvl3,'' )+ ISNULL('/' + strLvl4,'' )+ ISNULL('/' + strLvl5,'' )) = @SQstrProfitCenter", cn, Trans)
                        sqProfitCenterCommand.Parameters.AddWithValue("@SQstrProfitCenter", CStr(dgDetails.GetCellValue(intCnt, "strProfitCenter"))).SqlDbType = SqlDbType.NVarChar
                        If CInt(sqProfitCenterCommand.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Profit Center (" & CStr(dgDetails.GetCellValue(intCnt, "strProfitCenter")) & ") not found.")
                    End If
                Next
                ' Starts only after every row has passed, so a rejected row leaves the database
                ' unchanged.
                Trans = cn.BeginTransaction
                lngProfileId = 0
                For intCnt = 0 To dgDetails.VisibleRowCount - 1
                    ' Reset for each row, so a profile id from the previous employee never reaches
                    ' SaveEmpItemBudgetData for this one.
                    lngProfileId = 0
                    If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strEmpNumber"))) Then

                        ' Keyed by strEmpNumber, which is never changed. dteLastUpdated comes from
                        ' the server's GetDate(), so the grid's value for it is not written.
                        Dim SQCommand As New SqlClient.SqlCommand("UPDATE tblEmployees Set strEmpName = @SQEmpName,strTitle = @SQTitle,strSurname = @SQSurname,strTagNo = @SQTagNo,strTelNo = @SQTelNo,strEmail = @SQEmail,bitInactive = @SQInactive,dteSince = @SQSince,intDept = @SQDept,strDefaultApprover = @SQDefaultApprover,dteInactiveDate= @SQInactiveDate, dteLastUpdated = GetDate() ,strField1=@SQField1 ,strField2=@SQField2 ,strField3=@SQField3 ,strField4=@SQField4 ,strField5=@SQField5 ,strField6=@SQField6 ,strField7=@SQField7 ,strField8=@SQField8 ,strField9=@SQField9 ,strField10=@SQField10 ,strField11=@SQField11 ,strField12=@SQField12 ,strCustNumber=@SQCustNumber ,lngProfileId = @SQlngProfileId, dteBudgetDate = @SQdteBudgetDate WHERE strEmpNumber = @SQOldName", cn, Trans)
                        ' Cell values are passed as they are; AddWithValue infers each SQL type
                        ' from the .NET value, and DBNull becomes NULL.
                        SQCommand.Parameters.AddWithValue("@SQEmpName", dgDetails.GetCellValue(intCnt, "strEmpName"))
                        SQCommand.Parameters.AddWithValue("@SQTitle", dgDetails.GetCellValue(intCnt, "strTitle"))
                        SQCommand.Parameters.AddWithValue("@SQSurname", dgDetails.GetCellValue(intCnt, "strSurname"))
                        SQCommand.Parameters.AddWithValue("@SQTagNo", dgDetails.GetCellValue(intCnt, "strTagNo"))
                        SQCommand.Parameters.AddWithValue("@SQTelNo", dgDetails.GetCellValue(intCnt, "strTelNo"))
                        SQCommand.Parameters.AddWithValue("@SQEmail", dgDetails.GetCellValue(intCnt, "strEmail"))

                        SQCommand.Parameters.AddWithValue("@SQInactive", CBool(dgDetails.GetCellValue(intCnt, "bitInactive")))
                        ' An inactive date is kept only for inactive employees; for an active one
                        ' it is written as NULL even when the sheet gives a date.
                        If CBool(dgDetails.GetCellValue(intCnt, "bitInactive")) Then
                            If Not IsDBNull(dgDetails.GetCellValue(intCnt, "dteInactiveDate")) Then
                                SQCommand.Parameters.AddWithValue("@SQInactiveDate", CDate(dgDetails.GetCellValue(intCnt, "dteInactiveDate")))
                            Else
                                SQCommand.Parameters.AddWithValue("@SQInactiveDate", DBNull.Value)
                            End If
                        Else
                            SQCommand.Parameters.AddWithValue("@SQInactiveDate", DBNull.Value)
                        End If
                        ' The check pass has already rejected a null start date, so the row's own
                        ' date is used here.
                        If Not IsDBNull(dgDetails.GetCellValue(intCnt, "dteSince")) Then
                            SQCommand.Parameters.AddWithValue("@SQSince", CDate(dgDetails.GetCellValue(intCnt, "dteSince")))
                        Else
                            SQCommand.Parameters.AddWithValue("@SQSince", DateTime.Now)
                        End If

                        If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "intDept"))) Then
                            ' The full text is converted. For example, "0105" gives 105. The
                            ' check pass compared the same text against
                            ' tblDepartments.
                            SQCommand.Parameters.AddWithValue("@SQDept", CInt(CStr(dgDetails.GetCellValue(intCnt, "intDept"))))
                        Else
                            SQCommand.Parameters.AddWithValue("@SQDept", DBNull.Value)
                        End If
                        ' A blank approver is written as NULL on update, while the insert below
                        ' passes the cell value as it stands.
                        If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strDefaultApprover"))) Then
                            SQCommand.Parameters.AddWithValue("@SQDefaultApprover", CStr(dgDetails.GetCellValue(intCnt, "strDefaultApprover")))
                        Else
                            SQCommand.Parameters.AddWithValue("@SQDefaultApprover", DBNull.Value)
                        End If
                        SQCommand.Parameters.AddWithValue("@SQOldName", dgDetails.GetCellValue(intCnt, "strEmpNumber"))
                        SQCommand.Parameters.AddWithValue("@SQField1", dgDetails.GetCellValue(intCnt, "strField1"))
                        SQCommand.Parameters.AddWithValue("@SQField2", dgDetails.GetCellValue(intCnt, "strField2"))
                        SQCommand.Parameters.AddWithValue("@SQField3", dgDetails.GetCellValue(intCnt, "strField3"))
                        SQCommand.Parameters.AddWithValue("@SQField4", dgDetails.GetCellValue(intCnt, "strField4"))
                        SQCommand.Parameters.AddWithValue("@SQField5", dgDetails.GetCellValue(intCnt, "strField5"))
                        SQCommand.Parameters.AddWithValue("@SQField6", dgDetails.GetCellValue(intCnt, "strField6"))
                        SQCommand.Parameters.AddWithValue("@SQField7", dgDetails.GetCellValue(intCnt, "strField7"))
                        SQCommand.Parameters.AddWithValue("@SQField8", dgDetails.GetCellValue(intCnt, "strField8"))
                        SQCommand.Parameters.AddWithValue("@SQField9", dgDetails.GetCellValue(intCnt, "strField9"))
                        SQCommand.Parameters.AddWithValue("@SQField10", dgDetails.GetCellValue(intCnt, "strField10"))
                        SQCommand.Parameters.AddWithValue("@SQField11", dgDetails.GetCellValue(intCnt, "strField11"))
                        SQCommand.Parameters.AddWithValue("@SQField12", dgDetails.GetCellValue(intCnt, "strField12"))
                        ' A blank customer number becomes NULL instead of an empty string.
                        If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strCustNumber"))) Then
                            SQCommand.Parameters.AddWithValue("@SQCustNumber", dgDetails.GetCellValue(intCnt, "strCustNumber"))
                        Else
                            SQCommand.Parameters.AddWithValue("@SQCustNumber", DBNull.Value)
                        End If
                        ' The profile id is looked up inside the transaction. ExecuteScalar
                        ' returns the first lngId found when several profiles share the name.
                        If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strProfileName"))) Then
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            Dim strLProfileSQLString As String = "SELECT lngId From tblEmpMaterialIssueProfile WHERE strName = @SQstrProfileName"
                            Dim SQLProfileCommand As New SqlClient.SqlCommand(strLProfileSQLString, cn, Trans)
                            SQLProfileCommand.Parameters.AddWithValue("@SQstrProfileName", dgDetails.GetCellValue(intCnt, "strProfileName"))
                            lngProfileId = CLng(SQLProfileCommand.ExecuteScalar)

                            ' This id also reaches SaveEmpItemBudgetData, which then takes the
                            ' budget lines from the profile instead of the sheet.
                            SQCommand.Parameters.AddWithValue("@SQlngProfileId", lngProfileId)
                        Else
                            SQCommand.Parameters.AddWithValue("@SQlngProfileId", DBNull.Value)
                        End If

                        ' Budget date, or NULL when the cell is DBNull.
                        If Not IsDBNull(dgDetails.GetCellValue(intCnt, "dteBudgetDate")) Then
                            SQCommand.Parameters.AddWithValue("@SQdteBudgetDate", CDate(dgDetails.GetCellValue(intCnt, "dteBudgetDate")))
                        Else
                            SQCommand.Parameters.AddWithValue("@SQdteBudgetDate", DBNull.Value)
                        End If

                        ' The affected-row count decides between update and insert and is added to
                        ' the updated total.
                        Dim intI As Integer = SQCommand.ExecuteNonQuery
                        intUpdatedCount += intI

                        ' Zero rows means no employee has this number yet, so it is inserted with
                        ' the same values.
                        If intI = 0 Then
                            If cn.State <> ConnectionState.Open Then cn.Open()

                            ' The INSERT has no column list, so tblEmployees must have exactly
                            ' these 32 columns in this order: GetDate() fills the eleventh,
                            ' NEWID() the thirteenth, and the photo parameter the twenty-eighth.
                            Dim strInSQLString As String = "INSERT INTO tblEmployees VALUES (@SQEmpNumber,@SQEmpName,@SQTitle,@SQSurname,@SQTagNo,@SQTelNo,@SQEmail,@SQintDeptID,@SQDefaultApprover,@SQInactive,GetDate(),@SQSince, NEWID(),@SQInactiveDate,@SQField1,@SQField2,@SQField3,@SQField4,@SQField5,@SQField6,@SQField7,@SQField8,@SQField9,@SQField10,@SQField11,@SQField12,@SQCustNumber,@SQEmpPhoto,@SQlngProfileId,@SQdteBudgetDate,0,NULL)"
                            Dim SQCmd As New SqlClient.SqlCommand(strInSQLString, cn, Trans)

                            SQCmd.Parameters.AddWithValue("@SQEmpNumber", dgDetails.GetCellValue(intCnt, "strEmpNumber"))
                            SQCmd.Parameters.AddWithValue("@SQEmpName", dgDetails.GetCellValue(intCnt, "strEmpName"))
                            SQCmd.Parameters.AddWithValue("@SQTitle", dgDetails.GetCellValue(intCnt, "strTitle"))
                            SQCmd.Parameters.AddWithValue("@SQSurname", dgDetails.GetCellValue(intCnt, "strSurname"))
                            SQCmd.Parameters.AddWithValue("@SQTagNo", dgDetails.GetCellValue(intCnt, "strTagNo"))
                            SQCmd.Parameters.AddWithValue("@SQTelNo", dgDetails.GetCellValue(intCnt, "strTelNo"))
                            SQCmd.Parameters.AddWithValue("@SQEmail", dgDetails.GetCellValue(intCnt, "strEmail"))
                            If String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "intDept"))) Then
                                SQCmd.Parameters.AddWithValue("@SQintDeptID", DBNull.Value)
                            Else
                                ' Converted the same way as on update; text that CInt cannot read
                                ' throws and rolls back the whole import.
                                SQCmd.Parameters.AddWithValue("@SQintDeptID", CInt(CStr(dgDetails.GetCellValue(intCnt, "intDept"))))
                            End If
                            ' Unlike the update, the approver cell is passed unchanged, so an
                            ' empty string is stored as text rather than NULL.
                            SQCmd.Parameters.AddWithValue("@SQDefaultApprover", dgDetails.GetCellValue(intCnt, "strDefaultApprover"))
                            ' bitInactive is passed as the grid's Boolean value.
                            SQCmd.Parameters.AddWithValue("@SQInactive", dgDetails.GetCellValue(intCnt, "bitInactive"))
                            If Not IsDBNull(dgDetails.GetCellValue(intCnt, "dteSince")) Then
                                SQCmd.Parameters.AddWithValue("@SQSince", CDate(dgDetails.GetCellValue(intCnt, "dteSince")))
                            Else
                                SQCmd.Parameters.AddWithValue("@SQSince", DBNull.Value)
                            End If

                            SQCmd.Parameters.AddWithValue("@SQField1", dgDetails.GetCellValue(intCnt, "strField1"))
                            SQCmd.Parameters.AddWithValue("@SQField2", dgDetails.GetCellValue(intCnt, "strField2"))
                            SQCmd.Parameters.AddWithValue("@SQField3", dgDetails.GetCellValue(intCnt, "strField3"))
                            SQCmd.Parameters.AddWithValue("@SQField4", dgDetails.GetCellValue(intCnt, "strField4"))
                            SQCmd.Parameters.AddWithValue("@SQField5", dgDetails.GetCellValue(intCnt, "strField5"))
                            SQCmd.Parameters.AddWithValue("@SQField6", dgDetails.GetCellValue(intCnt, "strField6"))
                            SQCmd.Parameters.AddWithValue("@SQField7", dgDetails.GetCellValue(intCnt, "strField7"))
                            SQCmd.Parameters.AddWithValue("@SQField8", dgDetails.GetCellValue(intCnt, "strField8"))
                            SQCmd.Parameters.AddWithValue("@SQField9", dgDetails.GetCellValue(intCnt, "strField9"))
                            SQCmd.Parameters.AddWithValue("@SQField10", dgDetails.GetCellValue(intCnt, "strField10"))
                            SQCmd.Parameters.AddWithValue("@SQField11", dgDetails.GetCellValue(intCnt, "strField11"))
                            SQCmd.Parameters.AddWithValue("@SQField12", dgDetails.GetCellValue(intCnt, "strField12"))
                            If CBool(dgDetails.GetCellValue(intCnt, "bitInactive")) Then
                                If Not IsDBNull(dgDetails.GetCellValue(intCnt, "dteInactiveDate")) Then
                                    SQCmd.Parameters.AddWithValue("@SQInactiveDate", CDate(dgDetails.GetCellValue(intCnt, "dteInactiveDate")))
                                Else
                                    SQCmd.Parameters.AddWithValue("@SQInactiveDate", DBNull.Value)
                                End If
                            Else
                                SQCmd.Parameters.AddWithValue("@SQInactiveDate", DBNull.Value)
                            End If
                            If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strCustNumber"))) Then
                                SQCmd.Parameters.AddWithValue("@SQCustNumber", dgDetails.GetCellValue(intCnt, "strCustNumber"))
                            Else
                                SQCmd.Parameters.AddWithValue("@SQCustNumber", DBNull.Value)
                            End If
                            ' Typed explicitly as Image, because AddWithValue cannot infer a SQL
                            ' type from DBNull alone.
                            SQCmd.Parameters.AddWithValue("@SQEmpPhoto", DBNull.Value).SqlDbType = SqlDbType.Image
                            If Not String.IsNullOrWhiteSpace(Convert.ToString(dgDetails.GetCellValue(intCnt, "strProfileName"))) Then
                                If cn.State <> ConnectionState.Open Then cn.Open()

                                Dim strLProfileSQLString As String = "SELECT lngId From tblEmpMaterialIssueProfile WHERE strName = @SQstrProfileName"
                                Dim SQLProfileCommand As New SqlClient.SqlCommand(strLProfileSQLString, cn, Trans)
                                SQLProfileCommand.Parameters.AddWithValue("@SQstrProfileName", dgDetails.GetCellValue(intCnt, "strProfileName"))
                                ' Same lookup as on update; the id flows on to
                                ' SaveEmpItemBudgetData.
                                lngProfileId = CLng(SQLProfileCommand.ExecuteScalar)
                                SQCmd.Parameters.AddWithValue("@SQlngProfileId", lngProfileId)
                            Else
                                SQCmd.Parameters.AddWithValue("@SQlngProfileId", DBNull.Value)
                            End If

                            If Not IsDBNull(dgDetails.GetCellValue(intCnt, "dteBudgetDate")) Then
                                SQCmd.Parameters.AddWithValue("@SQdteBudgetDate", CDate(dgDetails.GetCellValue(intCnt, "dteBudgetDate")))
                            Else
                                SQCmd.Parameters.AddWithValue("@SQdteBudgetDate", DBNull.Value)
                            End If

                            SQCmd.ExecuteNonQuery()
                            ' Counts one per insert; ExecuteNonQuery's own count is not used.
                            intAddedCount += 1

                        End If
                        ' Every center link for the employee is removed first, so a blank profit
                        ' center clears the link and several old links collapse into at most one.
                        Dim SQDelCmd As New SqlClient.SqlCommand("DELETE FROM tblEmployeeCenter WHERE strEmpNumber = @SQEmpID", cn, Trans)
                        SQDelCmd.Parameters.AddWithValue("@SQEmpID", dgDetails.GetCellValue(intCnt, "strEmpNumber"))
                        SQDelCmd.ExecuteNonQuery()

                        ' Empty strings from Get Data or Load File skip the insert and leave the
                        ' employee without a center.
                        If CStr(dgDetails.GetCellValue(intCnt, "strProfitCenter")).Length > 0 Then
                            Dim strProfitCenterSQLString As String = "SELECT uidCenterId From tblCenters WHERE (strLvl1 + ISNULL('/' + strLvl2,'' )+ ISNULL('/' + strLvl3,'' )+ ISNULL('/' + strLvl4,'' )+ ISNULL('/' + strLvl5,'' ))  = @SQstrCenter"
                            Dim SQCenterCmd As New SqlClient.SqlCommand(strProfitCenterSQLString, cn, Trans)
                            SQCenterCmd.Parameters.AddWithValue("@SQstrCenter", dgDetails.GetCellValue(intCnt, "strProfitCenter"))
                            ' Returns the first matching center id; the check pass has already
                            ' confirmed that at least one path matches.
                            Dim CenterUID As Object = SQCenterCmd.ExecuteScalar
                            If Not IsDBNull(CenterUID) Then
                                ' Positional insert: tblEmployeeCenter is expected to have just
                                ' these two columns in this order.
                                Dim strInSQLString As String = "INSERT INTO tblEmployeeCenter VALUES (@SQstrEmpNumber,@SQuidCenterID)"
                                Dim SQCmd As New SqlClient.SqlCommand(strInSQLString, cn, Trans)
                                SQCmd.Parameters.AddWithValue("@SQstrEmpNumber", dgDetails.GetCellValue(intCnt, "strEmpNumber"))
                                SQCmd.Parameters.AddWithValue("@SQuidCenterID", CType(CenterUID, Guid))
                                SQCmd.ExecuteNonQuery()
                            End If
                        End If

                        Dim dtEmpBudgetItem As DataTable
                        ' Single quotes are doubled so the number stays inside the filter literal:
                        ' E'12 becomes 'E''12'. The filtered copy holds only this employee's
                        ' budget lines from dtEmpBudget.
                        dtEmpBudgetItem = New DataView(dtEmpBudget) With {.RowFilter = "strEmpNumber = '" & Replace(CStr(dgDetails.GetCellValue(intCnt, "strEmpNumber")), "'", "''") & "'"}.ToTable()

                        ' Rewrites this employee's budget lines inside the same transaction before
                        ' moving on to the next row.
                        SaveEmpItemBudgetData(CStr(dgDetails.GetCellValue(intCnt, "strEmpNumber")), dtEmpBudgetItem, Trans, lngProfileId)
                    End If
                Next
                ' Commit happens only after every row has been written; RefreshAllForms runs
                ' afterwards, so other windows see the committed data.
                Trans.Commit()
                mSystemVariables.MainForm.RefreshAllForms()
            Catch exForeignKey As SqlClient.SqlException When exForeignKey.Number = 547
                Try
                    If Trans IsNot Nothing Then Trans.Rollback()
                Catch exIgnored As Exception : End Try

                System.Windows.MessageBox.Show("Part Number / Customer Name / Item Code not found on row: " & intCnt + 1 & vbNewLine & "Import Cancelled", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                ' Exit Sub skips the success flag and the summary; the Finally block still runs.
                Exit Sub
            Catch exTruncation As SqlClient.SqlException When exTruncation.Number = 8152
                Try
                    If Trans IsNot Nothing Then Trans.Rollback()
                Catch exIgnored As Exception : End Try

                System.Windows.MessageBox.Show("Text length limit exceeded on row: " & intCnt + 1 & vbNewLine & "Import Cancelled", Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                Exit Sub

            Catch ex As Exception
                Try
                    If Trans IsNot Nothing Then Trans.Rollback()
                Catch exIgnored As Exception : End Try
                ErrorDialog.Show(ex, parentForm, False)
                Exit Sub

            Finally
                ' Runs after every path, including the Exit Sub calls above.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch exIgnored As Exception : End Try

            End Try
            ' Reached only after a commit, since every Catch exits first.
            result = Forms.DialogResult.OK
            System.Windows.MessageBox.Show("Updated: " & intUpdatedCount & " Added: " & intAddedCount, Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
        End Sub
        ''' <summary>
        ''' Replaces every tblEmpItemBudgetDT row of one employee inside the caller's transaction.
        ''' The lines come from dt, which holds the employee's sheet or grid rows, unless
        ''' lngProfileId is non-zero, in which case they come from the profile's budget through DAL.
        ''' Each line with a part number is turned into a typed row, its frequency label mapped to a
        ''' code and a blank quantity to 0, and all rows are bulk-copied in one call.
        ''' </summary>
        Sub SaveEmpItemBudgetData(strEmpNumber As String, dt As DataTable, ByVal Trans As SqlClient.SqlTransaction, Optional ByVal lngProfileId As Long = 0)
            ' The delete runs even when no new lines follow, so an employee without lines ends up
            ' with none.
            Dim SQCmd As New SqlClient.SqlCommand("DELETE FROM tblEmpItemBudgetDT WHERE strEmpNumber = @SQEmpID", cn, Trans)
            SQCmd.Parameters.AddWithValue("@SQEmpID", strEmpNumber)
            SQCmd.ExecuteNonQuery()

            ' Staging table with the destination column types; its column order must match the
            ' indices of the data array below.
            Dim dt1 As New DataTable
            dt1.Columns.Add("strEmpNumber", GetType(String))
            dt1.Columns.Add("lngProfileId", GetType(Long))
            dt1.Columns.Add("strPartNumber", GetType(String))
            dt1.Columns.Add("intBudgetFrequency", GetType(Integer))
            dt1.Columns.Add("decBudgetQty", GetType(Decimal))

            ' With a profile, the employee's sheet lines are discarded in favour of DAL's result
            ' for that profile, built from PL_CurrentConnectionString with Trans not passed to it.
            ' That result must have strPartNumber, strBudgetFrequency and decBudgetQty columns.
            If lngProfileId <> 0 Then
                objDal = New DAL(mSysVariables.PL_CurrentConnectionString)
                dt = objDal.GetInventoryItemsBudget(False, lngProfileId, "", False)

            End If

            ' Lines with a blank part number are left out of the copy.
            For intCnt As Integer = 0 To dt.Rows.Count - 1
                If Not String.IsNullOrWhiteSpace(CStr(dt.Rows(intCnt)("strPartNumber"))) Then
                    ' Declares five slots, indices 0 to 4, one per staging column.
                    Dim data(4) As Object

                    data(0) = strEmpNumber
                    ' A profile id of 0 is stored as NULL.
                    data(1) = IIf(lngProfileId = 0, DBNull.Value, lngProfileId)
                    data(2) = CStr(dt.Rows(intCnt)("strPartNumber"))
                    ' Reverses the label mapping of Get Data's query: Quarterly gives 2 and Weekly
                    ' gives 4, while an empty or unrecognised label gives 5, which Get Data shows
                    ' as No Budget.
                    Select Case dt.Rows(intCnt)("strBudgetFrequency")
                        Case "Yearly"
                            data(3) = 0
                        Case "Half Yearly"
                            data(3) = 1
                        Case "Quarterly"
                            data(3) = 2
                        Case "Monthly"
                            data(3) = 3
                        Case "Weekly"
                            data(3) = 4
                        Case Else
                            data(3) = 5
                    End Select

                    ' The quantity column name depends on the source: decQuantity for sheet or
                    ' grid lines and decBudgetQty for profile lines. A blank value becomes 0, and
                    ' other text goes through CDec, so text such as 12.5 gives 12.5 and text CDec
                    ' cannot read throws.
                    If lngProfileId = 0 Then
                        data(4) = CDec(IIf(String.IsNullOrWhiteSpace(CStr(dt.Rows(intCnt)("decQuantity"))), 0, dt.Rows(intCnt)("decQuantity")))
                    Else
                        data(4) = CDec(IIf(String.IsNullOrWhiteSpace(CStr(dt.Rows(intCnt)("decBudgetQty"))), 0, dt.Rows(intCnt)("decBudgetQty")))
                    End If

                    Dim dr As DataRow = dt1.NewRow()
                    ' ItemArray assigns by position, so data(0) to data(4) must stay in the
                    ' staging table's column order.
                    dr.ItemArray = data
                    dt1.Rows.Add(dr)
                End If
            Next
            ' The bulk copy joins Trans, so Trans must belong to mSystemVariables.cn, and the
            ' copied rows commit or roll back with the rest of the import.
            Using bcp As New SqlClient.SqlBulkCopy(mSystemVariables.cn, SqlClient.SqlBulkCopyOptions.Default, Trans)
                bcp.DestinationTableName = "tblEmpItemBudgetDT"
                ' Mapping by name means the destination table's column order does not matter here,
                ' unlike the positional INSERTs above.
                bcp.ColumnMappings.Add("strEmpNumber", "strEmpNumber")
                bcp.ColumnMappings.Add("lngProfileId", "lngProfileId")
                bcp.ColumnMappings.Add("strPartNumber", "strPartNumber")
                bcp.ColumnMappings.Add("intBudgetFrequency", "intBudgetFrequency")
                bcp.ColumnMappings.Add("decBudgetQty", "decBudgetQty")
                ' 15 * 60 gives a timeout of 900 seconds.
                bcp.BulkCopyTimeout = 15 * 60
                ' An empty staging table writes nothing, which leaves the employee with no budget
                ' lines after the delete above.
                bcp.WriteToServer(dt1)
            End Using
        End Sub
    End Class
End Namespace
