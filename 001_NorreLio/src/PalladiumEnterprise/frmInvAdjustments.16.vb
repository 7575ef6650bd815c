' Supports the inventory adjustment form by deciding whether the open document counts as
' converted, running the convert button, keeping one blank entry row at the end of the grid,
' summing line values into the total, and loading transfer order lines into a typed dataset. The
' grid loops start at row 1 and read column 1 as the item, column 4 as the quantity and column 13
' as the value to total. Conversion sets blnIsConversion before ClearForm and the open button run.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports Palladium.Controls
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.DataAccess.Repository.SQLServer

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvAdjustments
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Functions"

    ''' <summary>
    ''' Sets the shared blnIsConverted flag from AdjustmentType, and only the internal issue request
    ''' type checks the database.
    ''' </summary>
    Private Sub SetIsConverted(ByVal docNr As String)
        'CHECK IF INTERNAL REQ & ISS DOCNR AND IS CONVERTED = TRUE

        Select Case Me.AdjustmentType
            Case mEnums.PL_AdjustmentDocType.FromIssue, mEnums.PL_AdjustmentDocType.FromTransferOrder
                blnIsConverted = False
                Exit Sub

            Case mEnums.PL_AdjustmentDocType.FromIntIssueReq
                Dim cmd As New SqlCommand("SELECT COUNT(strInvIssReqDocID) FROM tblInvIntReqDoc " & _
                                "WHERE strInvIssReqDocID = @SQstrInvIssReqDocID", mSystemVariables.cn)
                cmd.Parameters.AddWithValue("@SQstrInvIssReqDocID", docNr)

                ' COUNT returns an integer, so 2 matching rows give True and 0 rows give False.
                blnIsConverted = (CInt(cmd.ExecuteScalar) > 0)

            Case Else
                blnIsConverted = False
        End Select
    End Sub

    Private Sub mnuFileConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        ' Set first so that ClearForm and the open click see a conversion, and if ClearForm
        ' returns False nothing is opened and the flag stays True.
        blnIsConversion = True
        If ClearForm(False, False, True) Then
            btnOpen.PerformClick()
            ValidateGridAddNewIfNeeded()
        End If
    End Sub

    Private Sub ValidateGridAddNewIfNeeded()

        'CHECK IF FLEX GRID HAVING BLANK LINE ? (ITEM & QTY MUST BE FILLED)
        '=> YES	-> ADD NEW ROW OTHERWISE NOTHING TODO
        '=> NO		-> RETURN
        '=> HAVING ITEMS ARE SET => DISABLED GBX REV
        If AdjustmentType = mEnums.PL_AdjustmentDocType.Revaluation Then
            ' In revaluation mode the revaluation group box is locked once any row has an item, so
            ' its settings cannot change under entered lines.
            Dim blnGridHavingItems As Boolean = False
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                If Len(CStr(flxAdjustment(i, 1))) > 0 Then
                    blnGridHavingItems = True
                    Exit For
                End If
            Next

            gbxRevaluation.Enabled = Not blnGridHavingItems
        End If

        ' A row missing its item or quantity is already a blank line, so no row is added, and a
        ' grid with no data rows gets one added at once.
        For iRow As Integer = 1 To (flxAdjustment.Rows.Count - 1)
            If Len(CStr(flxAdjustment(iRow, 1))) = 0 Or _
                    Len(CStr(flxAdjustment(iRow, 4))) = 0 Then
                Exit Sub
            End If
        Next
        flxAdjustment.Rows.Count += 1
        ' Scrolls the grid so the new row is visible for entry.
        flxAdjustment.ShowCell(flxAdjustment.Rows.Count - 1, 1)
    End Sub

    Private Sub CalcTotals()
        Dim cTotal As Decimal

        Try
            For iRow As Integer = 1 To flxAdjustment.Rows.Count - 1
                ' A row counts when it has an item and either a nonzero quantity or revaluation is
                ' chosen with quantity 0, so under revaluation any quantity counts and otherwise
                ' quantity 0 is skipped.
                If (Len(CStr(flxAdjustment(iRow, 1))) > 0) AndAlso ((CDec(flxAdjustment(iRow, 4)) <> 0) Or (optRevaluation.Checked And CDec(flxAdjustment(iRow, 4)) = 0)) Then
                    cTotal += CDec(flxAdjustment(iRow, 13))
                End If
            Next

            nudTotal.Value = cTotal
        Catch ex As Exception
            ' A value that CDec cannot read, such as a blank quantity on an item row, ends here,
            ' showing the error and clearing the form.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Call ClearForm(True, False, True)
        End Try
    End Sub

    Private Function uFillDataBTO() As dsInvBranchTransferOrder
        Try
            Dim dsBT As New dsInvBranchTransferOrder

            ' ext1 gives stock at the source location from cboLocation and ext2 at the destination
            ' from cboToLoc, and the inner joins drop any item lacking a tblInvExt row at either
            ' one.
            Dim cmd As New SqlCommand("SELECT tblInvTrfOrdDocDT.strPartNumber, " & _
                        "tblInv.strDesc, tblInvTrfOrdDocDT.decQty, " & _
                        "tblInvTrfOrdDocDT.decUnitCost, " & _
                        "tblInvTrfOrdDocDT.decAmount, ext2.decOnHand, ext2.decAvail, " & _
                        "ext1.decMaxLevel, ext2.decOnOrder, tblInvTrfOrdDoc.decTotal, " & _
                        "tblInvTrfOrdDocDT.decQtyRemaining, " & _
                        "ext1.decOnHand AS decOnHandFromLoc, " & _
                        "ext1.decAvail AS decAvailFromLoc, " & _
                        "ext1.decOnOrder AS decOnOrderFromLoc " & _
                "FROM tblInvTrfOrdDocDT " & _
                "INNER JOIN tblInv " & _
                    "ON tblInvTrfOrdDocDT.strPartNumber = tblInv.strPartNumber " & _
                "INNER JOIN tblInvExt ext1 " & _
                    "ON tblInv.strPartNumber = ext1.strPartNumber " & _
                "INNER JOIN tblInvExt ext2 " & _
                    "ON tblInv.strPartNumber = ext2.strPartNumber " & _
                "INNER JOIN tblInvTrfOrdDoc " & _
                    "ON tblInvTrfOrdDoc.strInvTrfOrdDocID = tblInvTrfOrdDocDT.strInvTrfOrdDocID " & _
                "WHERE tblInvTrfOrdDocDT.strInvTrfOrdDocID = @SQDocNumber" & vbTab & _
                    "AND ext1.strLocName = @SQFromLoc AND ext2.strLocName = @SQToLoc " & _
                "ORDER BY tblInvTrfOrdDocDT.intLineNo", mSystemVariables.cn)

            cmd.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQFromLoc", cboLocation.Text)
            cmd.Parameters.AddWithValue("@SQToLoc", cboToLoc.Text)

            Dim da As New SqlDataAdapter(cmd)

            ' Fills the table named tblBranchTransferOrder, and any failure is rethrown to the
            ' caller.
            da.Fill(dsBT, "tblBranchTransferOrder")

            Return dsBT
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region


End Class
End Namespace
