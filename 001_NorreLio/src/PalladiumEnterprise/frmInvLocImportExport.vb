' Moves inventory-location rows between the database and an Excel workbook through one grid.
' btnGetData_Click fills the grid from tblInv joined to tblInvExt, filtered by the type, location
' and status combos. btnExport_Click saves the grid to an .xlsx file, and btnLoadFile_Click reads
' a workbook back in. The load accepts the file only when its header row matches the seven field
' names the query produces, so an exported file can be reloaded. Every method keeps column 0 as a
' fixed row-number column, and the methods that query share the connection cn, which each opens
' when needed and closes in its Finally block.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvLocImportExport

    ''' <summary>
    ''' Values line up with cboFilter indexes 0, 1 and 2, which are compared against CInt of each
    ''' member.
    ''' </summary>
    Private Enum FilterEnum
        Items
        Services
        Buyouts
    End Enum

    Public Sub New()
        InitializeComponent()
        ' Routes btnImport clicks to btnImport_Click in code, since that button has no Handles
        ' clause in this class.
        AddHandler btnImport.Click, AddressOf btnImport_Click
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Call clCommon.BackToHome(Me)
    End Sub

    Private Sub frmInvImportExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        ' The location list must be filled before cboLocation.SelectedIndex can point at its first
        ' entry.
        Call SetLocationCombo()
        Me.cboStatus.SelectedIndex = 0
        ' If the index changes, setting it raises cboFilter_SelectedIndexChanged, which sets the
        ' window title used later as the export file name.
        Me.cboFilter.SelectedIndex = 0
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        ' Clears the grid down to its single fixed cell when the type changes, so rows of one type
        ' are not exported under another type's title and file name.
        flxImportExport.Rows.Count = 1
        flxImportExport.Cols.Count = 1
        flxImportExport.Cols.Fixed = 1

        If cboFilter.SelectedIndex = CInt(FilterEnum.Items) Then
            Me.Text = "Import & Export Inventory Locations"
        ElseIf cboFilter.SelectedIndex = CInt(FilterEnum.Services) Then
            Me.Text = "Import & Export Service Locations"
        ElseIf cboFilter.SelectedIndex = CInt(FilterEnum.Buyouts) Then
            Me.Text = "Import & Export Buyout Locations"
        End If

    End Sub

    Private Sub SetLocationCombo()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' The first entry is the no-filter choice; btnGetData_Click skips the location
            ' condition whenever the combo text contains "All Locations".
            cboLocation.Items.Add("<<All Locations>>")

            Dim strSQL = "SELECT strLocName FROM tblInvLoc ORDER BY strLocName"
            Dim cmd As New SqlCommand(strSQL, cn)

            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While rdr.Read
                    ' Only rows whose first value compares unequal to Nothing are added to the
                    ' list.
                    If rdr(0) <> Nothing Then
                        cboLocation.Items.Add(CStr(rdr(0)))
                    End If
                End While
                rdr.Close()
            End Using
            cboLocation.SelectedIndex = 0

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The close attempt has its own Try, so a failure here cannot hide or replace an error
            ' already reported above.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'Connection most likely did not open...do not report issues with closing it here
            End Try
        End Try
    End Sub

    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click
        Dim frm As New frmProgressDialog
        Try
            ' DoEvents runs in the read loop below, so these controls are disabled to stop a
            ' second fetch or a type change, which would clear the grid, while rows are still
            ' being added.
            btnGetData.Enabled = False
            cboFilter.Enabled = False
            flxImportExport.Redraw = False
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            frm.proStatusBar.Value = 0

            ' Runs first to size the progress bar. It is built from the same type, location and
            ' status filters as the data query so that Maximum equals the number of rows read.
            Dim tmpCmd As New SqlCommand("SELECT COUNT(tblInvExt.strPartNumber) FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNUmber = tblInvExt.strPartNumber", cn)

            'Determine option filter if necessary - will grab this condition first as it must be set for our counts to come out correctly
            If cboFilter.SelectedIndex = CInt(FilterEnum.Items) Then
                ' The type codes are 1 for items, 4 for services and 11 for buyouts, each limited
                ' to rows where bitOtherCmp is 0.
                tmpCmd.CommandText += " WHERE tblInv.intType = 1 AND bitOtherCmp = 0"
            ElseIf cboFilter.SelectedIndex = CInt(FilterEnum.Services) Then
                tmpCmd.CommandText += " WHERE tblInv.intType = 4 AND bitOtherCmp = 0"
            ElseIf cboFilter.SelectedIndex = CInt(FilterEnum.Buyouts) Then
                tmpCmd.CommandText += " WHERE tblInv.intType = 11 AND bitOtherCmp = 0"
            End If

            'Determine if condition is required
            If Not Me.cboLocation.Text.Contains("All Locations") Then
                'Add 'AND or WHERE' depending on presence of former WHERE, add condition
                tmpCmd.CommandText &= IIf(tmpCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " tblInvExt.strLocName = @SQLocName"
                ' The location name is passed as a parameter rather than built into the SQL text.
                tmpCmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
            End If

            'Determine if condition is required
            If Not Me.cboStatus.Text.Contains("All") Then
                'Grab Active items
                If Me.cboStatus.Text.Contains("Active") Then
                    tmpCmd.CommandText &= IIf(tmpCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " tblInv.bitInactive = 0"
                Else
                    'Inactive items
                    tmpCmd.CommandText &= IIf(tmpCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " tblInv.bitInactive = 1"
                End If
            End If

            ' For example, a count of 250 sets Maximum to 250, and the loop below then adds one
            ' per row until it reaches 250 of 250.
            Dim intNumRows As Integer = CInt(tmpCmd.ExecuteScalar)
            frm.proStatusBar.Maximum = intNumRows
            frm.Show()

            Dim cmd As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.strAcctSet, tblInvExt.strBinLoc, tblInvExt.bitInactive, tblInvExt.bitDefault FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber", cn)

            'Determine option filter if necessary
            If cboFilter.SelectedIndex = CInt(FilterEnum.Items) Then
                cmd.CommandText += " WHERE tblInv.intType = 1 AND bitOtherCmp = 0"
            ElseIf cboFilter.SelectedIndex = CInt(FilterEnum.Services) Then
                cmd.CommandText += " WHERE tblInv.intType = 4 AND bitOtherCmp = 0"
            ElseIf cboFilter.SelectedIndex = CInt(FilterEnum.Buyouts) Then
                cmd.CommandText += " WHERE tblInv.intType = 11 AND bitOtherCmp = 0"
            End If

            'Determine if condition is required
            If Not Me.cboLocation.Text.Contains("All Locations") Then
                'Add 'AND or WHERE' depending on presence of former WHERE, add condition
                cmd.CommandText &= IIf(tmpCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " tblInvExt.strLocName = @SQLocName"
                cmd.Parameters.AddWithValue("@SQLocName", cboLocation.Text)
            End If

            'Determine if condition is required
            If Not Me.cboStatus.Text.Contains("All") Then
                'Grab Active items
                If Me.cboStatus.Text.Contains("Active") Then
                    cmd.CommandText &= IIf(tmpCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " tblInv.bitInactive = 0"
                Else
                    'Inactive items
                    cmd.CommandText &= IIf(tmpCmd.CommandText.Contains(" WHERE "), " AND", " WHERE") & " tblInv.bitInactive = 1"
                End If
            End If

            ' The sort follows the system setting, by part number or by description, with location
            ' as the second key in both cases.
            If Not mSystemVariables.PL_InvSortDescription Then
                cmd.CommandText += " ORDER BY tblInv.strPartNumber, tblInvExt.strLocName"
            Else
                cmd.CommandText += " ORDER BY tblInv.strDesc, tblInvExt.strLocName"
            End If

            Using rdr As SqlDataReader = cmd.ExecuteReader

                ' Grid column 0 holds row numbers, so reader field i-1 goes to grid column i, and
                ' the new column's row-0 cell gets the field name. Seven fields fill columns 1 to
                ' 7, the same headers btnLoadFile_Click checks.
                For i As Integer = 1 To rdr.FieldCount
                    flxImportExport.Cols.Add()(0) = rdr.GetName(i - 1)
                Next

                Dim rowX As Row
                While rdr.Read
                    frm.proStatusBar.Value += 1

                    frm.lblStatus.Text = "Reading Item Locations (" & CStr(frm.proStatusBar.Value) & ") of (" & CStr(frm.proStatusBar.Maximum) & ")"
                    ' Lets the progress dialog repaint while rows are read on the UI thread.
                    System.Windows.Forms.Application.DoEvents()

                    rowX = flxImportExport.Rows.Add()
                    ' Writes the row's own index into the row-number column.
                    rowX(0) = rowX.Index
                    For i As Integer = 1 To rdr.FieldCount
                        rowX(i) = rdr(i - 1)
                    Next
                End While
                rdr.Close()
            End Using

        Catch ex As Exception
            ' Closes the dialog before the error dialog is shown.
            frm.Close()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' These steps run on success and on error, so the grid always redraws again and the
            ' controls are always re-enabled.
            flxImportExport.Redraw = True
            btnGetData.Enabled = True
            cboFilter.Enabled = True
            Me.flxImportExport.ExtendLastCol = True
            frm.Close()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ex As Exception
                'Connection most likely did not open...do not report issues with closing it here
            End Try
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' Nothing is exported when the grid holds only the header row or only the row-number
        ' column.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then
            Exit Sub
        Else
            Try
                ' Column 0 is unfixed and hidden so that VisibleOnly leaves the row numbers out,
                ' while IncludeFixedCells still writes the header row. The Finally block puts it
                ' back.
                flxImportExport.Cols.Fixed = 0
                flxImportExport.Cols(0).Visible = False

                sfdExcel.FileName = Me.Text & ".xlsx"
                If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    ' Exit Sub inside Try still runs the Finally block, so the row-number column
                    ' is restored even when the dialog is cancelled.
                    Exit Sub
                End If

                Dim strFile As String = sfdExcel.FileName
                If Len(strFile) = 0 Then
                    Exit Sub
                End If

                Me.Cursor = Cursors.WaitCursor

                ' The workbook sheet is always named "Inventory Locations", whatever the filter.
                flxImportExport.SaveExcel(strFile, "Inventory Locations", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                flxImportExport.Cols.Fixed = 1
                flxImportExport.Cols(0).Visible = True
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        Try
            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strFile As String = ofdExcel.FileName
            If Len(strFile) = 0 Then
                Exit Sub
            End If

            ' The grid is reduced to no columns and no fixed columns so the workbook loads
            ' starting at column 0.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            Me.Cursor = Cursors.WaitCursor
            flxImportExport.LoadExcel(strFile, FileFlags.IncludeFixedCells)

            If flxImportExport.Cols.Count = 0 Then
                ' Throwing sends control to the Catch block, which resets the grid and shows the
                ' message.
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            'Insert our dummy column
            flxImportExport.Cols.Insert(0)
            ' After the insert, the loaded columns shift right by one, so the file's first column
            ' becomes grid column 1.
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24

            ' A height of -1 returns the row to the default height.
            flxImportExport.Rows(0).Height = -1

            'Loop to reapply numbers to our dummy column as it gets tossed
            For r As Integer = 1 To flxImportExport.Rows.Count - 1
                flxImportExport(r, 0) = r
                flxImportExport.Rows(r).Height = -1
            Next

            ' Headers are compared without regard to case and by position. For example, a file
            ' whose first column is headed "STRPARTNUMBER" passes, but one whose columns are in a
            ' different order fails.
            If StrComp("strPartNumber", flxImportExport(0, 1), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strDesc", flxImportExport(0, 2), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Description): Import file is missing header (top row) and is therefore rejected.")
            End If

            If StrComp("strLocName", flxImportExport(0, 3), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Location Name): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
            End If

            If StrComp("strAcctSet", flxImportExport(0, 4), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Account Set): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
            End If

            If StrComp("strBinLoc", flxImportExport(0, 5), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Bin Location): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
            End If

            If StrComp("bitInactive", flxImportExport(0, 6), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Inactive): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
            End If

            If StrComp("bitDefault", flxImportExport(0, 7), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Default): Import file is missing header (top row). Please ensure you are importing the correct item types (Inventory / Services / Buyouts).")
            End If

            flxImportExport.AutoSizeRows()

            'Once confirmed data matching column names, remove extra unwanted columns that may be on the right of imported spreadsheet
            For x As Integer = flxImportExport.Cols.Count - 1 To 8 Step -1
                flxImportExport.Cols.Remove(x)
            Next

            flxImportExport.ExtendLastCol = True

        Catch ex As Exception
            ' Any failure leaves the grid empty with one fixed column, so a rejected file cannot
            ' remain on screen to be exported.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        ' Renumbers every data row after a delete so column 0 stays 1, 2, 3… with no gaps.
        For z As Integer = 1 To flxImportExport.Rows.Count - 1
            flxImportExport(z, 0) = z
        Next
    End Sub

End Class
End Namespace
