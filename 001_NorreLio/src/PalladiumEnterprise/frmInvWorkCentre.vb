' Dialog for entering a work centre code and description. On load it enlarges fonts through
' FontResize when the screen reports between 100 and 125 DPI, exclusive. Every change to the code,
' the description or the inactive box rechecks whether OK may be pressed. Typed spaces are refused
' in the code box.
Namespace NorreLio.PalladiumEnterprise
Public Class frmInvWorkCentre
    Private Sub frmInvWorkCentre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim LogicalHorizontalDPI As Integer
        Dim LogicalVerticalDPI As Integer
        Using g As Graphics = Me.CreateGraphics
            LogicalHorizontalDPI = g.DpiX
            LogicalVerticalDPI = g.DpiY
        End Using


        ' A 120 DPI screen (125% scaling) passes, while the default 96 DPI and anything from 125
        ' upward do not.
        If ((LogicalHorizontalDPI > 100) And (LogicalHorizontalDPI < 125)) Then   ' if it is 120dpi .. 125% display scale selected in xp setting
            Dim listControls As New List(Of String)
            Dim r As New FontResize
            FontResize.ChangeFontSize(Me, listControls)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged

        GoodToGo()
    End Sub
    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub
    Private Sub txtCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        ' Suppressing the key press keeps the space out of the text box, and Beep signals the
        ' refusal.
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' OK is enabled only when both code and description contain text. The inactive flag never
    ''' affects the result, so its handler merely rechecks.
    ''' </summary>
    Private Sub GoodToGo()
        If Len(txtCode.Text) > 0 And Len(txtDesc.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub
End Class 
End Namespace
