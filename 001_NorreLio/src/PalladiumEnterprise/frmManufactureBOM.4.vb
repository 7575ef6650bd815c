' Builds a manufacturing bill of materials from an imported list. The first entry's PartNumber
' becomes the finished part, and each entry's component becomes a row in the inventory grid under
' the current work centre. Record, print, preview and pick-list handlers share one guard:
' blnRecordInProgress together with btnRecord.Tag set to "Record" blocks re-entry. The print,
' preview and pick-list actions first record an unrecorded document, and they stop if btnRecord is
' still enabled after FileRecord. The shared connection cn is opened on demand and closed in
' Finally blocks, so each database step stands alone. Crystal reports are fed from uFillData or
' uFillDataStockList and are given company parameters.
Imports System.IO
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports DevExpress.Data.Extensions


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Procedures and Functions"

    ''' <summary>
    ''' Reads the finished part from element 0, so an empty list raises an index error that the
    ''' outer Catch shows in the error dialog. By then the part entry controls are already disabled.
    ''' After that, the method fills locations, makes sure a work centre row exists, and appends
    ''' component rows.
    ''' </summary>
    Private Sub LoadGalderexImportData(listOfPartNumber As List(Of GalderexImport))
        Try
            'Reset Data
            txtPartNumber.Enabled = False
            ' Disabling manual entry and lookup keeps the finished part fixed to the imported one.
            cmdFindItem.Enabled = False

            ' Get the first part number to check
            txtPartNumber.Text = listOfPartNumber(0).PartNumber

            ' Description, stock unit and the image menu are all keyed on the part number just
            ' placed in txtPartNumber.
            txtDesc.Text = Me.FetchDescription(txtPartNumber.Text)
            txtUnit.Text = FetchStockUnit(txtPartNumber.Text)
            mnuViewImages.Enabled = Me.ImageButtonEnabled(txtPartNumber.Text)

            'Filling Location for Finished Goods
            scBottom.Enabled = True
            ' The work-centre panel stays disabled until the grid is shown to hold at least one
            ' data row further down.
            scBottom.Panel2.Enabled = False
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim strDefaultLoc As String = ""

                cboLocation.Items.Clear()

                ' Lists active extension rows for this part at type 0 locations, ordered by
                ' location name. bitDefault marks the part's default location.
                Dim sql As New SqlClient.SqlCommand("SELECT tblInvExt.strLocName, tblInvExt.bitDefault FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE (tblInvLoc.intType = 0) AND (tblInvExt.bitInactive = 0) AND (tblInvExt.strPartNumber = @SQPartNumber) ORDER BY tblInvExt.strLocName", cn)
                sql.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
                sql.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                Using dr As SqlClient.SqlDataReader = sql.ExecuteReader
                    Do While dr.Read
                        cboLocation.Items.Add(CStr(dr(0)))
                        ' If several rows carry bitDefault, the last one read wins, which is the
                        ' alphabetically last location name.
                        If CBool(dr(1)) Then strDefaultLoc = CStr(dr(0))
                    Loop
                    dr.Close()
                End Using

                'If the extended table had a default location use this if it is not set than substitute the default location from the 
                'local inventory file.

                cboLocation.SelectedIndex = cboLocation.FindStringExact(strDefaultLoc)
                ' FindStringExact returns -1 on no match, so the user's default inventory location
                ' is tried next. If that misses too, no location is selected.
                If cboLocation.SelectedIndex = -1 Then
                    cboLocation.SelectedIndex = cboLocation.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                ' A failure while loading locations abandons the whole import. The Finally block
                ' still closes the connection before the Exit Sub takes effect.
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            nudQty.Focus()
            ' The finished-goods quantity always starts at 100 for an import.
            nudQty.Value = 100

            ' Add the first work centre if it is not already listed
            Dim strWCCode As String = String.Empty
            Dim strWCDesc As String = String.Empty
            Dim blnOnList As Boolean = False
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' TOP 1 without ORDER BY lets the server pick which work centre row is returned.
                Dim sql As New SqlClient.SqlCommand("SELECT TOP 1 strWCCode,strDesc FROM tblManWorkCentre", cn)
                Using dr As SqlClient.SqlDataReader = sql.ExecuteReader
                    Do While dr.Read
                        strWCCode = CStr(dr(0))
                        strWCDesc = CStr(dr(1))
                    Loop
                    dr.Close()
                End Using

                ' Starts at 1 to skip the header row. Column 1 holds the work centre code and is
                ' compared case-insensitively.
                For i As Integer = 1 To flxWorkCentres.Rows.Count - 1
                    If StrComp(flxWorkCentres(i, 1), strWCCode, vbTextCompare) = 0 Then
                        blnOnList = True
                        Exit For
                    End If
                Next i

                If Not blnOnList Then
                    Dim wcRow As C1.Win.C1FlexGrid.Row

                    wcRow = flxWorkCentres.Rows.Add()
                    wcRow.Item(1) = strWCCode
                    wcRow.Item(2) = strWCDesc
                    wcRow.Item(3) = ""
                End If

                ' Rows.Count includes the header row, so a count of 2 or more means at least one
                ' work centre row.
                If flxWorkCentres.Rows.Count - 1 > 0 Then
                    scBottom.Panel2.Enabled = True
                Else
                    scBottom.Panel2.Enabled = False
                End If

            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
            End Try

            ' Component rows below take their work centre from flxWorkCentres.Row, the grid's
            ' current row.
            SetFocusOnGrids(flxWorkCentres, True)
            flxInventory.FinishEditing()

            blnLoadComponent = True

            ' Initialize quantity to one
            Dim newQty = 1D

            ' Iterate through the found components
            For i = 0 To listOfPartNumber.Count - 1
                ' Check if the entry already exists in the grid in the same work centre
                Dim exists = False
                ' A component counts as present only when both its part number (column 1) and its
                ' work centre (column 6) match. For example, part X already under WC1 is skipped
                ' for WC1 but gets a new row under WC2. A part repeated in the import list is
                ' added only once, because its first occurrence is already in the grid when the
                ' second is checked.
                For intRow = 1 To flxInventory.Rows.Count - 1
                    If StrComp(flxInventory(intRow, 1), listOfPartNumber(i).ComponentPartNumber, vbTextCompare) = 0 And
                        StrComp(flxInventory(intRow, 6), flxWorkCentres(flxWorkCentres.Row, 1), vbTextCompare) = 0 Then _
                        exists = True : Exit For
                Next

                If Not exists Then
                    ' The entry does not exist, created a new row
                    Dim newRow = flxInventory.Rows.Add()

                    newRow.Item(1) = listOfPartNumber(i).ComponentPartNumber
                    newRow.Item(2) = listOfPartNumber(i).ComponentPartNumberDesc
                    ' Location and stock unit are looked up separately for each component. The
                    ' description comes from the import entry itself.
                    newRow.Item(3) = FetchInvLocation(listOfPartNumber(i).ComponentPartNumber)
                    newRow.Item(4) = FetchStockUnit(listOfPartNumber(i).ComponentPartNumber)
                    newQty = listOfPartNumber(i).ComponentQty
                    ' Zero or negative quantities become 1. For example, 0 or -2 gives 1, while
                    ' 2.5 is kept.
                    If newQty <= 0 Then newQty = 1
                    newRow.Item(5) = newQty
                    ' Column 6 stores the work centre code, which the duplicate check above
                    ' compares against.
                    newRow.Item(6) = CStr(flxWorkCentres(flxWorkCentres.Row, 1))
                End If

            Next

            SetFocusOnGrids(flxInventory, True)

        Catch ex As Exception
            ' Rows added before an error stay in the grid, because nothing here removes them.
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Matches the value against either the part number or the bar code and returns the description
    ''' of the first row. Any exception yields an empty string, and the connection is closed either
    ''' way.
    ''' </summary>
    Private Function FetchDescription(strPartNumber As String) As String

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sql As New SqlClient.SqlCommand("SELECT strDesc FROM tblInv WHERE strPartNumber = @SQPartNumber OR strBarCode = @SQPartNumber", cn)
            sql.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            Return CStr(sql.ExecuteScalar)
        Catch
            Return ""
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Function

    ''' <summary>
    ''' Returns the trimmed element when the index passes the extension check and the element has
    ''' text. Empty or null elements are returned untouched. An index that fails the check gives
    ''' String.Empty. For example, with {"A ", "B"}, index 0 gives "A" and index 5 gives
    ''' String.Empty.
    ''' </summary>
    Public Function IsvalidIndex(lineArray As String(), index As Integer) As String

        If lineArray.IsValidIndex(index) Then

            If Not String.IsNullOrEmpty(lineArray(index)) Then
                Return lineArray(index).Trim()
            Else
                Return lineArray(index)
            End If

        Else
            Return String.Empty

        End If

    End Function

#End Region

#Region "Datsheet procedures and functions"

#End Region

#Region "Record Procedures"

    ''' <summary>
    ''' Both the button and the menu item route here. The flag and the Tag block a second click
    ''' during FileRecord, and Finally clears them even when FileRecord throws. Any exception is
    ''' discarded by the empty Catch.
    ''' </summary>
    Private Sub btnRecord_Click(sender As Object, e As EventArgs) Handles btnRecord.Click, mnuFileRecord.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        Try
            blnRecordInProgress = True
            btnRecord.Tag = "Record"
            Cursor = Cursors.WaitCursor
            FileRecord()
        Catch
        Finally
            Cursor = Cursors.Default
            blnRecordInProgress = False
            btnRecord.Tag = ""
        End Try

    End Sub

#End Region

#Region "Print Procedures"
    ''' <summary>
    ''' An unrecorded document must be confirmed and recorded before printing. If btnRecord is still
    ''' enabled after FileRecord, the recording did not complete, so nothing is printed. Recording
    ''' errors are discarded silently.
    ''' </summary>
    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click, mnuFilePrint.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled Then
            Try
                ' Exit Sub inside the Try still runs the Finally, so the cursor, the flag and the
                ' Tag are reset when the user declines.
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            If btnRecord.Enabled Then Exit Sub
        End If

        Dim ar As crManBOM = Nothing
        Try

            ar = New crManBOM
            Dim ds As dsManufactureBOM = uFillData()

            'If no records were returned then cancel the report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ar.SetDataSource(ds)
            Dim pValues As New CrystalDecisions.Shared.ParameterValues
            pValues.AddValue(PL_CurrentCompanyName)
            ' CoName is the only report parameter set here, and it takes the current company name.
            ar.ParameterFields("CoName").CurrentValues = pValues

            ' Print the report to the default printer with the  
            '-specified printing options. 
            ar.PrintToPrinter(1, True, 0, 0)

            ' The report is closed here and again in Finally. Both calls are wrapped so that the
            ' second Close cannot raise an error.
            Try
                If Not ar Is Nothing Then ar.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not ar Is Nothing Then ar.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same record-first rule as printing, but shows the report in a modal viewer
    ''' instead of sending it to the printer.
    ''' </summary>
    Private Sub mnuFilePreview_Click(sender As Object, e As EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        If btnRecord.Enabled Then
            Try
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                blnRecordInProgress = True
                btnRecord.Tag = "Record"
                Cursor = Cursors.WaitCursor
                FileRecord()
            Catch
            Finally
                Cursor = Cursors.Default
                blnRecordInProgress = False
                btnRecord.Tag = ""
            End Try
            If btnRecord.Enabled Then Exit Sub
        End If

        Dim ar As crManBOM = Nothing
        Try

            ar = New crManBOM
            Dim ds As dsManufactureBOM = uFillData()

            'If no records were returned then cancel the report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ar.SetDataSource(ds)

            Dim pValues As New CrystalDecisions.Shared.ParameterValues
            pValues.AddValue(PL_CurrentCompanyName)
            ar.ParameterFields("CoName").CurrentValues = pValues

            ' ShowDialog blocks until the viewer closes. Only then are the report closed and the
            ' viewer control disposed.
            Dim frmR As New frmCrystalViewerCR(ar, Nothing)
            frmR.Text = Me.Text
            frmR.cvrReportView.ReportSource = ar
            frmR.ShowDialog(Me)

            Try
                If Not ar Is Nothing Then ar.Close()
                frmR.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not ar Is Nothing Then ar.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds the pick list from uFillDataStockList and fills the company parameters from the first
    ''' tblCompany row. That row is read by column position, so the mapping depends on the table's
    ''' column order. Positions 6 and 8 are not used.
    ''' </summary>
    Private Sub bmnuProformaPickList_Click(sender As Object, e As EventArgs) Handles bmnuProformaPickList.Click

        If blnRecordInProgress Or btnRecord.Tag = "Record" Then Exit Sub

        Try

            If btnRecord.Enabled Then
                Try
                    If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                    blnRecordInProgress = True
                    btnRecord.Tag = "Record"
                    Cursor = Cursors.WaitCursor
                    FileRecord()
                Catch
                Finally
                    Cursor = Cursors.Default
                    blnRecordInProgress = False
                    btnRecord.Tag = ""
                End Try
                If btnRecord.Enabled Then Exit Sub
            End If

            Dim ar As New crManPickList
            Dim ds As dsInvAssblyStockPick = uFillDataStockList()

            'If no records were returned then cancel the report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ar.SetDataSource(ds)

            Dim cmdRem As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            ' Opens only when the connection is Closed. Closing happens in the outer Finally.
            If cn.State = ConnectionState.Closed Then cn.Open()

            Using dr As SqlClient.SqlDataReader = cmdRem.ExecuteReader
                ' A missing company row is reported through the error dialog, and no report is
                ' shown.
                If Not dr.HasRows Then Throw New NoDataFoundException("Company Info is Missing.")
                dr.Read()

                Dim pValues As New CrystalDecisions.Shared.ParameterValues
                pValues.AddValue(CStr(dr(0)))
                ar.ParameterFields("CoName").CurrentValues = pValues

                Dim pValues2 As New CrystalDecisions.Shared.ParameterValues
                pValues2.AddValue(CStr(dr(1)))
                ar.ParameterFields("CoAddress1").CurrentValues = pValues2

                Dim pValues3 As New CrystalDecisions.Shared.ParameterValues
                pValues3.AddValue(CStr(dr(2)))
                ar.ParameterFields("CoAddress2").CurrentValues = pValues3

                Dim pValues4 As New CrystalDecisions.Shared.ParameterValues
                pValues4.AddValue(CStr(dr(3)))
                ar.ParameterFields("CoCity").CurrentValues = pValues4

                Dim pValues5 As New CrystalDecisions.Shared.ParameterValues
                pValues5.AddValue(CStr(dr(4)))
                ar.ParameterFields("CoProvince").CurrentValues = pValues5

                Dim pValues6 As New CrystalDecisions.Shared.ParameterValues
                pValues6.AddValue(CStr(dr(5)))
                ar.ParameterFields("CoPostal").CurrentValues = pValues6

                Dim pValues7 As New CrystalDecisions.Shared.ParameterValues
                pValues7.AddValue(CStr(dr(7)))
                ar.ParameterFields("CoPhone1").CurrentValues = pValues7

                Dim pValues10 As New CrystalDecisions.Shared.ParameterValues
                pValues10.AddValue(CStr(dr(9)))
                ar.ParameterFields("CoFax").CurrentValues = pValues10

                Dim pValues11 As New CrystalDecisions.Shared.ParameterValues
                pValues11.AddValue(CStr(dr(10)))
                ar.ParameterFields("CoEmail").CurrentValues = pValues11

                Dim pValues17 As New CrystalDecisions.Shared.ParameterValues
                pValues17.AddValue(CStr(dr(11)))
                ar.ParameterFields("CoCK").CurrentValues = pValues17

                Dim pValues18 As New CrystalDecisions.Shared.ParameterValues
                pValues18.AddValue(CStr(dr(12)))
                ar.ParameterFields("CoVAT").CurrentValues = pValues18

                dr.Close()
            End Using

            Dim frmR As New frmCrystalViewerCR(ar, Nothing)
            frmR.Text = Me.Text
            frmR.cvrReportView.ReportSource = ar
            frmR.ShowDialog(Me)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "Other Menu Item Procedures"

    ''' <summary>
    ''' User details exist only for a recorded document. An enabled btnRecord means the document is
    ''' unrecorded, so the method raises and catches its own exception to show the message in the
    ''' standard error dialog.
    ''' </summary>
    Private Sub btnUserEntered_Click(sender As Object, e As EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click

        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try
        End If

        Dim frmUserDate As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim com As New SqlClient.SqlCommand
            With com
                .Connection = cn

                .CommandText = "SELECT dteSystemDate, strUserName FROM tblManBOM WHERE lngManBOMID = @lngManBOMID"
                ' The BOM ID is read from lblBOMID and passed as text.
                .Parameters.AddWithValue("@lngManBOMID", CStr(lblBOMID.Text))

                Using dr = .ExecuteReader
                    If Not dr.HasRows Then Throw New NoDataFoundException("User / Document not found.")
                    dr.Read()
                    frmUserDate = New frmUserEntered(CStr(dr(1)), CDate(dr(0)))
                    dr.Close()
                End Using
            End With

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Reached only after a successful read, because every failure path in the Catch exits
        ' first, so frmUserDate is set here.
        frmUserDate.ShowDialog(Me)

    End Sub

    Private Sub mnuFileRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click, mnuFileRemove.Click
        ' RemoveDocument runs only on Yes. Any other answer leaves the document unchanged.
        If MessageBox.Show("Are you sure you wish to remove this Bill Of Material?" & vbNewLine & "Your user ID will be logged as part of this transaction." & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then RemoveDocument()
    End Sub

#End Region

#Region "Toolstrip Control Changed"

    Private Sub btnRemove_EnabledChanged(sender As Object, e As EventArgs) Handles btnRemove.EnabledChanged
        ' Keeps the menu item's enabled state in step with the toolbar button.
        mnuFileRemove.Enabled = btnRemove.Enabled
    End Sub

#End Region

#Region "Add GalderexImport Button"
    Private Sub btnGalderexImport_VisibleChanged(sender As Object, e As EventArgs) Handles btnGalderexImport.VisibleChanged
        ' The separator is shown or hidden along with the import button, so no stray separator is
        ' left.
        ToolStripSeparator10.Visible = btnGalderexImport.Visible
    End Sub

#End Region
End Class
End Namespace
