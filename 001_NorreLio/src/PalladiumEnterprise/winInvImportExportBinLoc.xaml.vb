' Lets a user move the inventory bin assignments of one stock location between Excel files and the
' database. On load a data-access object is created and the location combo is filled. A search or
' an Excel load then fills the dgDetails grid, and Export writes whatever the grid shows to .xls
' or .xlsx. Import checks the grid rows and then, inside one transaction, adds or updates each
' row's bin in tblInvLocBin and its part/bin link in tblInvExtBin, keeps one default bin per part
' and location, and applies extra single-bin updates when PL_BinAllow is off. The search, load and
' import handlers open cn on demand and close it in Finally, and cboLocation.SelectedItem is the
' location they all act on.
Imports DevExpress.Data
Imports DevExpress.Xpf.Printing
Imports DevExpress.XtraPrinting
Imports Palladium.DAL
Imports Palladium.Common
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Palladium.Common.Helpers.CommonFunctions
Imports Palladium.Common.Helpers
Imports System.Windows

Namespace NorreLio.PalladiumEnterprise
    Public Class winInvImportExportBinLoc

        ''' <summary>
        ''' Starts as Cancel and becomes OK only once the import transaction has committed.
        ''' </summary>
        Dim result As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ''' <summary>
        ''' Never assigned in this class, so every ErrorDialog.Show call here passes Nothing as its
        ''' owner.
        ''' </summary>
        Dim parentForm As System.Windows.Forms.Form = Nothing

        ''' <summary>
        ''' Built in Window_Loaded, so btnGetData depends on the Loaded event having run before the
        ''' user can search.
        ''' </summary>
        Dim dal As Global.Palladium.DAL.DAL

        Friend Sub New()
            InitializeComponent()
        End Sub

#Region "Eventargs"

        ''' <summary>
        ''' The data-access object is created before the locations load, and both happen before any
        ''' button can read cboLocation.SelectedItem.
        ''' </summary>
        Private Sub Window_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            dal = New Global.Palladium.DAL.DAL(PL_CurrentConnectionString)
            LoadLocation()
        End Sub

        ''' <summary>
        ''' Adds one combo entry per tblInvLoc row, in the order the reader returns them, and
        ''' preselects the first so search and import always have a location once rows exist. A
        ''' failure is shown in the error dialog rather than thrown, which leaves the combo partly
        ''' filled.
        ''' </summary>
        Private Sub LoadLocation()
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' SELECT * makes the combo text whatever column comes first in tblInvLoc. CStr
                ' throws on a NULL in that column, and the catch below reports it.
                Dim cmdLoc As New SqlCommand("SELECT * From tblInvLoc", cn)
                Using drLoc As SqlDataReader = cmdLoc.ExecuteReader
                    While drLoc.Read
                        cboLocation.Items.Add(CStr(drLoc.Item(0)))
                    End While
                    drLoc.Close()
                End Using
                cboLocation.SelectedIndex = 0
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Shows the bin assignments stored for the selected location by binding the grid to the
        ''' table that dal.BinExt_Search_Location returns for it. Any error is reported, and the
        ''' wait cursor is always reset and cn closed in Finally.
        ''' </summary>
        Private Sub btnGetData_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGetData.Click
            Try
                Cursor = Input.Cursors.Wait
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim InvCrit As New InvBinExt
                InvCrit.bitAllowed = True
                InvCrit.strLocName = cboLocation.SelectedItem
                ' Errors in this user lookup are swallowed by the empty Catch, so the location
                ' search below still runs when the tblUsers query fails.
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If
                    Dim cmdUser As New SqlCommand("SELECT COUNT(1) FROM tblUsers", cn)
                    If CInt(cmdUser.ExecuteScalar) > 0 Then
                        InvCrit.strUserName = PL_oCurrentUser.UserName
                    End If
                Catch ex As Exception
                Finally
                End Try

                ' With AutoGenerateColumns on, the grid columns follow whatever the returned table
                ' contains, not the fixed layout that CreateDataTable gives to file loads.
                Dim newDT As DataTable = dal.BinExt_Search_Location(cboLocation.SelectedItem)
                dgDetails.AutoGenerateColumns = True
                dgDetails.ItemsSource = newDT

            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                Try
                    Me.Cursor = Input.Cursors.Arrow
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Defines the fixed eleven-column layout that file loads copy into. btnLoadFile checks
        ''' names by ordinal position 1 to 10, so reordering these columns would change which header
        ''' each check compares.
        ''' </summary>
        Private Function CreateDataTable() As DataTable
            Dim createDT As New DataTable()

            ' lngID is typed String even though btnLoadFile fills it with a running integer, so
            ' the number is stored in text form.
            createDT.Columns.Add("lngID", GetType(String))
            createDT.Columns.Add("strPartNumber", GetType(String))
            createDT.Columns.Add("strDesc", GetType(String))
            createDT.Columns.Add("strBinCode", GetType(String))
            createDT.Columns.Add("strBinDesc", GetType(String))
            createDT.Columns.Add("bitAllowed", GetType(Boolean))
            createDT.Columns.Add("bitPickingBin", GetType(Boolean))
            createDT.Columns.Add("bitReceivingBin", GetType(Boolean))
            createDT.Columns.Add("bitProductionBin", GetType(Boolean))
            createDT.Columns.Add("bitStockingBin", GetType(Boolean))
            createDT.Columns.Add("decMaximumQty", GetType(Decimal))

            Return createDT
        End Function

        Private Sub Window_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        End Sub

#End Region


#Region "Methods"

        ''' <summary>
        ''' Exports the grid through its table view exactly as displayed, so the current filtering
        ''' and sorting carry into the file. The chosen file name picks the format.
        ''' </summary>
        Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnExport.Click
            ' Nothing is exported unless the grid has at least one visible row and at least one
            ' column.
            If dgDetails.VisibleRowCount <= 0 Or dgDetails.Columns.Count <= 0 Then
                Exit Sub
            End If
            Try
                Dim saveDlg As New SaveFileDialog()
                saveDlg.FileName = "Import & Export Inventory Bin Locations.xls"
                saveDlg.DefaultExt = "xls"
                saveDlg.Filter = "Excel Documents |*.xls|Excel 2007|*.xlsx"
                saveDlg.Title = "Save Excel File As..."
                saveDlg.RestoreDirectory = True

                ' ShowDialog returns a nullable Boolean, and .Value is False when the user
                ' cancels, so no file is written.
                If saveDlg.ShowDialog.Value Then
                    Dim file As String = saveDlg.FileName
                    Dim link As New PrintableControlLink(tableView1)
                    ' The lower-cased name decides the format. For example, "Bins.XLSX" becomes
                    ' "bins.xlsx", which contains ".xlsx" and goes to ExportToXlsx, while
                    ' "bins.xls" does not contain it and goes to ExportToXls.
                    If saveDlg.FileName.ToLower.Contains(".xlsx") Then
                        Dim options As New XlsxExportOptions()
                        options.SheetName = "Import & Export Inventory Bin Locations"
                        link.ExportToXlsx(saveDlg.FileName, options)
                    Else
                        Dim options As New XlsExportOptions()
                        options.SheetName = "Import & Export Inventory Bin Locations"
                        link.ExportToXls(saveDlg.FileName, options)
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            End Try
        End Sub

        ''' <summary>
        ''' Reads an Excel sheet into the grid for review before import. Rows with a blank part
        ''' number are dropped, and the rest are copied by header name into the CreateDataTable
        ''' layout and given new sequential lngID values. Nothing is written to the database here.
        ''' </summary>
        Private Sub btnLoadFile_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnLoadFile.Click
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim strFileName As String
                Dim dsImport As DataSet
                Dim openDlg As New Microsoft.Win32.OpenFileDialog()

                If openDlg.ShowDialog Then
                    Cursor = Input.Cursors.Wait
                    strFileName = openDlg.FileName()

                    Dim RowCount As Integer = 0
                    Dim data As DataTable
                    'Create new dataset
                    dsImport = New DataSet
                    ' The sheet from ExportExcelToDataTable becomes Tables(0). The loop below
                    ' indexes its columns by header name, so a sheet lacking any of the ten named
                    ' headers makes the row indexer throw, and the outer catch shows that error.
                    dsImport.Tables.Add(ExportExcelToDataTable(strFileName, True))
                    data = CreateDataTable()
                    If Not dsImport Is Nothing And dsImport.Tables(0).Rows.Count > 0 Then
                        For Each item As DataRow In dsImport.Tables(0).Rows
                            ' Both tests are needed: DBNull fails the first, and text made only of
                            ' spaces fails the second.
                            If Not IsDBNull(item("strPartNumber")) AndAlso Not String.IsNullOrWhiteSpace(item("strPartNumber")) Then
                                Dim dr1 As DataRow = data.NewRow()
                                RowCount = RowCount + 1
                                ' Row numbers are reassigned rather than taken from the sheet. For
                                ' example, if sheet rows 1 to 3 have the part numbers "A", blank
                                ' and "C", they get lngID 1 and 2.
                                dr1.Item("lngID") = RowCount
                                dr1.Item("strPartNumber") = item("strPartNumber")
                                dr1.Item("strDesc") = item("strDesc")
                                dr1.Item("strBinCode") = item("strBinCode")
                                dr1.Item("strBinDesc") = item("strBinDesc")
                                dr1.Item("bitAllowed") = item("bitAllowed")
                                dr1.Item("bitPickingBin") = item("bitPickingBin")
                                dr1.Item("bitReceivingBin") = item("bitReceivingBin")
                                dr1.Item("bitProductionBin") = item("bitProductionBin")
                                dr1.Item("bitStockingBin") = item("bitStockingBin")
                                dr1.Item("decMaximumQty") = item("decMaximumQty")
                                data.Rows.Add(dr1)
                            End If
                        Next
                    End If

                    ' The grid is bound before the header checks, so the copied rows stay visible
                    ' even when a check below throws.
                    dgDetails.ItemsSource = data

                    ' These checks read the column names of data, whose names and order come from
                    ' CreateDataTable.
                    If data.Columns.Count = 0 Then
                        Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
                    Else
                        If StrComp("strPartNumber", data.Columns(1).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("strDesc", data.Columns(2).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(Description): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("strBinCode", data.Columns(3).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(Bin Code): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("strBinDesc", data.Columns(4).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(Bin Description): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("bitAllowed", data.Columns(5).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(Allowed): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("bitPickingBin", data.Columns(6).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(PickingBin): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("bitReceivingBin", data.Columns(7).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(ReceivingBin): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("bitProductionBin", data.Columns(8).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(ProductionBin): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("bitStockingBin", data.Columns(9).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(StockingBin): Import file is missing header (top row) and is therefore rejected.")
                        End If
                        If StrComp("decMaximumQty", data.Columns(10).ColumnName, CompareMethod.Text) <> 0 Then
                            Throw New ImportArgumentException("(Maxiumum Level): Import file is missing header (top row) and is therefore rejected.")
                        End If
                    End If
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, parentForm, False)
            Finally
                Try
                    Me.Cursor = Input.Cursors.Arrow
                    If Not cn.State = ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End Sub

        ''' <summary>
        ''' Loads the workbook into a C1FlexGrid with fixed cells included, so the header row lands
        ''' in grid row 0 where C1FlexGridToDataSet expects it.
        ''' </summary>
        Public Shared Function ImportExcelXLS(ByVal FileName As String, ByVal hasHeaders As Boolean) As DataSet
            Dim xdata As New C1.Win.C1FlexGrid.C1FlexGrid
            xdata.LoadExcel(FileName, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            Return C1FlexGridToDataSet(xdata)
        End Function

        ''' <summary>
        ''' Turns a flex grid into a one-table DataSet. Row 0 supplies the column names and every
        ''' later row becomes a data row. An empty grid still yields a DataSet holding one empty
        ''' table.
        ''' </summary>
        Public Shared Function C1FlexGridToDataSet(ByVal c1flexImport As C1.Win.C1FlexGrid.C1FlexGrid) As DataSet
            Dim xData As New DataTable() 'DataTable to add to DataSet
            Dim xDS As New DataSet 'DataSet you returned

            If c1flexImport.Cols.Count > 0 Then
                'Set DataTable columns
                For i As Integer = 0 To c1flexImport.Cols.Count - 1
                    ' A header cell that compares equal to String.Empty adds no column. Two header
                    ' cells with the same text make Columns.Add throw, because a DataTable rejects
                    ' duplicate column names.
                    If c1flexImport.Rows(0)(i) <> String.Empty Then
                        xData.Columns.Add(c1flexImport.Rows(0)(i))
                    End If
                Next
            End If

            'Set DataTable rows
            If c1flexImport.Rows.Count > 0 Then
                ' Starting at 1 skips the header row. For example, a grid with 4 rows (1 header
                ' and 3 data rows) gives a table with 3 rows, each filled by position for as many
                ' columns as the table has.
                For row As Integer = 1 To c1flexImport.Rows.Count - 1
                    Dim dr As DataRow = xData.NewRow
                    For idx As Integer = 0 To xData.Columns.Count - 1
                        dr(idx) = c1flexImport.Rows(row)(idx)
                    Next
                    xData.Rows.Add(dr)
                Next
            End If
            'Add Datatable to DataSet and return
            xDS.Tables.Add(xData)
            Return xDS
        End Function

        Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnImport.Click
            ImportInventoryBinLocation()
        End Sub

        ''' <summary>
        ''' Writes the grid rows for the selected location in one transaction, in three passes: it
        ''' first checks that each row with a part number has a bin code and bin description, then
        ''' adds or updates the bins and part/bin links, and finally adjusts the allowed and default
        ''' flags. The first failure stops the whole import, and the final message reports the
        ''' Updated and Added counts.
        ''' </summary>
        Private Sub ImportInventoryBinLocation()
            Dim cntVisible As Integer
            Dim cntLine As Integer
            ' Import needs at least one visible row and at least two columns before it asks for
            ' confirmation.
            If Not (dgDetails.VisibleRowCount < 1 Or dgDetails.Columns.Count <= 1) Then
                If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?" _
                     , System.Windows.Forms.Application.ProductName, MessageBoxButton.YesNo, MessageBoxImage.Question) = MessageBoxResult.Yes Then
                    For cntVisible = 0 To dgDetails.Columns.Count - 1
                        For cntLine = 0 To dgDetails.VisibleRowCount - 1
                            dgDetails.GetCellValue(cntLine, CStr(cntVisible))
                        Next cntLine
                    Next cntVisible
                    ' This check pass runs before any database work, so a missing bin code or
                    ' description stops the import with nothing written.
                    Try
                        For cntLine = 0 To dgDetails.VisibleRowCount - 1
                            If Not IsDBNull(dgDetails.GetCellValue(cntLine, strPartNumber)) AndAlso Not String.IsNullOrWhiteSpace(dgDetails.GetCellValue(cntLine, strPartNumber)) Then
                                ' The line number shown is one-based. For example, a blank bin
                                ' code on grid row index 4 is reported as "Line(5)".
                                If IsDBNull(dgDetails.GetCellValue(cntLine, strBinCode)) OrElse String.IsNullOrWhiteSpace(dgDetails.GetCellValue(cntLine, strBinCode)) Then
                                    MessageBox.Show("Please Enter the Bin Code on Line(" & (cntLine + 1).ToString & ").", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                    Exit Sub
                                End If
                                If IsDBNull(dgDetails.GetCellValue(cntLine, strBinDesc)) OrElse String.IsNullOrWhiteSpace(dgDetails.GetCellValue(cntLine, strBinDesc)) Then
                                    MessageBox.Show("Please Enter the Bin Description on Line(" & (cntLine + 1).ToString & ").", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                    Exit Sub
                                End If
                            End If
                        Next cntLine
                    Catch ex As Exception
                        ErrorDialog.Show(ex, parentForm, False)
                        Exit Sub
                    End Try

                    ' Every command below joins myTrans, so a failed row rolls back bins and links
                    ' already written for earlier rows.
                    Dim myTrans As SqlTransaction = Nothing
                    Dim cntUpdated As Integer = 0
                    Dim cntAdded As Integer = 0
                    Try
                        ' Becomes True after the first row whose part exists in tblInv. It decides
                        ' whether the single-bin pass or the default-cleanup pass runs after the
                        ' loop.
                        Dim bln_bitAllowed As Boolean = False
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        myTrans = cn.BeginTransaction
                        For cntLine = 0 To dgDetails.VisibleRowCount - 1
                            ' Rows whose part number is DBNull or trims to nothing are skipped, as
                            ' in the check pass.
                            If Not IsDBNull(dgDetails.GetCellValue(cntLine, strPartNumber)) AndAlso Len(CStr(dgDetails.GetCellValue(cntLine, strPartNumber)).Trim) > 0 Then
                                Dim cmdInv As SqlCommand
                                cmdInv = New SqlCommand("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn, myTrans)
                                cmdInv.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDetails.GetCellValue(cntLine, strPartNumber)))
                                ' A part number with no tblInv row ends the import at that row,
                                ' before anything is written for it.
                                If cmdInv.ExecuteScalar > 0 Then
                                    If Not bln_bitAllowed Then
                                        bln_bitAllowed = True
                                    End If
                                    Dim cmdInv2 As SqlCommand
                                    cmdInv2 = New SqlCommand("SELECT strPartNumber FROM tblInv WHERE strPartNumber = @SQstrPartNumber", cn, myTrans)
                                    cmdInv2.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDetails.GetCellValue(cntLine, strPartNumber)))
                                    ' The part number is read back from tblInv, and the
                                    ' tblInvExtBin commands below use that stored value rather
                                    ' than the grid text.
                                    Dim strOPN As String = cmdInv2.ExecuteScalar
                                    ' The bin is keyed by location and bin code. An existing bin
                                    ' only gets its description replaced, and its flags and
                                    ' capacity stay as they are.
                                    Dim cmdUpd As New SqlCommand("UPDATE tblInvLocBin SET strDescription = @SQstrDescription WHERE strLocName = @SQstrLocName AND strBinCode = @SQstrBinCode", cn, myTrans)
                                    cmdUpd.Parameters.AddWithValue("@SQstrBinCode", CStr(dgDetails.GetCellValue(cntLine, strBinCode)))
                                    cmdUpd.Parameters.AddWithValue("@SQstrDescription", CStr(dgDetails.GetCellValue(cntLine, strBinDesc)))
                                    cmdUpd.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                                    ' When no bin matched, a new one is inserted with zero
                                    ' capacity and every flag off.
                                    If cmdUpd.ExecuteNonQuery = 0 Then
                                        Dim cmdAdd As New SqlCommand("INSERT INTO tblInvLocBin(strLocName, strBinCode, strDescription, decCapacity, strCapacityUnit, bitPickingBin, bitInactive, bitReceivingBin, bitProductionBin, " _
                                                                    & "bitStockingBin) VALUES (@SQstrLocName, @SQstrBinCode, @SQstrDescription, 0.00, 0, 0, 0, 0, 0, 0)", cn, myTrans)
                                        cmdAdd.Parameters.AddWithValue("@SQstrBinCode", CStr(dgDetails.GetCellValue(cntLine, strBinCode)))
                                        cmdAdd.Parameters.AddWithValue("@SQstrDescription", CStr(dgDetails.GetCellValue(cntLine, strBinDesc)))
                                        cmdAdd.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                                        cmdAdd.ExecuteNonQuery()
                                    End If
                                    ' The link is matched through its bin's code and location.
                                    ' SELECT @@ROWCOUNT returns the number of rows the UPDATE
                                    ' changed, so the Updated total counts rows changed in the
                                    ' database, not grid lines.
                                    Dim cmdExt As New SqlCommand("UPDATE tblInvExtBin " _
                                                               & "SET decMaximumQty = @SQdecMaximumQty, bitAllowed = @SQbitAllowed " _
                                                               & "From tblInvExtBin " _
                                                               & "INNER JOIN tblInvLocBin ON tblInvExtBin.strLocName=tblInvLocBin.strLocName AND tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                                                               & "WHERE strPartNumber = @SQstrPartNumber AND strBinCode = @SQstrBinCode And tblInvExtBin.strLocName = @SQstrLocName; " _
                                                               & "SELECT @@ROWCOUNT", cn, myTrans)
                                    cmdExt.Parameters.AddWithValue("@SQstrBinCode", CStr(dgDetails.GetCellValue(cntLine, strBinCode)))
                                    cmdExt.Parameters.AddWithValue("@SQstrPartNumber", strOPN)
                                    ' CDec and CBool throw on a DBNull cell, so a blank maximum
                                    ' quantity or allowed value rolls back the whole import
                                    ' through the general catch.
                                    cmdExt.Parameters.AddWithValue("@SQdecMaximumQty", CDec(dgDetails.GetCellValue(cntLine, decMaximumQty)))
                                    cmdExt.Parameters.AddWithValue("@SQbitAllowed", CBool(dgDetails.GetCellValue(cntLine, bitAllowed)))
                                    cmdExt.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                                    Dim intAffected As Integer = cmdExt.ExecuteScalar()
                                    cntUpdated += intAffected
                                    ' With no existing link, one is inserted using the bin's lngID
                                    ' looked up from tblInvLocBin, which the previous step
                                    ' guarantees exists. On-hand, available and allocated start at
                                    ' zero and bitDefault at 0.
                                    If intAffected = 0 Then
                                        Dim cmdAdd As New SqlCommand("INSERT INTO tblInvExtBin (" _
                                                             & "strPartNumber," _
                                                             & "strLocName," _
                                                             & "lngBinID," _
                                                             & "decAvail," _
                                                             & "decAlloc," _
                                                             & "decOnHand," _
                                                             & "decMaximumQty," _
                                                             & "bitAllowed," _
                                                             & "bitDefault" _
                                                             & ") SELECT @SQstrPartNumber," _
                                                             & "@SQstrLocName," _
                                                             & "lngID," _
                                                             & "0.00," _
                                                             & "0.00," _
                                                             & "0.00," _
                                                             & "@SQdecMaximumQty," _
                                                             & "@SQbitAllowed," _
                                                             & "0 " _
                                                             & "FROM tblInvLocBin " _
                                                             & "WHERE strLocName=@SQstrLocName " _
                                                             & "AND strBinCode=@SQstrBinCode", cn, myTrans)
                                        cmdAdd.Parameters.AddWithValue("@SQstrBinCode", CStr(dgDetails.GetCellValue(cntLine, strBinCode)))
                                        cmdAdd.Parameters.AddWithValue("@SQstrPartNumber", strOPN)
                                        cmdAdd.Parameters.AddWithValue("@SQdecMaximumQty", CDec(dgDetails.GetCellValue(cntLine, decMaximumQty)))
                                        cmdAdd.Parameters.AddWithValue("@SQbitAllowed", CBool(dgDetails.GetCellValue(cntLine, bitAllowed)))
                                        cmdAdd.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                                        cmdAdd.ExecuteNonQuery()
                                        cntAdded += 1
                                    End If
                                    ' Counts the part's links at this location that are already
                                    ' marked default, so that the first imported bin becomes the
                                    ' default only when no default exists yet.
                                    Dim cmdIsDefault As New SqlCommand("SELECT COUNT(lngBinId) FROM tblInvExtBin " _
                                                                     & "INNER JOIN tblInvLocBin ON tblInvExtBin.strLocName=tblInvLocBin.strLocName AND tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                                                                     & "WHERE tblInvExtBin.strLocName = @SQLoc " _
                                                                     & "AND bitDefault = 1 " _
                                                                     & "AND tblInvExtBin.strPartNumber = @SQstrPartNumber", cn, myTrans)
                                    cmdIsDefault.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDetails.GetCellValue(cntLine, strPartNumber)))
                                    cmdIsDefault.Parameters.AddWithValue("@SQLoc", cboLocation.SelectedItem)
                                    Dim intCount As Long = cmdIsDefault.ExecuteScalar()
                                    ' For example, if part P is imported into bins A and B at a
                                    ' location with no default, row A sets A as default, and row B
                                    ' then finds a count of 1 and leaves A as it is.
                                    If intCount = 0 Then
                                        Dim cmdMakeDefault As New SqlCommand("UPDATE tblInvExtBin " _
                                                                            & "SET bitDefault = 1 " _
                                                                           & "From tblInvExtBin " _
                                                                           & "INNER JOIN tblInvLocBin ON tblInvExtBin.strLocName=tblInvLocBin.strLocName AND tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                                                                           & "WHERE strPartNumber = @SQstrPartNumber AND strBinCode = @SQstrBinCode And tblInvExtBin.strLocName = @SQstrLocName", cn, myTrans)
                                        cmdMakeDefault.Parameters.AddWithValue("@SQstrBinCode", CStr(dgDetails.GetCellValue(cntLine, strBinCode)))
                                        cmdMakeDefault.Parameters.AddWithValue("@SQstrPartNumber", strOPN)
                                        cmdMakeDefault.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                                        cmdMakeDefault.ExecuteNonQuery()
                                    End If
                                Else
                                    ' Exit Sub inside the Try still runs the Finally below. Commit
                                    ' is never reached, so the connection is closed with the
                                    ' transaction uncommitted and no success message appears.
                                    MessageBox.Show("Part Number not found on row : " + CStr(cntLine + 1) + vbNewLine + "Import Cancelled", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                                    Exit Sub
                                End If
                            End If
                        Next cntLine
                        ' Runs only when at least one part was found and PL_BinAllow is False. The
                        ' three statements act on every tblInvExtBin row, not only on the selected
                        ' location or the imported parts.
                        If bln_bitAllowed And Not PL_BinAllow Then
                            Dim cmdUpdateAllowed As New SqlCommand("UPDATE tblInvExtBin SET bitAllowed = bitDefault " _
                                                                    & "FROM (SELECT strPartNumber, strLocName, lngBinID FROM tblInvExtBin WHERE decOnHand <> 0 AND bitAllowed <> bitDefault) Z " _
                                                                    & "WHERE tblInvExtBin.strPartNumber = Z.strPartNumber AND tblInvExtBin.strLocName = Z.strLocName " _
                                                                        & "AND tblInvExtBin.lngBinID = Z.lngBinID", cn, myTrans)
                            ' First, links with a nonzero on-hand quantity whose allowed flag
                            ' differs from their default flag are reset to the default flag, and
                            ' the message appears only if any row changed.
                            If cmdUpdateAllowed.ExecuteNonQuery() > 0 Then
                                MessageBox.Show("Multiple Bins per Item is Inactive – A bin Location has already been assigned to Items that contain On Hand Quantities and will not be changed.", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                            End If
                            ' Next, for each part and location with more than one allowed link,
                            ' all of that pair's links get allowed copied from default. For
                            ' example, bin A (allowed 1, default 1) and bin B (allowed 1, default
                            ' 0) end with only A allowed.
                            Dim cmdSelectAllowed As New SqlCommand("UPDATE tblInvExtBin SET bitAllowed = bitDefault " _
                                                                    & "FROM (SELECT strPartNumber, strLocName FROM tblInvExtBin WHERE bitAllowed = 1 GROUP BY strPartNumber, strLocName HAVING COUNT(bitAllowed) > 1) Z " _
                                                                    & "WHERE tblInvExtBin.strPartNumber = Z.strPartNumber AND tblInvExtBin.strLocName = Z.strLocName", cn, myTrans)
                            cmdSelectAllowed.ExecuteNonQuery()
                            ' Last, default is copied from allowed wherever the two still differ,
                            ' so after this pass the two flags match on every row.
                            Dim cmdSelectDefault As New SqlCommand("UPDATE tblInvExtBin SET bitDefault = bitAllowed " _
                                                                  & "FROM (SELECT strPartNumber, strLocName, lngBinID FROM tblInvExtBin WHERE bitAllowed <> bitDefault) Z " _
                                                                  & "WHERE tblInvExtBin.strPartNumber = Z.strPartNumber AND tblInvExtBin.strLocName = Z.strLocName " _
                                                                      & "AND tblInvExtBin.lngBinID = Z.lngBinID", cn, myTrans)
                            cmdSelectDefault.ExecuteNonQuery()
                        End If
                        ' This condition is the exact negation of the one above, so each import
                        ' runs either the single-bin pass or this default cleanup, never both.
                        If Not (bln_bitAllowed And Not PL_BinAllow) Then
                            For cntLine = 0 To dgDetails.VisibleRowCount - 1
                                If Not IsDBNull(dgDetails.GetCellValue(cntLine, strPartNumber)) AndAlso Len(CStr(dgDetails.GetCellValue(cntLine, strPartNumber)).Trim) > 0 Then
                                    ' The LEFT JOIN with the IS NULL test finds this part's links
                                    ' at the selected location whose bin no longer exists in
                                    ' tblInvLocBin, and clears their default flag.
                                    Dim cmdNoDefault As New SqlCommand("UPDATE tblInvExtBin SET bitDefault = 0 " _
                                                                        & "From tblInvExtBin " _
                                                                        & "LEFT JOIN tblInvLocBin ON tblInvExtBin.strLocName=tblInvLocBin.strLocName AND tblInvExtBin.lngBinID = tblInvLocBin.lngID " _
                                                                        & "WHERE strPartNumber = @SQstrPartNumber " _
                                                                            & "And tblInvExtBin.strLocName = @SQstrLocName " _
                                                                            & "AND tblInvLocBin.strLocName is null " _
                                                                            & "AND bitDefault = 1", cn, myTrans)
                                    cmdNoDefault.Parameters.AddWithValue("@SQstrPartNumber", CStr(dgDetails.GetCellValue(cntLine, strPartNumber)))
                                    cmdNoDefault.Parameters.AddWithValue("@SQstrLocName", cboLocation.SelectedItem)
                                    cmdNoDefault.ExecuteNonQuery()
                                End If
                            Next cntLine
                        End If
                        ' myTrans is cleared after Commit so that an exception raised later in
                        ' this block does not try to roll back a committed transaction.
                        myTrans.Commit()
                        myTrans = Nothing
                        result = System.Windows.Forms.DialogResult.OK
                        MainForm.RefreshAllForms()
                    Catch ex As SqlException When ex.Number = 547
                        Try
                            If myTrans IsNot Nothing Then myTrans.Rollback()
                        Catch
                        End Try
                        MessageBox.Show("Part Number / Bin Code not found on row: " + CStr(cntLine + 1) + vbNewLine + "Import Cancelled", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Exit Sub
                    Catch ex As SqlException When ex.Number = 8152
                        Try
                            If myTrans IsNot Nothing Then myTrans.Rollback()
                        Catch
                        End Try
                        MessageBox.Show("Text length limit exceeded on row: " + CStr(cntLine + 1) + vbNewLine + "Import Cancelled", System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        Exit Sub
                    Catch ex As Exception
                        ' Rollback errors are swallowed so that the error dialog still shows the
                        ' original exception.
                        Try
                            If myTrans IsNot Nothing Then myTrans.Rollback()
                        Catch
                        End Try
                        ErrorDialog.Show(ex, parentForm, False)
                        Exit Sub
                    Finally
                        ' Runs on every exit from the Try, including the Exit Sub paths, so cn is
                        ' closed whether the import committed or failed.
                        Try
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        Catch
                        End Try
                    End Try
                    ' Reached only after a successful commit, because every failure path above
                    ' exits first. The counts are totals for the whole import.
                    result = System.Windows.Forms.DialogResult.OK
                    MessageBox.Show("Updated: " & CStr(cntUpdated) & " Added: " & CStr(cntAdded), System.Windows.Forms.Application.ProductName, MessageBoxButton.OK, MessageBoxImage.Information)
                End If
            End If
        End Sub

        Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnHome.Click
            clCommon.BackToHome(Me)
        End Sub

        ''' <summary>
        ''' The Delete key removes the focused row unless a text editor is active, in which case it
        ''' edits the cell text. When the last visible row is deleted, a new blank row is added so
        ''' the grid always keeps one row for entry, and e.Handled stops the grid from handling the
        ''' key again.
        ''' </summary>
        Private Sub dgDetails_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles dgDetails.PreviewKeyDown
            If e.Key = Input.Key.Delete AndAlso Not TypeOf tableView1.ActiveEditor Is DevExpress.Xpf.Editors.TextEdit Then
                If dgDetails.VisibleRowCount = 1 Then
                    tableView1.DeleteRow(tableView1.FocusedRowHandle)
                    e.Handled = True
                    tableView1.AddNewRow()
                Else
                    tableView1.DeleteRow(tableView1.FocusedRowHandle)
                    e.Handled = True
                End If
            End If
        End Sub

#End Region

    End Class
End Namespace
