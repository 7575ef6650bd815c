' Enables the activate button from three inputs, and on load calls a font-size change when the
' horizontal DPI falls in a narrow band. Each edit to the install key, activation code or company
' name re-runs the same check, so the button state follows the latest edit.
Namespace NorreLio.PalladiumEnterprise
Public Class frmSplashTel

    Private Sub mskActCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskActCode.TextChanged
        GoodToGo()
    End Sub

    Private Sub mskInstallKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskInstallKey.TextChanged
        GoodToGo()
    End Sub

    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoName.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The button is enabled only when both masked fields are complete and the company name has at
    ''' least four characters: "ABC" keeps it disabled, while "ABCD" enables it.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.mskInstallKey.MaskCompleted = True AndAlso Len(Me.txtCoName.Text) > 3 AndAlso Me.mskActCode.MaskCompleted = True Then
            Me.cmdActivate.Enabled = True
        Else
            Me.cmdActivate.Enabled = False
        End If
    End Sub

    Private Sub frmSplashTel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim xdpi As Integer
        Using g As Graphics = Me.CreateGraphics
            xdpi = CInt(g.DpiX)
            Dim ydpi As Integer = CInt(g.DpiY)
        End Using

        ' Both bounds are strict, so a DpiX of 120 triggers the call, while 96 or 125 skip it.
        If 100 < xdpi And 125 > xdpi Then
            Dim controlList As New List(Of String)
            Dim c = New PalladiumEnterprise.FontResize
            ' The list passed here is always empty.
            FontResize.ChangeFontSize(Me, controlList)
        End If

    End Sub

End Class
End Namespace
