' Dialog for entering a currency's code, name, symbol, symbol position, separators, decimal places
' and cents name. Every field's change handler re-runs GoodToGo, so the OK button is enabled only
' while each required entry is filled. OK and Cancel set the form's DialogResult before closing,
' which lets the caller tell whether to use the entries. On load, the fonts are resized when the
' screen DPI falls in a narrow band.
Namespace NorreLio.PalladiumEnterprise
Public Class frmCurrency

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        ' The caller reads DialogResult OK as the signal to use the entered values.
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The checks stop at the first gap: with code "USD" and an empty name, OK is disabled and the
    ''' later checks never run. Decimal places are not tested, so changing them only re-evaluates
    ''' the other fields.
    ''' </summary>
    Private Sub GoodToGo()
        'check to see if user entry is complete
        If Len(txtCode.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        If Len(txtName.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        If Len(txtSymbol.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        ' A SelectedIndex of -1 means no symbol position has been chosen yet.
        If cboPosition.SelectedIndex < 0 Then OK_Button.Enabled = False : Exit Sub
        If Len(txtThousSep.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        If Len(txtDecimalSep.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        If Len(txtCentsName.Text) = 0 Then OK_Button.Enabled = False : Exit Sub

        OK_Button.Enabled = True

    End Sub

    Private Sub txtCode_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCode.TextChanged

        Call GoodToGo()

    End Sub

    Private Sub txtName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtName.TextChanged

        Call GoodToGo()

    End Sub

    Private Sub txtSymbol_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSymbol.TextChanged

        Call GoodToGo()

    End Sub

    Private Sub cboPosition_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboPosition.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    Private Sub txtThousSep_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtThousSep.TextChanged

        Call GoodToGo()

    End Sub

    Private Sub txtDecimalSep_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDecimalSep.TextChanged

        Call GoodToGo()

    End Sub

    Private Sub nudDecimalPlaces_Enter(sender As Object, e As EventArgs) Handles nudDecimalPlaces.Enter

        ' Selecting up to 1000 characters from the start highlights the whole value, so typing
        ' replaces it rather than appending.
        nudDecimalPlaces.Select(0, 1000)

    End Sub

    Private Sub nudDecimalPlaces_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudDecimalPlaces.ValueChanged

        Call GoodToGo()

    End Sub

    Private Sub txtCentsName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCentsName.TextChanged

        Call GoodToGo()

    End Sub


    Private Sub frmCurrency_Load(sender As Object, e As EventArgs) Handles Me.Load
        'set font size to increase text readability

        'get screen dpi
        Dim intDPI As Integer
        Using graphics As Graphics = Me.CreateGraphics()
            intDPI = CInt(graphics.DpiX) '96= 100%, 120 = 125%, 144 = 150%
            Dim dpiY As Integer = CInt(graphics.DpiY)
        End Using

        ' Only a DPI strictly between 100 and 125 qualifies: 120 (125% scaling) resizes the fonts,
        ' while 96 and 144 leave them unchanged.
        If (intDPI > 100 And intDPI < 125) Then
            Dim Controls As List(Of String) = New List(Of String)

            Dim fr As New FontResize
            fr.ChangeFontSize(Me, Controls)
        End If
    End Sub
End Class
End Namespace
