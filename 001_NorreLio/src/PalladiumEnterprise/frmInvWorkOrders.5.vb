' Handles the work-order form's grids: it explodes ticked sub-assemblies into new temporary work
' orders with their bill-of-materials components, fills locations and work centres through picker
' dialogs, shows item images and resets the form. flxWO holds one work order per row, keyed by the
' document number in column 0, and each flxComponent row repeats its owning work order's number in
' column 0, which is how rows of the two grids are matched and removed together. LoadTheForm reads
' the stock-shortage policy into SOUnavailableOnHand, which btnExplode_Click uses when it adds
' components. blnBusyLoading stops the row-change handlers from refreshing while rows are added in
' bulk, and cn is opened and closed around each database step.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraEditors
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvWorkOrders
    Inherits System.Windows.Forms.Form

#Region " Events Being Handled "
    ''' <summary>
    ''' Collects the component rows ticked for explosion and passes them to frmInvWorkOrdersExplode.
    ''' On OK, each row ticked in that dialog becomes a new temporary work order in flxWO, and its
    ''' bill of materials is added to flxComponent. On any other result, the marks set in column 6
    ''' are cleared again.
    ''' </summary>
    Private Sub btnExplode_Click(sender As Object, e As EventArgs) Handles btnExplode.Click
        Try
            Dim liAssy As New List(Of String)
            Dim intOriginalRows As Integer

            For intOriginalRows = 1 To flxComponent.Rows.Count - 1
                ' Column 5 is the sub-assembly tick. Each such row is encoded as
                ' "part#L#location#Q#quantity" from columns 1, 3 and 4.
                If CBool(flxComponent.GetData(intOriginalRows, 5)) Then
                    ' This is a sub assly that will be exploded
                    liAssy.Add(CStr(flxComponent.GetData(intOriginalRows, 1)) & "#L#" & CStr(flxComponent.GetData(intOriginalRows, 3)).ToString & "#Q#" & CDec(flxComponent.GetData(intOriginalRows, 4)).ToString)
                    ' Column 6 marks rows sent to the dialog, so the cancel branch can find them
                    ' and untick them.
                    flxComponent.SetData(intOriginalRows, 6, True)
                End If
            Next intOriginalRows

            ' Nothing is ticked, so the dialog is never opened and the outer Catch reports the
            ' message.
            If liAssy.Count = 0 Then
                Const Err_Message As String = "No Sub-Assemblies Exist."
                Throw New InvalidUserOperationException(Err_Message)
            End If

            Dim frmExplode As New frmInvWorkOrdersExplode(liAssy)

            If frmExplode.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Try
                    Dim i As Integer
                    Dim liTempId As Long
                    Dim strPartNumber As String
                    Dim liCurrentRows As Integer
                    Dim ThisRow As Row
                    Dim decTotalQty As Decimal

                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Suppresses the RowColChange handlers and repainting while many rows are
                    ' added. The Finally block below restores both even on Exit Sub.
                    blnBusyLoading = True
                    flxWO.Redraw = False
                    flxComponent.Redraw = False

                    liTempId = 0
                    ' Seeds the temporary counter from the first row, scanning from the bottom,
                    ' whose number contains "TMP". For example, "TMP-3" gives 3, so the next work
                    ' order is generated from 4. With no such row the counter stays 0 and the
                    ' first new order uses 1.
                    For i = (flxWO.Rows.Count - 1) To 1 Step -1
                        If CStr(flxWO.GetData(i, 0)).Contains("TMP") Then
                            liTempId = CStr(flxWO.GetData(i, 0)).Replace("TMP-", "")
                            Exit For
                        End If
                    Next i
110:                For liCurrentRows = 1 To frmExplode.flxWO.Rows.Count - 1
                        ' Only rows ticked in column 0 of the dialog's grid are turned into work
                        ' orders.
                        If CBool(frmExplode.flxWO.GetData(liCurrentRows, 0)) = True Then
                            ' A multiplier for the BOM quantities: dialog column 6 divided by
                            ' column 7, rounded to 4 places. For example, 10 / 4 gives 2.5.
                            Dim decThisQty As Decimal = Math.Round(frmExplode.flxWO.GetData(liCurrentRows, 6) / frmExplode.flxWO.GetData(liCurrentRows, 7), 4)

                            ThisRow = flxWO.Rows.Add

                            liTempId = liTempId + 1
                            ' The same counter value is passed to GetNextTempDocNumber again in
                            ' the shortage branches to find every row that belongs to this work
                            ' order.
                            ThisRow.Item(0) = GetNextTempDocNumber(liTempId)
                            ThisRow.Item(1) = ""
                            ThisRow.Item(2) = Date.Now
                            ThisRow.Item(3) = ""
                            ThisRow.Item(4) = ""
                            ThisRow.Item(5) = CStr(frmExplode.flxWO.GetData(liCurrentRows, 1))
                            ThisRow.Item(6) = CStr(frmExplode.flxWO.GetData(liCurrentRows, 2))
                            ThisRow.Item(7) = CStr(frmExplode.flxWO.GetData(liCurrentRows, 3))
                            ThisRow.Item(8) = CStr(frmExplode.flxWO.GetData(liCurrentRows, 4))
                            ThisRow.Item(9) = CDec(frmExplode.flxWO.GetData(liCurrentRows, 6))
                            ThisRow.Item(10) = CStr(frmExplode.flxWO.GetData(liCurrentRows, 8))

                            ' A non-empty note from dialog column 8 is attached as a frmCellNote
                            ' to column 5 of the new row. Rows.Add appends, so Rows.Count - 1 is
                            ' that row.
                            If CStr(ThisRow.Item(10)).Length > 0 Then
                                Dim frmCellNote As New frmCellNote(CStr(ThisRow.Item(10)))
                                Dim cr As CellRange = flxWO.GetCellRange(flxWO.Rows.Count - 1, 5)
                                cr.UserData = frmCellNote
                            End If

                            ' Returns each BOM line of the part with its description, quantity per
                            ' unit, issuing location, stock available at that location (0 when
                            ' there is no tblInvExt row) and whether the component itself uses a
                            ' BOM.
                            Dim cmd As New SqlClient.SqlCommand("SELECT BOM.strPartItemNumber, INV2.strDesc, BOM.intQtyToUse, " & _
                                                                "BOM.strLocName, INV.intBOMQty, ISNULL((SELECT decAvail FROM tblInvExt WHERE strPartNumber = BOM.strPartItemNumber AND strLocName = BOM.strLocName),0) AS decStockAvail, INV2.bitUseBOM " & _
                                                                "FROM tblInvBOM BOM " & _
                                                                "INNER JOIN tblInv INV ON BOM.strPartNumber = INV.strPartNumber " & _
                                                                "INNER JOIN tblInv INV2 ON BOM.strPartItemNumber = INV2.strPartNumber " & _
                                                                "WHERE BOM.strPartNumber = @SQstrPartNumber", cn)
                            cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(frmExplode.flxWO.GetData(liCurrentRows, 1)))
                            Using reader As SqlDataReader = cmd.ExecuteReader
                                ' A part with no BOM lines loses the work-order row just added.
                                ' The throw is caught by the inner Catch, which exits before
                                ' LoadCellNotes and the unticking below run. Work orders added
                                ' earlier in the loop stay.
                                If Not reader.HasRows Then
                                    flxWO.Rows.Remove(ThisRow.Index)
                                    Const Err_Message As String = "Inventory Item Not Listed In Bill Of Materials."
                                    Throw New InventoryNotFoundException(Err_Message)
                                Else
                                    While reader.Read
                                        ' Reset for each BOM line, since decTotalQty is declared
                                        ' outside the loop.
                                        decTotalQty = 0

                                        strPartNumber = CStr(reader.Item(0))
                                        Dim thisComponentRow As Row = flxComponent.Rows.Add
                                        ' Column 0 links the component to its work order, so later
                                        ' removals and RefreshComponents can match it.
                                        thisComponentRow.Item(0) = ThisRow.Item(0)   'Use the same as WO
                                        thisComponentRow.Item(1) = strPartNumber
                                        thisComponentRow.Item(2) = CStr(reader.Item(1))
                                        thisComponentRow.Item(3) = CStr(reader.Item(3))  ' "Issues From"
                                        ' Required quantity is the per-unit BOM quantity times the
                                        ' multiplier, rounded to 4 places. For example, 3 × 2.5 =
                                        ' 7.5.
                                        decTotalQty = Math.Round(CDec(reader.Item(2)) * decThisQty, 4)
                                        thisComponentRow.Item(4) = decTotalQty
                                        ' Components that have their own BOM arrive ticked as
                                        ' sub-assemblies, so they can be exploded in a later pass.
                                        thisComponentRow.Item(5) = CBool(reader.Item(6))  ' "Explode Sub-Assly"

                                        ' Under the Ignore policy no stock check is made at all.
                                        If SOUnavailableOnHand <> mEntEnums.PL_SOUnavailable.mSOUnavailable_Ignore Then
                                            ' This is a shortage when available stock minus
                                            ' required stock is negative. For example, 5 available
                                            ' against 7.5 required gives -2.5.
                                            If CDec(reader.Item(5)) - decTotalQty < 0 Then
                                                If SOUnavailableOnHand = mEntEnums.PL_SOUnavailable.mSOUnavailable_Warn Then
                                                    ' Under the Warn policy, answering No discards this
                                                    ' whole work order. Answering Yes keeps the
                                                    ' component and goes on to the next BOM line.
                                                    If MessageBox.Show("There is No Stock Available for Item (" & strPartNumber & ")." & vbNewLine _
                                                                           & "Available Stock: " & CDec(reader.Item(5)).ToString & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                                                        Dim intStartLoop As Integer
                                                        ' Loops backwards so removing a row does not shift
                                                        ' rows not yet visited. The comparison ignores case.
                                                        For intStartLoop = (flxComponent.Rows.Count - 1) To 1 Step -1
                                                            If StrComp(flxComponent.GetData(intStartLoop, 0), GetNextTempDocNumber(liTempId), vbTextCompare) = 0 Then
                                                                flxComponent.Rows.Remove(intStartLoop)
                                                            End If
                                                        Next intStartLoop

                                                        For intStartLoop = (flxWO.Rows.Count - 1) To 1 Step -1
                                                            If StrComp(flxWO.GetData(intStartLoop, 0), GetNextTempDocNumber(liTempId), vbTextCompare) = 0 Then
                                                                flxWO.Rows.Remove(intStartLoop)
                                                            End If
                                                        Next intStartLoop
                                                        ' Leaves the click handler and runs the Finally
                                                        ' block. Work orders exploded before this one are
                                                        ' kept, and LoadCellNotes and the unticking below
                                                        ' are skipped.
                                                        Exit Sub
                                                    End If
                                                ElseIf SOUnavailableOnHand = mEntEnums.PL_SOUnavailable.mSOUnavailable_Block Then
                                                    ' The Block policy removes the work order and its
                                                    ' components in the same way, then throws. The inner
                                                    ' Catch shows the message and exits.
                                                    Dim intStartLoop As Integer
                                                    For intStartLoop = (flxComponent.Rows.Count - 1) To 1 Step -1
                                                        If StrComp(flxComponent.GetData(intStartLoop, 0), GetNextTempDocNumber(liTempId), vbTextCompare) = 0 Then
                                                            flxComponent.Rows.Remove(intStartLoop)
                                                        End If
                                                    Next intStartLoop

                                                    For intStartLoop = (flxWO.Rows.Count - 1) To 1 Step -1
                                                        If StrComp(flxWO.GetData(intStartLoop, 0), GetNextTempDocNumber(liTempId), vbTextCompare) = 0 Then
                                                            flxWO.Rows.Remove(intStartLoop)
                                                        End If
                                                    Next intStartLoop
                                                    Dim Err_Message As String = "Your System Administrator Has Determined That Stock Needs To Be Available When Generating A Works Order." & vbNewLine & "Item (" & strPartNumber & ")"
                                                    Throw New InvalidUserOperationException(Err_Message)
                                                End If
                                            End If
                                        End If
                                    End While
                                End If
                                reader.Close()
                            End Using
                        End If
                    Next liCurrentRows
                Catch ex As Exception
                    ' Reports the failure and returns, skipping the post-processing after this
                    ' Try. The Finally still restores the grids.
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                Finally
                    blnBusyLoading = False
                    flxWO.Redraw = True
                    flxComponent.Redraw = True
                    ' Sorts by document number, then selects the last row of each grid. Selecting
                    ' column 1 before column 0 moves the cursor even if it already sat on that
                    ' cell, so RowColChange runs now that blnBusyLoading is false.
                    flxWO.Sort(SortFlags.Ascending, 0)
                    flxWO.Focus()
                    If flxWO.Rows.Count - 1 > 0 Then
                        flxWO.Select(flxWO.Rows.Count - 1, 1, True)
                        flxWO.Select(flxWO.Rows.Count - 1, 0, True)
                    End If

                    If flxComponent.Rows.Count - 1 > 0 Then
                        flxComponent.Select(flxComponent.Rows.Count - 1, 1, True)
                        flxComponent.Select(flxComponent.Rows.Count - 1, 0, True)
                    End If

                    Try
                        ' Failures while closing the connection are ignored so they cannot hide
                        ' the outcome above.
                        If Not cn.State = ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
                LoadCellNotes()
                Dim intOriginalCheckRows As Integer
                ' Clears the sub-assembly tick on every component row, including rows just added
                ' from the BOM.
                For intOriginalCheckRows = 1 To flxComponent.Rows.Count - 1
                    If CBool(flxComponent.GetData(intOriginalCheckRows, 5)) Then
                        ' Uncheck the component rows as we will do this work with a tick in the Work Order row
                        ' This stops the "double-ticking" of the sub assly in the Component Grid
                        flxComponent.SetData(intOriginalCheckRows, 5, False)
                    End If
                Next intOriginalCheckRows
            Else
                ' Cancel path: undoes the column 6 marks set before the dialog opened.
                Dim intOriginalCheckRows As Integer
                For intOriginalCheckRows = 1 To flxComponent.Rows.Count - 1
                    If CBool(flxComponent.GetData(intOriginalCheckRows, 6)) Then
                        flxComponent.SetData(intOriginalCheckRows, 6, False)
                    End If
                Next intOriginalCheckRows
            End If
        Catch ex As Exception
            ' Reports both the no-sub-assemblies message and any failure of the dialog itself.
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Tag holds the grid whose row was last selected, as set by the RowColChange handlers. The
    ''' image lookup uses the part number from flxWO column 5 or flxComponent column 1. An empty
    ''' Tag, as ClearForm sets, just disables the button.
    ''' </summary>
    Private Sub btnViewImages_Click(sender As Object, e As EventArgs) Handles btnViewImages.Click
        Select Case btnViewImages.Tag
            Case "WO"
                If CStr(flxWO.GetData(flxWO.Row, 5)).Length <> 0 Then ImageDisplay(CStr(flxWO.GetData(flxWO.Row, 5)))

            Case "COMP"
                If CStr(flxComponent.GetData(flxComponent.Row, 1)).Length <> 0 Then ImageDisplay(CStr(flxComponent.GetData(flxComponent.Row, 1)))

            Case Else
                btnViewImages.Enabled = False

        End Select
    End Sub

    Private Sub flxWO_LostFocus(sender As Object, e As EventArgs) Handles flxWO.LostFocus
        ' Keeps the shown notes in step with the grid once the user leaves it.
        RefreshGridNotes()
    End Sub

    Private Sub flxWO_RowColChange(sender As Object, e As EventArgs) Handles flxWO.RowColChange
        ' Skipped during bulk loading. A grid holding only its header row has nothing to show, so
        ' the image button is disabled.
        If Not blnBusyLoading Then
            If flxWO.Rows.Count - 1 = 0 Then
                btnViewImages.Enabled = False
            Else
                btnViewImages.Tag = "WO"
                btnViewImages.Enabled = ImageButtonEnabled(CStr(flxWO.GetData(flxWO.Row, 5)))
                RefreshGridNotes()
                ' Reloads the component view for the newly selected work order and clears the old
                ' warehouse text before fetching the details for this row.
                RefreshComponents()
                lblWHInfoWO.Text = String.Empty
                GetWarehouseDetailsWO(flxWO.Row)
            End If
        End If
    End Sub

    Private Sub flxComponent_RowColChange(sender As Object, e As EventArgs) Handles flxComponent.RowColChange
        ' Same as the work-order handler, but only the image button and the warehouse text follow
        ' the component row.
        If Not blnBusyLoading Then
            If flxComponent.Rows.Count - 1 = 0 Then
                btnViewImages.Enabled = False
            Else
                btnViewImages.Tag = "COMP"
                btnViewImages.Enabled = ImageButtonEnabled(CStr(flxComponent.GetData(flxComponent.Row, 1)))
                lblWHInfoComp.Text = String.Empty
                GetWarehouseDetailsComponent(flxComponent.Row)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Column 7 opens a location picker filtered by the row's part in column 5, then refreshes the
    ''' warehouse details. Column 8 opens a work-centre picker. The first selected list item's text
    ''' is written into the cell.
    ''' </summary>
    Private Sub flxWO_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxWO.CellButtonClick
        Try
            ' User Clicked A Button
            ' Open A Form To Allow The User To Pick The Available Item
            ' Once selected, return this value then write it into the cell
            If e.Col = 7 Then
                ' Looking At Location
                Using frmInvLocationPicker As New frmInvLocationPicker(CStr(flxWO.GetData(e.Row, 5)), True, 1, False)

                    If frmInvLocationPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Load Value & System Adjusts To Change
                        flxWO.SetData(e.Row, e.Col, CStr(frmInvLocationPicker.lvwInventory.SelectedItems.Item(0).Text))
                        GetWarehouseDetailsWO(e.Row)
                    End If
                End Using

            ElseIf e.Col = 8 Then
                ' Looking At Work Centre
                Using frmInvWorkCentrePicker As New frmInvWorkCentrePicker

                    If frmInvWorkCentrePicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Load Value & System Adjusts To Change
                        If frmInvWorkCentrePicker.lvwWorkCentre.SelectedItems.Item(0).Text.Contains("<< None >>") Then
                            flxWO.SetData(e.Row, e.Col, "")
                        Else
                            flxWO.SetData(e.Row, e.Col, CStr(frmInvWorkCentrePicker.lvwWorkCentre.SelectedItems.Item(0).Text))
                        End If
                    End If
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Column 3 opens the location picker for the component's part in column 1. Warehouse details
    ''' are refreshed after the cell changes.
    ''' </summary>
    Private Sub flxComponent_CellButtonClick(sender As Object, e As RowColEventArgs) Handles flxComponent.CellButtonClick
        Try
            ' User Clicked A Button
            ' Open A Form To Allow The User To Pick The Available Item
            ' Once selected, return this value then write it into the cell
            If e.Col = 3 Then
                ' Looking At Location
                Using frmInvLocationPicker As New frmInvLocationPicker(CStr(flxComponent.GetData(e.Row, 1)), True, 1, False)

                    If frmInvLocationPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Load Value & System Adjusts To Change
                        flxComponent.SetData(e.Row, e.Col, CStr(frmInvLocationPicker.lvwInventory.SelectedItems.Item(0).Text))
                        GetWarehouseDetailsComponent(e.Row)
                    End If
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Applies the configurable record and customer names to the button, menu and grid headers,
    ''' then loads the stock-shortage policy.
    ''' </summary>
    Private Sub LoadTheForm()
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        btnRecord.Text = PL_NameRecord
        ' When the record name starts with "R", an ampersand is put before it so the menu item
        ' gets an R access key.
        mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", IIf(PL_NameRecord.StartsWith("R"), "&" & PL_NameRecord, PL_NameRecord))
        flxWO.SetData(0, 3, PL_NameCustomer & " Number")
        flxWO.SetData(0, 4, PL_NameCustomer & " Description")
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT intSOUnavailable FROM tblCoOpts", cn)
            ' If tblCoOpts has no rows, ExecuteScalar returns Nothing and CInt gives 0. Any
            ' failure reports the error and closes the form.
            SOUnavailableOnHand = CInt(cmd.ExecuteScalar)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        Dim Dummy As New clCellNote(flxWO)
        ' Forced clear, so no discard prompt is shown while the form loads.
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Resets the form for a new transaction. It returns False only when the user declines to
    ''' discard entered lines, leaving everything unchanged. ForceClear skips that prompt.
    ''' </summary>
    Private Function ClearForm(ForceClear As Boolean) As Boolean
        ' The prompt is shown at most once: at the first work-order row with text in column 1,
        ' after which Yes leaves the loop.
        If btnRecord.Enabled = True And ForceClear = False Then
            Dim intLoop As Integer
            For intLoop = 1 To flxWO.Rows.Count - 1
                If Len(CStr(flxWO.GetData(intLoop, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        Return False
                    Else
                        Exit For
                    End If
                End If
            Next intLoop
        End If

        'Set Top Of The Form Stuff
        blnRecordInProgress = False
        blnAdjust = False

        ' The date filter starts one month before the session date and ends at the current year
        ' end.
        dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtePickerEndDate = mSysVariables.dteCurrentYearEnds
        ResetDateCombo()

        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpDocDate.Value = mSysVariables.dteSessionDate

        dtpStartDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpStartDate.Value = mSysVariables.dteSessionDate

        dtpDueDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDueDate.Value = mSysVariables.dteSessionDate

        dtpDocDate.Enabled = True
        dtpStartDate.Enabled = True
        dtpDueDate.Enabled = True

        chkClosed.Checked = False
        chkClosed.Enabled = False

        txtReference.Clear()
        txtReference.ReadOnly = False

        tcWorkOrder.SelectedTab = tpgItems
        btnViewImages.Tag = ""
        btnViewImages.Enabled = False

        'Clear The Details
        flxWO.Rows.Count = 1
        ' Setting Rows.Count to 1 keeps only the header row of each grid.
        flxComponent.Rows.Count = 1

        flxWO.AllowEditing = True
        flxComponent.AllowEditing = True

        lblWHInfoWO.Text = String.Empty
        lblWHInfoComp.Text = String.Empty

        'Clear The Notes
        txtNotes.Text = ""
        txtNotes.ReadOnly = False

        'Enable The Form
        tsBottom.Enabled = True
        btnAdjust.Enabled = False
        btnRecord.Enabled = True

        ' Gives the upper pane two thirds of the split height. For example, 600 pixels gives 400.
        scBottom.SplitterDistance = CInt(scBottom.Height / 3 * 2)
        'Get The GUID
        strTempGuid = Guid.NewGuid.ToString

        'Get The Number To Start With
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The next work-order number is the highest stored one plus one. It is 1 when
            ' tblLastIDs is empty.
            Dim cmdLastNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngIWONumber), 0) + 1 FROM tblLastIDs", cn)
            lngNextIWONumber = CLng(cmdLastNumber.ExecuteScalar)
            txtDocNumber.Text = GetNextWODocNumber(0)

            Dim cmdNextPSNumber As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngPSNumber), 0) + 1 FROM tblLastIDs", cn)
            ' The next pick-slip number is found the same way, and strJobNumber is built from it.
            lngNextPSNumber = CLng(cmdNextPSNumber.ExecuteScalar)
            strJobNumber = GetNextJobDocNumber(0)

        Catch ex As Exception
            ' Failure to get the numbers reports the error and closes the form.
            ErrorDialog.Show(ex, Me, False)
            Me.Close()
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Set focus
        dtpStartDate.Focus()

        'Success
        Return True
    End Function
End Class
End Namespace
