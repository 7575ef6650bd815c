' Maintains the link between airtime voucher codes and inventory part numbers in a grid. On load
' the form reads the provider choice and encrypted service credentials from tblCoOpts, builds one
' web-service client for that provider, fills the part-number dropdown and loads the stored
' voucher codes. The sync button logs in, downloads the provider's voucher list and bulk-inserts
' it into tblVoucherCodes inside a transaction, then reloads the grid. Editing a part-number cell
' checks it against the other rows and enables saving, and saving writes each chosen voucher code
' onto the matching tblInv row. Each database method opens the shared connection cn if needed and
' closes it again in its Finally block.
#Region " Imports "
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.Common
Imports Palladium.Common.Helpers
Imports Palladium.Common.[Shared]
#End Region

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Grid columns used throughout are 1 voucher code, 2 description, 3 window, 4 value, 5 retail
''' value and 6 assigned part number; row 0 is the header, so every data loop runs from 1.
''' </summary>
Public Class frmVoucherCodes

#Region " Declarations "
    ''' <summary>
    ''' Only the client matching intProvider is created in Load and the other stays Nothing, so
    ''' every later use branches on intProvider before touching either one.
    ''' </summary>
    Private oClientRetail As NorreLio.Palladium.Common.Settings.NashuaWS.CLIRetail = Nothing
    Private oClientTest As NorreLio.Palladium.Common.Settings.NashuaTS.CLIGenericListener = Nothing
    ''' <summary>
    ''' Shared by whichever client is built, so cookies the service sets at Login are sent back with
    ''' the download and Logout calls on that client.
    ''' </summary>
    Private oCookie As Net.CookieContainer
    ''' <summary>
    ''' 0 selects the retail service and 1 the other listener; -1 remains if tblCoOpts has no row,
    ''' and then no client exists and sync makes no service calls.
    ''' </summary>
    Private intProvider As Integer = -1
    ''' <summary>
    ''' Filled in Load with values decrypted from tblCoOpts; they stay empty if that read fails.
    ''' </summary>
    Private strURL As String = ""
    Private strUsername As String = ""
    Private strPassword As String = ""
    Dim oEnc As New clEncryption
#End Region

#Region " Form Events "
    ''' <summary>
    ''' tsbSave is enabled only after a part-number edit passes the duplicate check and is disabled
    ''' after a successful save, so it serves as the unsaved-changes flag; answering No cancels the
    ''' close.
    ''' </summary>
    Private Sub frmVoucherCodes_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If (tsbSave.Enabled = True) Then
            If (MessageBox.Show("Do you want to exit without saving your changes?", "Unsaved Items", MessageBoxButtons.YesNo) = System.Windows.Forms.DialogResult.Yes) Then
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmVoucherCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnSync.Text = "Get " & PL_NameVoucher & " Codes"

        'Connect
        Try
            If Not (cn.State = ConnectionState.Open) Then
                cn.Open()
            End If
            ' If tblCoOpts holds more than one row, each overwrites the fields in turn and the
            ' last row read wins.
            Dim sqlCmd As New SqlCommand("SELECT intAirProvider, strAirURL, strAirUsername, strAirPassword FROM tblCoOpts", cn)
            Using rdr As SqlDataReader = sqlCmd.ExecuteReader
                While rdr.Read
                    intProvider = rdr(0)
                    ' Stored encrypted with the airtime key; a failed decrypt jumps to the Catch,
                    ' leaving the later fields unset and no client built.
                    strURL = EncryptionHelper.DecryptString(rdr(1), SystemVariables.PL_EncryptKeyAirtime)
                    strUsername = EncryptionHelper.DecryptString(rdr(2), SystemVariables.PL_EncryptKeyAirtime)
                    strPassword = EncryptionHelper.DecryptString(rdr(3), SystemVariables.PL_EncryptKeyAirtime)
                End While
                rdr.Close()
            End Using

            'Build Clients
            'Cookies
            oCookie = New Net.CookieContainer
            ' Any provider value other than 0 or 1 builds no client.
            If (intProvider = 0) Then
                'Nashuatec Retail
                oClientRetail = New NorreLio.Palladium.Common.Settings.NashuaWS.CLIRetail
                oClientRetail.Url = strURL
                oClientRetail.CookieContainer = oCookie
            ElseIf (intProvider = 1) Then
                'Nashuatec TS 84
                oClientTest = New NorreLio.Palladium.Common.Settings.NashuaTS.CLIGenericListener
                oClientTest.Url = strURL
                oClientTest.CookieContainer = oCookie
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                Select Case cn.State
                    Case Is <> ConnectionState.Closed
                        cn.Close()
                End Select
            Catch
            End Try
        End Try

        ' Both run after the connection has been closed and reopen it themselves; the part-number
        ' dropdown is filled before the rows are loaded.
        GetServiceItems()
        RefreshForm()
    End Sub
#End Region

#Region " My Functions "
    Private Sub GetServiceItems()
        Try
            ' The list is rebuilt from empty, each part number followed by a bar, for example
            ' "P1|P2|". Errors are reported, leaving whatever had been added.
            flxVouchers.Cols(6).ComboList = ""
            If Not (cn.State = ConnectionState.Open) Then
                cn.Open()
            End If
            Dim sqlCmd As New SqlCommand("SELECT strPartNumber FROM tblInv WHERE intType = 4 AND tblInv.bitOtherCmp = 0 ORDER BY strPartNumber", cn)
            Using rdr As SqlDataReader = sqlCmd.ExecuteReader
                While rdr.Read
                    flxVouchers.Cols(6).ComboList &= rdr(0) & "|"
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                Select Case cn.State
                    Case Is <> ConnectionState.Closed
                        cn.Close()
                End Select
            Catch
            End Try
        End Try
    End Sub

    Private Sub RefreshForm()
        Try
            ' A count of 1 keeps only the header row, so a reload never duplicates rows.
            flxVouchers.Rows.Count = 1
            If Not (cn.State = ConnectionState.Open) Then
                cn.Open()
            End If
            ' The left join keeps voucher codes with no inventory item, and ISNULL turns their
            ' missing part number into an empty string, which the edit and save logic treat as
            ' unassigned. If several tblInv rows carry the same code, that code appears once per
            ' row.
            Dim sqlCmd As New SqlCommand("SELECT tblVoucherCodes.strVoucherCode, tblVoucherCodes.strDescription, tblVoucherCodes.strWindow, tblVoucherCodes.strValue, tblVoucherCodes.decRetailValue, ISNULL(tblInv.strPartNumber, '') FROM tblVoucherCodes LEFT JOIN tblInv ON tblVoucherCodes.strVoucherCode = tblInv.strVoucherCode ORDER BY strVoucherCode", cn)
            Using rdr As SqlDataReader = sqlCmd.ExecuteReader
                While rdr.Read
                    Dim flxRow As Row = flxVouchers.Rows.Add
                    flxRow(1) = CStr(rdr(0))
                    flxRow(2) = CStr(rdr(1))
                    flxRow(3) = CStr(rdr(2))
                    flxRow(4) = CStr(rdr(3))
                    ' CDec throws on a null retail value, which ends the loop and leaves only the
                    ' rows loaded so far.
                    flxRow(5) = CDec(rdr(4))
                    flxRow(6) = CStr(rdr(5))
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                Select Case cn.State
                    Case Is <> ConnectionState.Closed
                        cn.Close()
                End Select
            Catch
            End Try
        End Try
    End Sub

    Private Sub flxVouchers_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxVouchers.AfterEdit
        Try
            ' Only column 6 edits are checked; edits to other columns do not enable saving.
            If (e.Col = 6) Then
                'Make Sure this Part Number hasn't already been selected for another Voucher Code
                Dim strAlreadyAssignedPartNumber As String = flxVouchers(e.Row, e.Col)
                ' For example, if row 2 already holds P7 and P7 is chosen on row 5, the loop finds
                ' row 2, clears row 5's cell and throws a message naming P7 and row 2's voucher
                ' code, and tsbSave is left as it was. Empty cells never count as duplicates.
                For I As Integer = 1 To flxVouchers.Rows.Count - 1
                    If Not (I = e.Row) Then
                        If (CStr(flxVouchers(I, 6)).Length > 0) AndAlso (flxVouchers(I, 6) = flxVouchers(e.Row, 6)) Then
                            flxVouchers(e.Row, 6) = ""
                            Throw New Data.InvalidExpressionException(String.Format("Part Number {0} Has Already Been Assigned To {1}", strAlreadyAssignedPartNumber, flxVouchers(I, 1)))
                        End If
                    End If
                Next

                tsbSave.Enabled = True
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
        End Try
    End Sub

#End Region

#Region " Toolbar Events "
    ''' <summary>
    ''' Login runs before the transaction starts, so a login failure reaches the Catch with trnSQL
    ''' still Nothing and no rollback is attempted.
    ''' </summary>
    Private Sub btnSync_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSync.Click
        Dim trnSQL As SqlTransaction = Nothing
        Dim frmProgressD As New frmProgressDialog
        Try
            'Logon
            If (intProvider = 0) Then
                'Nashuatec Retail
                oClientRetail.Login(strUsername, strPassword)
            ElseIf (intProvider = 1) Then
                'Nashuatec TS 84
                oClientTest.Login(strUsername, strPassword)
            End If

            'Connect
            If Not (cn.State = ConnectionState.Open) Then
                cn.Open()
            End If
            trnSQL = cn.BeginTransaction

            'Get
            If (intProvider = 0) Then
                'Nashuatec Retail
                Dim oDataRetail = oClientRetail.AirtimeVoucherCodes
                ' Exit Sub here still runs the Finally block, which closes the dialog, logs out
                ' and refreshes the grid.
                If IsNothing(oDataRetail) Then Exit Sub
                'Progress Dialog
                With frmProgressD
                    .proStatusBar.Value = 0
                    ' Maximum equals the entry count and Value rises by one per entry, so the bar
                    ' is full exactly at the last entry; DoEvents lets the dialog repaint during
                    ' the loop.
                    .proStatusBar.Maximum = oDataRetail.AirtimeVoucherCodes.Length
                    .lblStatus.Text = "Importing " & PL_NameVoucher & " Codes...."
                    .Show()
                End With
                Application.DoEvents()
                'Build DataTable
                'Build DataTable
                Dim dtbRetail As New DataTable
                dtbRetail.Columns.Add("strVoucherCode")
                dtbRetail.Columns.Add("strDescription")
                dtbRetail.Columns.Add("strWindow")
                dtbRetail.Columns.Add("strValue")
                dtbRetail.Columns.Add("decRetailValue")
                dtbRetail.Columns.Add("strVendName")
                'Build Values
                For Each aData As NorreLio.Palladium.Common.Settings.NashuaWS.AirtimeVoucherCodeEntry In oDataRetail.AirtimeVoucherCodes
                    'Progress Dialog
                    With frmProgressD
                        .proStatusBar.Value += 1
                        .lblStatus.Text = "Importing " & PL_NameVoucher & " Codes (" & frmProgressD.proStatusBar.Value & ") of (" & frmProgressD.proStatusBar.Maximum & ")"
                    End With
                    Application.DoEvents()
                    'Row Exists?
                    Dim drowExists = dtbRetail.Select(String.Format("strVoucherCode = '{0}'", aData.VoucherName))
                    If (drowExists.Count = 0) Then
                        Dim Row As DataRow = dtbRetail.NewRow
                        Row("strVoucherCode") = aData.VoucherName
                        Row("strDescription") = aData.Description
                        Row("strWindow") = aData.Airwindow
                        Row("strValue") = aData.AirtimeValue
                        ' Decimal.Parse throws on a face value it cannot read, which aborts the
                        ' whole import and rolls it back.
                        Row("decRetailValue") = Decimal.Parse(aData.FaceValue)
                        Row("strVendName") = aData.VendorName
                        dtbRetail.Rows.Add(Row)
                    End If
                Next
                'Insert
                Using oBulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, trnSQL)
                    ' With no column mappings set, SqlBulkCopy matches columns by position, so the
                    ' DataTable's column order has to follow the column order of tblVoucherCodes.
                    ' The timeout is 900 seconds.
                    oBulkCopy.DestinationTableName = "tblVoucherCodes"
                    oBulkCopy.BulkCopyTimeout = 900
                    oBulkCopy.WriteToServer(dtbRetail)
                End Using
            ElseIf (intProvider = 1) Then
                'Nashuatec TS 84
                Dim oDataTest = oClientTest.AirtimeVoucherCodes
                ' Same steps as the retail branch, using the other service's entry type.
                If IsNothing(oDataTest) Then Exit Sub
                'Progress Dialog
                With frmProgressD
                    .proStatusBar.Value = 0
                    .proStatusBar.Maximum = oDataTest.AirtimeVoucherCodes.Length
                    .lblStatus.Text = "Importing " & PL_NameVoucher & " Codes...."
                    .Show()
                End With
                Application.DoEvents()
                'Build DataTable
                Dim dtbTest As New DataTable
                dtbTest.Columns.Add("strVoucherCode")
                dtbTest.Columns.Add("strDescription")
                dtbTest.Columns.Add("strWindow")
                dtbTest.Columns.Add("strValue")
                dtbTest.Columns.Add("decRetailValue")
                dtbTest.Columns.Add("strVendName")
                'Build Values
                For Each aData As NorreLio.Palladium.Common.Settings.NashuaTS.AirtimeVoucherCodeEntry In oDataTest.AirtimeVoucherCodes
                    'Progress Dialog
                    With frmProgressD
                        .proStatusBar.Value += 1
                        .lblStatus.Text = "Importing " & PL_NameVoucher & " Codes (" & frmProgressD.proStatusBar.Value & ") of (" & frmProgressD.proStatusBar.Maximum & ")"
                    End With
                    Application.DoEvents()
                    'Row Exists?
                    Dim drowExists = dtbTest.Select(String.Format("strVoucherCode = '{0}'", aData.VoucherName))
                    If (drowExists.Count = 0) Then
                        Dim Row As DataRow = dtbTest.NewRow
                        Row("strVoucherCode") = aData.VoucherName
                        Row("strDescription") = aData.Description
                        Row("strWindow") = aData.Airwindow
                        Row("strValue") = aData.AirtimeValue
                        Row("decRetailValue") = Decimal.Parse(aData.FaceValue)
                        Row("strVendName") = aData.VendorName
                        dtbTest.Rows.Add(Row)
                    End If
                Next
                'Insert
                Using oBulkCopy As New SqlBulkCopy(cn, SqlBulkCopyOptions.Default & SqlBulkCopyOptions.FireTriggers, trnSQL)
                    oBulkCopy.DestinationTableName = "tblVoucherCodes"
                    oBulkCopy.BulkCopyTimeout = 900
                    oBulkCopy.WriteToServer(dtbTest)
                End Using
                'Completed: commit all changes
            End If
            ' The inserted rows become permanent only here, after the whole list has been written.
            trnSQL.Commit()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Try
                If Not (trnSQL Is Nothing) Then
                    ' Rollback errors are swallowed, so the error dialog already shown is the only
                    ' report.
                    trnSQL.Rollback()
                End If
            Catch
            End Try
        Finally
            ' Runs after success, failure or early exit; logout errors are ignored, and
            ' RefreshForm reloads the grid from the table.
            frmProgressD.Close()
            Try
                If (intProvider = 0) Then
                    'Nashuatec Retail
                    oClientRetail.Logout()
                ElseIf (intProvider = 1) Then
                    'Nashuatec TS 84
                    oClientTest.Logout()
                End If
            Catch
            End Try

            RefreshForm()
            Try
                Select Case cn.State
                    Case Is <> ConnectionState.Closed
                        cn.Close()
                End Select
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub
#End Region

#Region " Search Events "
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searching on every keystroke means the filter is rebuilt and reapplied each time the text
    ''' changes.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Both callers pass no argument, so the text box alone decides the filter; an empty box clears
    ''' the filters on columns 1 and 2 and shows every row.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
            'No Search Entered: Remove Search Results Grouping and Filtering
            flxVouchers.ClearFilter(1)
            flxVouchers.ClearFilter(2)
        Else
            Dim S As String = ""
            If Len(SearchText) > 0 Then
                S = SearchText
            Else
                S = txtSearch.Text
            End If

            Dim StrDefine As String                 'This is Used to Calculate Which Columns Will Be Filtered, and with What Strings, and How
            Dim C As Char = Chr(34)                 'Double Quote is Needed Quite A Bit

            Try
                'Turns off Existing Filters if There Are Any
                flxVouchers.ClearFilter(1)
                flxVouchers.ClearFilter(2)

                'Builds the Filter Definition
                StrDefine = String.Format("<ColumnFilters><ColumnFilter ColumnIndex={0}2{0}><ConditionFilter AndConditions={0}True{0}><Condition Operator={0}Contains{0} Parameter={0}{1}{0} /></ConditionFilter></ColumnFilter></ColumnFilters>", C, S)

                'Sets the Filter and Applies It
                flxVouchers.FilterDefinition = StrDefine
                ' The definition puts one Contains condition on column 2, the description, so
                ' typing gold keeps rows whose description contains gold; any error here is
                ' swallowed without a message.
                flxVouchers.ApplyFilters()
            Catch
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Every row with a part number is written, including rows loaded that way, so an unchanged
    ''' assignment is rewritten with the same values. Rows whose part cell is empty are not touched,
    ''' so clearing a cell does not remove an existing link in tblInv.
    ''' </summary>
    Private Sub tsbSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbSave.Click
        Dim trnSQL As SqlTransaction = Nothing
        Try
            If Not (cn.State = ConnectionState.Open) Then
                cn.Open()
            End If
            Dim bChangesFound As Boolean = False
            ' If no row has a part number, the sub exits before a transaction begins, and the
            ' Finally still closes the connection.
            For I As Integer = 1 To flxVouchers.Rows.Count - 1
                If (CStr(flxVouchers(I, 6)).Length > 0) Then
                    bChangesFound = True
                    Exit For
                End If
            Next
            If (bChangesFound = False) Then Exit Sub
            trnSQL = cn.BeginTransaction
            'Update Changed Items
            Dim sqlUpdSQL As New SqlCommand("UPDATE tblInv SET bitVoucherEnabled = @SQVoucherEnabled, strVoucherCode = @SQVoucherCode WHERE strPartNumber = @SQPartNumber", cn, trnSQL)
            For I As Integer = 1 To flxVouchers.Rows.Count - 1
                If (CStr(flxVouchers(I, 6)).Length > 0) Then
                    'Add Voucher Code to Selected Item
                    sqlUpdSQL.Parameters.Clear()
                    sqlUpdSQL.Parameters.AddWithValue("@SQVoucherEnabled", True)
                    sqlUpdSQL.Parameters.AddWithValue("@SQVoucherCode", flxVouchers(I, 1))
                    sqlUpdSQL.Parameters.AddWithValue("@SQPartNumber", flxVouchers(I, 6))
                    sqlUpdSQL.ExecuteNonQuery()
                End If
            Next
            'Completed: commit all changes
            trnSQL.Commit()
            ' Disabled before DialogResult is set; when the form is shown as a dialog, setting
            ' DialogResult closes it, and FormClosing then skips the unsaved-changes prompt.
            tsbSave.Enabled = False
            DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ' Errors are reported and rolled back, and tsbSave stays enabled, so closing
            ' still asks about unsaved changes.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Try
                If Not (trnSQL Is Nothing) Then
                    trnSQL.Rollback()
                End If
            Catch
            End Try
        Finally
            Try
                Select Case cn.State
                    Case Is <> ConnectionState.Closed
                        cn.Close()
                End Select
            Catch
            End Try
        End Try
    End Sub

End Class
End Namespace
