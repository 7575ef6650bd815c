' Four buttons each close the dialog with a different DialogResult, so the caller tells the choice
' apart after ShowDialog: cmdCash gives Yes, cmdAccount No, cmdClose OK and cmdCloseDay Cancel.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSCashOrAccount

    Private Sub cmdCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCash.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmdAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAccount.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(sender As System.Object, e As System.EventArgs) Handles cmdClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCloseDay_Click(sender As Object, e As EventArgs) Handles cmdCloseDay.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPOSCashOrAccount_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dpiX As Integer
        Dim dpiY As Integer

        ' The Graphics object is only needed to read the form's DPI, so Using disposes of it
        ' straight after.
        Using graphicsObject As Graphics = Me.CreateGraphics()
            dpiX = CInt(graphicsObject.DpiX)
            dpiY = CInt(graphicsObject.DpiY)
        End Using

        ' Fonts are resized only when horizontal DPI is strictly between 100 and 125: 120 passes,
        ' but 96 and 125 do not.
        If dpiX > 100 And dpiX < 125 Then
            Dim selecteditems As New List(Of String)
            Dim fr As New FontResize
            fr.ChangeFontSize(Me, selecteditems)
        End If
    End Sub
End Class
End Namespace
