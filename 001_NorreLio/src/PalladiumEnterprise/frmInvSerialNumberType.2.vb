' Drives the interactive rules of the serial number type dialog: choosing lot or serial tracking,
' turning expiry date tracking on or off, and a barcode breakdown of up to five slots. Each slot
' has an enable checkbox, a selection combo and start and end position spinners. Enabling a slot
' seeds its positions from the flag text or from the slot before it, and disabling one cascades
' through the later slots. The selection combos reject duplicates, and they reject Expiry Date
' while tracking is off. Most handlers finish by calling GoodToGo, while OK and Cancel only set
' DialogResult and close.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.BusinessServices
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvSerialNumberType
    Inherits System.Windows.Forms.Form

#Region " Form Declarations "

    ''' <summary>
    ''' Scales fonts only when the horizontal DPI is strictly between 100 and 125. For example, 120
    ''' DPI triggers ChangeFontSize with an empty ignore list, while 96 or 144 DPI leaves the fonts
    ''' unchanged.
    ''' </summary>
    Private Sub frmInvSerialNumberType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' CHECK IF SCREEN DPI AND FONT HAS TO BE SCALED 
        Dim _DpiX As Integer
        Using Graphics As Graphics = Me.CreateGraphics()
            _DpiX = CType(Graphics.DpiX, Integer)
            Dim _DpiY As Integer = CType(Graphics.DpiY, Integer)
        End Using
        If _DpiX > 100 And _DpiX < 125 Then
            Dim ControlsToIgnore As New List(Of String)
            Dim _FontResize As New FontResize
            _FontResize.ChangeFontSize(Me, ControlsToIgnore)
        End If
    End Sub

#End Region

#Region " Form Functions "

    ''' <summary>
    ''' The dialog saves nothing itself; the caller reads DialogResult to tell OK from Cancel.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every text, option, spinner and combo handler below routes into GoodToGo, so any change to a
    ''' field is followed by a call to it.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged, txtType.TextChanged
        Call GoodToGo()
    End Sub

    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPrintNo.CheckedChanged, optPrintYes.CheckedChanged, optIssue.CheckedChanged, optReceiving.CheckedChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Both radio buttons raise this handler, and each run only acts on whichever option is
    ''' currently checked. The lot branch forces Receiving, disables Issue, enables expiry settings
    ''' and disables dimensions.
    ''' </summary>
    Private Sub optSerialLot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLot.CheckedChanged, optSerial.CheckedChanged
        If optLot.Checked Then
            optReceiving.Checked = True
            optIssue.Enabled = False
            gbExpiryDate.Enabled = True
            gbDimensions.Enabled = False
            ' Clearing the Items of a ComboBox resets its SelectedIndex to -1. The selection
            ' handlers exit immediately on -1, so clearing does not trip their duplicate or Expiry
            ' Date checks.
            chkDPSingleSN.Checked = False

            ' Clear the collections
            cboBCSelection1.Items.Clear()
            cboBCSelection2.Items.Clear()
            cboBCSelection3.Items.Clear()
            cboBCSelection4.Items.Clear()
            cboBCSelection5.Items.Clear()

            ' Populate the comboboxes
            Dim _Selection As String = ""
            ' The lot list has five entries, so index 0 is Expiry Date and index 4 is Unit.
            ' optTrack_CheckedChanged and chkBCEnable1 depend on those index positions.
            For i As Integer = 1 To 5
                Select Case i
                    Case 1 : _Selection = "Expiry Date"
                    Case 2 : _Selection = "Item Number"
                    Case 3 : _Selection = "Lot Number"
                    Case 4 : _Selection = "Quantity"
                    Case 5 : _Selection = "Unit"
                End Select
                cboBCSelection1.Items.Add(_Selection)
                cboBCSelection2.Items.Add(_Selection)
                cboBCSelection3.Items.Add(_Selection)
                cboBCSelection4.Items.Add(_Selection)
                cboBCSelection5.Items.Add(_Selection)
            Next

            ' Setting SelectedIndex to 0 on an empty combo throws ArgumentOutOfRangeException. The
            ' empty Catch lets lot mode still finish setting up in that case.
            Try
                cboDimensionProfile.SelectedIndex = 0
            Catch
            End Try

            ' With auto-create on, the auto lot number format combo replaces cboFormat, a first
            ' format is forced if none is chosen, and the serial type group is locked. With
            ' auto-create off, the manual format layout is restored.
            gbAutoCreateLotNo.Enabled = True
            If optAutoCreateLotNoYes.Checked Then
                cboFormat.Visible = False
                cboAutoCreateLotNoFormat.Visible = True
                If cboAutoCreateLotNoFormat.SelectedIndex < 0 Then
                    cboAutoCreateLotNoFormat.SelectedIndex = 0
                End If
                numNextLotNumber.Enabled = True
                gbSerialType.Enabled = False
            Else
                cboFormat.Visible = True
                cboAutoCreateLotNoFormat.Visible = False
                numNextLotNumber.Enabled = False
                gbSerialType.Enabled = True
            End If

        ElseIf optSerial.Checked Then
            ' The serial branch re-enables Issue and dimensions and disables the expiry group. Its
            ' list has only four entries, with Item Number at index 0 instead of Expiry Date.
            gbSerialType.Enabled = True
            optIssue.Enabled = True
            gbExpiryDate.Enabled = False
            gbDimensions.Enabled = True

            ' Clear the collections
            cboBCSelection1.Items.Clear()
            cboBCSelection2.Items.Clear()
            cboBCSelection3.Items.Clear()
            cboBCSelection4.Items.Clear()
            cboBCSelection5.Items.Clear()
            ' This runs after the combos are cleared, so optTrack_CheckedChanged no longer sees the
            ' lot selections, such as Expiry Date.
            optTrackNo.Checked = True

            ' Populate the comboboxes
            Dim _Selection As String = ""
            For i As Integer = 1 To 4
                Select Case i
                    Case 1 : _Selection = "Item Number"
                    Case 2 : _Selection = "Serial Number"
                    Case 3 : _Selection = "Quantity"
                    Case 4 : _Selection = "Unit"
                End Select
                cboBCSelection1.Items.Add(_Selection)
                cboBCSelection2.Items.Add(_Selection)
                cboBCSelection3.Items.Add(_Selection)
                cboBCSelection4.Items.Add(_Selection)
                cboBCSelection5.Items.Add(_Selection)
            Next

            ' Serial mode never auto-creates lot numbers, so it always shows cboFormat and
            ' defaults it to the first entry when nothing is selected.
            gbAutoCreateLotNo.Enabled = False
            cboAutoCreateLotNoFormat.Visible = False
            cboFormat.Visible = True
            If cboFormat.SelectedIndex < 0 Then
                cboFormat.SelectedIndex = 0
            End If

        End If
        Call GoodToGo()
    End Sub

    Private Sub nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMinimum.ValueChanged, nudMaximum.ValueChanged
        Call GoodToGo()
    End Sub

    Private Sub cboFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Rejects spaces in the type code. The key press is suppressed and the user hears a beep, so a
    ''' space never reaches txtType.
    ''' </summary>
    Private Sub txtItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Turning tracking off is refused when any slot has index 0 selected, because in the lot list
    ''' that entry is Expiry Date. The option is set back on before throwing, so the form stays
    ''' consistent, and the Catch shows the error and skips GoodToGo.
    ''' </summary>
    Private Sub optTrack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optTrackYes.CheckedChanged, optTrackNo.CheckedChanged
        Try
            If optTrackYes.Checked Then
                gbLotExpired.Enabled = True
                daysExpire.Enabled = True
            Else
                If optTrackYes.Checked = False AndAlso (cboBCSelection1.SelectedIndex = 0 Or cboBCSelection2.SelectedIndex = 0 Or cboBCSelection3.SelectedIndex = 0 Or cboBCSelection4.SelectedIndex = 0 Or cboBCSelection5.SelectedIndex = 0) Then
                    optTrackYes.Checked = True
                    Throw New InvalidUserOperationException("Tracking Of Expiry Dates Cannot Be Deactivated, As Expiry Dates Have Been Setup Within The Barcode Breakdown.")
                End If

                gbLotExpired.Enabled = False
                daysExpire.Enabled = False

                ' With tracking off, every authorisation option is reset to Allow.
                optAuthGRVAllow.Checked = True
                optAuthPIAllow.Checked = True
                optAuthDNAllow.Checked = True
                optAuthDAAllow.Checked = True
                optAuthSIAllow.Checked = True
                optAuthCNAllow.Checked = True
                optAuthADAllow.Checked = True
                optAuthASAllow.Checked = True
                optAuthTRAllow.Checked = True

                ' Because of the ElseIf chain, only the first slot, in order 1 to 5, whose
                ' selection is at index 4 gets unticked.
                If chkBCEnabled.Checked Then
                    If cboBCSelection1.SelectedIndex = 4 Then
                        chkBCEnable1.Checked = False
                    ElseIf cboBCSelection2.SelectedIndex = 4 Then
                        chkBCEnable2.Checked = False
                    ElseIf cboBCSelection3.SelectedIndex = 4 Then
                        chkBCEnable3.Checked = False
                    ElseIf cboBCSelection4.SelectedIndex = 4 Then
                        chkBCEnable4.Checked = False
                    ElseIf cboBCSelection5.SelectedIndex = 4 Then
                        chkBCEnable5.Checked = False
                    End If
                End If


            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when Checked is set in code, so this handler only toggles the
    ''' panel and defaults the separator option to space.
    ''' </summary>
    Private Sub chkBCEnabled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBCEnabled.CheckedChanged
        pnlBCBreakdown.Enabled = chkBCEnabled.Checked
        If chkBCEnabled.Checked Then
            optBCSpace.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Click is raised by the user but not by code that sets Checked. Clearing the breakdown and
    ''' calling GoodToGo therefore happen only when the user clicks the box.
    ''' </summary>
    Private Sub chkBCEnabled_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBCEnabled.Click
        If chkBCEnabled.Checked Then
            pnlBCBreakdown.Enabled = True
        Else
            pnlBCBreakdown.Enabled = False
            Call ClearBarcodeBreakdown()
        End If

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Slot 1 cannot be ticked until a flag exists. With no flag text the tick is reverted straight
    ''' away, which re-enters this handler through its else branch.
    ''' </summary>
    Private Sub chkBCEnable1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBCEnable1.CheckedChanged
        If chkBCEnable1.Checked Then
            If txtBCFlag.Text.Length = 0 Then
                chkBCEnable1.Checked = False
                Exit Sub
            End If

            gbBCEnabled1.Enabled = True
            If optTrackYes.Checked Then
                ' Under expiry tracking, slot 1 defaults to index 0, which is Expiry Date in the
                ' lot list.
                cboBCSelection1.SelectedIndex = 0
            End If
            ' Both positions start at the flag length. For example, the flag "AB" gives start 2
            ' and end 2.
            nudBCStartPos1.Value = txtBCFlag.Text.Length
            nudBCEndPos1.Value = nudBCStartPos1.Value
        Else
            gbBCEnabled1.Enabled = False
            cboBCSelection1.SelectedIndex = -1
            nudBCStartPos1.Value = 0
            nudBCEndPos1.Value = 0

            ' Unticking a slot unticks the next one, whose own handler unticks the one after that,
            ' so the whole chain from this slot to slot 5 resets.
            chkBCEnable2.Checked = False
        End If

        chkBCEnable2.Enabled = True

        Call GoodToGo()
    End Sub

    Private Sub chkBCEnable2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBCEnable2.CheckedChanged
        If chkBCEnable2.Checked Then

            ' With the space separator chosen, a slot cannot be ticked while the previous slot
            ' still ends at 0.
            If optBCSpace.Checked And nudBCEndPos1.Value = 0 Then
                chkBCEnable2.Checked = False
                Exit Sub
            End If

            gbBCEnabled2.Enabled = True
            ' Slot n defaults to selection index n-1. If that index is already taken by another
            ' slot, the SelectedIndexChanged duplicate check resets it to -1.
            cboBCSelection2.SelectedIndex = 1
            If optBCSpace.Checked Then
                ' The new slot starts one position past the previous slot's end. For example, if
                ' slot 1 ends at 2, slot 2 starts and ends at 3.
                nudBCStartPos2.Value = nudBCEndPos1.Value + 1
                nudBCEndPos2.Value = nudBCStartPos2.Value
            End If
        Else
            gbBCEnabled2.Enabled = False
            cboBCSelection2.SelectedIndex = -1
            nudBCStartPos2.Value = 0
            nudBCEndPos2.Value = 0

            chkBCEnable3.Checked = False
        End If

        chkBCEnable3.Enabled = True

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Same pattern as slot 2: it requires slot 2's end under the space separator, chains its start
    ''' from that end, and cascades the untick to slot 4.
    ''' </summary>
    Private Sub chkBCEnable3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBCEnable3.CheckedChanged
        If chkBCEnable3.Checked Then

            If optBCSpace.Checked And nudBCEndPos2.Value = 0 Then
                chkBCEnable3.Checked = False
                Exit Sub
            End If

            gbBCEnabled3.Enabled = True
            cboBCSelection3.SelectedIndex = 2
            If optBCSpace.Checked Then
                nudBCStartPos3.Value = nudBCEndPos2.Value + 1
                nudBCEndPos3.Value = nudBCStartPos3.Value
            End If
        Else
            gbBCEnabled3.Enabled = False
            cboBCSelection3.SelectedIndex = -1
            nudBCStartPos3.Value = 0
            nudBCEndPos3.Value = 0

            chkBCEnable4.Checked = False

        End If

        chkBCEnable4.Enabled = True

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Same pattern: it depends on slot 3's end and cascades the untick to slot 5.
    ''' </summary>
    Private Sub chkBCEnable4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBCEnable4.CheckedChanged
        If chkBCEnable4.Checked Then

            If optBCSpace.Checked And nudBCEndPos3.Value = 0 Then
                chkBCEnable4.Checked = False
                Exit Sub
            End If

            gbBCEnabled4.Enabled = True
            cboBCSelection4.SelectedIndex = 3
            If optBCSpace.Checked Then
                nudBCStartPos4.Value = nudBCEndPos3.Value + 1
                nudBCEndPos4.Value = nudBCStartPos4.Value
            End If
        Else
            gbBCEnabled4.Enabled = False
            cboBCSelection4.SelectedIndex = -1
            nudBCStartPos4.Value = 0
            nudBCEndPos4.Value = 0

            chkBCEnable5.Checked = False
        End If

        chkBCEnable5.Enabled = True

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Slot 5 is the last in the chain, so unticking it cascades nowhere.
    ''' </summary>
    Private Sub chkBCEnable5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBCEnable5.CheckedChanged
        If chkBCEnable5.Checked Then

            If optBCSpace.Checked And nudBCEndPos4.Value = 0 Then
                chkBCEnable5.Checked = False
                Exit Sub
            End If

            gbBCEnabled5.Enabled = True
            cboBCSelection5.SelectedIndex = 4
            If optBCSpace.Checked Then
                nudBCStartPos5.Value = nudBCEndPos4.Value + 1
                nudBCEndPos5.Value = nudBCStartPos5.Value
            End If
        Else
            gbBCEnabled5.Enabled = False
            cboBCSelection5.SelectedIndex = -1
            nudBCStartPos5.Value = 0
            nudBCEndPos5.Value = 0

        End If

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Text made only of whitespace counts as no flag, so the breakdown is cleared. The character
    ''' count uses the untrimmed text, so "AB " shows 3 Characters until Validated trims it.
    ''' </summary>
    Private Sub txtBCFlag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBCFlag.TextChanged
        If Trim(txtBCFlag.Text).Length = 0 Then Call ClearBarcodeBreakdown()

        lblBCFlagChars.Text = "(" & txtBCFlag.Text.Length & " Characters)"

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Trimming changes the Text property, so TextChanged runs again and the label shows the
    ''' trimmed length.
    ''' </summary>
    Private Sub txtBCFlag_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBCFlag.Validated
        txtBCFlag.Text = Trim(txtBCFlag.Text)

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Exits early on -1 or while the slot is disabled. Programmatic resets and list clearing land
    ''' here, and exiting then stops the checks from repeating.
    ''' </summary>
    Private Sub cboBCSelection1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBCSelection1.SelectedIndexChanged
        Try
            If cboBCSelection1.SelectedIndex = -1 Then Exit Sub
            If Not chkBCEnable1.Checked Then Exit Sub

            ' Clearing the selection before throwing means the rejected Expiry Date choice never
            ' stays in the combo. The Catch shows the message and skips GoodToGo.
            If cboBCSelection1.SelectedItem = "Expiry Date" And optTrackYes.Checked = False Then
                cboBCSelection1.SelectedIndex = -1
                Throw New InvalidUserOperationException("Expiry Date Cannot Be Selected, As The Tracking Of Expiry Dates Has Not Been Activated.")
            End If

            ' Each Case compares this index against another slot's current index, and any match
            ' clears this selection. For example, picking index 2 here while slot 3 holds 2 resets
            ' this slot to -1.
            Select Case cboBCSelection1.SelectedIndex

                Case cboBCSelection2.SelectedIndex
                    cboBCSelection1.SelectedIndex = -1

                Case cboBCSelection3.SelectedIndex
                    cboBCSelection1.SelectedIndex = -1

                Case cboBCSelection4.SelectedIndex
                    cboBCSelection1.SelectedIndex = -1

                Case cboBCSelection5.SelectedIndex
                    cboBCSelection1.SelectedIndex = -1

            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Same checks as slot 1, comparing against slots 1, 3, 4 and 5.
    ''' </summary>
    Private Sub cboBCSelection2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBCSelection2.SelectedIndexChanged
        Try
            If cboBCSelection2.SelectedIndex = -1 Then Exit Sub
            If Not chkBCEnable2.Checked Then Exit Sub

            If cboBCSelection2.SelectedItem = "Expiry Date" And optTrackYes.Checked = False Then
                cboBCSelection2.SelectedIndex = -1
                Throw New InvalidUserOperationException("Expiry Date Cannot Be Selected, As The Tracking Of Expiry Dates Has Not Been Activated.")
            End If

            Select Case cboBCSelection2.SelectedIndex

                Case cboBCSelection1.SelectedIndex
                    cboBCSelection2.SelectedIndex = -1

                Case cboBCSelection3.SelectedIndex
                    cboBCSelection2.SelectedIndex = -1

                Case cboBCSelection4.SelectedIndex
                    cboBCSelection2.SelectedIndex = -1

                Case cboBCSelection5.SelectedIndex
                    cboBCSelection2.SelectedIndex = -1

            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' Same checks as slot 1, comparing against slots 1, 2, 4 and 5.
    ''' </summary>
    Private Sub cboBCSelection3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBCSelection3.SelectedIndexChanged
        Try
            If cboBCSelection3.SelectedIndex = -1 Then Exit Sub
            If Not chkBCEnable3.Checked Then Exit Sub

            If cboBCSelection3.SelectedItem = "Expiry Date" And optTrackYes.Checked = False Then
                cboBCSelection3.SelectedIndex = -1
                Throw New InvalidUserOperationException("Expiry Date Cannot Be Selected, As The Tracking Of Expiry Dates Has Not Been Activated.")
            End If

            Select Case cboBCSelection3.SelectedIndex

                Case cboBCSelection1.SelectedIndex
                    cboBCSelection3.SelectedIndex = -1

                Case cboBCSelection2.SelectedIndex
                    cboBCSelection3.SelectedIndex = -1

                Case cboBCSelection4.SelectedIndex
                    cboBCSelection3.SelectedIndex = -1

                Case cboBCSelection5.SelectedIndex
                    cboBCSelection3.SelectedIndex = -1

            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        Call GoodToGo()
    End Sub

#End Region


End Class
End Namespace
