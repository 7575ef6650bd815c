' On load, rescales the form's fonts only when horizontal DPI lies strictly between 100 and 125,
' then runs the shared form setup.
Imports NorreLio.PalladiumEnterprise.frmPreview
Imports NorreLio.PalladiumEnterprise.Common
Imports NorreLio.PalladiumEnterprise.Entities
Imports NorreLio.PalladiumEnterprise.BLService

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmPOSSales
    Inherits System.Windows.Forms.Form


    Private Sub frmSales_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        Using g = Me.CreateGraphics()
            dpiX = CInt(g.DpiX)
            Dim dpiY = CInt(g.DpiY)
        End Using
        ' Both bounds are exclusive, so a 120 DPI display passes while 96 and 144 do not.
        If 100 < dpiX And 125 > dpiX Then

            Dim ignoreList As New List(Of String)
            Dim fr As New FontResize
            fr.ChangeFontSize(Me, ignoreList)
            Me.kbNumPad.Height = 290

        End If
        ' Runs at every DPI, after any font resizing.
        LoadPOSSalesForm()

    End Sub

End Class
End Namespace
