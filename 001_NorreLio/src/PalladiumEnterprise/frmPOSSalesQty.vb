' A quantity dialog whose nudQty text is fully selected on load and on every entry, so typing
' replaces the old value. OK and Cancel set DialogResult and close the form. On load, when the
' screen's horizontal DPI is strictly between 100 and 125, it passes the form and an empty control
' list to FontResize.ChangeFontSize.
Namespace NorreLio.PalladiumEnterprise
Public Class frmPOSSalesQty

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSalesQty_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The length 1000 is well beyond any value's digit count, so the whole text is
        ' highlighted.
        nudQty.Select(0, 1000)
        Dim xDPI As Integer
        Dim yDPI As Integer
        Using gfx As Graphics = Me.CreateGraphics

            xDPI = CInt(gfx.DpiX)

            yDPI = CInt(gfx.DpiY)
        End Using


        ' For example, 120 DPI (125% scaling) passes this check, while 96 and 144 do not.
        If xDPI > 100 And xDPI < 125 Then


            Dim listOfControls As New List(Of String)()
            Dim resize As New FontResize()


            FontResize.ChangeFontSize(Me, listOfControls)


        End If

    End Sub

    Private Sub nudQty_Enter(sender As Object, e As EventArgs) Handles nudQty.Enter
        nudQty.Select(0, 1000)
    End Sub
End Class
End Namespace
