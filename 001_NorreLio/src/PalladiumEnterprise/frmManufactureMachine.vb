' A dialog for entering a machine's code, description, account, optional profit center, inactive
' flag and three cost figures. Each edit to those inputs, and each successful pick of an account
' or profit center, calls GoodToGo to refresh which buttons are enabled. The profit center picker
' is given the current account, so choosing a new account clears any profit center already picked.
' OK and Cancel only set DialogResult and close, so the calling code reads the entered values from
' the controls.
Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureMachine

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtCode_TextChanged(sender As Object, e As EventArgs) Handles txtCode.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub nud_ValueChanged(sender As Object, e As EventArgs) Handles nudFixedBreakdown.ValueChanged, nudFixedSetup.ValueChanged, nudVariableHourly.ValueChanged
        GoodToGo()
    End Sub

    Private Sub txtCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCode.KeyDown
        '----------------------------
        ' This keydown event traps the user pressing the 'Space' key from entering a space in the
        ' txtCode.
        '----------------------------

        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            ' The beep tells the user that the space key was rejected.
            Beep()
        End If
    End Sub

    Private Sub nudFixedSetup_Enter(sender As Object, e As EventArgs) Handles nudFixedSetup.Enter
        ' Selecting from 0 with a length of 1000, well past any displayed value, highlights the
        ' whole number so typing replaces it instead of inserting into it.
        nudFixedSetup.Select(0, 1000)
    End Sub

    Private Sub nudVariableHourly_Enter(sender As Object, e As EventArgs) Handles nudVariableHourly.Enter
        nudVariableHourly.Select(0, 1000)
    End Sub
    Private Sub nudFixedBreakdown_Enter(sender As Object, e As EventArgs) Handles nudFixedBreakdown.Enter
        nudFixedBreakdown.Select(0, 1000)
    End Sub

    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click

        Dim f As New frmAccountPicker(frmAccountPicker.AcctToFind.All, False, False, "", "", NorreLio.Palladium.Common.Settings.mEnums.PL_DepartmentReq.None, DateTime.MinValue, False, "", Nothing, False)
        ' The picker opens modally, owned by this form, and the fields are only changed when it
        ' returns OK.
        Dim dr As DialogResult = f.ShowDialog(Me)
        If dr = Windows.Forms.DialogResult.OK Then
            Me.txtAcct.Text = f.strPickedAcctDeptString
            Me.txtAcctDesc.Text = f.strPickedAccountDesc
            ' The profit center is cleared because it was chosen for the previous account, which
            ' the centers picker is given.
            Me.txtProfitCenter.Text = ""
            Me.txtProfitCenter.Tag = ""
            GoodToGo()
        End If

    End Sub

    Private Sub cmdProfitCenter_Click(sender As Object, e As EventArgs) Handles cmdProfitCenter.Click

        Try
            Dim strAcct As String = ""
            ' An empty account passes "" to the picker.
            If Len(txtAcct.Text) > 0 Then
                strAcct = txtAcct.Text
            End If
            Dim fc As New frmCentersPicker(False, False, strAcct)
            fc.LoadTheForm()
            Dim dr As DialogResult = fc.ShowDialog(Me)
            If dr = Windows.Forms.DialogResult.OK Then
                ' An OK with no node selected returns without changing the profit center or
                ' calling GoodToGo.
                If fc.trvCenters.SelectedNode Is Nothing Then Exit Sub
                ' The "- None -" node, matched without regard to case, clears both Text and Tag.
                ' Any other node stores its full tree path as text and its Tag as the center's
                ' Tag.
                If StrComp(fc.trvCenters.SelectedNode.FullPath, "- None -", CompareMethod.Text) = 0 Then
                    Me.txtProfitCenter.Text = ""
                    Me.txtProfitCenter.Tag = ""
                Else
                    Me.txtProfitCenter.Text = fc.trvCenters.SelectedNode.FullPath
                    Me.txtProfitCenter.Tag = fc.trvCenters.SelectedNode.Tag
                End If
                GoodToGo()
            End If
        Catch ex As Exception
            ' Any exception from the picker is shown in the shared error dialog instead of
            ' escaping the click handler.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub GoodToGo()
        ' The profit center is not needed here. For example, code "M1", description "Lathe" and an
        ' empty account leave both OK and the profit center button disabled.
        If (Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 And Len(txtAcct.Text) > 0) Then
            OK_Button.Enabled = True
            cmdProfitCenter.Enabled = True
        Else
            OK_Button.Enabled = False
            cmdProfitCenter.Enabled = False
        End If
    End Sub

    Private Sub frmManufactureMachine_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '----------------
        ' Resize the form if we're running in 125% DPI Setting.
        '----------------
        Dim xRes As Integer
        Dim yRes As Integer
        ' The Using block disposes the Graphics object once the DPI values are read.
        Using g As Graphics = CreateGraphics()
            xRes = CInt(g.DpiX)
            yRes = CInt(g.DpiY)
        End Using
        ' The check is strict on both sides. For example, DpiX 120 resizes the fonts, while 96 and
        ' 144 leave the form as designed.
        If 100 < xRes And 125 > xRes Then
            Dim ExcludeControls As New List(Of String)
            Call New FontResize().ChangeFontSize(Me, ExcludeControls)
        End If
    End Sub
End Class
End Namespace
