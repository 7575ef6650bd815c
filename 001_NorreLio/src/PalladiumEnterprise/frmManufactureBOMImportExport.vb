' Moves manufacturing bill-of-materials data between the database and Excel files through the
' single grid flxImportExport. Get Data fills the grid from a six-way union over tblManBOM and its
' operation and component tables, and Export saves that grid as a workbook. Load File reads a
' workbook back into the grid after checking its 27 header names against the query's column
' aliases. Import then walks the grid rows inside one transaction, updating or inserting one
' database row per grid row according to its intType value. Column 0 of the grid carries row
' numbers and is kept out of files, while the connection cn is opened and closed by each data
' button. Child rows find their parent BOM by part number, location and revision date, so a
' parent's type 0 row must be imported before its children, which the export's ORDER BY intType
' provides.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The grid flxImportExport is the state every button shares; Import and Export do nothing unless
''' it holds more than the header row and more than the row-number column.
''' </summary>
Public Class frmManufactureBOMImportExport

#Region "** Form events **"

    Private Sub frmManufactureBOMImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows the current company name in the status strip as soon as the form opens.
        tslCoName.Text = PL_CurrentCompanyName

    End Sub

#End Region

#Region "** Toolstrip Buttons **"

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database: the header row comes from the query's column names,
    ''' each result row becomes one grid row, and column 0 is numbered.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click

        ' Created before the Try so that both the Catch and the Finally can close it.
        Dim oProgressDialog As New frmProgressDialog

        Try

            ' Redraw stays off while the grid is filled and is turned back on in Finally, so an
            ' error cannot leave the grid frozen.
            flxImportExport.Redraw = False
            ' One row and one column remain, the header row and the row-number column; every data
            ' column is added again below from the reader's field list.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1

            ' Opened only when not already open, and closed again in Finally whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'progress bar set up
            oProgressDialog.proStatusBar.Value = 0

            ' Sums the row counts of tblManBOM and each of the five child tables to size the
            ' progress bar; when every child row joins to a parent this equals the number of rows
            ' the union below returns. For example, 10 BOMs with 30 operations and 60 component
            ' rows of all kinds give a maximum of 100.
            Dim intProgress As Integer = CInt(New SqlClient.SqlCommand("SELECT COUNT(lngManBOMID) + ISNULL((SELECT COUNT(lngManBOMID) FROM tblManBOMOp),0) + ISNULL((SELECT COUNT(lngManBOMID) FROM tblManBOMCompInv),0) + ISNULL((SELECT COUNT(lngManBOMID) FROM tblManBOMCompLab),0) + ISNULL((SELECT COUNT(lngManBOMID) FROM tblManBOMCompMach),0) + ISNULL((SELECT COUNT(lngManBOMID) FROM tblManBOMCompOverhead),0) FROM tblManBOM", cn).ExecuteScalar())

            oProgressDialog.proStatusBar.Maximum = intProgress
            ' Shown only after Maximum is set, so the bar starts from a known range.
            oProgressDialog.Show()

            Dim oCommand As New SqlClient.SqlCommand("", cn)
            ' Each of the six SELECTs returns the same 27 columns in the same order, padding with
            ' '' or 0 where its table has no such field, and tags its rows with intType 0 to 5:
            ' BOM header, operation, inventory component, labour, machinery and overhead. Labour
            ' and machine codes share strLabMachCode. Overhead rows rebuild the profit center as
            ' its non-empty levels joined by '/', so levels A and B with three empty levels give
            ' 'A/B', which Import matches back to uidCenterID. Ordering by intType first puts
            ' every BOM header ahead of all child rows.
            oCommand.CommandText = "SELECT 0 AS intType, tblManBOM.strPartNumber AS strBOMPartNumber, tblManBOM.strDesc AS strBOMPartDesc, tblManBOM.strLocation AS strBOMLocation, tblManBOM.dteRevDate AS dteBOMRevDate, tblManBOM.decQty AS decBOMQty, tblManBOM.bitInactive AS bitBOMInactive, tblManBOM.bitPrintInv AS bitBOMPrintInv, tblManBOM.bitPrintSO AS bitBOMPrintSO, tblManBOM.bitPrintDN AS bitBOMPrintDN, 0 AS intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, '' AS strWCCode, '' AS strNotes, '' AS strLabMachCode, 0 AS decVariableHours, 0 AS decVariableRate, 0 AS decSetupHours, 0 AS decSetupRate, 0 AS decBreakdownHours, 0 AS decBreakdownRate, '' AS intGLNumber, 0 AS intDept, '' AS strCenter, 0 AS decAmount " & _
                                    "FROM tblManBOM " & _
                                    "UNION ALL " & _
                                    "SELECT 1 AS intType, tblManBOM.strPartNumber AS strBOMPartNumber, '' AS strBOMPartDesc, tblManBOM.strLocation AS strBOMLocation, tblManBOM.dteRevDate AS dteBOMRevDate, 0 AS decBOMQty, tblManBOM.bitInactive AS bitBOMInactive, tblManBOM.bitPrintInv AS bitBOMPrintInv, tblManBOM.bitPrintSO AS bitBOMPrintSO, tblManBOM.bitPrintDN AS bitBOMPrintDN, 0 AS intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, tblManBOMOp.strWCCode, tblManBOMOp.strNotes, '' AS strLabMachCode, 0 AS decVariableHours, 0 AS decVariableRate, 0 AS decSetupHours, 0 AS decSetupRate, 0 AS decBreakdownHours, 0 AS decBreakdownRate, '' AS intGLNumber, 0 AS intDept, '' AS strCenter, 0 AS decAmount " & _
                                    "FROM tblManBOM INNER JOIN tblManBOMOp ON tblManBOM.lngManBOMID = tblManBOMOp.lngManBOMID " & _
                                    "UNION ALL " & _
                                    "SELECT 2 AS intType, tblManBOM.strPartNumber AS strBOMPartNumber, '' AS strBOMPartDesc, tblManBOM.strLocation AS strBOMLocation, tblManBOM.dteRevDate AS dteBOMRevDate, 0 AS decBOMQty, tblManBOM.bitInactive AS bitBOMInactive, tblManBOM.bitPrintInv AS bitBOMPrintInv, tblManBOM.bitPrintSO AS bitBOMPrintSO, tblManBOM.bitPrintDN AS bitBOMPrintDN, tblManBOMCompInv.intLineNo, tblManBOMCompInv.strPartNumber AS strByProdCompInvPartNumber, tblManBOMCompInv.strLocation AS strByProdCompInvLocation, tblManBOMCompInv.decQty AS decByProdCompInvQty, tblManBOMCompInv.strWCCode, '' AS strNotes, '' AS strLabMachCode, 0 AS decVariableHours, 0 AS decVariableRate, 0 AS decSetupHours, 0 AS decSetupRate, 0 AS decBreakdownHours, 0 AS decBreakdownRate, '' AS intGLNumber, 0 AS intDept, '' AS strCenter, 0 AS decAmount " & _
                                    "FROM tblManBOM INNER JOIN tblManBOMCompInv ON tblManBOM.lngManBOMID = tblManBOMCompInv.lngManBOMID " & _
                                    "UNION ALL " & _
                                    "SELECT 3 AS intType, tblManBOM.strPartNumber AS strBOMPartNumber, '' AS strBOMPartDesc, tblManBOM.strLocation AS strBOMLocation, tblManBOM.dteRevDate AS dteBOMRevDate, 0 AS decBOMQty, tblManBOM.bitInactive AS bitBOMInactive, tblManBOM.bitPrintInv AS bitBOMPrintInv, tblManBOM.bitPrintSO AS bitBOMPrintSO, tblManBOM.bitPrintDN AS bitBOMPrintDN, tblManBOMCompLab.intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, tblManBOMCompLab.strWCCode, '' AS strNotes, tblManBOMCompLab.strLabCode AS strLabMachCode, tblManBOMCompLab.decVariableHours, tblManBOMCompLab.decVariableRate, tblManBOMCompLab.decSetupHours, tblManBOMCompLab.decSetupRate, tblManBOMCompLab.decBreakdownHours, tblManBOMCompLab.decBreakdownRate, '' AS intGLNumber, 0 AS intDept, '' AS strCenter, 0 AS decAmount " & _
                                    "FROM tblManBOM INNER JOIN tblManBOMCompLab ON tblManBOM.lngManBOMID = tblManBOMCompLab.lngManBOMID " & _
                                    "UNION ALL " & _
                                    "SELECT 4 AS intType, tblManBOM.strPartNumber AS strBOMPartNumber, '' AS strBOMPartDesc, tblManBOM.strLocation AS strBOMLocation, tblManBOM.dteRevDate AS dteBOMRevDate, 0 AS decBOMQty, tblManBOM.bitInactive AS bitBOMInactive, tblManBOM.bitPrintInv AS bitBOMPrintInv, tblManBOM.bitPrintSO AS bitBOMPrintSO, tblManBOM.bitPrintDN AS bitBOMPrintDN, tblManBOMCompMach.intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, tblManBOMCompMach.strWCCode, '' AS strNotes, tblManBOMCompMach.strMachCode AS strLabMachCode, tblManBOMCompMach.decVariableHours, tblManBOMCompMach.decVariableRate, tblManBOMCompMach.decSetupHours, tblManBOMCompMach.decSetupRate, tblManBOMCompMach.decBreakdownHours, tblManBOMCompMach.decBreakdownRate, '' AS intGLNumber, 0 AS intDept, '' AS strCenter, 0 AS decAmount " & _
                                    "FROM tblManBOM INNER JOIN tblManBOMCompMach ON tblManBOM.lngManBOMID = tblManBOMCompMach.lngManBOMID " & _
                                    "UNION ALL " & _
                                    "SELECT 5 AS intType, tblManBOM.strPartNumber AS strBOMPartNumber, '' AS strBOMPartDesc, tblManBOM.strLocation AS strBOMLocation, tblManBOM.dteRevDate AS dteBOMRevDate, 0 AS decBOMQty, tblManBOM.bitInactive AS bitBOMInactive, tblManBOM.bitPrintInv AS bitBOMPrintInv, tblManBOM.bitPrintSO AS bitBOMPrintSO, tblManBOM.bitPrintDN AS bitBOMPrintDN, tblManBOMCompOverhead.intLineNo, '' AS strByProdCompInvPartNumber, '' AS strByProdCompInvLocation, 0 AS decByProdCompInvQty, tblManBOMCompOverhead.strWCCode, '' AS strNotes, '' AS strLabMachCode, 0 AS decVariableHours, 0 AS decVariableRate, 0 AS decSetupHours, 0 AS decSetupRate, 0 AS decBreakdownHours, 0 AS decBreakdownRate, tblManBOMCompOverhead.intGLNumber, ISNULL(tblManBOMCompOverhead.intDept,0) AS intDept, ISNULL(tblCenters.strLvl1,'') + CASE WHEN ISNULL(tblCenters.strLvl2,'') = '' THEN '' ELSE '/' + tblCenters.strLvl2 END + CASE WHEN ISNULL(tblCenters.strLvl3,'') = '' THEN '' ELSE '/' + tblCenters.strLvl3 END + CASE WHEN ISNULL(tblCenters.strLvl4,'') = '' THEN '' ELSE '/' + tblCenters.strLvl4 END + CASE WHEN ISNULL(tblCenters.strLvl5,'') = '' THEN '' ELSE '/' + tblCenters.strLvl5 END AS strCenter, tblManBOMCompOverhead.decAmount " & _
                                    "FROM tblManBOM INNER JOIN tblManBOMCompOverhead ON tblManBOM.lngManBOMID = tblManBOMCompOverhead.lngManBOMID LEFT JOIN tblCenters ON tblManBOMCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
                                    "ORDER BY intType, tblManBOM.strPartNumber, tblManBOM.dteRevDate, tblManBOM.strLocation, strByProdCompInvPartNumber, strWCCode, intLineNo, strByProdCompInvLocation, strLabMachCode, intGLNumber"

            Using oDatareader As SqlClient.SqlDataReader = oCommand.ExecuteReader()

                ' Grid column i takes field i-1 because column 0 is reserved for the row number;
                ' btnLoadFile_Click's header checks and every column index in btnImport_Click use
                ' the same offset.
                For i As Integer = 1 To oDatareader.FieldCount

                    flxImportExport.Cols.Add()
                    ' The header cell holds the query alias, such as intType or decAmount, which
                    ' is exactly what a loaded file is later required to contain.
                    flxImportExport(0, i) = oDatareader.GetName(i - 1)

                    'align the numeric column headers
                    Select Case i - 1
                        ' Field indexes of the numeric columns: 0 intType, 5 decBOMQty, 10
                        ' intLineNo, 13 decByProdCompInvQty, 17 to 22 the hours and rates, 24
                        ' intDept and 26 decAmount; their headers are right-aligned.
                        Case 0, 5, 10, 13, 17, 18, 19, 20, 21, 22, 24, 26
                            flxImportExport.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter

                        ' Field 4 is dteBOMRevDate, so grid column 5 is typed as a date.
                        Case 4
                            flxImportExport.Cols(i).DataType = GetType(System.DateTime)

                    End Select

                Next

                While oDatareader.Read

                    'update the progress bar
                    oProgressDialog.proStatusBar.Value += 1
                    ' The label shows progress as a count against the maximum, for example
                    ' "Reading BOM Items (25) of (100)".
                    oProgressDialog.lblStatus.Text = "Reading BOM Items (" & oProgressDialog.proStatusBar.Value & ") of (" & oProgressDialog.proStatusBar.Maximum & ")"
                    ' DoEvents lets the progress dialog repaint while this loop runs on the UI
                    ' thread.
                    Application.DoEvents()

                    Dim oRow As C1.Win.C1FlexGrid.Row = flxImportExport.Rows.Add
                    ' The row index doubles as the displayed row number, so the first data row
                    ' shows 1.
                    oRow.Item(0) = oRow.Index 'method for adding the row number

                    For i As Integer = 1 To oDatareader.FieldCount
                        ' Values are copied as returned, including the query's '' and 0 padding,
                        ' so an exported file carries every column for every row type.
                        oRow.Item(i) = oDatareader.Item(i - 1)
                    Next

                End While

                oDatareader.Close()

            End Using

        Catch ex As Exception
            ' On failure the dialog is closed and the error reported; Finally then restores redraw
            ' and closes the connection.
            oProgressDialog.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally

            flxImportExport.Redraw = True
            oProgressDialog.Close()

            Try
                ' Errors from closing are swallowed so they cannot replace the message already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Saves the visible grid to an .xlsx file chosen by the user, with the header row but without
    ''' the row-number column.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        ' There is nothing to export when only the header row or only the row-number column
        ' exists.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        Try

            'the row number column shouldn't get exported
            flxImportExport.Cols.Fixed = 0
            ' Unfixing and hiding column 0 keeps it out of the file, because SaveExcel below
            ' writes visible columns only; Finally restores it, even when the dialog is cancelled,
            ' since Exit Sub inside a Try still runs Finally.
            flxImportExport.Cols(0).Visible = False

            ' Suggests the form caption as the file name, so a caption X gives X.xlsx.
            sfdExcel.FileName = Me.Text & ".xlsx"

            If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strFileName As String = sfdExcel.FileName

            If Len(strFileName) = 0 Then Exit Sub

            ' IncludeFixedCells writes the fixed header row 0, so the sheet's first row holds the
            ' field names that btnLoadFile_Click later requires; the sheet is named after the form
            ' caption.
            flxImportExport.SaveExcel(strFileName, Me.Text, C1.Win.C1FlexGrid.FileFlags.VisibleOnly Or C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
        End Try


    End Sub

    ''' <summary>
    ''' Replaces the grid with a workbook chosen by the user, then verifies that its header row
    ''' matches the 27 columns Get Data produces and removes any columns after them.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click

        Try

            ' The grid is emptied before the dialog opens, so cancelling leaves an empty grid that
            ' Import and Export both refuse.
            flxImportExport.Rows.Count = 1
            ' With no columns and none fixed, LoadExcel puts the sheet's first column into grid
            ' column 0; the row-number column is inserted in front of it afterwards.
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strFileName As String = ofdExcel.FileName

            If Len(strFileName) = 0 Then Exit Sub

            ' IncludeFixedCells loads the sheet's first row into header row 0, where the name
            ' checks below look for it.
            flxImportExport.LoadExcel(strFileName, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            ' Inserting at 0 shifts the loaded data to columns 1 onward, matching the layout Get
            ' Data produces.
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24
            flxImportExport.Rows(0).Height = -1 'Auto sizes the rows
            'Because Excel header does not start on row 0
            For i As Integer = 1 To flxImportExport.Rows.Count - 1

                ' Numbers the data rows 1, 2, 3 and so on in column 0, the same way Get Data does.
                flxImportExport.Item(i, 0) = i
                flxImportExport.Rows(i).Height = -1 'Auto sizes the rows

            Next

            'Check the columns names are correct
            If flxImportExport.Cols.Count <= 1 Then Throw New Settings.ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            ' A column count of 1 at the blank-sheet check means only the inserted row-number
            ' column exists. Each header is then compared case-insensitively with the alias of
            ' field n-1 in grid column n, so intType must sit in column 1 and decAmount in column
            ' 27; the first mismatch throws and the Catch clears the grid.
            If StrComp("intType", flxImportExport.Item(0, 1), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Type): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBOMPartNumber", flxImportExport.Item(0, 2), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBOMPartDesc", flxImportExport.Item(0, 3), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Part Description): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strBOMLocation", flxImportExport.Item(0, 4), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("dteBOMRevDate", flxImportExport.Item(0, 5), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Revision Date): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decBOMQty", flxImportExport.Item(0, 6), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("bitBOMInactive", flxImportExport.Item(0, 7), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Inactive): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("bitBOMPrintInv", flxImportExport.Item(0, 8), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Print Invoice): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("bitBOMPrintSO", flxImportExport.Item(0, 9), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Print Sales Order): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("bitBOMPrintDN", flxImportExport.Item(0, 10), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(BOM Print Delivery Note): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("intLineNo", flxImportExport.Item(0, 11), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Line Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strByProdCompInvPartNumber", flxImportExport.Item(0, 12), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(By Product / Component Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strByProdCompInvLocation", flxImportExport.Item(0, 13), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(By Product / Component Location): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decByProdCompInvQty", flxImportExport.Item(0, 14), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(By Product / Component Quantity): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strWCCode", flxImportExport.Item(0, 15), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Work Centre): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strNotes", flxImportExport.Item(0, 16), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Notes): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strLabMachCode", flxImportExport.Item(0, 17), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Labour / Machinery Code): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decVariableHours", flxImportExport.Item(0, 18), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Variable Hours): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decVariableRate", flxImportExport.Item(0, 19), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Variable Rate): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decSetupHours", flxImportExport.Item(0, 20), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Setup Hours): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decSetupRate", flxImportExport.Item(0, 21), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Setup Rate): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decBreakdownHours", flxImportExport.Item(0, 22), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Breakdown Hours): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decBreakdownRate", flxImportExport.Item(0, 23), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Breakdown Rate): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("intGLNumber", flxImportExport.Item(0, 24), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(GL Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("intDept", flxImportExport.Item(0, 25), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Department): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCenter", flxImportExport.Item(0, 26), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Profit Center): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decAmount", flxImportExport.Item(0, 27), vbTextCompare) <> 0 Then Throw New Settings.ImportArgumentException("(Amount): Import file is missing header (top row) and is therefore rejected.")

            'Remove any extra columns
            For intLoop As Integer = flxImportExport.Cols.Count - 1 To 28 Step -1

                ' Columns past 27 are removed from the last one backward, so each removal leaves
                ' the indexes still to visit unchanged; a sheet with 30 grid columns loses columns
                ' 29 and 28.
                flxImportExport.Cols.Remove(intLoop)

            Next

        Catch ex As Exception
            ' Any failure leaves one row and one fixed column, which the guards in Import and
            ' Export treat as an empty grid.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the grid rows to the database in one transaction, updating a matching record or
    ''' inserting a new one, and reports how many of each; a failing row rolls back the whole
    ''' import.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        ' Declared outside the loops so that the Catch blocks can report the grid row being
        ' processed when a command failed.
        Dim intRow As Integer

        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        ' The import proceeds only on an explicit Yes.
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        'Replace empty cells with empty strings
        For intCol As Integer = 1 To flxImportExport.Cols.Count - 1

            ' Empty cells become "" so the Len and CStr checks below see an empty string rather
            ' than Nothing; column 0 is left alone. An empty string still makes CDec, CDate or
            ' CBool throw, which the general Catch reports after rolling back.
            For intRow = 1 To flxImportExport.Rows.Count - 1

                If flxImportExport.Item(intRow, intCol) Is Nothing Then
                    flxImportExport.Item(intRow, intCol) = ""
                End If
            Next
        Next

        ' oTrans stays Nothing until BeginTransaction succeeds, which each rollback checks before
        ' using it.
        Dim oTrans As SqlClient.SqlTransaction = Nothing
        Dim intUpdated As Integer = 0
        Dim intAdded As Integer = 0
        Dim oProgressDialog As New frmProgressDialog

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Every command in the loop is bound to this transaction, so the BOM ID lookup sees
            ' BOMs inserted earlier in the same import.
            oTrans = cn.BeginTransaction

            'progress bar set up
            oProgressDialog.proStatusBar.Value = 0
            ' One progress step for each data row, header excluded.
            oProgressDialog.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
            ' These buttons are disabled because DoEvents in the loop still processes clicks, and
            ' reloading the grid mid-import would change the rows being read; Finally re-enables
            ' them.
            btnLoadFile.Enabled = False
            btnGetData.Enabled = False
            oProgressDialog.Show()

            'start at 1 because header is row 0
            For intRow = 1 To flxImportExport.Rows.Count - 1

                'update the progress bar
                oProgressDialog.proStatusBar.Value += 1
                oProgressDialog.lblStatus.Text = "Importing Items (" & oProgressDialog.proStatusBar.Value & ") of (" & oProgressDialog.proStatusBar.Maximum & ")"
                Application.DoEvents()

                ' Rows with a blank type cell are skipped and counted as neither updated nor
                ' added.
                If Len(CStr(flxImportExport.Item(intRow, 1))) > 0 Then

                    'truncate to 50 characters
                    If Len(CStr(flxImportExport.Item(intRow, 1))) > 50 Then flxImportExport.Item(intRow, 1) = CStr(flxImportExport.Item(intRow, 1)).Substring(0, 50)

                    'getting BOMID for all rows other than the BOM itself
                    Dim lngManBOMID As Long = 0

                    ' Child rows of types 1 to 5 find their parent by part number, location and
                    ' revision date in columns 2, 4 and 5. ExecuteScalar returns Nothing when no
                    ' BOM matches, and CLng(Nothing) is 0, so such a row is passed over by the
                    ' lngManBOMID > 0 checks below.
                    If CInt(flxImportExport.Item(intRow, 1)) <> 0 Then

                        Dim cmd As New SqlClient.SqlCommand("SELECT lngManBOMID FROM tblManBOM WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation AND dteRevDate = @SQRevDate", cn, oTrans)
                        cmd.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(intRow, 2)))
                        cmd.Parameters.AddWithValue("@SQLocation", CStr(flxImportExport.Item(intRow, 4)))
                        cmd.Parameters.AddWithValue("@SQRevDate", CDate(flxImportExport.Item(intRow, 5)))
                        lngManBOMID = CLng(cmd.ExecuteScalar)

                    End If

                    ' Each case first tries an UPDATE on the row's key and inserts only when that
                    ' affects no rows, raising intUpdated or intAdded accordingly.
                    Select Case CInt(flxImportExport.Item(intRow, 1))

                        'update or new Manufacture BOM
                        Case 0

                            ' A BOM header is keyed by part number, location and revision date;
                            ' the update also stamps today's date and the current user's name.
                            Dim cmd1 As New SqlClient.SqlCommand("UPDATE tblManBOM SET strDesc = @SQDesc, decQty = @SQQty, bitInactive = @SQInactive, dteSystemDate = @SQdteSystemDate, strUserName = @SQstrUserName, bitPrintInv = @SQPrintInv, bitPrintSO = @SQPrintSO, bitPrintDN = @SQPrintDN WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation AND dteRevDate = @SQRevDate", cn, oTrans)
                            cmd1.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(intRow, 2)))
                            cmd1.Parameters.AddWithValue("@SQDesc", CStr(flxImportExport.Item(intRow, 3)))
                            cmd1.Parameters.AddWithValue("@SQLocation", CStr(flxImportExport.Item(intRow, 4)))
                            cmd1.Parameters.AddWithValue("@SQRevDate", CDate(flxImportExport.Item(intRow, 5)))
                            cmd1.Parameters.AddWithValue("@SQQty", CDec(flxImportExport.Item(intRow, 6)))
                            cmd1.Parameters.AddWithValue("@SQInactive", CBool(flxImportExport.Item(intRow, 7)))
                            cmd1.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                            cmd1.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            cmd1.Parameters.AddWithValue("@SQPrintInv", CBool(flxImportExport.Item(intRow, 8)))
                            cmd1.Parameters.AddWithValue("@SQPrintSO", CBool(flxImportExport.Item(intRow, 9)))
                            cmd1.Parameters.AddWithValue("@SQPrintDN", CBool(flxImportExport.Item(intRow, 10)))
                            ' ExecuteNonQuery returns the affected row count; zero means no BOM
                            ' with this key exists yet.
                            If cmd1.ExecuteNonQuery > 0 Then
                                intUpdated += 1
                            Else
                                ' The new ID is one above the highest lngManBOMID, or 1 on an
                                ' empty table, so a highest ID of 41 gives 42; because it runs
                                ' inside the transaction, later child rows of this import can look
                                ' it up. bitRevision is set false and strFileName is left NULL.
                                Dim oCommand4 As New SqlClient.SqlCommand("INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, dteSystemDate, strUserName, bitRevision, bitPrintInv, bitPrintSO, bitPrintDN, strFileName) VALUES (ISNULL((SELECT MAX(lngManBOMID) FROM tblManBOM),0) + 1, @SQPartNumber, @SQDesc, @SQLocation, @SQRevDate, @SQQty, @SQInactive, @SQdteSystemDate, @SQstrUserName, @SQRevision, @SQPrintInv, @SQPrintSO, @SQPrintDN, @SQstrFileName)", cn, oTrans)
                                oCommand4.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(intRow, 2)))
                                oCommand4.Parameters.AddWithValue("@SQDesc", CStr(flxImportExport.Item(intRow, 3)))
                                oCommand4.Parameters.AddWithValue("@SQLocation", CStr(flxImportExport.Item(intRow, 4)))
                                oCommand4.Parameters.AddWithValue("@SQRevDate", CDate(flxImportExport.Item(intRow, 5)))
                                oCommand4.Parameters.AddWithValue("@SQQty", CDec(flxImportExport.Item(intRow, 6)))
                                oCommand4.Parameters.AddWithValue("@SQInactive", CBool(flxImportExport.Item(intRow, 7)))
                                oCommand4.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                                oCommand4.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                                oCommand4.Parameters.AddWithValue("@SQRevision", False)
                                oCommand4.Parameters.AddWithValue("@SQPrintInv", CBool(flxImportExport.Item(intRow, 8)))
                                oCommand4.Parameters.AddWithValue("@SQPrintSO", CBool(flxImportExport.Item(intRow, 9)))
                                oCommand4.Parameters.AddWithValue("@SQPrintDN", CBool(flxImportExport.Item(intRow, 10)))
                                oCommand4.Parameters.AddWithValue("@SQstrFileName", DBNull.Value)
                                oCommand4.ExecuteNonQuery()
                                intAdded += 1
                            End If

                            'update Manufacture BOM Operation
                        Case 1
                            ' Operation rows are keyed by BOM and work centre from column 15, and
                            ' only the notes in column 16 are updated.
                            If lngManBOMID > 0 Then
                                Dim oCommand8 As New SqlClient.SqlCommand("UPDATE tblManBOMOp SET strNotes = @SQNotes WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode", cn, oTrans)

                                oCommand8.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                oCommand8.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                oCommand8.Parameters.AddWithValue("@SQNotes", CStr(flxImportExport.Item(intRow, 16)))

                                If oCommand8.ExecuteNonQuery > 0 Then
                                    intUpdated += 1
                                Else
                                    Dim oCommand9 As New SqlClient.SqlCommand("INSERT INTO tblManBOMOp (lngManBOMID, strWCCode, strNotes) VALUES (@SQManBOMID, @SQWCCode, @SQNotes)", cn, oTrans)
                                    oCommand9.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                    oCommand9.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                    oCommand9.Parameters.AddWithValue("@SQNotes", CStr(flxImportExport.Item(intRow, 16)))
                                    oCommand9.ExecuteNonQuery()
                                    intAdded += 1
                                End If
                            End If
                            'update Manufacture BOM component inventory
                        Case 2
                            If lngManBOMID > 0 Then
                                ' Inventory component rows are keyed by BOM, work centre and
                                ' component part number from column 12; location and quantity from
                                ' columns 13 and 14 are updated.
                                Dim oCommand7 As New SqlClient.SqlCommand("UPDATE tblManBOMCompInv SET strLocation = @SQLocation, decQty = @SQQty WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND strPartNumber = @SQPartNumber", cn, oTrans)
                                oCommand7.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                oCommand7.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                oCommand7.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(intRow, 12)))
                                oCommand7.Parameters.AddWithValue("@SQLocation", CStr(flxImportExport.Item(intRow, 13)))
                                oCommand7.Parameters.AddWithValue("@SQQty", CDec(flxImportExport.Item(intRow, 14)))
                                If oCommand7.ExecuteNonQuery > 0 Then
                                    intUpdated += 1
                                Else
                                    Dim oCommand10 As New SqlClient.SqlCommand("INSERT INTO tblManBOMCompInv VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompInv WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode),0) + 1, @SQPartNumber, @SQLocation, @SQQty, ISNULL((SELECT INV.strDesc FROM tblInv INV WHERE INV.strPartNumber = @SQPartNumber), ''))", cn, oTrans)
                                    oCommand10.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                    oCommand10.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                    oCommand10.Parameters.AddWithValue("@SQPartNumber", CStr(flxImportExport.Item(intRow, 12)))
                                    oCommand10.Parameters.AddWithValue("@SQLocation", CStr(flxImportExport.Item(intRow, 13)))
                                    oCommand10.Parameters.AddWithValue("@SQQty", CDec(flxImportExport.Item(intRow, 14)))
                                    oCommand10.ExecuteNonQuery()
                                    intAdded += 1
                                End If
                            End If
                            'update Manufacture BOM component labour
                        Case 3
                            If lngManBOMID > 0 Then

                                ' Labour rows are keyed by BOM, work centre and labour code from
                                ' column 17; the six hours and rates in columns 18 to 23 are
                                ' updated.
                                Dim oCommand1 As New SqlClient.SqlCommand("UPDATE tblManBOMCompLab SET decVariableHours = @SQVariableHours, decVariableRate = @SQVariableRate, decSetupHours = @SQSetupHours, decSetupRate = @SQSetupRate, decBreakdownHours = @SQBreakdownHours, decBreakdownRate = @SQBreakdownRate WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND strLabCode = @SQLabCode", cn, oTrans)
                                oCommand1.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                oCommand1.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                oCommand1.Parameters.AddWithValue("@SQLabCode", CStr(flxImportExport.Item(intRow, 17)))
                                oCommand1.Parameters.AddWithValue("@SQVariableHours", CDec(flxImportExport.Item(intRow, 18)))
                                oCommand1.Parameters.AddWithValue("@SQVariableRate", CDec(flxImportExport.Item(intRow, 19)))
                                oCommand1.Parameters.AddWithValue("@SQSetupHours", CDec(flxImportExport.Item(intRow, 20)))
                                oCommand1.Parameters.AddWithValue("@SQSetupRate", CDec(flxImportExport.Item(intRow, 21)))
                                oCommand1.Parameters.AddWithValue("@SQBreakdownHours", CDec(flxImportExport.Item(intRow, 22)))
                                oCommand1.Parameters.AddWithValue("@SQBreakdownRate", CDec(flxImportExport.Item(intRow, 23)))
                                If oCommand1.ExecuteNonQuery > 0 Then
                                    intUpdated += 1
                                Else
                                    ' Here the new line number counts across the whole BOM, not
                                    ' per work centre: a BOM whose labour lines are 1 to 4 over
                                    ' two work centres gets 5.
                                    Dim oCommand5 As New SqlClient.SqlCommand("INSERT INTO tblManBOMCompLab VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompLab WHERE lngManBOMID = @SQManBOMID),0) + 1, @SQLabCode, @SQVariableHours, @SQVariableRate, @SQSetupHours, @SQSetupRate, @SQBreakdownHours, @SQBreakdownRate)", cn, oTrans)
                                    oCommand5.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                    oCommand5.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                    oCommand5.Parameters.AddWithValue("@SQLabCode", CStr(flxImportExport.Item(intRow, 17)))
                                    oCommand5.Parameters.AddWithValue("@SQVariableHours", CDec(flxImportExport.Item(intRow, 18)))
                                    oCommand5.Parameters.AddWithValue("@SQVariableRate", CDec(flxImportExport.Item(intRow, 19)))
                                    oCommand5.Parameters.AddWithValue("@SQSetupHours", CDec(flxImportExport.Item(intRow, 20)))
                                    oCommand5.Parameters.AddWithValue("@SQSetupRate", CDec(flxImportExport.Item(intRow, 21)))
                                    oCommand5.Parameters.AddWithValue("@SQBreakdownHours", CDec(flxImportExport.Item(intRow, 22)))
                                    oCommand5.Parameters.AddWithValue("@SQBreakdownRate", CDec(flxImportExport.Item(intRow, 23)))
                                    oCommand5.ExecuteNonQuery()
                                    intAdded += 1
                                End If
                            End If
                            'update Manufacture BOM component machinery
                        Case 4
                            If lngManBOMID > 0 Then
                                ' Machinery rows follow the labour layout, keyed by BOM, work
                                ' centre and the machine code from column 17.
                                Dim oCommand6 As New SqlClient.SqlCommand("UPDATE tblManBOMCompMach SET decVariableHours = @SQVariableHours, decVariableRate = @SQVariableRate, decSetupHours = @SQSetupHours, decSetupRate = @SQSetupRate, decBreakdownHours = @SQBreakdownHours, decBreakdownRate = @SQBreakdownRate WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND strMachCode = @SQMachCode", cn, oTrans)
                                oCommand6.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                oCommand6.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                oCommand6.Parameters.AddWithValue("@SQLineNo", CInt(flxImportExport.Item(intRow, 11)))
                                oCommand6.Parameters.AddWithValue("@SQMachCode", CStr(flxImportExport.Item(intRow, 17)))
                                oCommand6.Parameters.AddWithValue("@SQVariableHours", CDec(flxImportExport.Item(intRow, 18)))
                                oCommand6.Parameters.AddWithValue("@SQVariableRate", CDec(flxImportExport.Item(intRow, 19)))
                                oCommand6.Parameters.AddWithValue("@SQSetupHours", CDec(flxImportExport.Item(intRow, 20)))
                                oCommand6.Parameters.AddWithValue("@SQSetupRate", CDec(flxImportExport.Item(intRow, 21)))
                                oCommand6.Parameters.AddWithValue("@SQBreakdownHours", CDec(flxImportExport.Item(intRow, 22)))
                                oCommand6.Parameters.AddWithValue("@SQBreakdownRate", CDec(flxImportExport.Item(intRow, 23)))
                                If oCommand6.ExecuteNonQuery > 0 Then
                                    intUpdated += 1
                                Else
                                    ' The line number counts across all machinery lines of the
                                    ' BOM, as for labour.
                                    Dim oCommand2 As New SqlClient.SqlCommand("INSERT INTO tblManBOMCompMach VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompMach WHERE lngManBOMID = @SQManBOMID),0) + 1, @SQMachCode, @SQVariableHours, @SQVariableRate, @SQSetupHours, @SQSetupRate, @SQBreakdownHours, @SQBreakdownRate)", cn, oTrans)
                                    oCommand2.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                    oCommand2.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                    oCommand2.Parameters.AddWithValue("@SQMachCode", CStr(flxImportExport.Item(intRow, 17)))
                                    oCommand2.Parameters.AddWithValue("@SQVariableHours", CDec(flxImportExport.Item(intRow, 18)))
                                    oCommand2.Parameters.AddWithValue("@SQVariableRate", CDec(flxImportExport.Item(intRow, 19)))
                                    oCommand2.Parameters.AddWithValue("@SQSetupHours", CDec(flxImportExport.Item(intRow, 20)))
                                    oCommand2.Parameters.AddWithValue("@SQSetupRate", CDec(flxImportExport.Item(intRow, 21)))
                                    oCommand2.Parameters.AddWithValue("@SQBreakdownHours", CDec(flxImportExport.Item(intRow, 22)))
                                    oCommand2.Parameters.AddWithValue("@SQBreakdownRate", CDec(flxImportExport.Item(intRow, 23)))
                                    oCommand2.ExecuteNonQuery()
                                    intAdded += 1
                                End If
                            End If
                            'update Manufacture BOM component overhead
                        Case 5
                            If lngManBOMID > 0 Then
                                ' Overhead rows are keyed by BOM, work centre and GL number from
                                ' column 24. The center path from column 26 is matched against the
                                ' same '/'-joined level string the export builds, and a path that
                                ' matches no center stores NULL in uidCenterID.
                                Dim cmd3 As New SqlClient.SqlCommand("UPDATE tblManBOMCompOverhead SET intDept = @SQDept, uidCenterID = ISNULL((SELECT uidCenterID FROM tblCenters WHERE (strLvl1 + CASE WHEN ISNULL(strLvl2,'') = '' THEN '' ELSE '/' + strLvl2 END + CASE WHEN ISNULL(strLvl3,'') = '' THEN '' ELSE '/' + strLvl3 END + CASE WHEN ISNULL(strLvl4,'') = '' THEN '' ELSE '/' + strLvl4 END + CASE WHEN ISNULL(strLvl5,'') = '' THEN '' ELSE '/' + strLvl5 END) = @SQCenter),NULL), decAmount = @SQAmount WHERE lngManBOMID = @SQManBOMID AND strWCCode = @SQWCCode AND intGLNumber = @SQGLNumber", cn, oTrans)
                                cmd3.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                cmd3.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                cmd3.Parameters.AddWithValue("@SQLineNo", CInt(flxImportExport.Item(intRow, 11)))
                                cmd3.Parameters.AddWithValue("@SQGLNumber", CStr(flxImportExport.Item(intRow, 24)))

                                ' A blank or zero department is stored as NULL, which the export's
                                ' ISNULL(intDept,0) shows as 0 again, so an exported file
                                ' re-imports with the same value; OrElse keeps CInt from running
                                ' on an empty cell.
                                If Len(CStr(flxImportExport.Item(intRow, 25))) = 0 OrElse CInt(flxImportExport.Item(intRow, 25)) = 0 Then
                                    cmd3.Parameters.AddWithValue("@SQDept", DBNull.Value)
                                Else
                                    cmd3.Parameters.AddWithValue("@SQDept", CDec(flxImportExport.Item(intRow, 25)))
                                End If

                                cmd3.Parameters.AddWithValue("@SQCenter", CStr(flxImportExport.Item(intRow, 26)))
                                cmd3.Parameters.AddWithValue("@SQAmount", CDec(flxImportExport.Item(intRow, 27)))
                                If cmd3.ExecuteNonQuery > 0 Then
                                    intUpdated += 1
                                Else
                                    ' The insert resolves the center and numbers the line the same
                                    ' way as the update and the other component types.
                                    Dim oCommand3 As New SqlClient.SqlCommand("INSERT INTO tblManBOMCompOverhead VALUES (@SQManBOMID, @SQWCCode, ISNULL((SELECT MAX(intLineNo) FROM tblManBOMCompOverhead WHERE lngManBOMID = @SQManBOMID),0) + 1, @SQGLNumber, @SQDept, ISNULL((SELECT uidCenterID FROM tblCenters WHERE (strLvl1 + CASE WHEN ISNULL(strLvl2,'') = '' THEN '' ELSE '/' + strLvl2 END + CASE WHEN ISNULL(strLvl3,'') = '' THEN '' ELSE '/' + strLvl3 END + CASE WHEN ISNULL(strLvl4,'') = '' THEN '' ELSE '/' + strLvl4 END + CASE WHEN ISNULL(strLvl5,'') = '' THEN '' ELSE '/' + strLvl5 END) = @SQCenter),NULL), @SQAmount)", cn, oTrans)
                                    oCommand3.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                                    oCommand3.Parameters.AddWithValue("@SQWCCode", CStr(flxImportExport.Item(intRow, 15)))
                                    oCommand3.Parameters.AddWithValue("@SQGLNumber", CStr(flxImportExport.Item(intRow, 24)))

                                    If Len(CStr(flxImportExport.Item(intRow, 25))) = 0 OrElse CInt(flxImportExport.Item(intRow, 25)) = 0 Then
                                        oCommand3.Parameters.AddWithValue("@SQDept", DBNull.Value)
                                    Else
                                        oCommand3.Parameters.AddWithValue("@SQDept", CDec(flxImportExport.Item(intRow, 25)))
                                    End If

                                    oCommand3.Parameters.AddWithValue("@SQCenter", CStr(flxImportExport.Item(intRow, 26)))
                                    oCommand3.Parameters.AddWithValue("@SQAmount", CDec(flxImportExport.Item(intRow, 27)))
                                    oCommand3.ExecuteNonQuery()
                                    intAdded += 1
                                End If
                            End If

                    End Select

                End If

            Next

            ' Committed only after every row succeeded, so a failure on any row leaves the
            ' database as it was before the import.
            oTrans.Commit()
            ' Other open forms are refreshed only after a successful commit.
            MainForm.RefreshAllForms()

        Catch ex As SqlClient.SqlException When ex.Number = 547 'cannot find location / partnumber / work centre / labour code / machinery code / center
            ' SQL Server error 547 is a constraint conflict, such as a reference to a part,
            ' location or work centre that does not exist; the whole import is rolled back and the
            ' failing grid row reported.
            oProgressDialog.Close()
            ' Rollback is wrapped because it can itself throw, and such a failure must not hide
            ' the message below.
            Try
                If oTrans IsNot Nothing Then oTrans.Rollback()
            Catch
            End Try
            MessageBox.Show("Location / Part Number / Work Centre / Labour Code / Machinery Code / GL Number / Department / Profit Center not found on row: " & intRow & vbNewLine & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Exit Sub skips the summary message, while Finally still re-enables the buttons and
            ' closes the connection.
            Exit Sub
        Catch ex As SqlClient.SqlException When ex.Number = 8152
            ' SQL Server error 8152 means string data would be truncated, raised when a text cell
            ' is longer than its database column.
            oProgressDialog.Close()
            Try
                If oTrans IsNot Nothing Then oTrans.Rollback()
            Catch
            End Try
            MessageBox.Show("Text length limit exceeded on row: " & intRow & vbNewLine & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            ' Any other failure, including a cell that cannot be converted to a number, date or
            ' boolean, rolls back and is shown in the error dialog.
            oProgressDialog.Close()
            Try
                If oTrans IsNot Nothing Then oTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Runs on success and on every failure path, so the buttons never stay disabled.
            btnLoadFile.Enabled = True
            btnGetData.Enabled = True
            oProgressDialog.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only after a commit, since each Catch exits first; the counts cover all row
        ' types together, for example "Updated: 12 Added: 3".
        MessageBox.Show("Updated: " & intUpdated & " Added: " & intAdded, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Renumbers column 0 after the user deletes a row so the numbers stay contiguous: deleting row
    ''' 3 of 5 turns rows 4 and 5 into 3 and 4.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterDeleteRow

        For intRow As Integer = 1 To flxImportExport.Rows.Count - 1

            flxImportExport.Item(intRow, 0) = intRow

        Next

    End Sub

#End Region

End Class
End Namespace
