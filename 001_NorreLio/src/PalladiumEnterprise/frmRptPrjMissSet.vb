' Sets up a date-range dialog whose start and finish pickers default to the current year's start
' and the session date, both capped at the current year's end. On load it may also rescale fonts
' for the screen DPI. OK closes the form with an OK result only when the range is in order.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPrjMissSet
    Private Sub frmRptPrjAllocSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        dtpStart.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
        dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate
        dtpFinish.MaxDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds
        Dim mDpi As Integer
        Using gr As Graphics = Me.CreateGraphics()
            mDpi = CInt(gr.DpiX)
            Dim mDpiY As Integer = CInt(gr.DpiY)
        End Using

        ' The check is strict on both sides, so 120 DPI triggers the font resize while 96 and 144
        ' do not.
        If 100 < mDpi And 125 > mDpi Then
            Dim arr As New List(Of String)
            Dim fm As New FontResize()
            FontResize.ChangeFontSize(Me, arr)
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass. A later start only shows the warning and leaves the dialog open for
        ' correction.
        If (dtpStart.Value > dtpFinish.Value) Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
