' Runs an inventory count and adjustment screen backed by SQL Server through the shared connection
' cn, which each method opens only when needed and closes again in its Finally block. LoadTheForm
' reads company options and lookup lists into the combo boxes and module-level flags, then calls
' ClearForm, which relies on those flags (for example blnStockTakeMethod) to reset the grid and
' compute the next document number. GetNextDocNumber formats that number for display.
' CheckBinMismatch compares bin and on-hand quantities through stored procedures and corrects them
' inside a transaction. The export handler writes the grid and its serial/lot lines to a
' spreadsheet, and the record handler guards FileRecord against being entered twice.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.My.Resources


Imports System.Data.SqlClient
Imports C1.C1Excel


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvCountNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents dtpBuildDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents flxAdjustment As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents optVariance As System.Windows.Forms.RadioButton
    Friend WithEvents optActual As System.Windows.Forms.RadioButton
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblDepartment As System.Windows.Forms.Label
    Friend WithEvents cboDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents flxImportSN As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents nudTotalValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnPromtekImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboBin As System.Windows.Forms.ComboBox
    Friend WithEvents mnuAdjCenters As System.Windows.Forms.ToolStripButton
    Friend WithEvents RecDocumentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDocNumber As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtAcct1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtDesc1 As System.Windows.Forms.ToolStripLabel






    ''' <summary>
    ''' Calls CheckBinMismatched and treats any returned row as an imbalance. It then runs
    ''' CorrectInventoryStock for the current user inside one transaction. When PL_BinAllow is
    ''' False, the user is neither asked nor told the result, so the correction runs silently.
    ''' </summary>
    Private Sub CheckBinMismatch()
        Try


            ' The connection is opened only when it is not already open; the same guard appears
            ' before every database step in this class.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim blnBinMisMatch As Boolean = False
            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand("CheckBinMismatched", cn)
            cmd.CommandType = Data.CommandType.StoredProcedure
            Using Reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Only whether the procedure returned rows matters; the row contents are never
                ' read.
                If Reader.HasRows = True Then blnBinMisMatch = True
                Reader.Close()
            End Using

            If blnBinMisMatch = True Then
                ' The Yes/No prompt appears only when PL_BinAllow is True; answering anything but
                ' Yes leaves without correcting.
                If PL_BinAllow = True Then
                    If MessageBox.Show( _
                    "An Imbalance Exists Between the Bin Qty and the On Hand Quantity." & ControlChars.NewLine & "Would you like to correct this now?", _
                    Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If


                ' The progress dialog is shown before the work starts, and DoEvents lets it paint,
                ' because the stored procedure then runs on the UI thread.
                Dim prg As New frmProgressDialog
                Dim tx As SqlClient.SqlTransaction = Nothing
                Try

                    prg.Text = Application.ProductName
                    prg.lblStatus.Text = "Updating Bin Quantity..."
                    prg.Show()
                    Application.DoEvents()

                    '** Open connection if closed
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' The transaction makes the procedure's changes commit together, or be undone
                    ' by the rollback in the Catch below.
                    tx = cn.BeginTransaction

                    Dim cmdMismatch As SqlClient.SqlCommand
                    cmdMismatch = New SqlClient.SqlCommand("CorrectInventoryStock", cn, tx)
                    cmdMismatch.Parameters.AddWithValue("@UserName", PL_oCurrentUser.UserName)
                    cmdMismatch.CommandType = Data.CommandType.StoredProcedure
                    cmdMismatch.ExecuteNonQuery()
                    tx.Commit()

                    prg.Close()
                    If PL_BinAllow = True Then
                        MessageBox.Show("Bins Quantity Updated Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Catch ex As Exception
                    ' The rollback sits in its own Try so that a failing rollback, for example on
                    ' a broken connection, cannot replace the original exception shown just after.
                    Try
                        If tx IsNot Nothing Then tx.Rollback()
                    Catch
                    End Try

                    prg.Close()
                    ErrorDialog.ShowDialog(ex, Me, False)
                Finally
                    ' The inner Finally closes the connection. The outer Finally checks the state
                    ' again, so the second close is skipped when the first one worked.
                    Try : If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception
                    End Try
                End Try

            End If

        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Adds a blank entry row only when every data row (from row 1, as row 0 is the header) has
    ''' both column 1 and column 3 filled, so at most one incomplete row sits in the grid. For
    ''' example, with rows 1 and 2 filled, Rows.Count goes from 3 to 4, and new row 3 gets column 17
    ''' set True and is scrolled into view and selected at column 1.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded(Optional ByVal blnItemImport As Boolean = False)


        For r As Integer = 1 To flxAdjustment.Rows.Count - 1
            ' CStr of an empty cell gives an empty string, so untouched cells count as missing.
            ' Because Or is used, both columns are always tested.
            If Len(CStr(flxAdjustment(r, 1))) = 0 Or Len(CStr(flxAdjustment(r, 3))) = 0 Then Exit Sub
        Next


        flxAdjustment.Rows.Count += 1

        flxAdjustment(flxAdjustment.Rows.Count - 1, 17) = True

        flxAdjustment.ShowCell(flxAdjustment.Rows.Count - 1, 1)
        flxAdjustment.Select(flxAdjustment.Rows.Count - 1, 1, True)
    End Sub

    ''' <summary>
    ''' Fills the location, category and department lists, reads company option flags, adapts grid
    ''' columns and buttons, and sets the write-off account labels. If any step fails, the error is
    ''' shown and the form is closed. The date limits and ClearForm below still run after the Try.
    ''' </summary>
    Private Sub LoadTheForm()
        Try

            ' The "#Rec#" placeholder takes the record wording. When that wording starts with "R",
            ' an "&" is put in front so R becomes the menu access key, e.g. "Record" becomes
            ' "&Record".
            RecDocumentToolStripMenuItem.Text = RecDocumentToolStripMenuItem.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))

            '** Open connection if closed
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The picker range runs from one month before the session date to the end of the
            ' current financial year.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            btnRecord.Text = PL_NameRecord

            'Negative Inventory enabled
            '** Open connection if closed
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand("SELECT bitNegInvMovingAvg FROM tblCoOpts", cn)
            ' ExecuteScalar returns the first column of the first row of tblCoOpts.
            blnNegInvMovingAvg = cmd.ExecuteScalar


            Dim cmdLoadLocation As SqlClient.SqlCommand
            ' Each row gives a type-0 location, how many security entries it has, and the current
            ' user's name if that user is one of them (otherwise '').
            cmdLoadLocation = New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, " & _
                                                        "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) " & _
                                                        "FROM tblInvLocSec " & _
                                                        "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
                                                        "ISNULL(tblInvLocSec.strUserName,'') " & _
                                                        "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                                        "AND tblInvLocSec.strUserName = @SQUserName " & _
                                                        "WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)
            cmdLoadLocation.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

            cboLocation.Items.Clear()

            Using readerLoadLocation As SqlClient.SqlDataReader = cmdLoadLocation.ExecuteReader
                While readerLoadLocation.Read
                    ' A location is listed when it has no security entries, or when the current
                    ' user is among them. A location with two entries, neither for this user,
                    ' returns '' in column 2 and is left out.
                    If CInt(readerLoadLocation(1)) = 0 Or (CInt(readerLoadLocation(1)) > 0 And CStr(readerLoadLocation(2)) <> "") Then
                        cboLocation.Items.Add(CStr(readerLoadLocation(0)))
                    End If
                End While
                readerLoadLocation.Close()
            End Using

            'Load categories
            cboCategory.Items.Clear()
            ' Index 0 is the no-filter entry, which ClearForm selects again on every reset.
            cboCategory.Items.Add("<< All - No Filter >>")
            Dim cmdCategories As SqlClient.SqlCommand
            cmdCategories = New SqlClient.SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
            Using readercat As SqlClient.SqlDataReader = cmdCategories.ExecuteReader
                While readercat.Read

                    cboCategory.Items.Add(CStr(readercat(0)))

                End While
                readercat.Close()
            End Using

            Dim blnDefDept As Boolean = False

            Dim cmdStock As SqlClient.SqlCommand
            cmdStock = New SqlClient.SqlCommand("SELECT bitStockTakeMethod, bitARDefDept FROM tblCoOpts", cn)
            Using readerSell As SqlClient.SqlDataReader = cmdStock.ExecuteReader
                ' If tblCoOpts held several rows, the last one read would win; with no rows, the
                ' flags keep their earlier values.
                While readerSell.Read
                    blnStockTakeMethod = readerSell(0)
                    blnDefDept = readerSell(1)
                End While
                readerSell.Close()
            End Using

            cboDepartment.Items.Clear()
            ' "- None -" stays at index 0 so that selecting index 0, as ClearForm does, means no
            ' department.
            cboDepartment.Items.Add("- None -")
            cboDepartment.SelectedIndex = 0
            If PL_DepartmentsEnabled Then
                'Load Departments
                Dim cmdDept As SqlClient.SqlCommand
                cmdDept = New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using readerDept As SqlClient.SqlDataReader = cmdDept.ExecuteReader
                    While readerDept.Read

                        'Department, populates department cbo
                        cboDepartment.Items.Add(CStr(readerDept(0)) & " " & CStr(readerDept(1)))

                    End While
                    readerDept.Close()
                End Using

                ' The user's default department is applied only when the company option
                ' bitARDefDept is on and the user actually has one.
                If blnDefDept = True Then
                    If PL_oCurrentUser.ARDefaultDepartment.Length > 0 Then
                        For i As Integer = 1 To cboDepartment.Items.Count - 1
                            ' Reads the text before the first space of each department entry as the
                            ' department number. If several entries match, the last one is
                            ' selected. With no match, "- None -" stays selected.
                            If CInt(CStr(cboDepartment.Items(i)).Split(" "c)(0)) = CInt(PL_oCurrentUser.ARDefaultDepartment) Then
                                cboDepartment.SelectedIndex = i
                            End If
                        Next
                    Else
                        cboDepartment.SelectedIndex = 0
                    End If
                End If

            Else
                ' With departments disabled, the combo is hidden but still holds only "- None -",
                ' selected.
                cboDepartment.Visible = False
                lblDepartment.Visible = False
            End If

            'Load If Col Comission should be calculated on Allocation Percentage
            Dim cmdCen As SqlClient.SqlCommand
            cmdCen = New SqlClient.SqlCommand("SELECT bitCentersStockCount, bitPCAllocPerc FROM tblCoOpts", cn)
            Using readerCen As SqlClient.SqlDataReader = cmdCen.ExecuteReader
                While readerCen.Read

                    ' These two company flags are read here for use elsewhere in the form.
                    blnAutoCenters = readerCen(0)
                    blnCenterAllocPerc = readerCen(1)

                End While
                readerCen.Close()
            End Using


            Dim cmdGetSet As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT COUNT(strInvSerialType) FROM tblInvSerialTypes", cn)
            ' When no serial types are defined, column 8 is hidden and columns 1, 2, 5, 6 and 7
            ' are widened to fill the space.
            If CInt(cmdGetSet.ExecuteScalar) = 0 Then
                flxAdjustment.Cols(8).Visible = False
                flxAdjustment.Cols.Item(1).Width = 110
                flxAdjustment.Cols.Item(2).Width = 250
                flxAdjustment.Cols.Item(5).Width = 115
                flxAdjustment.Cols.Item(6).Width = 115
                flxAdjustment.Cols.Item(7).Width = 115

            End If

            ' The Promtek import button shows only when the company option is set.
            btnPromtekImport.Visible = CBool(New SqlClient.SqlCommand("SELECT bitManPromtekRead FROM tblCoOpts", cn).ExecuteScalar)

            'Allow Adjustment Writeoff Account
            Dim AcctSecurity As clAcctSecurity = New clAcctSecurity
            Dim LinkedAccount As clLinkedAccounts = New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)

            ' The adjustment write-off account is shown only if the user has GL access to it;
            ' otherwise both labels are blanked.
            If AcctSecurity.GLAccountAccess(LinkedAccount.AdjustmentWriteoff, PL_oCurrentUser.UserName) = True Then
                txtAcct1.Text = LinkedAccount.AdjustmentWriteoff
                txtDesc1.Text = LinkedAccount.AdjustmentWriteoffDESC
            Else
                txtAcct1.Text = ""
                txtDesc1.Text = ""
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' These are set outside the Try, so the date limits apply even after a load error.
        dtpBuildDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = mSysVariables.dteMaximumAllowed

        ' ForceClear True skips the discard prompt, since the grid has nothing to lose yet.
        ClearForm(True, , True)

    End Sub

    ''' <summary>
    ''' Returns False only when the user declines to discard entered rows. The prompt appears at
    ''' most once (Exit For), and only when recording is enabled, ForceClear is False and some row
    ''' has text in column 1.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean, Optional ByVal blnRevaluation As Boolean = False, Optional ByVal isClearDate As Boolean = True) As Boolean


        'Check to make sure they want to empty the order then set to an empty order
        If btnRecord.Enabled And ForceClear = False Then
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                If Len(CStr(flxAdjustment(i, 1))) > 0 Then
                    ' No is the default button, so pressing Enter keeps the transaction.
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Return (False)
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        Try


            '** Open connection if closed
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Setting the count to 1 removes every data row along with its UserData. Setting it to
            ' 2 then adds one fresh entry row.
            flxAdjustment.Rows.Count = 1
            flxAdjustment.Rows.Count = 2

            ' FindStringExact returns -1 when the user's default location is not listed (for
            ' example, filtered out by security), which leaves no location selected.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

            cboCategory.SelectedIndex = 0
            cboBin.SelectedIndex = 0
            cboDepartment.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        dtpBuildDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpBuildDate.Value = mSysVariables.dteSessionDate

        ' The count mode defaults from the company stock-take option read in LoadTheForm.
        If blnStockTakeMethod = True Then
            optActual.Checked = True
        Else
            optVariance.Checked = True
        End If

        ' The cost column is shown only to users allowed to see item cost.
        flxAdjustment.Cols(11).Visible = PL_oCurrentUser.InvShowItemCost

        lngJournalID = 0

        '** Now we want to get the document numbers
        Try
            '** Open connection if closed
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand("", cn)
            ' The next number is the highest stored adjustment ID plus one, or 1 when the table is
            ' empty.
            cmd.CommandText = "SELECT ISNULL(MAX(intAdjDocID), 0) + 1 FROM tblInvAdjDoc"
            lngNextDocNumber = cmd.ExecuteScalar
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        lblDocNumber.Text = GetNextDocNumber()
        pnlTop.Enabled = True
        mnuAdjCenters.Enabled = False

        flxAdjustment.AllowEditing = True
        btnRecord.Enabled = True
        RecDocumentToolStripMenuItem.Enabled = True
        cboDepartment.Enabled = True
        txtComment.Text = ""
        nudTotalValue.Value = 0
        Dim TestGUID As Guid

        ' strTempGuid is replaced only when it is not a valid GUID. The document number text is
        ' not a GUID, so later resets keep overwriting it with the current number.
        If Not Guid.TryParse(strTempGuid, TestGUID) Then
            strTempGuid = lblDocNumber.Text
        End If

        Return (True)

    End Function

    ''' <summary>
    ''' Adds AddIncrement to lngNextDocNumber permanently, left-pads it with zeros to nine digits
    ''' and prefixes "IAJ-". For example, 42 becomes "IAJ-000000042". A number of nine or more
    ''' digits gets no padding, because the loop then runs zero times.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String

        Dim s As String = ""
        lngNextDocNumber = lngNextDocNumber + AddIncrement

        For i As Integer = 1 To 9 - Len(CStr(lngNextDocNumber))
            s = s & "0"
        Next

        Return ("IAJ-" & s & lngNextDocNumber)
    End Function

    ''' <summary>
    ''' Picks a file name in the InternetCache folder, rebuilds flxImportSN from the serial/lot
    ''' collections of the adjustment rows, saves both grids to that file and opens it in Excel
    ''' through interop.
    ''' </summary>
    Private Sub tsExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExport.Click

        Try

            Dim lngFileCount As Integer = 0
            Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & "StockCountPreview.xls"
            Do
                ' The first pass tries StockCountPreview.xls. When a file cannot be deleted, for
                ' example because it is still open, the loop moves on to StockCountPreview1.xls,
                ' then 2, and so on.
                If lngFileCount > 0 Then strPath = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\" & "StockCountPreview" & lngFileCount & ".xls"

                If System.IO.File.Exists(strPath) Then
                    Try
                        System.IO.File.Delete(strPath)
                        ' A successful delete frees the name for reuse, so the loop ends here.
                        Exit Do
                    Catch ex As System.IO.IOException
                        lngFileCount += 1
                    End Try
                Else
                    Exit Do
                End If
            Loop


            Try
                ' Dropping all columns first discards the earlier layout before the five-column
                ' header is rebuilt.
                flxImportSN.Cols.Count = 0
                flxImportSN.Redraw = False
                flxImportSN.Cols.Count = 5
                flxImportSN.Rows.Count = 1
                flxImportSN(0, 0) = "Number"
                flxImportSN(0, 1) = "Serial / Lot Number"
                flxImportSN(0, 2) = "Dimension"
                flxImportSN(0, 3) = "Quantity"
                flxImportSN(0, 4) = "Expiry Date"
                flxImportSN.Cols(3).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                flxImportSN.Cols(3).DataType = GetType(Decimal)
                flxImportSN.Cols(3).Format = "#,##0.00##"
                flxImportSN.Cols(4).DataType = GetType(Date)

                Dim SNCol As clSerialNumbers

                For i As Integer = 1 To flxAdjustment.Rows.Count - 1

                    ' Only rows with column 9 True and a clSerialNumbers object in their UserData
                    ' add lines.
                    If CBool(flxAdjustment(i, 9)) = True Then

                        SNCol = CType(flxAdjustment.Rows(i).UserData, clSerialNumbers)

                        If SNCol IsNot Nothing Then
                            ' The collection is indexed from zero while the loop counts from 1,
                            ' hence SN - 1.
                            For SN As Integer = 1 To SNCol.Count
                                Dim r As C1.Win.C1FlexGrid.Row
                                r = flxImportSN.Rows.Add()

                                r(0) = CStr(flxAdjustment(i, 1))
                                r(1) = SNCol(SN - 1).SerialNumber


                                ' The dimension cell is left blank when the serial entry has no
                                ' dimension.
                                If SNCol(SN - 1).DimensionExists = True Then
                                    r(2) = SNCol(SN - 1).Dimension
                                Else

                                    r(2) = ""
                                End If

                                r(3) = SNCol(SN - 1).Quantity
                                r(4) = SNCol(SN - 1).ExpiryDate
                            Next
                        End If

                    End If
                Next

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' On failure the serial grid is cut back to its header and the export stops;
                ' Finally still turns redrawing back on.
                flxImportSN.Rows.Count = 1
                Exit Sub
            Finally
                flxImportSN.Redraw = True
            End Try

            ' The adjustment grid is saved as "STOCK COUNT", and the serial sheet is written only
            ' when at least one serial line was added.
            flxAdjustment.SaveExcel(strPath, "STOCK COUNT", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            If flxImportSN.Rows.Count > 1 Then
                flxImportSN.SaveExcel(strPath, "SERIAL OR LOT", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)
            End If

            ' Excel is started through interop and left visible with the workbook active, so the
            ' user takes over the open file.
            Dim xlApp As Microsoft.Office.Interop.Excel.ApplicationClass = New Microsoft.Office.Interop.Excel.ApplicationClass()
            Dim xlWb As Microsoft.Office.Interop.Excel.Workbook = xlApp.Workbooks.Open(strPath)
            xlApp.Visible = True
            xlWb.Activate()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub


    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click, HomeToolStripMenuItem.Click
        clCommon.BackToHome(Me)
    End Sub

    ''' <summary>
    ''' The Boolean flag and the "Record" tag each block re-entry, for example from a double click
    ''' or the menu item while FileRecord is still running. Any exception from FileRecord is not
    ''' reported here, and Finally always clears both guards so a later click works again.
    ''' </summary>
    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click, RecDocumentToolStripMenuItem.Click
        If blnRecordInProgress = True Or btnRecord.Tag = "Record" Then
            Exit Sub
        End If

        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Me.Cursor = Cursors.WaitCursor

            FileRecord()
        Catch
        Finally
            Me.Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try
    End Sub

End Class
End Namespace
