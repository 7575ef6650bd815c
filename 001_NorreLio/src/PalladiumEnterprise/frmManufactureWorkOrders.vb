' Form that, on load, reads the screen's horizontal DPI and calls FontResize.ChangeFontSize on
' itself only when that DPI lies strictly between 100 and 125; its home button hands the form to
' BackToHome.
Imports Palladium.Common
Imports Palladium.Common.WinDatFile
Imports Palladium.DAL
Imports Palladium.Controls
Imports Palladium.DataAccess.Repository
Imports Palladium.Entities
Imports NorreLio.PalladiumEnterprise.PalAlertMessage
Imports NorreLio.PalladiumEnterprise.clCommon
Imports NorreLio.PalladiumEnterprise.clEapHLComponents
Imports NorreLio.PalladiumEnterprise.clEapHLObjects
Imports NorreLio.PalladiumEnterprise.clEapHLItems

Namespace NorreLio.PalladiumEnterprise
Public Class frmManufactureWorkOrders

    Private Sub frmManufactureWorkOrders_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Starting value, replaced by the measured DpiX before the test.
        Dim DPi As Integer = 96

        Using GraphicObj As Graphics = Me.CreateGraphics()
            DPi = CInt(GraphicObj.DpiX)
            Dim DPiY As Integer = CInt(GraphicObj.DpiY)
        End Using

        ' Both bounds are exclusive, so 120 DPI triggers the resize while 96 and 144 do not.
        If DPi > 100 And DPi < 125 Then


            Dim exc As New List(Of String)

            Dim f As New FontResize()
            ' The exclusion list is empty, so no control is named for exclusion.
            FontResize.ChangeFontSize(Me, exc)

        End If

    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub
End Class
End Namespace
