Namespace NorreLio.PalladiumEnterprise
Public Class frmAccountLYOB

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub nudOpenBalance_Enter(sender As Object, e As EventArgs) Handles nudOpenBalance.Enter
        ' A length of 1000 is longer than any value these fields show, so entering the field
        ' selects the whole text and typing replaces the old balance.
        nudOpenBalance.Select(0, 1000)
    End Sub

    Private Sub lblOpenBalanceF_Enter(sender As Object, e As EventArgs) Handles nudOpenBalanceF.Enter
        nudOpenBalanceF.Select(0, 1000)
    End Sub

    Private Sub frmAccountLYOB_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim iDpi As Integer
        '    _____________________________________________________________________________
        '   |                                                                             |
        '   |All Forms Must Contain This Code Checking For DPI Level Of The Display And   |
        '   |calling to the class that is resizing the fonts on the form to acomodate for |
        '   |the screen resolution. The reason for this is that the fonts resize depending|
        '   |on the system's setting specified by the client.                             |
        '   |_____________________________________________________________________________|
        '
        '
        Using objGraphics As Graphics = Me.CreateGraphics
            ' Only the DPI number is kept, so the graphics object is released right after reading
            ' it.
            iDpi = CInt(objGraphics.DpiX)
            Dim iDpiY As Integer = CInt(objGraphics.DpiY)

        End Using
        ' Only a horizontal DPI strictly between 100 and 125 resizes the fonts, so 120 triggers it
        ' while the default 96, or 125 and higher, keep the designed sizes.
        If iDpi > 100 And iDpi < 125 Then
            Dim lstResizedControls As New List(Of String)()
            Dim fntNewFontResizing As New FontResize()
            fntNewFontResizing.ChangeFontSize(Me, lstResizedControls)
        End If
    End Sub
End Class
End Namespace
