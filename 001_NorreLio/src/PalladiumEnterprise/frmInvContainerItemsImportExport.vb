' Moves the rows of tblInvContainers between the SQL Server database and an Excel workbook, using
' the flxImportExport grid as the staging area. Get Data fills the grid from the table, and Export
' saves the visible grid to an .xlsx file. Load File reads a workbook into the grid and rejects it
' unless the first four data columns carry the expected headers. Import then writes each grid row
' back inside one transaction, updating a matching row or inserting a new one. Every path keeps
' grid column 0 as a row counter, so data always starts at column 1. The connection cn is opened
' at the start of each database action and closed when it ends.
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports System.Data
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Public Class frmInvContainerItemsImportExport

    ''' <summary>
    ''' Values are grid column indexes, not field ordinals: column 0 holds the counter. Load File
    ''' checks headers at these positions and Import reads cells from them.
    ''' </summary>
    Private Enum CommonColumns
        strPartnumber = 1
        strPartItemNumber = 2
        decQuantity = 3
        bitRoundUp = 4
    End Enum

    Private Sub frmInvContainerItemsImportExport_Load(sender As Object, e As EventArgs) Handles Me.Load

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the table. It first counts rows to set the progress maximum, then
    ''' reads all four fields ordered by part number. Each field becomes one column headed by its
    ''' field name, and each record becomes one row.
    ''' </summary>
    Private Sub btnGetData_Click(sender As Object, e As EventArgs) Handles btnGetData.Click
        Dim ProgressBar As New frmProgressDialog

        Try
            flxImportExport.Redraw = False
            ' Leaving only the header row and the counter column means the columns added below get
            ' indexes 1 to 4, matching CommonColumns.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Find out how many are to be processed
            'Setup prgesbar to count in background
            ProgressBar.proStatusBar.Value = 0

            'Store number of items to be processed in readercount
            Dim ReaderCount As Integer
            ' The count only sizes the progress bar; the rows themselves come from the second
            ' query.
            Dim TempCommand As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInvContainers", cn)
            ReaderCount = CInt(TempCommand.ExecuteScalar)
            ProgressBar.proStatusBar.Maximum = ReaderCount
            ProgressBar.Show()

            'Get data
            Dim Command As New SqlCommand("", cn)
            Command.CommandText = "SELECT strPartNumber, strPartItemNumber, decQuantity, bitRoundUp FROM tblInvContainers ORDER BY strPartNumber"
            Using Reader As SqlDataReader = Command.ExecuteReader
                Dim iColCount As Integer
                Dim iCol As Integer
                iColCount = Reader.FieldCount

                For iCol = 1 To iColCount
                    ' Cols.Add appends after the counter, so the new column's index equals iCol.
                    ' That is why Cols(iCol) below addresses the column just added.
                    With flxImportExport.Cols.Add
                        .Item(0) = Reader.GetName(iCol - 1)
                        If .Item(0) = "decQuantity" Then
                            flxImportExport.Cols(iCol).TextAlignFixed = TextAlignEnum.RightCenter
                        End If
                    End With
                Next

                While Reader.Read
                    'Increment progress bar
                    ProgressBar.proStatusBar.Value += 1
                    ProgressBar.lblStatus.Text = "Reading Items (" & CStr(ProgressBar.proStatusBar.Value) & ") of (" & CStr(ProgressBar.proStatusBar.Maximum) & ")"
                    ' Lets the progress dialog repaint while the reader loop keeps the UI thread
                    ' busy.
                    Application.DoEvents()

                    Dim iCol2 As Integer
                    Dim Row As Row
                    Row = flxImportExport.Rows.Add
                    ' The first data row has index 1, so the counter column numbers rows 1, 2, 3
                    ' and so on.
                    Row.Item(0) = Row.Index
                    For iCol2 = 1 To Reader.FieldCount
                        Row.Item(iCol2) = Reader(iCol2 - 1)
                    Next
                End While
                Reader.Close()
            End Using
        Catch ex As Exception
            ProgressBar.Close()
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success and on error, so the grid always redraws and the connection is left
            ' closed.
            flxImportExport.Redraw = True
            ProgressBar.Close()

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        ' A grid holding only the header row or only the counter column has nothing to export.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        Try
            ' Unfixing and hiding the counter column keeps it out of the file, because of
            ' VisibleOnly. IncludeFixedCells still writes the header row, so the sheet's top row
            ' holds the field names that Load File checks.
            flxImportExport.Cols.Fixed = 0
            flxImportExport.Cols(0).Visible = False

            'Setup and show file save dialog
            Dim tmpFilename As String
            sfdExcel.FileName = "Export Inventory Containers.xlsx"
            ' Exit Sub here still passes through Finally, which restores the counter column.
            If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            tmpFilename = sfdExcel.FileName

            If Len(tmpFilename) = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            Call flxImportExport.SaveExcel(tmpFilename, "Inventory Containers", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        Try
            ' Clears everything except the header row. With no fixed columns, LoadExcel puts the
            ' sheet's first row into the header row and its data into rows 1 and up.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            'Setup and show file open dialog
            Dim tmpFilename As String
            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            tmpFilename = ofdExcel.FileName
            If Len(tmpFilename) = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            'Load file into grid
            flxImportExport.LoadExcel(tmpFilename, FileFlags.IncludeFixedCells)
            ' Inserting at 0 shifts the loaded data to columns 1 and up, where CommonColumns
            ' expects it.
            flxImportExport.Cols.Insert(0) 'Add counter
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24

            ' A height of -1 lets the grid size each row to its content.
            flxImportExport.Rows(0).Height = -1  'Autosize header
            For i As Integer = 1 To flxImportExport.Rows.Count - 1
                flxImportExport.Item(i, 0) = i
                flxImportExport.Rows(i).Height = -1
            Next

            'Kick excel sheets that have empty or no headers
            If flxImportExport.Cols.Count <= 1 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            ' The loop runs backwards so removing a column does not shift columns not yet checked.
            ' A sheet with an unheaded column between data columns therefore has its later columns
            ' moved left.
            For i As Integer = flxImportExport.Cols.Count - 1 To 1 Step -1
                If flxImportExport.Item(0, i) Is Nothing OrElse CStr(flxImportExport.Item(0, i)).Length = 0 Then flxImportExport.Cols.Remove(i)
            Next

            'Kick excel files that do not match Import headers
            If StrComp("strPartNumber", CStr(flxImportExport.Item(0, CommonColumns.strPartnumber)), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("strPartItemNumber", CStr(flxImportExport.Item(0, CommonColumns.strPartItemNumber)), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Container Item): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decQuantity", CStr(flxImportExport.Item(0, CommonColumns.decQuantity)), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Quantity): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("bitRoundUp", CStr(flxImportExport.Item(0, CommonColumns.bitRoundUp)), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Round Up): Import file is missing header (top row) and is therefore rejected.")
            End If

        Catch ex As Exception
            ' Any failure, including the rejections above, leaves a 1x1 grid. Import's guard then
            ' exits, so a rejected sheet cannot be imported.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        ' Replacing empty cells with "" lets CStr and Len work. A blank part number then gives
        ' length 0 and the row is skipped. A blank quantity or round-up cell fails CDec or CBool
        ' and ends in the general handler, which rolls the whole import back.
        For iCol As Integer = 1 To flxImportExport.Cols.Count - 1
            For iRow As Integer = 1 To flxImportExport.Rows.Count - 1
                If flxImportExport.Item(iRow, iCol) Is Nothing Then flxImportExport.Item(iRow, iCol) = ""
            Next
        Next

        Dim tmpSQtran As SqlTransaction = Nothing
        Dim UpdateCount As Integer = 0
        Dim AddCount As Integer = 0
        Dim ProgressBar As New frmProgressDialog
        Dim i As Integer

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A single transaction covers all rows, so a failure on any row undoes every earlier
            ' row as well.
            tmpSQtran = cn.BeginTransaction

            ProgressBar.proStatusBar.Value = 0
            ProgressBar.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
            ' DoEvents in the loop below would otherwise let these buttons reload or clear the
            ' grid mid-import.
            btnLoadFile.Enabled = False
            btnGetData.Enabled = False
            ProgressBar.Show()

            For i = 1 To flxImportExport.Rows.Count - 1

                'Increment progress bar
                ProgressBar.proStatusBar.Value += 1
                ProgressBar.lblStatus.Text = "Importing Container Items (" & CStr(ProgressBar.proStatusBar.Value) & ") of (" & CStr(ProgressBar.proStatusBar.Maximum) & ")"
                Application.DoEvents()

                'Part number must be populated, otherwise row is ignored
                If Len(CStr(flxImportExport.Item(i, CommonColumns.strPartnumber))) > 0 Then

                    'Trim values to appropriate lengths
                    If Len(CStr(flxImportExport.Item(i, CommonColumns.strPartnumber))) > 50 Then flxImportExport.Item(i, CommonColumns.strPartnumber) = _
                        CStr(flxImportExport.Item(i, CommonColumns.strPartnumber)).Substring(0, 50)

                    ' Rows are keyed by part number plus item number. A pair already in the table
                    ' updates it, adding the affected count to UpdateCount. A new pair affects 0
                    ' rows and falls through to the insert.
                    Dim SQ As New SqlCommand("UPDATE tblInvContainers " & _
                                             "SET decQuantity = @SQdecQuantity, " & _
                                             "bitRoundUp = @SQbitRoundUp " & _
                                             "WHERE strPartNumber = @SQstrPartNumber " & _
                                             "AND strPartItemNumber = @SQstrPartItemNumber", cn, tmpSQtran)

                    SQ.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport(i, CommonColumns.strPartnumber)))
                    SQ.Parameters.AddWithValue("@SQstrPartItemNumber", CStr(flxImportExport(i, CommonColumns.strPartItemNumber)))
                    SQ.Parameters.AddWithValue("@SQdecQuantity", CDec(flxImportExport(i, CommonColumns.decQuantity)))
                    SQ.Parameters.AddWithValue("@SQbitRoundUp", CBool(flxImportExport(i, CommonColumns.bitRoundUp)))


                    Dim RowsAffected As Integer = SQ.ExecuteNonQuery
                    ' UpdateCount counts database rows changed, so it can exceed the number of
                    ' grid rows if a key pair matches more than one record.
                    UpdateCount += RowsAffected


                    If RowsAffected = 0 Then 'If no record updated, an existing record did not exist. Therefore insert new

                        ' With no column list, the insert depends on the table having exactly
                        ' these four columns in this order.
                        Dim NewSQ As New SqlCommand("INSERT INTO tblInvContainers VALUES (@SQstrPartNumber, @SQstrPartItemNumber, @SQdecQuantity, @SQbitRoundUp)", cn, tmpSQtran)

                        NewSQ.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxImportExport(i, CommonColumns.strPartnumber)))
                        NewSQ.Parameters.AddWithValue("@SQstrPartItemNumber", CStr(flxImportExport(i, CommonColumns.strPartItemNumber)))
                        NewSQ.Parameters.AddWithValue("@SQdecQuantity", CDec(flxImportExport(i, CommonColumns.decQuantity)))
                        NewSQ.Parameters.AddWithValue("@SQbitRoundUp", CBool(flxImportExport(i, CommonColumns.bitRoundUp)))

                        NewSQ.ExecuteNonQuery()
                        AddCount += 1
                    End If

                End If
            Next

            'Trying to commit
            tmpSQtran.Commit()
            ' Commit happens only after every row succeeds, and other open forms are refreshed
            ' only after it.
            mainForm.RefreshAllForms()

        Catch ex As SqlException When ex.Number = 547
            ProgressBar.Close()
            Try
                If Not tmpSQtran Is Nothing Then tmpSQtran.Rollback()
            Catch
            End Try
            MessageBox.Show("Part Number or Item Number not found on row: " & CStr(i) & Chr(13) & Chr(10) & "Import Cancelled" _
                , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Exiting from a handler still runs Finally but skips the summary message at the end.
            Exit Sub
        Catch ex As SqlException When ex.Number = 8152
            ProgressBar.Close()
            Try
                If Not tmpSQtran Is Nothing Then tmpSQtran.Rollback()
            Catch
            End Try
            MessageBox.Show("Text length limit exceeded on row: " & CStr(i) & Chr(13) & Chr(10) & "Import Cancelled" _
                , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            ProgressBar.Close()
            Try
                If Not tmpSQtran Is Nothing Then tmpSQtran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Re-enables the buttons and closes the connection whether the import committed or
            ' rolled back.
            btnLoadFile.Enabled = True
            btnGetData.Enabled = True
            ProgressBar.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Only reached after a successful commit, because every handler above exits the method.
        MessageBox.Show("Updated: " & CStr(UpdateCount) & " Added: " & CStr(AddCount), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
End Namespace
