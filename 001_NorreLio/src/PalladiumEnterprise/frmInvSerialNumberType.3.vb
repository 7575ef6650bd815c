' Editor logic for an inventory serial or lot number type: it keeps the OK button enabled only
' while the whole definition is complete and consistent, and it checks a lowered next lot number
' against stored tracking records. Every barcode breakdown handler funnels into GoodToGo, which
' re-runs all checks from the top each time, so no validity state is kept between events. The
' space or pipe choice decides whether the five breakdown rows carry fixed start and end
' positions. The auto-create lot number choice swaps which format list is shown and whether the
' next number can be edited. Errors raised inside handlers are shown through ErrorDialog rather
' than escaping to the caller.
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.CSVScanning
Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvSerialNumberType
    Inherits System.Windows.Forms.Form

    Private Sub cboBCSelection4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBCSelection4.SelectedIndexChanged
        Try
            ' Clearing the selection in this handler raises this event again, and this early exit
            ' ends that nested call at once.
            If cboBCSelection4.SelectedIndex = -1 Then Exit Sub
            ' A disabled row is not checked for expiry or duplicates here; GoodToGo ignores its
            ' selection as well.
            If chkBCEnable4.Checked = False Then Exit Sub

            ' Expiry Date Breakdown Is Only Allowed When Expiry Date Tracking Is Active So That Numbers Do Not Confuse The Users As To Where To Enter What Dates On The Scanner
            If (cboBCSelection4.SelectedItem = "Expiry Date") = True And optTrackYes.Checked = False Then
                ' The selection is cleared before throwing, so the rejected choice never stays in
                ' the list once the error dialog appears.
                cboBCSelection4.SelectedIndex = -1
                Throw New InvalidUserOperationException("Expiry Date Cannot Be Selected, " &
                                                        "As The Tracking Of Expiry Dates " &
                                                        "Has Not Been Activated.")
            End If

            ' Select Case compares this row's index with every other row's index, whether or not
            ' that row is enabled, and clears this row on the first match; e.g. row 1 at index 2
            ' and row 4 set to index 2 clears row 4. A row at -1 never matches, because this row's
            ' index is not -1 past the first check.
            Select Case cboBCSelection4.SelectedIndex
                Case cboBCSelection1.SelectedIndex
                    cboBCSelection4.SelectedIndex = -1
                Case cboBCSelection2.SelectedIndex
                    cboBCSelection4.SelectedIndex = -1
                Case cboBCSelection3.SelectedIndex
                    cboBCSelection4.SelectedIndex = -1
                Case cboBCSelection5.SelectedIndex
                    cboBCSelection4.SelectedIndex = -1
            End Select
            ' Called after any clearing, so an enabled row left at -1 disables OK.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as row 4: ignored while its row is disabled, rejected for Expiry Date without
    ''' expiry tracking, and cleared if it repeats another row's field.
    ''' </summary>
    Private Sub cboBCSelection5_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBCSelection5.SelectedIndexChanged
        Try
            If cboBCSelection5.SelectedIndex = -1 Then Exit Sub
            If chkBCEnable5.Checked = False Then Exit Sub

            ' Expiry Date Breakdown Is Only Allowed When Expiry Date Tracking Is Active So That Numbers Do Not Confuse The Users As To Where To Enter What Dates On The Scanner
            If (cboBCSelection5.SelectedItem = "Expiry Date") = True And optTrackYes.Checked = False Then
                cboBCSelection5.SelectedIndex = -1
                Throw New InvalidUserOperationException("Expiry Date Cannot Be Selected, " &
                                                        "As The Tracking Of Expiry Dates " &
                                                        "Has Not Been Activated.")
            End If
            ' The matching index is compared against rows 1 to 4 here, so each field can be chosen
            ' by at most one enabled row once the checks have run.
            Select Case cboBCSelection5.SelectedIndex
                Case cboBCSelection1.SelectedIndex
                    cboBCSelection5.SelectedIndex = -1
                Case cboBCSelection2.SelectedIndex
                    cboBCSelection5.SelectedIndex = -1
                Case cboBCSelection3.SelectedIndex
                    cboBCSelection5.SelectedIndex = -1
                Case cboBCSelection4.SelectedIndex
                    cboBCSelection5.SelectedIndex = -1
            End Select
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all ten position spinners, so any start or end change re-validates the
    ''' breakdown.
    ''' </summary>
    Private Sub nudBC_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBCStartPos1.ValueChanged, nudBCEndPos1.ValueChanged, nudBCStartPos2.ValueChanged, nudBCEndPos2.ValueChanged, nudBCStartPos3.ValueChanged, nudBCEndPos3.ValueChanged, nudBCStartPos4.ValueChanged, nudBCEndPos4.ValueChanged, nudBCStartPos5.ValueChanged, nudBCEndPos5.ValueChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Wired to both radio buttons, so a switch raises it once for each button; the result depends
    ''' only on the final Checked states.
    ''' </summary>
    Private Sub optBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBCSpace.CheckedChanged, optBCPipe.CheckedChanged
        ' Positions are editable only in space mode; in pipe mode fields are split by the
        ' delimiter and positions have no meaning.
        nudBCStartPos1.Enabled = optBCSpace.Checked
        nudBCStartPos2.Enabled = optBCSpace.Checked
        nudBCStartPos3.Enabled = optBCSpace.Checked
        nudBCStartPos4.Enabled = optBCSpace.Checked
        nudBCStartPos5.Enabled = optBCSpace.Checked
        nudBCEndPos1.Enabled = optBCSpace.Checked
        nudBCEndPos2.Enabled = optBCSpace.Checked
        nudBCEndPos3.Enabled = optBCSpace.Checked
        nudBCEndPos4.Enabled = optBCSpace.Checked
        nudBCEndPos5.Enabled = optBCSpace.Checked
        If optBCPipe.Checked = True Then
            ' Zeroing fires nudBC_ValueChanged for each spinner whose value changes, and GoodToGo
            ' skips all position checks in pipe mode.
            nudBCStartPos1.Value = 0
            nudBCStartPos2.Value = 0
            nudBCStartPos3.Value = 0
            nudBCStartPos4.Value = 0
            nudBCStartPos5.Value = 0
            nudBCEndPos1.Value = 0
            nudBCEndPos2.Value = 0
            nudBCEndPos3.Value = 0
            nudBCEndPos4.Value = 0
            nudBCEndPos5.Value = 0
        End If
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Each test returns early with OK disabled, and OK is enabled only after every test passes.
    ''' </summary>
    Private Sub GoodToGo()
        Try
            If Len(txtType.Text) = 0 Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If Len(txtDesc.Text) = 0 Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If optSerial.Checked = False And optLot.Checked = False Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If optTrackYes.Checked = False And optTrackNo.Checked = False Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If optReceiving.Checked = False And optIssue.Checked = False Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If nudMinimum.Value > nudMaximum.Value Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If cboFormat.SelectedIndex < 0 Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            If optPrintYes.Checked = False And optPrintNo.Checked = False Then
                OK_Button.Enabled = False
                Exit Sub
            End If
            '---------------------------------------
            '-----------[BARCODE BREAKDOWN]---------
            '---------------------------------------


            If chkBCEnabled.Checked = True Then

                ' Running length of the scanned barcode: the flag text length plus each enabled
                ' row's inclusive width.
                Dim intBreakdownEndCount As Integer = 0
                ' End position of the latest enabled row already checked, used to keep the next
                ' enabled row from overlapping it.
                Dim decLastEnd As Decimal = 0
                intBreakdownEndCount = txtBCFlag.Text.Length

                If txtBCFlag.Text.Length = 0 Then
                    OK_Button.Enabled = False : Exit Sub
                End If

                ' Row 1 must be enabled for the breakdown to be valid; rows 2 to 5 are optional.
                If chkBCEnable1.Checked = False Then
                    OK_Button.Enabled = False : Exit Sub
                End If
                If chkBCEnable1.Checked = True Then
                    If cboBCSelection1.SelectedIndex = -1 Then
                        OK_Button.Enabled = False : Exit Sub
                    End If
                    If optBCSpace.Checked = True Then
                        ' In space mode an end of 0 means row 1 was never positioned.
                        If nudBCEndPos1.Value = 0 Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        If optBCSpace.Checked = True And nudBCEndPos1.Value < nudBCStartPos1.Value Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        ' Width is inclusive: start 1 and end 10 add 10 characters.
                        intBreakdownEndCount = intBreakdownEndCount + (CInt(nudBCEndPos1.Value - nudBCStartPos1.Value) + 1)
                        decLastEnd = nudBCEndPos1.Value
                    End If
                End If
                If chkBCEnable2.Checked = True Then
                    If cboBCSelection2.SelectedIndex = -1 Then
                        OK_Button.Enabled = False : Exit Sub
                    End If
                    If optBCSpace.Checked = True Then
                        If nudBCEndPos2.Value < nudBCStartPos2.Value Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        ' Fields Must Not Overlap, So Each Start Must Lie After The End Position Of
                        ' The Previous Enabled Row.
                        If nudBCStartPos2.Value <= nudBCEndPos1.Value Then
                            ' Row 2 compares with row 1's end directly, which equals decLastEnd
                            ' because row 1 is required to be enabled.
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        intBreakdownEndCount = intBreakdownEndCount + (CInt(nudBCEndPos2.Value - nudBCStartPos2.Value) + 1)
                        decLastEnd = nudBCEndPos2.Value
                    End If
                End If
                If chkBCEnable3.Checked = True Then
                    If cboBCSelection3.SelectedIndex = -1 Then
                        OK_Button.Enabled = False : Exit Sub
                    End If
                    If optBCSpace.Checked = True Then
                        If nudBCEndPos3.Value < nudBCStartPos3.Value Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        ' Disabled rows do not update decLastEnd, so a skipped row 2 means row 3
                        ' must start after row 1's end.
                        If nudBCStartPos3.Value <= decLastEnd Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        intBreakdownEndCount = intBreakdownEndCount + (CInt(nudBCEndPos3.Value - nudBCStartPos3.Value) + 1)
                        decLastEnd = nudBCEndPos3.Value
                    End If
                End If
                If chkBCEnable4.Checked = True Then
                    If cboBCSelection4.SelectedIndex = -1 Then
                        OK_Button.Enabled = False : Exit Sub
                    End If
                    If optBCSpace.Checked = True Then
                        If nudBCEndPos4.Value < nudBCStartPos4.Value Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        If nudBCStartPos4.Value <= decLastEnd Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        intBreakdownEndCount = intBreakdownEndCount + (CInt(nudBCEndPos4.Value - nudBCStartPos4.Value) + 1)
                        decLastEnd = nudBCEndPos4.Value
                    End If
                End If
                If chkBCEnable5.Checked = True Then
                    If cboBCSelection5.SelectedIndex = -1 Then
                        OK_Button.Enabled = False : Exit Sub
                    End If
                    If optBCSpace.Checked = True Then
                        If nudBCEndPos5.Value < nudBCStartPos5.Value Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        If nudBCStartPos5.Value <= decLastEnd Then
                            OK_Button.Enabled = False : Exit Sub
                        End If
                        ' decLastEnd is not updated here because no row follows row 5.
                        intBreakdownEndCount = intBreakdownEndCount + (CInt(nudBCEndPos5.Value - nudBCStartPos5.Value) + 1)
                    End If
                End If
                ' Example: flag "AB" (2) plus rows 1..10 and 11..20 (10 each) gives 22, which is
                ' allowed; 51 or more throws. Pipe mode has no positions and skips this limit.
                If optBCSpace.Checked = True And intBreakdownEndCount > 50 Then
                    OK_Button.Enabled = False
                    ' OK is already disabled, and the catch below shows this message through
                    ' ErrorDialog.
                    Throw New InvalidUserOperationException("The Barcode Breakdown Has Exceeded" &
                                                            " The Maximum Of 50 Characters.")
                End If
            End If

            OK_Button.Enabled = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Only the flag and the five enable boxes are reset; selections and positions keep their
    ''' values.
    ''' </summary>
    Private Sub ClearBarcodeBreakdown()
        txtBCFlag.Text = ""
        chkBCEnable1.Checked = False
        chkBCEnable2.Checked = False
        chkBCEnable3.Checked = False
        chkBCEnable4.Checked = False
        chkBCEnable5.Checked = False
    End Sub

    ''' <summary>
    ''' Manual lot numbers use cboFormat, keep the next number locked and allow the serial type
    ''' group to be edited.
    ''' </summary>
    Private Sub optAutoCreateLotNoNo_CheckedChanged(sender As Object, e As EventArgs) Handles optAutoCreateLotNoNo.CheckedChanged
        cboFormat.Visible = True
        cboAutoCreateLotNoFormat.Visible = False
        numNextLotNumber.Enabled = False
        gbSerialType.Enabled = True
    End Sub

    Private Sub optAutoCreateLotNoYes_CheckedChanged(sender As Object, e As EventArgs) Handles optAutoCreateLotNoYes.CheckedChanged
        cboFormat.Visible = False
        cboAutoCreateLotNoFormat.Visible = True
        numNextLotNumber.Enabled = True
        ' Auto-created lot numbers need a format, so the first entry is picked when none is
        ' selected yet.
        If cboAutoCreateLotNoFormat.SelectedIndex < 0 Then
            cboAutoCreateLotNoFormat.SelectedIndex = 0
        End If
        gbSerialType.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns False when any tracking record exists for a part of the type named in txtType.Text
    ''' with bitInvSerialType = 1, and True when none do.
    ''' </summary>
    Public Function ValidateLotNumberStartsForm() As Boolean
        ' GROUP BY yields one row per distinct serial number, so any returned row means at least
        ' one record exists; the row count is all that is checked.
        Dim cmd As New SqlClient.SqlCommand("SELECT COUNT(tblSerialNumberTracking.strSerialNumber) AS CNT FROM tblInv JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType JOIN tblSerialNumberTracking ON tblInv.strPartNumber = tblSerialNumberTracking.strPartNumber WHERE tblInv.bitInvSerialType = 1 AND tblInv.strInvSerialType = @lotname GROUP BY tblSerialNumberTracking.strSerialNumber", cn)
        ' The type name goes in as a parameter, not pasted into the SQL text.
        cmd.Parameters.AddWithValue("@lotname", txtType.Text)
        Dim SerRec As DataTable = New DataTable
        Using da As New SqlClient.SqlDataAdapter(cmd)
            ' SqlDataAdapter.Fill opens the connection if it is closed and closes it again
            ' afterwards.
            da.Fill(SerRec)
        End Using
        If Not IsNothing(SerRec) AndAlso SerRec.Rows.Count > 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    Private Sub numNextLotNumber_Validating(sender As Object, e As CancelEventArgs) Handles numNextLotNumber.Validating
        ' Checks only run when a prior next number exists and has changed; a zero prior value
        ' skips all checks.
        If intOldNextNumber <> 0 AndAlso intOldNextNumber <> numNextLotNumber.Value Then
            ' Raising the number is always accepted; only lowering it is checked against the
            ' database, e.g. 100 to 90 queries, 100 to 110 does not.
            If intOldNextNumber > numNextLotNumber.Value Then
                If Not ValidateLotNumberStartsForm() Then
                    MessageBox.Show("Invalid Lot Number.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' Cancelling keeps focus on the spinner until a value that passes is entered.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub daysExpire_ValueChanged(sender As Object, e As EventArgs) Handles daysExpire.ValueChanged
        ' The value's text form is tested for any non-digit character, so "2.5" or "-1" is reset
        ' to 0.
        If Regex.IsMatch(CStr(daysExpire.Value), "[^0-9]") Then
            MessageBox.Show("Only integer value is allowed in expire days.")
            daysExpire.Value = 0
        End If

        ' With expiry tracking on, the expiry day count must be positive; without tracking, 0 is
        ' accepted.
        If (optTrackYes.Checked = True AndAlso CInt(daysExpire.Value) <= 0) Then
            MessageBox.Show("Expire days value must be greater than 0.")
            daysExpire.Value = 0
        End If
    End Sub
    Private Sub daysExpire_Validated(sender As Object, e As EventArgs)
    End Sub
End Class
End Namespace
