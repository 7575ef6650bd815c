' A dialog that closes with OK or Cancel as its DialogResult and, on load, rescales its control
' fonts when the horizontal screen DPI lies strictly between 100 and 125.
Namespace NorreLio.PalladiumEnterprise
Public Class frmFormsSetupSet
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmFormsSetupSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iDPI As Integer
        Using g As Graphics = Me.CreateGraphics
            iDPI = g.DpiX
            Dim y As Integer = g.DpiY
        End Using
        ' Both bounds are exclusive, so 120 DPI triggers the resize while 96 and 125 do not; DpiX
        ' is a Single rounded into the Integer.
        If 100 < iDPI And iDPI < 125 Then
            Dim ctlList As New List(Of String)
            Dim FntRsz As New FontResize
            FntRsz.ChangeFontSize(Me, ctlList)
        End If

    End Sub
End Class
End Namespace
