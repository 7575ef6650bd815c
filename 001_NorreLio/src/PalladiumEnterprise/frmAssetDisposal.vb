' On load, shows the current company name in the status label. It then applies the same DPI check
' as frmAsset, shrinking all control fonts only when horizontal DPI is above 100 and below 125.
Namespace NorreLio.PalladiumEnterprise
Public Class frmAssetDisposal

    Private Sub frmAssets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName

        Dim dpiX As Integer
        Dim dpiY As Integer
        Using g As Drawing.Graphics = Me.CreateGraphics
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using
        If dpiX > 100 And dpiX < 125 Then
            ' A new list on each load lets every matching control be resized once.
            Dim wpfCtrl As New List(Of String)
            Dim resizer As FontResize
            resizer = New FontResize
            Call resizer.ChangeFontSize(Me, wpfCtrl)
        End If
    End Sub

    Private Sub frmAssets_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Public Sub RefreshForm()

    End Sub
End Class
End Namespace
