' Collects one currency exchange rate with a date and lower and upper bounds, and reports OK or
' Cancel through DialogResult. Changing the rate resets both bounds to 5% either side of it. Each
' change to the date, rate or bounds reruns GoodToGo, which enables OK only while the rate lies
' within the bounds.
Namespace NorreLio.PalladiumEnterprise
Public Class frmCurrencyExchangeItem

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dtpExchangeDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpExchangeDate.ValueChanged
        GoodToGo()
    End Sub

    Private Sub nudRate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRate.Enter
        ' Selecting from the start highlights the entered text, so typing replaces the value
        ' instead of appending to it.
        Me.nudRate.Select(0, 1000)
    End Sub

    Private Sub nudRate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudRate.ValueChanged
        ' Setting the bounds below raises their own ValueChanged events, which rerun this check
        ' against the new bounds.
        GoodToGo()
        Try
            ' For a rate of 2, this gives min 1.9 and max 2.1. If a result falls outside the
            ' control's range, the assignment throws, and the catch leaves that bound unchanged.
            Me.nudMin.Value = Math.Round(Me.nudRate.Value * 0.95D, 6)
            Me.nudMax.Value = Math.Round(Me.nudRate.Value * 1.05D, 6)
        Catch
        End Try
    End Sub

    Private Sub nudMin_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMin.Enter
        Me.nudMin.Select(0, 1000)
    End Sub

    Private Sub nudMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMin.ValueChanged
        GoodToGo()
    End Sub

    Private Sub nudMax_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudMax.Enter
        Me.nudMax.Select(0, 1000)
    End Sub

    Private Sub nudMax_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMax.ValueChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Both ends are inclusive, so min = rate = max still enables OK.
        If Me.nudMin.Value <= Me.nudRate.Value And Me.nudMax.Value >= Me.nudRate.Value Then
            Me.OK_Button.Enabled = True
        Else
            Me.OK_Button.Enabled = False
        End If
    End Sub

    Private Sub frmCurrencyExchangeItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Fonts and Tables should behave differently based on screen resolution
        Dim lngDPI_X As Integer
        Dim lngDPI_Y As Integer
        Using g As System.Drawing.Graphics = Me.CreateGraphics
            lngDPI_X = g.DpiX
            lngDPI_Y = g.DpiY
        End Using
        ' Only screens between 100 and 125 DPI, such as 120, are resized; 96 and 144 are skipped.
        If lngDPI_X > 100 And lngDPI_X < 125 Then
            Dim lstCustomResizeCandidates As New List(Of String)
            Dim oFontResize As FontResize = New FontResize
            oFontResize.ChangeFontSize(Me, lstCustomResizeCandidates)
        End If
    End Sub
End Class
End Namespace
