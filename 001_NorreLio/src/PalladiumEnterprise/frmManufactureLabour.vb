' Collects a code, description, inactive flag, three cost amounts, an account and an optional
' profit center in a modal dialog. Every edit to the code, description, checkbox or amounts calls
' GoodToGo, which enables OK and the profit-center button only when the code, description and
' account are all filled in. The account must be picked first. Picking an account clears any
' profit center, and the center picker is filtered by the account text. OK and Cancel only set
' DialogResult and close.
Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureLabour

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub txtCode_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCode.TextChanged
        GoodToGo()
    End Sub
    Private Sub txtDesc_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub
    Private Sub chkInactive_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub
    Private Sub nud_ValueChanged(sender As Object, e As EventArgs) Handles nudFixedSetup.ValueChanged, nudVariableHourly.ValueChanged, nudFixedBreakdown.ValueChanged
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Typed spaces are swallowed with a beep, so the code cannot contain spaces entered from the
    ''' keyboard.
    ''' </summary>
    Private Sub txtCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCode.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
            Exit Sub
        End If
    End Sub
    Private Sub nudFixedSetup_Enter(sender As Object, e As EventArgs) Handles nudFixedSetup.Enter
        ' Selecting from 0 with a length of 1000 highlights the whole value on entry, so typing
        ' replaces it rather than appending.
        nudFixedSetup.Select(0, 1000)
    End Sub
    Private Sub nudVariableHourly_Enter(sender As Object, e As EventArgs) Handles nudVariableHourly.Enter
        nudVariableHourly.Select(0, 1000)
    End Sub
    Private Sub nudFixedBreakdown_Enter(sender As Object, e As EventArgs) Handles nudFixedBreakdown.Enter
        nudFixedBreakdown.Select(0, 1000)
    End Sub
    Private Sub cmdFind_Click(sender As System.Object, e As System.EventArgs) Handles cmdFind.Click
        ' The account and its description are copied only when the picker returns OK, so
        ' cancelling leaves the current account as it was.
        Dim frmP As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, False, "", "", NorreLio.Palladium.Common.Settings.mEnums.PL_DepartmentReq.None, DateTime.MinValue, False, "", Nothing, False)
        If frmP.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct.Text = frmP.strPickedAcctDeptString()
            txtAcctDesc.Text = frmP.strPickedAccountDesc()
            'also need to clear profit center
            txtProfitCenter.Text = ""
            ' The Tag holds the center's identifier and must be cleared with the Text. Otherwise a
            ' center chosen under the previous account would remain.
            txtProfitCenter.Tag = ""
            'enable or disable the profit center
            GoodToGo()
        End If
    End Sub
    Private Sub cmdProfitCenter_Click(sender As System.Object, e As System.EventArgs) Handles cmdProfitCenter.Click
        Try
            'setup a filter variable, if we have an account, then we only show tree branches that match the account's department
            Dim strFilter As String = ""
            If Len(txtAcct.Text) > 0 Then strFilter = txtAcct.Text
            Dim frmC As New frmCentersPicker(False, False, strFilter)
            frmC.LoadTheForm()

            Dim dr As Windows.Forms.DialogResult
            dr = frmC.ShowDialog(Me)
            If dr <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' Cancelling or confirming with no node selected exits early and keeps the existing
            ' profit center.
            If (frmC.trvCenters.SelectedNode Is Nothing) Then Exit Sub

            'none?
            If StrComp(frmC.trvCenters.SelectedNode.FullPath, "- None -", vbTextCompare) = 0 Then
                txtProfitCenter.Text = ""
                txtProfitCenter.Tag = ""
                GoodToGo()
                Exit Sub
            End If
            ' The Text shows the node's full path, while the Tag stores the node's own Tag as the
            ' center's identifier.
            txtProfitCenter.Text = frmC.trvCenters.SelectedNode.FullPath
            txtProfitCenter.Tag = frmC.trvCenters.SelectedNode.Tag()
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    Private Sub GoodToGo()
        ' Only these three lengths decide the outcome, and the amounts and inactive flag merely
        ' trigger a recheck. For example, with code "L1", description "Assembly" and an empty
        ' account, OK and the profit-center button both stay disabled.
        If (Len(txtCode.Text) > 0) And _
                Len(txtDesc.Text) > 0 And _
                Len(txtAcct.Text) > 0 Then
            OK_Button.Enabled = True
            cmdProfitCenter.Enabled = True
        Else
            OK_Button.Enabled = False
            cmdProfitCenter.Enabled = False
        End If
    End Sub
    Private Sub frmManufactureLabour_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dpix As Integer, dpiy As Integer
        Using g As Graphics = Me.CreateGraphics()
            dpix = CInt(g.DpiX)
            dpiy = CInt(g.DpiY)
        End Using
        ' The font is resized only for a horizontal DPI strictly between 100 and 125, such as 120.
        ' Values like 96 or 144 leave the fonts unchanged, and an empty list is passed.
        If dpix > 100 And dpix < 125 Then
            'resize title for 125
            Dim lst As New List(Of String)
            Dim FR As New FontResize()
            FR.ChangeFontSize(Me, lst)
        End If
    End Sub
End Class
End Namespace
