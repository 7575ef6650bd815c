' Saves the bill shown on the form to the database inside one SqlTransaction on the shared
' connection cn. FileRecord first checks the item and location. It then writes the header, using
' parameters from AddHeaderParameters, and writes each grid's non-blank rows through InsertLine,
' which binds its values by position as @P0, @P1 and so on. Authorisation entries are saved in the
' same transaction before the commit, and any exception rolls the whole save back. The enum and
' the IsValidIndex extension at the end are not used on the recording path.
Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmManufactureBOM

    ''' <summary>
    ''' Records the bill of materials on the form, the mirror of LoadBOM: the header in tblManBOM
    ''' and its work centres, inventory, labour, machinery and overhead lines (lines numbered in grid
    ''' order), with the adjustment authorisations, in one transaction. A new bill takes the next
    ''' lngManBOMID, as the import does, and is refused when a bill for the same item, location and
    ''' revision date exists (the import's key); an adjusted bill replaces its lines. Refusals and
    ''' failures are shown and leave the form open for editing.
    ''' </summary>
    Private Sub FileRecord()
        ' trn stays Nothing until the transaction starts, so a refusal thrown during validation
        ' reaches the Catch with nothing to roll back.
        Dim trn As SqlTransaction = Nothing
        Try
            ' Committing each grid's pending cell edit first means a value the user is still
            ' typing is included when the rows are read below.
            flxWorkCentres.FinishEditing()
            flxInventory.FinishEditing()
            flxLabour.FinishEditing()
            flxMachinery.FinishEditing()
            flxOverheads.FinishEditing()

            ' Both checks run before the connection is opened, so a refusal never touches the
            ' database, and focus is left on the control that needs input.
            If txtPartNumber.Text.Trim.Length = 0 Then
                cmdFindItem.Focus()
                Throw New InvalidUserOperationException("Please select the item this bill of materials makes.")
            End If
            If cboLocation.SelectedIndex = -1 Then
                cboLocation.Focus()
                Throw New InvalidUserOperationException("Please select the location the item is made at.")
            End If

            ' The connection is opened only when needed, but the Finally closes it in every case.
            If cn.State <> ConnectionState.Open Then cn.Open()
            trn = cn.BeginTransaction

            Dim lngManBOMID As Long
            If blnAdjust Then
                ' CLng throws when the label holds no number, and the Catch then reports it with
                ' nothing written, because no command has run yet.
                lngManBOMID = CLng(lblBOMID.Text)
                Dim cmdHeader As New SqlCommand("UPDATE tblManBOM SET strDesc = @SQDesc, strLocation = @SQLocation, dteRevDate = @SQRevDate, decQty = @SQQty, bitInactive = @SQInactive, bitPrintInv = @SQPrintInv, bitPrintSO = @SQPrintSO, bitPrintDN = @SQPrintDN, dteRowUpdated = @SQdteSystemDate WHERE lngManBOMID = @SQManBOMID", cn, trn)
                AddHeaderParameters(cmdHeader, lngManBOMID)
                cmdHeader.ExecuteNonQuery()
                ' Every line table is cleared for this bill and then refilled from the grids
                ' below, so lines are replaced rather than matched up with the existing ones.
                For Each strTable As String In {"tblManBOMOp", "tblManBOMCompInv", "tblManBOMCompLab", "tblManBOMCompMach", "tblManBOMCompOverhead"}
                    Dim cmdDelete As New SqlCommand("DELETE FROM " & strTable & " WHERE lngManBOMID = @SQManBOMID", cn, trn)
                    cmdDelete.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
                    cmdDelete.ExecuteNonQuery()
                Next
            Else
                ' Only the date part of the revision date is compared. A second new bill for the
                ' same item and location saved on the same revision day is therefore refused.
                Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblManBOM WHERE strPartNumber = @SQPartNumber AND strLocation = @SQLocation AND dteRevDate = @SQRevDate", cn, trn)
                cmdExists.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
                cmdExists.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
                cmdExists.Parameters.AddWithValue("@SQRevDate", dtpRevDate.Value.Date)
                If CInt(cmdExists.ExecuteScalar()) > 0 Then
                    Throw New InvalidUserOperationException("A bill of materials for " & txtPartNumber.Text & " at " & cboLocation.Text & " with this revision date already exists. Please open and adjust it, or change the revision date.")
                End If
                ' This yields one more than the largest existing ID, or 1 when the table is empty.
                ' For example, a maximum of 41 gives 42.
                lngManBOMID = CLng(New SqlCommand("SELECT ISNULL(MAX(lngManBOMID),0) + 1 FROM tblManBOM", cn, trn).ExecuteScalar())
                ' @SQdteSystemDate fills both dteSystemDate and dteRowUpdated, so a new bill
                ' starts with both set to the same moment.
                Dim cmdHeader As New SqlCommand("INSERT INTO tblManBOM (lngManBOMID, strPartNumber, strDesc, strLocation, dteRevDate, decQty, bitInactive, bitPrintInv, bitPrintSO, bitPrintDN, dteSystemDate, strUserName, dteRowUpdated, bitRevision, strFileName) VALUES (@SQManBOMID, @SQPartNumber, @SQDesc, @SQLocation, @SQRevDate, @SQQty, @SQInactive, @SQPrintInv, @SQPrintSO, @SQPrintDN, @SQdteSystemDate, @SQstrUserName, @SQdteSystemDate, 0, @SQstrFileName)", cn, trn)
                AddHeaderParameters(cmdHeader, lngManBOMID)
                cmdHeader.Parameters.AddWithValue("@SQPartNumber", txtPartNumber.Text)
                cmdHeader.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                ' A Tag of Nothing is stored as an empty file name.
                cmdHeader.Parameters.AddWithValue("@SQstrFileName", CStr(If(btnGalderexImport.Tag, "")))
                cmdHeader.ExecuteNonQuery()
            End If

            ' Row 0 is skipped. A row whose column 1 is empty, or Nothing (which CStr and Len turn
            ' into length 0), writes no line.
            For iRow As Integer = 1 To flxWorkCentres.Rows.Count - 1
                If Len(CStr(flxWorkCentres(iRow, 1))) = 0 Then Continue For
                InsertLine(trn, "INSERT INTO tblManBOMOp (lngManBOMID, strWCCode, strNotes) VALUES (@P0, @P1, @P2)",
                           lngManBOMID, CStr(flxWorkCentres(iRow, 1)), CStr(flxWorkCentres(iRow, 3)))
            Next
            For iRow As Integer = 1 To flxInventory.Rows.Count - 1
                If Len(CStr(flxInventory(iRow, 1))) = 0 Then Continue For
                InsertLine(trn, "INSERT INTO tblManBOMCompInv (lngManBOMID, strWCCode, intLineNo, strPartNumber, strLocation, decQty, strDesc) VALUES (@P0, @P1, @P2, @P3, @P4, @P5, @P6)",
                           lngManBOMID, CStr(flxInventory(iRow, 6)), iRow, CStr(flxInventory(iRow, 1)), CStr(flxInventory(iRow, 3)), CDec(flxInventory(iRow, 5)), CStr(flxInventory(iRow, 2)))
            Next
            ' Labour and machinery share one column layout: column 1 is the code, columns 3 to 8
            ' hold the hours and rate pairs, and column 9 is the work centre. Each anonymous
            ' object supplies that grid's table and code column name.
            For Each item In {New With {.Grid = flxLabour, .Table = "tblManBOMCompLab", .Code = "strLabCode"},
                              New With {.Grid = flxMachinery, .Table = "tblManBOMCompMach", .Code = "strMachCode"}}
                For iRow As Integer = 1 To item.Grid.Rows.Count - 1
                    If Len(CStr(item.Grid(iRow, 1))) = 0 Then Continue For
                    InsertLine(trn, "INSERT INTO " & item.Table & " (lngManBOMID, strWCCode, intLineNo, " & item.Code & ", decVariableHours, decVariableRate, decSetupHours, decSetupRate, decBreakdownHours, decBreakdownRate) VALUES (@P0, @P1, @P2, @P3, @P4, @P5, @P6, @P7, @P8, @P9)",
                               lngManBOMID, CStr(item.Grid(iRow, 9)), iRow, CStr(item.Grid(iRow, 1)),
                               CDec(item.Grid(iRow, 3)), CDec(item.Grid(iRow, 4)), CDec(item.Grid(iRow, 5)),
                               CDec(item.Grid(iRow, 6)), CDec(item.Grid(iRow, 7)), CDec(item.Grid(iRow, 8)))
                Next
            Next
            For iRow As Integer = 1 To flxOverheads.Rows.Count - 1
                If Len(CStr(flxOverheads(iRow, 1))) = 0 Then Continue For
                ' A department number of 0 is stored as NULL, and an empty column 6 leaves
                ' uidCenterID NULL.
                Dim intDept As Integer = mSysFunctions.GetDepartmentNumber(CStr(flxOverheads(iRow, 1)))
                InsertLine(trn, "INSERT INTO tblManBOMCompOverhead (lngManBOMID, strWCCode, intLineNo, intGLNumber, intDept, uidCenterID, decAmount) VALUES (@P0, @P1, @P2, @P3, @P4, @P5, @P6)",
                           lngManBOMID, CStr(flxOverheads(iRow, 5)), iRow, mSysFunctions.GetAccountNumber(CStr(flxOverheads(iRow, 1))),
                           If(intDept = 0, CObj(DBNull.Value), intDept), If(flxOverheads(iRow, 6), DBNull.Value), CDec(flxOverheads(iRow, 4)))
            Next

            ' The bill ID is passed as text, and each entry is saved under the same transaction,
            ' so the entries roll back with the bill if anything later fails.
            For Each FChgUL As clAuthTrack In oAuthorizeTracking
                oAuthorizeTracking.Save(trn, CStr(lngManBOMID), FChgUL.DocType, FChgUL.Adjust, FChgUL.AuthUserName, FChgUL.UserName, FChgUL.ChangeType, FChgUL.ReasonCode, FChgUL.PartNumber, FChgUL.OverdueValue, FChgUL.TransactionValue)
            Next
            trn.Commit()
            ' Clearing trn after the commit stops the Catch from trying to roll back a transaction
            ' that is already committed if a later step throws.
            trn = Nothing

            lblBOMID.Text = CStr(lngManBOMID)
            blnAdjust = False
            ' The tracking list is replaced with an empty one, so authorisations that were just
            ' saved are not saved again by a later record.
            oAuthorizeTracking = New clAuthorizeTracking
            LockDownAfterRecord()
        Catch ex As Exception
            Try
                ' A failed rollback is ignored so that the error dialog shows the exception that
                ' caused it.
                If trn IsNot Nothing Then trn.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Both the UPDATE and the INSERT use these same names, and the INSERT adds its extra three
    ''' afterwards. Date.Now is read once per command.
    ''' </summary>
    Private Sub AddHeaderParameters(ByVal cmd As SqlCommand, ByVal lngManBOMID As Long)
        cmd.Parameters.AddWithValue("@SQManBOMID", lngManBOMID)
        cmd.Parameters.AddWithValue("@SQDesc", txtDesc.Text)
        cmd.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
        cmd.Parameters.AddWithValue("@SQRevDate", dtpRevDate.Value.Date)
        cmd.Parameters.AddWithValue("@SQQty", nudQty.Value)
        cmd.Parameters.AddWithValue("@SQInactive", chkInactive.Checked)
        cmd.Parameters.AddWithValue("@SQPrintInv", chkPrintInv.Checked)
        cmd.Parameters.AddWithValue("@SQPrintSO", chkPrintSO.Checked)
        cmd.Parameters.AddWithValue("@SQPrintDN", chkPrintDN.Checked)
        cmd.Parameters.AddWithValue("@SQdteSystemDate", Date.Now)
    End Sub

    Private Sub InsertLine(ByVal trn As SqlTransaction, ByVal strSQL As String, ByVal ParamArray values() As Object)
        Dim cmd As New SqlCommand(strSQL, cn, trn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@P" & i, If(values(i), DBNull.Value))
        Next
        cmd.ExecuteNonQuery()
    End Sub

End Class

''' <summary>Record types of a Galderex component file (its second field); the BOM import takes the gross factor lines.</summary>
Friend Enum GalderexImportRecType
    GrossFactor = 1
End Enum

Friend Module mArrayIndex
    ''' <summary>True when index is a position of the array (the BOM import's optional fields).</summary>
    <Extension()>
    Friend Function IsValidIndex(ByVal arr As String(), ByVal index As Integer) As Boolean
        ' AndAlso stops before arr.Length is read when arr is Nothing. For a 5-element array,
        ' indexes 0 to 4 are valid and 5 or -1 are not.
        Return arr IsNot Nothing AndAlso index >= 0 AndAlso index < arr.Length
    End Function
End Module
End Namespace
