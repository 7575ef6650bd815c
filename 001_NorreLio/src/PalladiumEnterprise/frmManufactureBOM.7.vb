' Loads a saved manufacturing bill of materials from SQL Server into the form's header controls
' and five FlexGrids, then puts the form into a view-only state. LoadBOM runs every query on the
' shared connection cn. Its Finally block always re-enables grid painting, clears the two loading
' flags, calls LockDownAfterRecord, sets the image menu through ImageButtonEnabled, and then
' closes cn. That order matters: LockDownAfterRecord runs its count on cn without opening it,
' while ImageButtonEnabled and FetchStockUnit open cn themselves when needed and close it before
' they return.
Option Explicit On

Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Focuses a grid and moves the cursor to the first visible data row. Row 0 is skipped because
    ''' it is the fixed header row that the load code keeps. If no data row is visible, intFirstRow
    ''' stays 0 and the grid only gets focus. Any exception falls back to a plain Focus call.
    ''' </summary>
    Private Sub SetFocusOnGrids(ByVal flxGrid As C1FlexGrid,
                                Optional blnSwitchCol As Boolean = False)
        ' Set focus on the grid
        ' in order to enable the heading sorting
        Try
            Dim intFirstRow As Integer = 0

            ' Example: with rows 0 to 3 where row 1 is hidden, k stops at 2 and the cursor lands
            ' on row 2.
            For k = 1 To flxGrid.Rows.Count - 1
                If flxGrid.Rows(k).Visible Then
                    intFirstRow = k
                    Exit For
                End If
            Next

            flxGrid.Focus()
            If intFirstRow > 0 Then
                ' When blnSwitchCol is set, the cursor goes to column 2 first and then back to
                ' column 1, so the selection always ends on column 1 after a real move.
                If blnSwitchCol Then
                    flxGrid.Select(intFirstRow, 2, True)
                End If
                flxGrid.Select(intFirstRow, 1, True)
            End If
        Catch
            flxGrid.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Switches the form to view mode after a BOM is loaded. Remove is allowed only when no
    ''' job-by-product rows exist for this part and location. This runs the count on cn without
    ''' opening it, so the caller must leave cn open, as LoadBOM does when it calls this from its
    ''' Finally.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        Try

            Dim cmdSQCount As New SqlClient.SqlCommand

            ' The count uses the current text of txtPartNumber and cboLocation, so both must
            ' already hold the loaded BOM's values.
            cmdSQCount = New SqlCommand("SELECT COUNT(strPartNumber) " _
            & "FROM tblManJobByProd WHERE strPartNumber = @SQPartNumber " _
            & "AND strLocation = @SQLocation", cn)

            cmdSQCount.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
            cmdSQCount.Parameters.AddWithValue("@SQLocation", cboLocation.Text)

            Dim jbProd As Integer = CInt(cmdSQCount.ExecuteScalar)

            ' Example: three matching tblManJobByProd rows give jbProd = 3, which disables Remove;
            ' zero rows enable it.
            If jbProd > 0 Then
                btnRemove.Enabled = False
            Else
                btnRemove.Enabled = True
            End If

            ' Disable controls and enable the ones needed to work at this point
            txtPartNumber.Enabled = False
            cmdFindItem.Enabled = False
            txtDesc.Enabled = False
            nudQty.Enabled = False
            dtpRevDate.Enabled = False
            cboLocation.Enabled = False
            chkInactive.Enabled = False
            gbPrint.Enabled = False

            scBottom.Enabled = True
            tsOperation.Enabled = False

            btnCompAdd.Enabled = False
            btnCompDelete.Enabled = False

            ' The Inventory tab is selected before the grids get focus, so the tab shown matches
            ' the grid that is focused last.
            tcComponent.SelectedTab = tpgInventory

            flxWorkCentres.AllowEditing = False
            flxWorkCentres.AllowDelete = False

            flxInventory.AllowEditing = False
            flxInventory.AllowDelete = False

            flxLabour.AllowEditing = False
            flxLabour.AllowDelete = False

            flxMachinery.AllowEditing = False
            flxMachinery.AllowDelete = False

            flxOverheads.AllowEditing = False
            flxOverheads.AllowDelete = False

            btnAdjust.Enabled = True

            ' Work centres are focused first and inventory second, so the inventory grid keeps the
            ' focus. Both end with the cursor on column 1 of their first visible row.
            SetFocusOnGrids(flxWorkCentres, True)
            SetFocusOnGrids(flxInventory, True)

            btnRecord.Enabled = False

        Catch ex As Exception
            ' An exception stops the lockdown partway, so the controls after the failing step keep
            ' their previous state.
            ErrorDialog.Show(ex, Me)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from the BOM whose key is ManBOMID. The two loading flags stay True for the
    ''' whole load and are reset in Finally whatever the outcome. Any failure shows the error and
    ''' clears the form, and the Finally still runs the lockdown and the image check.
    ''' </summary>
    Private Sub LoadBOM(ByVal ManBOMID As Long)
        Dim strLocation As String = ""
        Try
            blnLoadByProducts = True
            blnLoadComponent = True

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' WARNING - must match orders in the load query below for -
            ' flxWorkCentres, flxInventory, flxLabour, flxMachinery and flxOverheads
            ' Set up the commands
            Dim cmdSQH As New SqlClient.SqlCommand

            ' The header query inner-joins tblInv, so the BOM's part number must exist there. The
            ' field reads below depend on this exact column order.
            cmdSQH = New SqlCommand("SELECT tblManBOM.lngManBOMID, tblManBOM.strPartNumber, " _
             & "tblManBOM.strDesc, tblManBOM.strLocation, tblManBOM.dteRevDate, " _
             & "tblManBOM.decQty, tblManBOM.bitInactive, tblInv.strStockUnit, " _
             & "tblManBOM.bitPrintInv, tblManBOM.bitPrintSO, tblManBOM.bitPrintDN " _
             & "FROM tblManBOM INNER JOIN tblInv " _
             & "ON tblManBOM.strPartNumber = tblInv.strPartNumber " _
             & "WHERE tblManBOM.lngManBOMID = @SQManBOMID", cn)

            Dim cmdSQWorkCentres As New SqlClient.SqlCommand

            cmdSQWorkCentres = New SqlCommand("SELECT tblManBOMOp.strWCCode, " _
             & "tblManWorkCentre.strDesc, tblManBOMOp.strNotes " _
             & "FROM tblManBOMOp " _
             & "INNER JOIN tblManWorkCentre " _
             & "ON tblManBOMOp.strWCCode = tblManWorkCentre.strWCCode " _
             & "WHERE tblManBOMOp.lngManBOMID = @SQManBOMID " _
             & "ORDER BY tblManBOMOp.lngID", cn)

            Dim cmdSQInv As New SqlClient.SqlCommand

            cmdSQInv = New SqlCommand("SELECT tblManBOMCompInv.strWCCode, " _
             & "tblManBOMCompInv.strPartNumber, tblManBOMCompInv.strDesc, " _
             & "tblManBOMCompInv.strLocation, tblManBOMCompInv.decQty, tblInv.strStockUnit " _
             & "FROM tblManBOMCompInv " _
             & "INNER JOIN tblInv " _
             & "ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber " _
             & "WHERE tblManBOMCompInv.lngManBOMID = @SQManBOMID " _
             & "ORDER BY tblManBOMCompInv.intLineNo", cn)

            Dim cmdSQL As New SqlClient.SqlCommand

            cmdSQL = New SqlCommand("SELECT tblManBOMCompLab.strWCCode, " _
             & "tblManBOMCompLab.strLabCode, tblManLabour.strDesc, " _
             & "tblManBOMCompLab.decVariableHours, tblManBOMCompLab.decVariableRate, tblManBOMCompLab.decSetupHours, " _
             & "tblManBOMCompLab.decSetupRate, tblManBOMCompLab.decBreakdownHours, tblManBOMCompLab.decBreakdownRate " _
             & "FROM tblManBOMCompLab " _
             & "INNER JOIN tblManLabour " _
             & "ON tblManBOMCompLab.strLabCode = tblManLabour.strLabCode " _
             & "WHERE tblManBOMCompLab.lngManBOMID = @SQManBOMID " _
             & "ORDER BY tblManBOMCompLab.intLineNo", cn)

            Dim cmdSQM As New SqlClient.SqlCommand

            cmdSQM = New SqlCommand("SELECT tblManBOMCompMach.strWCCode, " _
             & "tblManBOMCompMach.strMachCode, tblManMachinery.strDesc, " _
             & "tblManBOMCompMach.decVariableHours, tblManBOMCompMach.decVariableRate, tblManBOMCompMach.decSetupHours, " _
             & "tblManBOMCompMach.decSetupRate, tblManBOMCompMach.decBreakdownHours, tblManBOMCompMach.decBreakdownRate " _
             & "FROM tblManBOMCompMach " _
             & "INNER JOIN tblManMachinery " _
             & "ON tblManBOMCompMach.strMachCode = tblManMachinery.strMachCode " _
             & "WHERE tblManBOMCompMach.lngManBOMID = @SQManBOMID " _
             & "ORDER BY tblManBOMCompMach.intLineNo", cn)

            Dim cmdSQO As New SqlClient.SqlCommand

            cmdSQO = New SqlCommand("SELECT tblManBOMCompOverhead.strWCCode, tblManBOMCompOverhead.intGLNumber, tblAccounts.strDesc, " _
             & "tblManBOMCompOverhead.intDept, tblManBOMCompOverhead.uidCenterID, tblManBOMCompOverhead.decAmount, " _
             & "tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 " _
             & "FROM tblManBOMCompOverhead " _
             & "INNER JOIN tblAccounts " _
             & "ON tblManBOMCompOverhead.intGLNumber = tblAccounts.intGLNumber " _
             & "LEFT JOIN tblCenters " _
             & "ON tblManBOMCompOverhead.uidCenterID = tblCenters.uidCenterID " _
             & "WHERE tblManBOMCompOverhead.lngManBOMID = @SQManBOMID " _
             & "ORDER BY tblManBOMCompOverhead.intLineNo", cn)

            Dim cmdSQLocs As New SqlClient.SqlCommand

            cmdSQLocs = New SqlCommand("SELECT tblInvExt.strLocName, tblInvExt.bitDefault " _
                & "FROM tblInvExt INNER JOIN tblInvLoc " _
                & "ON tblInvExt.strLocName = tblInvLoc.strLocName " _
                & "LEFT JOIN tblInvLocSec " _
                & "ON tblInvLoc.strLocName = tblInvLocSec.strLocName " _
                & "AND tblInvLocSec.strUserName " _
                & "= @SQUserName WHERE (tblInvLoc.intType = 0) " _
                & "AND (tblInvExt.bitInactive = 0) " _
                & "AND (tblInvExt.strPartNumber = @SQPartNumber) " _
                & "ORDER BY tblInvExt.strLocName", cn)

            ' Add the BOM ID to the parameters for all commands
            cmdSQH.Parameters.AddWithValue("@SQManBOMID", ManBOMID)

            cmdSQWorkCentres.Parameters.AddWithValue("@SQManBOMID", ManBOMID)
            cmdSQInv.Parameters.AddWithValue("@SQManBOMID", ManBOMID)
            cmdSQL.Parameters.AddWithValue("@SQManBOMID", ManBOMID)
            cmdSQM.Parameters.AddWithValue("@SQManBOMID", ManBOMID)
            cmdSQO.Parameters.AddWithValue("@SQManBOMID", ManBOMID)

            ' Read the header record
            Using cmdSQHRead As SqlClient.SqlDataReader = cmdSQH.ExecuteReader()
                ' Header fields are read by ordinal position; for example, 4 is the revision date
                ' and 7 is the stock unit taken from tblInv.
                cmdSQHRead.Read()

                lblBOMID.Text = CStr(cmdSQHRead(0))
                ' Both keys are built from the ID and the part number. ID 42 with part "P1" gives
                ' "42 - P1" and "42 - P1 - Galderex Import".
                strTempGuid = CStr(cmdSQHRead(0)) & " - " & CStr(cmdSQHRead(1))
                strGalderexImportGuid = CStr(cmdSQHRead(0)) & " - " & CStr(cmdSQHRead(1)) & " - Galderex Import"
                txtPartNumber.Text = CStr(cmdSQHRead(1))
                txtDesc.Text = CStr(cmdSQHRead(2))
                strLocation = CStr(cmdSQHRead(3))
                dtpRevDate.Value = CDate(cmdSQHRead(4))
                nudQty.Value = CDec(cmdSQHRead(5))
                chkInactive.Checked = CBool(cmdSQHRead(6))
                txtUnit.Text = CStr(cmdSQHRead(7))
                chkPrintInv.Checked = CBool(cmdSQHRead(8))
                chkPrintSO.Checked = CBool(cmdSQHRead(9))
                chkPrintDN.Checked = CBool(cmdSQHRead(10))

                cmdSQHRead.Close()
            End Using

            ' These parameters are added only after the header read, because the part number comes
            ' from that read.
            cmdSQLocs.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
            cmdSQLocs.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)

            ' Load the Locations
            Using dr = cmdSQLocs.ExecuteReader()
                While dr.Read()
                    cboLocation.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using

            ' FindStringExact returns -1 when the stored location is not among the active
            ' locations listed, which leaves the combo box with no selection.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(strLocation)

            ' Read the WorkCentre records
            flxWorkCentres.Rows.Count = 1
            flxWorkCentres.Redraw = False

            Using cmdSQWorkCentresRead As SqlClient.SqlDataReader = cmdSQWorkCentres.ExecuteReader()

                While cmdSQWorkCentresRead.Read()
                    Dim r = flxWorkCentres.Rows.Add()
                    r(1) = CStr(cmdSQWorkCentresRead(0))
                    r(2) = CStr(cmdSQWorkCentresRead(1))
                    r(3) = CStr(cmdSQWorkCentresRead(2))
                End While
                cmdSQWorkCentresRead.Close()
            End Using

            ' Read the Component Inventory records
            flxInventory.Rows.Count = 1
            flxInventory.Redraw = False

            Using cmdSQInvRead As SqlClient.SqlDataReader = cmdSQInv.ExecuteReader()

                While cmdSQInvRead.Read()
                    Dim r = flxInventory.Rows.Add()
                    ' Grid columns do not follow the query order. Column 4 gets the stock unit
                    ' (field 5), column 5 the quantity (field 4), and column 6 the work centre
                    ' code (field 0).
                    r(1) = CStr(cmdSQInvRead(1))
                    r(2) = CStr(cmdSQInvRead(2))
                    r(3) = CStr(cmdSQInvRead(3))
                    r(4) = CStr(cmdSQInvRead(5))
                    r(5) = CDec(cmdSQInvRead(4))
                    r(6) = CStr(cmdSQInvRead(0))
                End While
                cmdSQInvRead.Close()
            End Using

            ' Read the Component Labour records
            flxLabour.Rows.Count = 1
            flxLabour.Redraw = False

            Using cmdSQLRead As SqlClient.SqlDataReader = cmdSQL.ExecuteReader()

                While cmdSQLRead.Read()
                    Dim r = flxLabour.Rows.Add()
                    ' Columns 1 to 8 take fields 1 to 8 in order (code, description, then
                    ' variable, setup and breakdown hours and rates). The work centre code goes
                    ' last, in column 9.
                    r(1) = CStr(cmdSQLRead(1))
                    r(2) = CStr(cmdSQLRead(2))
                    r(3) = CDec(cmdSQLRead(3))
                    r(4) = CDec(cmdSQLRead(4))
                    r(5) = CDec(cmdSQLRead(5))
                    r(6) = CDec(cmdSQLRead(6))
                    r(7) = CDec(cmdSQLRead(7))
                    r(8) = CDec(cmdSQLRead(8))
                    r(9) = CStr(cmdSQLRead(0))
                End While
                cmdSQLRead.Close()
            End Using

            ' Read the Component Machinery records
            flxMachinery.Rows.Count = 1
            flxMachinery.Redraw = False

            Using cmdSQMRead As SqlClient.SqlDataReader = cmdSQM.ExecuteReader()

                While cmdSQMRead.Read()
                    Dim r = flxMachinery.Rows.Add()
                    ' Uses the same column layout as the labour grid, with the machine code in
                    ' column 1.
                    r(1) = CStr(cmdSQMRead(1))
                    r(2) = CStr(cmdSQMRead(2))
                    r(3) = CDec(cmdSQMRead(3))
                    r(4) = CDec(cmdSQMRead(4))
                    r(5) = CDec(cmdSQMRead(5))
                    r(6) = CDec(cmdSQMRead(6))
                    r(7) = CDec(cmdSQMRead(7))
                    r(8) = CDec(cmdSQMRead(8))
                    r(9) = CStr(cmdSQMRead(0))
                End While
                cmdSQMRead.Close()
            End Using

            ' Read the Component Overhead records
            flxOverheads.Rows.Count = 1
            flxOverheads.Redraw = False

            Using cmdSQORead As SqlClient.SqlDataReader = cmdSQO.ExecuteReader()

                While cmdSQORead.Read()
                    Dim r = flxOverheads.Rows.Add()
                    ' When the department is null, the raw GL number is shown. Otherwise the
                    ' number and department are formatted together by GetAccountNumberForDisplay.
                    If cmdSQORead.IsDBNull(3) Then
                        r(1) = CStr(cmdSQORead(1))
                    Else
                        r(1) = mSysFunctions.GetAccountNumberForDisplay(CStr(cmdSQORead(1)),
                                                                        CInt(cmdSQORead(3)))
                    End If
                    r(2) = CStr(cmdSQORead(2))
                    r(4) = CDec(cmdSQORead(5))
                    r(5) = CStr(cmdSQORead(0))

                    Dim overheadCenter As String = ""
                    ' Only a non-null center ID fills column 6 and builds the path. Level 1 is
                    ' taken as is, and each later non-null level is appended after a backslash.
                    ' For example, levels "A", "B", "C" with 4 and 5 null give "A\B\C". Without a
                    ' center ID, column 3 gets an empty string.
                    If Not cmdSQORead.IsDBNull(4) Then
                        r(6) = cmdSQORead(4)
                        overheadCenter = CStr(cmdSQORead(6))
                        For i = 7 To 10
                            If Not cmdSQORead.IsDBNull(i) Then overheadCenter &= "\" & CStr(cmdSQORead(i))
                        Next
                    End If

                    r(3) = overheadCenter
                End While
                cmdSQORead.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' The form is cleared only after the error has been shown; the Finally block below
            ' still runs afterwards.
            ClearForm(True)
        Finally
            flxWorkCentres.Redraw = True
            flxInventory.Redraw = True
            flxLabour.Redraw = True
            flxMachinery.Redraw = True
            flxOverheads.Redraw = True

            blnLoadByProducts = False
            blnLoadComponent = False

            ' LockDownAfterRecord must run while cn is still open. ImageButtonEnabled, called
            ' next, closes cn when it finishes.
            LockDownAfterRecord()
            mnuViewImages.Enabled = ImageButtonEnabled(txtPartNumber.Text)
            cmdFindItem.Focus()

            Try

                ' Errors while closing are swallowed, so a close failure cannot replace an earlier
                ' exception or stop the cleanup.
                If cn.State <> ConnectionState.Closed Then cn.Close()

            Catch

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Check whether there are any images tied to this
    ''' part number. Return true or false.
    ''' </summary>
    ''' <returns></returns>
    Private Function ImageButtonEnabled(strPartNumber As String) As Boolean
        ' Opens cn if it is not open, counts the tblInvImg rows for the part, and returns True
        ' when there is at least one. Any exception gives False. The Finally always closes cn,
        ' even when the caller opened it.
        Dim CntImagesSQL As SqlCommand
        Dim blnEnabled As Boolean

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            CntImagesSQL = New SqlCommand("SELECT ISNULL(COUNT(*), 0) " _
                        & "FROM tblInvImg " _
                        & "WHERE " _
                        & "strPartNumber = @SQPartNumber", cn)

            CntImagesSQL.Parameters.AddWithValue("@SQPartNumber", strPartNumber)

            Dim intResult As Integer = CInt(CntImagesSQL.ExecuteScalar)

            ' Example: a count of 2 gives True, and a count of 0 gives False.
            blnEnabled = intResult > 0

        Catch
            blnEnabled = False
        Finally

            Try
                ' Close errors are ignored so that the computed result is still returned.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try

        End Try

        Return blnEnabled

    End Function

    ''' <summary>
    ''' Looks up the stock unit by matching the given value against either the part number or the
    ''' bar code. ExecuteScalar takes the first column of the first matching row. Any exception,
    ''' including a failed conversion of a null value, returns an empty string.
    ''' </summary>
    Private Function FetchStockUnit(ByVal strPartNumber As String) As String

        ' This function fetches the Stock Unit for the current Part Number
        Dim cmdSQ As SqlCommand
        Dim strStockUnit As String

        Try
            ' cn is opened here if needed and is always closed in Finally, which also runs after
            ' either Return.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmdSQ = New SqlCommand("SELECT strStockUnit FROM tblInv " _
                                    & "WHERE strPartNumber = @SQPartNumber " _
                                    & "OR strBarCode = @SQPartNumber", cn)
            cmdSQ.Parameters.AddWithValue("@SQPartNumber", strPartNumber)
            strStockUnit = CStr(cmdSQ.ExecuteScalar())
            Return strStockUnit
        Catch
            Return ""
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Function

End Class
End Namespace
