' Sets up a form for assigning a POS drawer: it shows the home currency name, enlarges fonts on
' displays with intermediate DPI, and keeps the OK button disabled until both a user and a tender
' are chosen.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSDrawerAssign

    Private Sub frmPOSDrawerAssign_Load(sender As Object, e As EventArgs) Handles Me.Load

        'prepare currency
        lblCashName.Text = mSystemVariables.oCurrencyFormat.ReturnHomeCurrencyName

        'determine if non standard dpi, if so change fonts accordingly
        Dim dpix As Integer
        Dim dpiY As Integer
        Using g As Graphics = Me.CreateGraphics
            dpix = g.DpiX
            dpiY = g.DpiY
        End Using

        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing, so 120 (125%
        ' scaling) qualifies, while 96 and 125 or higher do not.
        If 100 < dpix And 125 > dpix Then
            Dim oControlList As New List(Of String)
            Dim oFR As New FontResize
            oFR.ChangeFontSize(Me, oControlList)
        End If

    End Sub

    Private Sub nudOpenCash_Enter(sender As Object, e As EventArgs) Handles nudOpenCash.Enter, nudOpenCash.MouseUp
        ' Selecting from the start with a length far beyond any typed amount highlights the whole
        ' value on focus or click, so new input replaces it.
        nudOpenCash.Select(0, 1000)
    End Sub

    Private Sub cboUser_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboUser.SelectedIndexChanged

        ' A SelectedIndex of -1 means nothing is chosen, so OK stays disabled until both combos
        ' hold a selection.
        If cboUser.SelectedIndex >= 0 And cboTender.SelectedIndex >= 0 Then
            OK_Button.Enabled = True
            Return
        End If

        OK_Button.Enabled = False

    End Sub

    Private Sub cboTender_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTender.SelectedIndexChanged
        If cboUser.SelectedIndex >= 0 And cboTender.SelectedIndex >= 0 Then
            OK_Button.Enabled = True
            Return
        End If

        OK_Button.Enabled = False
    End Sub

    Private Sub cmbUsers_EditValueChanged(sender As Object, e As EventArgs)
        If cboUser.SelectedIndex >= 0 And cboTender.SelectedIndex >= 0 Then
            OK_Button.Enabled = True
            Return
        End If

        OK_Button.Enabled = False
    End Sub

    Private Sub chkAllowChangeUsers_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllowChangeUsers.CheckedChanged
        If chkAllowChangeUsers.Checked Then
            lblChangeUserNote.Visible = True
        Else
            lblChangeUserNote.Visible = False
        End If
    End Sub
End Class
End Namespace
