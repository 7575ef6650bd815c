' Manages the component grids of a manufacture job form: inventory, labour, machinery and overhead
' rows, each on its own tab of one tab control. The shared toolbar buttons act on whichever tab is
' selected. Delete asks for confirmation, naming the current row, then removes it and recalculates
' the summary totals. The up and down buttons move the current row among the data rows.
' LoadTheForm opens the connection, reads the company options, sets the date range and captions,
' closes the connection and clears the form.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.AccessRights
Imports NorreLio.Palladium.Common.Settings
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureJobs
    Inherits System.Windows.Forms.Form

    'Components


    Private Sub btnCompDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompDelete.Click

        ' Every Exit Sub below leaves before CalcSummaryTotals, so totals are recalculated only
        ' after a removal or after an exception is shown.
        Try
            Dim strMessage As String = ""

            If tcComponent.SelectedTab Is tpgInventory Then
                flxInventory.FinishEditing()
                ' A count of one means only row 0 is left, which these handlers treat as the
                ' header, as the Row <= 1 checks in btnCompUp_Click also do.
                If flxInventory.Rows.Count - 1 = 0 Then Exit Sub
                ' Column 2 supplies the text named in the confirmation prompt.
                strMessage = CStr(flxInventory.Item(flxInventory.Row, 2))
                If MessageBox.Show("Are you sure you want to remove this Component Item (" & strMessage & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                flxInventory.Rows.Remove(flxInventory.Row)
                ' True is passed only for the inventory grid, matching the tab-change handler.
                SetFocusOnGrids(flxInventory, True)
            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                flxLabour.FinishEditing()
                If flxLabour.Rows.Count - 1 = 0 Then Exit Sub
                strMessage = CStr(flxLabour.Item(flxLabour.Row, 2))
                If MessageBox.Show("Are you sure you want to remove this Component Labour (" & strMessage & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                flxLabour.Rows.Remove(flxLabour.Row)
                SetFocusOnGrids(flxLabour, False)
            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                flxMachinery.FinishEditing()
                If flxMachinery.Rows.Count - 1 = 0 Then Exit Sub
                strMessage = CStr(flxMachinery.Item(flxMachinery.Row, 2))
                If MessageBox.Show("Are you sure you want to remove this Component Machinery (" & strMessage & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                flxMachinery.Rows.Remove(flxMachinery.Row)
                SetFocusOnGrids(flxMachinery, False)
            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                flxOverheads.FinishEditing()
                If flxOverheads.Rows.Count - 1 = 0 Then Exit Sub
                strMessage = CStr(flxOverheads.Item(flxOverheads.Row, 2))
                If MessageBox.Show("Are you sure you want to remove this Component Recovery Cost (" & strMessage & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
                flxOverheads.Rows.Remove(flxOverheads.Row)
                SetFocusOnGrids(flxOverheads, False)
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ' Runs after the Try block, so a failed removal still refreshes the totals.
        CalcSummaryTotals()
    End Sub

    Private Sub flxOverheads_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOverheads.CellButtonClick
        Try

            ' Only column 4 opens the center picker; other button columns do nothing here.
            If e.Col = 4 Then '  Center

                Using cp As New frmCentersPicker(False, False, "")

                    cp.LoadTheForm()

                    If cp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                        ' Column 4 receives the visible path of the chosen node and column 7 its
                        ' Tag, so both stay in step for the same row.
                        flxOverheads.Item(e.Row, 4) = cp.trvCenters.SelectedNode.FullPath
                        flxOverheads.Item(e.Row, 7) = cp.trvCenters.SelectedNode.Tag

                    End If
                End Using

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    Private Sub tcComponent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcComponent.SelectedIndexChanged

        Try

            ' The image buttons stay visible only while the inventory tab is selected, and each
            ' branch moves focus to the grid of the new tab.
            If tcComponent.SelectedTab Is tpgInventory Then
                tssViewImages.Visible = True
                btnCompViewImages.Visible = True
                SetFocusOnGrids(flxInventory, True)

            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                tssViewImages.Visible = False
                btnCompViewImages.Visible = False
                SetFocusOnGrids(flxLabour, False)

            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                tssViewImages.Visible = False
                btnCompViewImages.Visible = False
                SetFocusOnGrids(flxMachinery, False)

            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                tssViewImages.Visible = False
                btnCompViewImages.Visible = False
                SetFocusOnGrids(flxOverheads, False)

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub


    Private Sub btnCompUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompUp.Click

        ' Exceptions here are dropped without a message, unlike the delete and picker handlers.
        Try

            If tcComponent.SelectedTab Is tpgInventory Then
                ' Row 1 is the first data row, so it cannot move up; a Row of -1 with no selection
                ' also exits here.
                If flxInventory.Row <= 1 Then Exit Sub
                flxInventory.Rows.Move(flxInventory.Row, flxInventory.Row - 1)
            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                If flxLabour.Row <= 1 Then Exit Sub
                flxLabour.Rows.Move(flxLabour.Row, flxLabour.Row - 1)
            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                If flxMachinery.Row <= 1 Then Exit Sub
                flxMachinery.Rows.Move(flxMachinery.Row, flxMachinery.Row - 1)
            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                If flxOverheads.Row <= 1 Then Exit Sub
                flxOverheads.Rows.Move(flxOverheads.Row, flxOverheads.Row - 1)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnCompDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompDown.Click

        Try

            If tcComponent.SelectedTab Is tpgInventory Then
                ' Exits on the last row. For example, with Rows.Count of 5, row 4 cannot move
                ' down.
                If flxInventory.Row = flxInventory.Rows.Count - 1 Then Exit Sub
                flxInventory.Rows.Move(flxInventory.Row, flxInventory.Row + 1)
            ElseIf tcComponent.SelectedTab Is tpgLabour Then
                If flxLabour.Row = flxLabour.Rows.Count - 1 Then Exit Sub
                flxLabour.Rows.Move(flxLabour.Row, flxLabour.Row + 1)
            ElseIf tcComponent.SelectedTab Is tpgMachinery Then
                If flxMachinery.Row = flxMachinery.Rows.Count - 1 Then Exit Sub
                flxMachinery.Rows.Move(flxMachinery.Row, flxMachinery.Row + 1)
            ElseIf tcComponent.SelectedTab Is tpgOverheads Then
                If flxOverheads.Row = flxOverheads.Rows.Count - 1 Then Exit Sub
                flxOverheads.Rows.Move(flxOverheads.Row, flxOverheads.Row + 1)
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LoadTheForm()

        Try
            ' The data layer gets its own object from the connection string, while the option
            ' query below uses the form's cn connection.
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

            ' Opens only if needed, so an already open connection is reused; the Finally block
            ' closes it either way.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The picker range starts one calendar month before the session date. DateAdd clamps
            ' the day, so the 31st of a month becomes the last day of a shorter previous month.
            dtePickerStartDate = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            dtePickerEndDate = mSysVariables.dteCurrentYearEnds

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            btnRecord.Text = mSystemVariables.PL_NameRecord

            lblCust.Text = mSystemVariables.PL_NameCustomer & ":"

            ' When the record name starts with "R", an ampersand is put in front so the menu shows
            ' that R as its access key.
            mnuFileRecord.Text = mnuFileRecord.Text.Replace("#Rec#", CStr(IIf(mSystemVariables.PL_NameRecord.StartsWith("R"), "&" & mSystemVariables.PL_NameRecord, mSystemVariables.PL_NameRecord)))

            ' Every row of tblCoOpts is read, so if there are several rows the last one's values
            ' win; with no rows the fields keep their earlier values.
            Dim cmd As New SqlClient.SqlCommand("SELECT bitManScaleRead, strManScaleFolder, intSOUnavailable, bitProjMan FROM tblCoOpts", cn)

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' A DBNull in any column makes the conversion throw, which goes to the Catch
                    ' and closes the form.
                    blnScaleActivated = CBool(dr.Item(0))
                    strScaleFolder = CStr(dr.Item(1))
                    SOUnavailableOnHand = CType(CInt(dr.Item(2)), mEntEnums.PL_SOUnavailable)
                    blnAutoProjects = CBool(dr.Item("bitProjMan"))

                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' The form is closed on any load error, but the Finally block still runs and ClearForm
            ' is still called afterwards.
            Me.Close()

        Finally
            Try
                ' Errors while closing the connection are ignored so they cannot hide the load
                ' error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        ' Runs after the connection is closed, whether the load succeeded or not.
        ClearForm(True)

    End Sub


End Class
End Namespace
