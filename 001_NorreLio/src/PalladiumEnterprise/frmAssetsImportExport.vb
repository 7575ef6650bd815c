' Moves active asset records between tblAssets, the flxImportExport grid and Excel workbooks. Get
' Data fills the grid from the database and uses the database column names as headers. Export
' writes that grid to an .xlsx file. Load File reads a workbook back and rejects it unless its
' first 58 headers match those names in the same order. Import then writes each row back, updating
' by asset code or inserting when nothing matched, all inside one transaction. Grid column 0 is a
' fixed row-number column that each step rebuilds, hides or renumbers, so grid column n holds
' field n of the Get Data SELECT list.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports System.IO
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The handlers share one grid whose layout is the contract between them. Row 0 holds the headers,
''' column 0 holds row numbers, and columns 1 to 58 hold the asset fields in SELECT order. The rest
''' of the data is read from the grid by these fixed indexes.
''' </summary>
Public Class frmAssetsImportExport

#Region " ToolStrip "

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Shows the current company name and, only on some display densities, passes the form to
    ''' FontResize before it is shown.
    ''' </summary>
    Private Sub frmAssetsImportExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
        Dim lngDpiX As Integer, lngDpiY As Integer
        ' The Graphics object is created only to read the screen DPI, and the Using block disposes
        ' it straight after both values are copied.
        Using gfx As Graphics = CreateGraphics()
            lngDpiX = CInt(gfx.DpiX)
            lngDpiY = CInt(gfx.DpiY)
        End Using
        '
        If lngDpiX > 100 And lngDpiX < 125 Then
            ' Reached only when the horizontal DPI lies strictly between 100 and 125. For example,
            ' 120 DPI (125% scaling) enters this block, while 96 and 144 both skip it.
            ' ChangeFontSize receives the form and an empty list.
            Dim exEx As New List(Of String)
            Dim FR As New FontResize
            FR.ChangeFontSize(Me, exEx)
            FR = Nothing
        End If
    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from every tblAssets row with bitInactive = 0, ordered by asset code. It
    ''' counts the rows first so the progress dialog can show "n of total" while the reader streams
    ''' the full rows.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetData.Click
        '
        Dim frm As New frmProgressDialog
        '
        Try
            ' Turning Redraw off stops the grid repainting after every added row. The Finally
            ' block turns it back on even when the read fails.
            flxImportExport.Redraw = False
            '
            '
            flxImportExport.Rows.Count = 1
            ' Keeps only header row 0 and the fixed row-number column 0, so the reader's field i -
            ' 1 can be written into grid column i.
            flxImportExport.Cols.Count = 1
            '
            If cn.State <> ConnectionState.Open Then cn.Open()
            frm.proStatusBar.Value = 0
            ' Uses the same WHERE clause as the main SELECT, so the count normally equals the
            ' number of rows the reader will return. ExecuteScalar's result is converted with CInt
            ' to set the bar's maximum.
            Dim maxRows As Integer = CInt(New SqlCommand("SELECT COUNT(strAssetCode) FROM tblAssets WHERE bitInactive = 0", cn).ExecuteScalar)
            frm.proStatusBar.Maximum = maxRows
            ' The dialog is shown only after Maximum is set, so the bar never starts against its
            ' default range.
            frm.Show()
            ' The column order here is the order Load File checks header by header and Import
            ' reads by index, for example column 13 is strVendNumber. Adding, removing or
            ' reordering a field means changing all three handlers together.
            Dim cmd As New SqlCommand("SELECT strAssetCode, strAssetDesc, strAssetTypeCode, uidCenterID, strProjNumber, " & _
               "decQuantity, dteDepreciateFrom, strSerialNumber, strTagNumber, dteDisposalDate, strDisposalCode, " & _
               "decDisposalAmount, strVendNumber, dtePurchaseDate, strFinanceMethod, decIntRate, intPeriod, " & _
               "strAccNumber, strCapexOrder, decPurchasePrice, decResidualValue, decInsuredValue, decSalvageValue, " & _
               "decReplacementValue, decDepreciableValue, dteLastDeprecationDate, decRemainingValue, strField1, " & _
               "strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, " & _
               "strField11, strField12, strNotes, bitInactive, bitIsSubAsset, lngJourID, decRevaluationValue, " & _
               "bitIsRevaluationValueActive, decProfitOrLossOnSale, decOpeningAccumulatedDepreciation1, " & _
               "decOpeningAccumulatedDepreciation2, decOpeningAccumulatedDepreciation3, " & _
               "decOpeningAccumulatedDepreciation4, decOpeningAccumulatedDepreciation5, strBarCode, " & _
               "strVendorInvoiceNumber, strDepreciationCode1, strDepreciationCode2, strDepreciationCode3, " & _
               "strDepreciationCode4, strDepreciationCode5 FROM tblAssets WHERE bitInactive = 0 " & _
               "ORDER BY strAssetCode", cn)
            ' The Using block disposes the reader even when filling the grid throws. The explicit
            ' Close at the end then only matters on the normal path.
            Using reader As SqlDataReader = cmd.ExecuteReader
                ' Each header cell gets the raw database column name, not a caption. That is why
                ' an exported workbook passes the header checks in Load File unchanged.
                For i As Integer = 1 To reader.FieldCount
                    flxImportExport.Cols.Add()(0) = reader.GetName(i - 1)
                Next
                Do While reader.Read
                    frm.proStatusBar.Value += 1
                    frm.lblStatus.Text = "Reading Items (" & frm.proStatusBar.Value & ") of (" & frm.proStatusBar.Maximum & ")"
                    ' Lets the progress dialog repaint during a long read. It also lets other
                    ' queued UI events run while the loop is still going.
                    Application.DoEvents()
                    Dim newRow As Row = flxImportExport.Rows.Add()
                    ' Column 0 shows the grid row index, so the first data row shows 1. These are
                    ' the same numbers Import reports in its row-specific error messages.
                    newRow.Item(0) = newRow.Index
                    For i As Integer = 1 To reader.FieldCount
                        ' Every value is stored as trimmed text. A database NULL arrives as
                        ' DBNull, whose ToString is an empty string, so it becomes an empty cell.
                        ' Booleans become "True"/"False" text, which CBool in Import can convert
                        ' back.
                        newRow(i) = reader(i - 1).ToString.Trim
                    Next
                Loop
                reader.Close()
            End Using
            '
        Catch ex As Exception
            ' Closes the dialog before the error dialog opens so the two do not stack. The grid
            ' keeps whatever rows were read before the failure.
            frm.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Redraw = True
            frm.Close()
            Try
                ' State is tested as a Boolean here, so any state other than
                ' ConnectionState.Closed (zero) leads to Close. The empty Catch ignores any error
                ' from closing.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Saves the grid to a user-chosen .xlsx file. It writes the header row and the data columns
    ''' but leaves out the row-number column.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        ' Nothing is exported unless there is at least one data row beyond the header and at least
        ' one column beyond the row-number column.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then
            Exit Sub
        End If
        '
        Try
            ' Unfixing column 0 and hiding it keeps the row numbers out of the file. The
            ' VisibleOnly flag skips hidden columns, so the sheet starts with strAssetCode.
            flxImportExport.Cols.Fixed = 0
            flxImportExport.Cols(0).Visible = False
            ' Suggests the form's caption as the file name. The same caption is passed to
            ' SaveExcel as the sheet name.
            sfdExcel.FileName = Me.Text & ".xlsx"
            '
            If sfdExcel.ShowDialog(Me) <> DialogResult.OK Then
                ' This early exit still runs the Finally block, so a cancelled save also restores
                ' the fixed, visible column 0.
                Exit Sub
            End If

            Dim strFilename As String = sfdExcel.FileName

            If Len(strFilename) = 0 Then
                Exit Sub
            End If

            ' IncludeFixedCells makes the header row, row 0, the first sheet row. Load File
            ' expects exactly that layout when the file is read back.
            flxImportExport.SaveExcel(strFilename, Me.Text, FileFlags.VisibleOnly Or FileFlags.IncludeFixedCells)
            '
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Puts the row-number column back in every outcome (saved, cancelled or failed), so
            ' the other handlers can keep treating column 0 as fixed.
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
        End Try
    End Sub

    ''' <summary>
    ''' Loads a workbook into the grid and accepts it only if its first 58 headers match the Get
    ''' Data column names in order. Any columns after the 58th are then dropped. Any exception,
    ''' including a failed header check, resets the grid to its empty layout.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadFile.Click
        '
        Try

            ' Clearing all columns and unfixing them lets LoadExcel lay the sheet out from column
            ' 0. Column 0 is then re-added as the row-number column.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0
            '
            If ofdExcel.ShowDialog(Me) <> DialogResult.OK Then
                Exit Sub
            End If
            ' The dialog's file name is read only after the user confirmed with OK.
            Dim strFilename As String = ofdExcel.FileName
            If Len(strFilename) = 0 Then
                Exit Sub
            End If
            '
            flxImportExport.LoadExcel(strFilename, FileFlags.IncludeFixedCells)
            ' Inserting a new column 0 shifts every loaded sheet column one to the right. Sheet
            ' column A therefore becomes grid column 1, matching the layout Get Data builds.
            flxImportExport.Cols.Insert(0)
            ' Makes the inserted column the fixed row-header column, 24 pixels wide.
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24
            '
            flxImportExport.Rows(0).Height = -1
            '
            For r As Integer = 1 To flxImportExport.Rows.Count - 1
                ' Numbers the data rows 1, 2, 3… in column 0, the same row numbers Import uses in
                ' its messages. A height of -1 puts the row back to the grid's default height.
                flxImportExport(r, 0) = r
                flxImportExport.Rows(r).Height = -1
            Next
            '
            If flxImportExport.Cols.Count <= 1 Then
                ' After the row-number column was inserted, a sheet with no columns leaves exactly
                ' one column, so Count <= 1 means nothing was loaded.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If
            '
            If StrComp("strAssetCode", flxImportExport(0, 1), CompareMethod.Text) <> 0 Then
                ' Reached when column 1's header is not strAssetCode. StrComp with
                ' CompareMethod.Text compares case-insensitively, so "STRASSETCODE" is accepted
                ' but "Asset Code" is not. Each following check tests the next column in SELECT
                ' order, and the first mismatch throws, naming that column's caption.
                Throw New ImportArgumentException("(Asset Code): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strAssetDesc", flxImportExport(0, 2), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Asset Description): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strAssetTypeCode", flxImportExport(0, 3), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Asset Type Code): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("uidCenterID", flxImportExport(0, 4), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Unique Identifier): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strProjNumber", flxImportExport(0, 5), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Project Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decQuantity", flxImportExport(0, 6), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dteDepreciateFrom", flxImportExport(0, 7), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciate From): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strSerialNumber", flxImportExport(0, 8), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Serial Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strTagNumber", flxImportExport(0, 9), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Tag Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dteDisposalDate", flxImportExport(0, 10), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Disposal Date): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDisposalCode", flxImportExport(0, 11), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Disposal Code): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decDisposalAmount", flxImportExport(0, 12), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Disposal Amount): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strVendNumber", flxImportExport(0, 13), CompareMethod.Text) <> 0 Then
                ' The vendor caption comes from a configurable name in mSystemVariables instead of
                ' fixed text.
                Throw New ImportArgumentException("(" + mSystemVariables.PL_NameVendors + " Name): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dtePurchaseDate", flxImportExport(0, 14), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Purchase Date): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strFinanceMethod", flxImportExport(0, 15), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Finance Method): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decIntRate", flxImportExport(0, 16), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Interest Rate): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("intPeriod", flxImportExport(0, 17), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Period): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strAccNumber", flxImportExport(0, 18), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Account Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strCapexOrder", flxImportExport(0, 19), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Capex Order): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decPurchasePrice", flxImportExport(0, 20), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Purchase Price): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decResidualValue", flxImportExport(0, 21), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Residual Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decInsuredValue", flxImportExport(0, 22), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Insured Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decSalvageValue", flxImportExport(0, 23), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Salvage Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decReplacementValue", flxImportExport(0, 24), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Replacement Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decDepreciableValue", flxImportExport(0, 25), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciable Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("dteLastDeprecationDate", flxImportExport(0, 26), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Last Depreciation Date): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decRemainingValue", flxImportExport(0, 27), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Remaining Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField1", flxImportExport(0, 28), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field1): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField2", flxImportExport(0, 29), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field2): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField3", flxImportExport(0, 30), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field3): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField4", flxImportExport(0, 31), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field4): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField5", flxImportExport(0, 32), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field5): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField6", flxImportExport(0, 33), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field6): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField7", flxImportExport(0, 34), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field7): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField8", flxImportExport(0, 35), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field8): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField9", flxImportExport(0, 36), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field9): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField10", flxImportExport(0, 37), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field10): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField11", flxImportExport(0, 38), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field11): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strField12", flxImportExport(0, 39), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Field12): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strNotes", flxImportExport(0, 40), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Notes): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("bitInactive", flxImportExport(0, 41), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inactive): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("bitIsSubAsset", flxImportExport(0, 42), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(IsSubAsset): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("lngJourID", flxImportExport(0, 43), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(lngJourID): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decRevaluationValue", flxImportExport(0, 44), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Revaluation Value): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("bitIsRevaluationValueActive", flxImportExport(0, 45), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(IsRevaluationValueActive): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decProfitOrLossOnSale", flxImportExport(0, 46), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(ProfitOrLoss On Sale): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decOpeningAccumulatedDepreciation1", flxImportExport(0, 47), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Opening Accumulated Depreciation1): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decOpeningAccumulatedDepreciation2", flxImportExport(0, 48), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Opening Accumulated Depreciation2): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decOpeningAccumulatedDepreciation3", flxImportExport(0, 49), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Opening Accumulated Depreciation3): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decOpeningAccumulatedDepreciation4", flxImportExport(0, 50), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Opening Accumulated Depreciation4): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decOpeningAccumulatedDepreciation5", flxImportExport(0, 51), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Opening Accumulated Depreciation5): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strBarCode", flxImportExport(0, 52), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Barcode): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strVendorInvoiceNumber", flxImportExport(0, 53), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Vendor Invoice Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDepreciationCode1", flxImportExport(0, 54), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciation Method 1): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDepreciationCode2", flxImportExport(0, 55), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciation Method 2): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDepreciationCode3", flxImportExport(0, 56), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciation Method 3): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDepreciationCode4", flxImportExport(0, 57), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciation Method 4): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strDepreciationCode5", flxImportExport(0, 58), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Depreciation Method 5): Import file is missing header (top row) and is therefore rejected.")
            End If

            ' Removes every column from index 59 upward, working from the right so earlier indexes
            ' stay valid. For example, a sheet whose 60th column is an extra note column leaves
            ' grid columns 0 to 60, and the loop removes 60 and then 59.
            For c As Integer = flxImportExport.Cols.Count - 1 To 59 Step -1
                flxImportExport.Cols.Remove(c)
            Next
            '
        Catch ex As Exception
            ' Puts the grid back to just the header row and a fixed row-number column, so Export
            ' and Import see an empty grid and exit at their guards.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)

        End Try
        '
    End Sub

    ''' <summary>
    ''' Writes every grid row with a non-empty asset code into tblAssets. It updates when the code
    ''' already exists and inserts otherwise, inside one transaction that is committed only after
    ''' the last row. Any failure rolls back all rows and skips the summary message.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        ' Import needs at least one data row and one data column. An empty grid, or one left by a
        ' failed load, exits here without asking.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then
            Exit Sub
        End If
        '
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup " & _
            "before you continue. Do you wish to continue and import data?", _
            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes _
            Then Exit Sub
        '
        For c As Integer = 1 To flxImportExport.Cols.Count - 1
            ' Replaces Nothing cells with empty strings so the later CStr and String.IsNullOrEmpty
            ' checks see "" instead of Nothing. Columns without an empty-value branch still need
            ' convertible text, because CDec, CDate, CInt or CBool of "" throws and rolls back the
            ' import.
            For i As Integer = 1 To flxImportExport.Rows.Count - 1
                If flxImportExport(i, c) Is Nothing Then
                    flxImportExport(i, c) = ""
                End If
            Next
        Next
        '
        Dim tr As SqlTransaction = Nothing
        ' Counts the rows the UPDATE statements report as affected. Every row for which UPDATE
        ' reports zero adds one to lngInserted.
        Dim lngUpdated As Integer = 0
        Dim lngInserted As Integer = 0
        Dim frm As New frmProgressDialog
        ' Declared outside the loop so the Catch blocks can name the grid row that was being
        ' written when the failure happened.
        Dim r As Integer

        Try
            ' Disabled because DoEvents in the loop lets clicks through. A Get Data or Load File
            ' click would rebuild the grid while Import is still reading it by index.
            btnGetData.Enabled = False
            btnLoadFile.Enabled = False
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' All UPDATE and INSERT commands below are created with this transaction, so the whole
            ' file is written, or nothing is.
            tr = cn.BeginTransaction
            frm.proStatusBar.Value = 0
            ' The maximum is the number of data rows. Rows skipped for an empty asset code still
            ' advance the bar.
            frm.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
            frm.Show()
            For r = 1 To flxImportExport.Rows.Count - 1
                frm.proStatusBar.Value += 1
                frm.lblStatus.Text = "Importing Items (" & frm.proStatusBar.Value & ") of (" & frm.proStatusBar.Maximum & ")"
                Application.DoEvents()

                ' Recomputed for each row before use, so one row's value is never carried into the
                ' next.
                Dim decDepreciableValue As Decimal = 0
                '
                If Len(CStr(flxImportExport(r, 1))) > 0 Then
                    '
                    Dim objDAL_am As New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
                    '
                    If String.IsNullOrWhiteSpace(flxImportExport(r, 54)) AndAlso
                    String.IsNullOrWhiteSpace(flxImportExport(r, 55)) AndAlso
                    String.IsNullOrWhiteSpace(flxImportExport(r, 56)) AndAlso
                    String.IsNullOrWhiteSpace(flxImportExport(r, 57)) AndAlso
                    String.IsNullOrWhiteSpace(flxImportExport(r, 58)) Then
                        '
                        Dim objAssetType As New Global.Palladium.DAL.AssetType
                        ' Runs only when all five depreciation codes (columns 54 to 58) are blank.
                        ' It searches active asset types by the row's type code and copies the
                        ' first match's five codes into the grid before the parameters are built.
                        ' If no type is found, the codes stay blank.
                        objAssetType.bitInactive = False
                        objAssetType.strCode = flxImportExport(r, 3)
                        Dim colAT As List(Of Global.Palladium.DAL.AssetType) = objDAL_am.AssetTypes_Search(objAssetType)
                        If colAT.Count > 0 Then
                            ' Writing back into the grid means both the UPDATE and a possible
                            ' INSERT pick up the inherited codes through the same cell indexes.
                            flxImportExport(r, 54) = colAT(0).strDepreciationCode1
                            flxImportExport(r, 55) = colAT(0).strDepreciationCode2
                            flxImportExport(r, 56) = colAT(0).strDepreciationCode3
                            flxImportExport(r, 57) = colAT(0).strDepreciationCode4
                            flxImportExport(r, 58) = colAT(0).strDepreciationCode5
                        End If
                    End If
                    ' Tries the row as an update first, matched on strAssetCode. Every column
                    ' except the asset code is overwritten from the grid. The depreciable value is
                    ' calculated here rather than taken from column 25.
                    Dim cmdU As New SqlCommand("UPDATE tblAssets SET strAssetDesc = @SQstrAssetDesc, " & _
                        "strAssetTypeCode = @SQstrAssetTypeCode, uidCenterID = @SQuidCenterID,  " & _
                        "strProjNumber = @SQstrProjNumber, decQuantity = @SQdecQuantity, " & _
                        "dteDepreciateFrom = @SQdteDepreciateFrom, strSerialNumber = @SQstrSerialNumber, " & _
                        "strTagNumber = @SQstrTagNumber, dteDisposalDate = @SQdteDisposalDate, " & _
                        "strDisposalCode = @SQstrDisposalCode, decDisposalAmount = @SQdecDisposalAmount, " & _
                        "strVendNumber = @SQstrVendNumber, dtePurchaseDate = @SQdtePurchaseDate, " & _
                        "strFinanceMethod = @SQstrFinanceMethod, decIntRate = @SQdecIntRate, intPeriod = @SQintPeriod, " & _
                        "strAccNumber = @SQstrAccNumber, strCapexOrder = @SQstrCapexOrder, decPurchasePrice = @SQdecPurchasePrice, " & _
                        "decResidualValue = @SQdecResidualValue, decInsuredValue = @SQdecInsuredValue, decSalvageValue = @SQdecSalvageValue, " & _
                        "decReplacementValue = @SQdecReplacementValue, decDepreciableValue = @SQdecDepreciableValue, " & _
                        "dteLastDeprecationDate = @SQdteLastDeprecationDate, decRemainingValue = @SQdecRemainingValue, " & _
                        "strField1 = @SQstrField1, strField2 = @SQstrField2, strField3 = @SQstrField3, " & _
                        "strField4 = @SQstrField4, strField5 = @SQstrField5, strField6 = @SQstrField6, " & _
                        "strField7 = @SQstrField7,strField8 = @SQstrField8,strField9 = @SQstrField9," & _
                        "strField10 = @SQstrField10,strField11 = @SQstrField11,strField12 = @SQstrField12, " & _
                        "strNotes = @SQstrNotes, bitInactive = @SQbitInactive, bitIsSubAsset = @SQbitIsSubAsset, " & _
                        "lngJourID = @SQlngJourID, decRevaluationValue = @SQdecRevaluationValue, bitIsRevaluationValueActive = @SQbitIsRevaluationValueActive, " & _
                        "decProfitOrLossOnSale = @SQdecProfitOrLossOnSale, " & _
                        "decOpeningAccumulatedDepreciation1 = @SQdecOpeningAccumulatedDepreciation1, " & _
                        "decOpeningAccumulatedDepreciation2 = @SQdecOpeningAccumulatedDepreciation2, " & _
                        "decOpeningAccumulatedDepreciation3 = @SQdecOpeningAccumulatedDepreciation3, " & _
                        "decOpeningAccumulatedDepreciation4 = @SQdecOpeningAccumulatedDepreciation4, " & _
                        "decOpeningAccumulatedDepreciation5 = @SQdecOpeningAccumulatedDepreciation5, strBarCode = @SQstrBarCode, strVendorInvoiceNumber = @SQstrVendorInvoiceNumber, " & _
                        "strDepreciationCode1 = @SQstrDepreciationCode1 , strDepreciationCode2 = @SQstrDepreciationCode2, strDepreciationCode3 = @SQstrDepreciationCode3, " & _
                        "strDepreciationCode4 = @SQstrDepreciationCode4, strDepreciationCode5 = @SQstrDepreciationCode5 " & _
                        "WHERE (strAssetCode = @SQstrAssetCode)", cn, tr)
                    '
                    cmdU.Parameters.AddWithValue("@SQstrAssetCode", CStr(flxImportExport(r, 1)))
                    cmdU.Parameters.AddWithValue("@SQstrAssetDesc", CStr(flxImportExport(r, 2)))
                    cmdU.Parameters.AddWithValue("@SQstrAssetTypeCode", CStr(flxImportExport(r, 3)))
                    '
                    If String.IsNullOrEmpty(flxImportExport(r, 4)) = False Then
                        ' A non-empty center ID must be text Guid.Parse accepts, or the row throws
                        ' and the import rolls back. An empty cell is sent as NULL.
                        cmdU.Parameters.AddWithValue("@SQuidCenterID", Guid.Parse(CStr(flxImportExport(r, 4))))
                    Else
                        cmdU.Parameters.AddWithValue("@SQuidCenterID", DBNull.Value)
                    End If
                    '
                    cmdU.Parameters.AddWithValue("@SQstrProjNumber", CStr(flxImportExport(r, 5)))
                    ' Quantity, depreciate-from date, disposal amount, purchase date, interest
                    ' rate, period and the money columns have no empty-value branch. Each must
                    ' hold convertible text.
                    cmdU.Parameters.AddWithValue("@SQdecQuantity", CDec(flxImportExport(r, 6)))
                    cmdU.Parameters.AddWithValue("@SQdteDepreciateFrom", CDate(flxImportExport(r, 7)))
                    cmdU.Parameters.AddWithValue("@SQstrSerialNumber", CStr(flxImportExport(r, 8)))
                    cmdU.Parameters.AddWithValue("@SQstrTagNumber", CStr(flxImportExport(r, 9)))
                    '
                    If String.IsNullOrEmpty(flxImportExport(r, 10)) = False Then
                        ' Disposal date and code, last depreciation date, remaining value and
                        ' journal ID are the only fields where an empty cell becomes NULL instead
                        ' of a conversion.
                        cmdU.Parameters.AddWithValue("@SQdteDisposalDate", CDate(flxImportExport(r, 10)))
                    Else
                        cmdU.Parameters.AddWithValue("@SQdteDisposalDate", DBNull.Value)
                    End If
                    '
                    If String.IsNullOrEmpty(flxImportExport(r, 11)) = False Then
                        cmdU.Parameters.AddWithValue("@SQstrDisposalCode", CStr(flxImportExport(r, 11)))
                    Else
                        cmdU.Parameters.AddWithValue("@SQstrDisposalCode", DBNull.Value)
                    End If
                    '
                    cmdU.Parameters.AddWithValue("@SQdecDisposalAmount", CDec(flxImportExport(r, 12)))
                    cmdU.Parameters.AddWithValue("@SQstrVendNumber", CStr(flxImportExport(r, 13)))
                    cmdU.Parameters.AddWithValue("@SQdtePurchaseDate", CDate(flxImportExport(r, 14)))
                    cmdU.Parameters.AddWithValue("@SQstrFinanceMethod", CStr(flxImportExport(r, 15)))
                    cmdU.Parameters.AddWithValue("@SQdecIntRate", CDec(flxImportExport(r, 16)))
                    cmdU.Parameters.AddWithValue("@SQintPeriod", CInt(flxImportExport(r, 17)))
                    cmdU.Parameters.AddWithValue("@SQstrAccNumber", CStr(flxImportExport(r, 18)))
                    cmdU.Parameters.AddWithValue("@SQstrCapexOrder", CStr(flxImportExport(r, 19)))
                    cmdU.Parameters.AddWithValue("@SQdecPurchasePrice", CDec(flxImportExport(r, 20)))
                    cmdU.Parameters.AddWithValue("@SQdecResidualValue", CDec(flxImportExport(r, 21)))
                    cmdU.Parameters.AddWithValue("@SQdecInsuredValue", CDec(flxImportExport(r, 22)))
                    cmdU.Parameters.AddWithValue("@SQdecSalvageValue", CDec(flxImportExport(r, 23)))
                    cmdU.Parameters.AddWithValue("@SQdecReplacementValue", CDec(flxImportExport(r, 24)))
                    '
                    If String.IsNullOrEmpty(flxImportExport(r, 26)) = False Then
                        cmdU.Parameters.AddWithValue("@SQdteLastDeprecationDate", CDate(flxImportExport(r, 26)))
                    Else
                        cmdU.Parameters.AddWithValue("@SQdteLastDeprecationDate", DBNull.Value)
                    End If
                    '
                    If String.IsNullOrEmpty(flxImportExport(r, 27)) = False Then
                        cmdU.Parameters.AddWithValue("@SQdecRemainingValue", CDec(flxImportExport(r, 27)))
                    Else
                        cmdU.Parameters.AddWithValue("@SQdecRemainingValue", DBNull.Value)
                    End If
                    '
                    cmdU.Parameters.AddWithValue("@SQstrField1", CStr(flxImportExport(r, 28)))
                    cmdU.Parameters.AddWithValue("@SQstrField2", CStr(flxImportExport(r, 29)))
                    cmdU.Parameters.AddWithValue("@SQstrField3", CStr(flxImportExport(r, 30)))
                    cmdU.Parameters.AddWithValue("@SQstrField4", CStr(flxImportExport(r, 31)))
                    cmdU.Parameters.AddWithValue("@SQstrField5", CStr(flxImportExport(r, 32)))
                    cmdU.Parameters.AddWithValue("@SQstrField6", CStr(flxImportExport(r, 33)))
                    cmdU.Parameters.AddWithValue("@SQstrField7", CStr(flxImportExport(r, 34)))
                    cmdU.Parameters.AddWithValue("@SQstrField8", CStr(flxImportExport(r, 35)))
                    cmdU.Parameters.AddWithValue("@SQstrField9", CStr(flxImportExport(r, 36)))
                    cmdU.Parameters.AddWithValue("@SQstrField10", CStr(flxImportExport(r, 37)))
                    cmdU.Parameters.AddWithValue("@SQstrField11", CStr(flxImportExport(r, 38)))
                    cmdU.Parameters.AddWithValue("@SQstrField12", CStr(flxImportExport(r, 39)))
                    cmdU.Parameters.AddWithValue("@SQstrNotes", CStr(flxImportExport(r, 40)))
                    ' CBool accepts "True"/"False" text, as written by Get Data, and also numeric
                    ' text such as "1" or "0".
                    cmdU.Parameters.AddWithValue("@SQbitInactive", CBool(flxImportExport(r, 41)))
                    cmdU.Parameters.AddWithValue("@SQbitIsSubAsset", CBool(flxImportExport(r, 42)))
                    '
                    If String.IsNullOrEmpty(flxImportExport(r, 43)) = False Then
                        cmdU.Parameters.AddWithValue("@SQlngJourID", CLng(flxImportExport(r, 43)))
                    Else
                        cmdU.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                    End If
                    '
                    cmdU.Parameters.AddWithValue("@SQdecRevaluationValue", CDec(flxImportExport(r, 44)))
                    cmdU.Parameters.AddWithValue("@SQbitIsRevaluationValueActive", CBool(flxImportExport(r, 45)))
                    cmdU.Parameters.AddWithValue("@SQdecProfitOrLossOnSale", CDec(flxImportExport(r, 46)))
                    cmdU.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation1", CDec(flxImportExport(r, 47)))
                    cmdU.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation2", CDec(flxImportExport(r, 48)))
                    cmdU.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation3", CDec(flxImportExport(r, 49)))
                    cmdU.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation4", CDec(flxImportExport(r, 50)))
                    cmdU.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation5", CDec(flxImportExport(r, 51)))
                    cmdU.Parameters.AddWithValue("@SQstrBarCode", CStr(flxImportExport(r, 52)))
                    cmdU.Parameters.AddWithValue("@SQstrVendorInvoiceNumber", CStr(flxImportExport(r, 53)))
                    cmdU.Parameters.AddWithValue("@SQstrDepreciationCode1", CStr(flxImportExport(r, 54)))
                    cmdU.Parameters.AddWithValue("@SQstrDepreciationCode2", CStr(flxImportExport(r, 55)))
                    cmdU.Parameters.AddWithValue("@SQstrDepreciationCode3", CStr(flxImportExport(r, 56)))
                    cmdU.Parameters.AddWithValue("@SQstrDepreciationCode4", CStr(flxImportExport(r, 57)))
                    cmdU.Parameters.AddWithValue("@SQstrDepreciationCode5", CStr(flxImportExport(r, 58)))
                    '
                    decDepreciableValue = New Decimal
                    ' With the revaluation flag set, the depreciable value is revaluation value
                    ' minus residual value. Otherwise it is purchase price minus residual value.
                    ' For example, price 10000 and residual 1500 give 8500, while an active
                    ' revaluation of 1200 with residual 1500 gives -300, which the next line
                    ' raises to 0.
                    If CBool(flxImportExport(r, 45)) = True Then
                        decDepreciableValue = CDec(flxImportExport(r, 44)) - CDec(flxImportExport(r, 21))
                    Else
                        decDepreciableValue = CDec(flxImportExport(r, 20)) - CDec(flxImportExport(r, 21))
                    End If
                    If decDepreciableValue < 0 Then decDepreciableValue = 0
                    '
                    cmdU.Parameters.AddWithValue("@SQdecDepreciableValue", decDepreciableValue)
                    '
                    Dim lngU As Integer = cmdU.ExecuteNonQuery
                    ' Adds whatever row count UPDATE reports, so lngUpdated counts database rows
                    ' changed, not grid rows.
                    lngUpdated += lngU
                    ' Zero affected rows means no asset with this code exists yet, so the row is
                    ' inserted instead.
                    If lngU = 0 Then
                        ' The VALUES list is positional: entries 1 to 58 line up with grid columns
                        ' 1 to 58 and must match tblAssets' column order, followed by one extra
                        ' NULL. Center ID, disposal date, disposal code, last depreciation date,
                        ' remaining value and journal ID are written as NULL, and disposal amount
                        ' as 0, whatever the file holds.
                        Dim cmdI As New SqlCommand("INSERT INTO tblAssets VALUES (@SQstrAssetCode, @SQstrAssetDesc, " & _
                  "@SQstrAssetTypeCode, NULL, @SQstrProjNumber, @SQdecQuantity, @SQdteDepreciateFrom, " & _
                  "@SQstrSerialNumber, @SQstrTagNumber, NULL, NULL, 0, @SQstrVendNumber, @SQdtePurchaseDate, " & _
                  "@SQstrFinanceMethod, @SQdecIntRate, @SQintPeriod, @SQstrAccNumber, @SQstrCapexOrder, " & _
                  "@SQdecPurchasePrice, @SQdecResidualValue, @SQdecInsuredValue, @SQdecSalvageValue, " & _
                  "@SQdecReplacementValue, @SQdecDepreciableValue, NULL, NULL, @SQstrField1, @SQstrField2, @SQstrField3, " & _
                  "@SQstrField4, @SQstrField5, @SQstrField6, @SQstrField7, @SQstrField8, @SQstrField9, @SQstrField10, @SQstrField11, @SQstrField12, @SQstrNotes, @SQbitInactive, " & _
                  "@SQbitIsSubAsset, NULL, @SQdecRevaluationValue, @SQbitIsRevaluationValueActive, @SQdecProfitOrLossOnSale, " & _
                  "@SQdecOpeningAccumulatedDepreciation1, @SQdecOpeningAccumulatedDepreciation2, @SQdecOpeningAccumulatedDepreciation3" & _
                  ", @SQdecOpeningAccumulatedDepreciation4, @SQdecOpeningAccumulatedDepreciation5, @SQstrBarCode" & _
                  ", @SQstrVendorInvoiceNumber, @SQstrDepreciationCode1, @SQstrDepreciationCode2" & _
                    ", @SQstrDepreciationCode3, @SQstrDepreciationCode4, @SQstrDepreciationCode5,NULL)", cn, tr)

                        ' Only parameters that appear in the INSERT text are added here. The
                        ' fields the INSERT fills with fixed NULL or 0 values get no parameter.
                        cmdI.Parameters.AddWithValue("@SQstrAssetCode", CStr(flxImportExport(r, 1)))
                        cmdI.Parameters.AddWithValue("@SQstrAssetDesc", CStr(flxImportExport(r, 2)))
                        cmdI.Parameters.AddWithValue("@SQstrAssetTypeCode", CStr(flxImportExport(r, 3)))
                        cmdI.Parameters.AddWithValue("@SQstrProjNumber", CStr(flxImportExport(r, 5)))
                        cmdI.Parameters.AddWithValue("@SQdecQuantity", CDec(flxImportExport(r, 6)))
                        cmdI.Parameters.AddWithValue("@SQdteDepreciateFrom", CDate(flxImportExport(r, 7)))
                        cmdI.Parameters.AddWithValue("@SQstrSerialNumber", CStr(flxImportExport(r, 8)))
                        cmdI.Parameters.AddWithValue("@SQstrTagNumber", CStr(flxImportExport(r, 9)))
                        cmdI.Parameters.AddWithValue("@SQstrVendNumber", CStr(flxImportExport(r, 13)))
                        cmdI.Parameters.AddWithValue("@SQdtePurchaseDate", CDate(flxImportExport(r, 14)))
                        cmdI.Parameters.AddWithValue("@SQstrFinanceMethod", CStr(flxImportExport(r, 15)))
                        cmdI.Parameters.AddWithValue("@SQdecIntRate", CDec(flxImportExport(r, 16)))
                        cmdI.Parameters.AddWithValue("@SQintPeriod", CInt(flxImportExport(r, 17)))
                        cmdI.Parameters.AddWithValue("@SQstrAccNumber", CStr(flxImportExport(r, 18)))
                        cmdI.Parameters.AddWithValue("@SQstrCapexOrder", CStr(flxImportExport(r, 19)))
                        cmdI.Parameters.AddWithValue("@SQdecPurchasePrice", CDec(flxImportExport(r, 20)))
                        cmdI.Parameters.AddWithValue("@SQdecResidualValue", CDec(flxImportExport(r, 21)))
                        cmdI.Parameters.AddWithValue("@SQdecInsuredValue", CDec(flxImportExport(r, 22)))
                        cmdI.Parameters.AddWithValue("@SQdecSalvageValue", CDec(flxImportExport(r, 23)))
                        cmdI.Parameters.AddWithValue("@SQdecReplacementValue", CDec(flxImportExport(r, 24)))
                        cmdI.Parameters.AddWithValue("@SQstrField1", CStr(flxImportExport(r, 28)))
                        cmdI.Parameters.AddWithValue("@SQstrField2", CStr(flxImportExport(r, 29)))
                        cmdI.Parameters.AddWithValue("@SQstrField3", CStr(flxImportExport(r, 30)))
                        cmdI.Parameters.AddWithValue("@SQstrField4", CStr(flxImportExport(r, 31)))
                        cmdI.Parameters.AddWithValue("@SQstrField5", CStr(flxImportExport(r, 32)))
                        cmdI.Parameters.AddWithValue("@SQstrField6", CStr(flxImportExport(r, 33)))
                        cmdI.Parameters.AddWithValue("@SQstrField7", CStr(flxImportExport(r, 34)))
                        cmdI.Parameters.AddWithValue("@SQstrField8", CStr(flxImportExport(r, 35)))
                        cmdI.Parameters.AddWithValue("@SQstrField9", CStr(flxImportExport(r, 36)))
                        cmdI.Parameters.AddWithValue("@SQstrField10", CStr(flxImportExport(r, 37)))
                        cmdI.Parameters.AddWithValue("@SQstrField11", CStr(flxImportExport(r, 38)))
                        cmdI.Parameters.AddWithValue("@SQstrField12", CStr(flxImportExport(r, 39)))
                        cmdI.Parameters.AddWithValue("@SQstrNotes", CStr(flxImportExport(r, 40)))
                        cmdI.Parameters.AddWithValue("@SQbitInactive", CBool(flxImportExport(r, 41)))
                        cmdI.Parameters.AddWithValue("@SQbitIsSubAsset", CBool(flxImportExport(r, 42)))
                        '
                        cmdI.Parameters.AddWithValue("@SQdecRevaluationValue", CDec(flxImportExport(r, 44)))
                        cmdI.Parameters.AddWithValue("@SQbitIsRevaluationValueActive", CBool(flxImportExport(r, 45)))
                        cmdI.Parameters.AddWithValue("@SQdecProfitOrLossOnSale", CDec(flxImportExport(r, 46)))
                        cmdI.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation1", CDec(flxImportExport(r, 47)))
                        cmdI.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation2", CDec(flxImportExport(r, 48)))
                        cmdI.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation3", CDec(flxImportExport(r, 49)))
                        cmdI.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation4", CDec(flxImportExport(r, 50)))
                        cmdI.Parameters.AddWithValue("@SQdecOpeningAccumulatedDepreciation5", CDec(flxImportExport(r, 51)))
                        cmdI.Parameters.AddWithValue("@SQstrBarCode", CStr(flxImportExport(r, 52)))
                        cmdI.Parameters.AddWithValue("@SQstrVendorInvoiceNumber", CStr(flxImportExport(r, 53)))
                        cmdI.Parameters.AddWithValue("@SQstrDepreciationCode1", CStr(flxImportExport(r, 54)))
                        cmdI.Parameters.AddWithValue("@SQstrDepreciationCode2", CStr(flxImportExport(r, 55)))
                        cmdI.Parameters.AddWithValue("@SQstrDepreciationCode3", CStr(flxImportExport(r, 56)))
                        cmdI.Parameters.AddWithValue("@SQstrDepreciationCode4", CStr(flxImportExport(r, 57)))
                        cmdI.Parameters.AddWithValue("@SQstrDepreciationCode5", CStr(flxImportExport(r, 58)))

                        ' Same calculation as for the UPDATE, with the same clamp at zero, so an
                        ' inserted row gets the value an update would have written.
                        decDepreciableValue = New Decimal
                        If CBool(flxImportExport(r, 45)) = True Then
                            decDepreciableValue = CDec(flxImportExport(r, 44)) - CDec(flxImportExport(r, 21))
                        Else
                            decDepreciableValue = CDec(flxImportExport(r, 20)) - CDec(flxImportExport(r, 21))
                        End If
                        If decDepreciableValue < 0 Then decDepreciableValue = 0
                        '
                        cmdI.Parameters.AddWithValue("@SQdecDepreciableValue", decDepreciableValue)


                        ' The INSERT runs in the same transaction, so a later failing row still
                        ' undoes this insert.
                        cmdI.ExecuteNonQuery()
                        lngInserted += 1

                    End If
                    '
                End If
            Next
            ' Commit is reached only after every row succeeded. Up to here, nothing written in
            ' this run is committed.
            tr.Commit()
            ' Runs only after a successful commit, so other open forms refresh only once the data
            ' is committed.
            MainForm.RefreshAllForms()
        Catch sqlex As SqlException When sqlex.Number = 547
            ' SQL Server error 547 is a constraint violation. It is reported as an unknown asset
            ' type code on grid row r, the number shown in column 0. The Exit Sub skips the
            ' summary message but still runs Finally.
            frm.Close()
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch : End Try
            ' r is the grid row index, so the message matches the row number the user sees in the
            ' grid.
            MessageBox.Show("Asset Type Code not found on row: " & r & vbCrLf & "Import Cancelled", _
                           Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch sqlex As SqlException When sqlex.Number = 8152
            ' SQL Server error 8152 means a value was too long for its column, for example a
            ' description longer than its column allows. It is reported with the failing row
            ' before the rollback result is shown.
            frm.Close()
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch : End Try
            MessageBox.Show("Text length limit exceeded on row: " & r & vbCrLf & "Import Cancelled", _
                           Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            ' Any other failure, such as text that cannot be converted to a decimal, date or Guid,
            ' rolls back every row written in this run before the error dialog appears.
            frm.Close()
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch : End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally

            ' Runs on success and after each Catch's Exit Sub. The dialog is closed, the two
            ' buttons are re-enabled and cn is closed whatever the outcome.
            frm.Close()
            btnGetData.Enabled = True
            btnLoadFile.Enabled = True

            Try
                ' As in Get Data, any State other than Closed counts as true. Errors while closing
                ' are ignored.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try
        ' Reached only after a commit. For example, three existing codes and two new ones show
        ' "Updated: 3 Added: 2".
        MessageBox.Show("Updated: " & lngUpdated & " Added: " & lngInserted, _
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Rewrites column 0 as 1, 2, 3… after the user deletes a row, so the displayed numbers stay
    ''' consecutive. They keep matching r in Import's error messages.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        For r As Integer = 1 To flxImportExport.Rows.Count - 1
            flxImportExport(r, 0) = r
        Next
    End Sub

#End Region

End Class
End Namespace
