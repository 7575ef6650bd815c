' A date-range dialog that starts at the current year's beginning and ends at the session date,
' and enlarges fonts on screens between 100 and 125 DPI. It returns OK only when the start date is
' not after the finish date.
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPersonsMissSet
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpStart.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan
        dtpFinish.Value = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate

        ' Declared outside the Using block so the value outlives the disposed Graphics object.
        Dim DPIX As Integer

        Using mygraphic As Graphics = Me.CreateGraphics()
            DPIX = CInt(mygraphic.DpiX)
            Dim DPIY As Integer = CInt(mygraphic.DpiY)
        End Using

        ' Both bounds are exclusive, so 120 DPI triggers resizing while exactly 100 or 125 does
        ' not.
        If 100 < DPIX And 125 > DPIX Then
            Dim mysavedcontrols As New List(Of String)
            Dim myfont As New FontResize

            Call FontResize.ChangeFontSize(Me, mysavedcontrols)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass this check; after the warning the dialog stays open for correction.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
