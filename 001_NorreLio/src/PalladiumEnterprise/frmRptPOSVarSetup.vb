' Dialog that collects a start and finish date for a report: the dates default to the week before
' the session date on first load, fonts are rescaled on screens near 120 DPI, and OK closes the
' dialog only when the start is not after the finish.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptPOSVarSetup

#Region " Variable Declarations "

    ''' <summary>
    ''' Lets the default dates be set only on the first Load of this instance, so a later Load keeps
    ''' the dates already chosen.
    ''' </summary>
    Dim blnAlreadyLoaded As Boolean = False

#End Region

#Region " Form Events "

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not blnAlreadyLoaded Then
            ' The start is set seven days back, so a session date on the 10th gives a start on the
            ' 3rd.
            dtpStart.Value = DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate)
            dtpFinish.Value = mSysVariables.dteSessionDate
            blnAlreadyLoaded = True
        End If

        Dim intSize As Integer

        Using g As Graphics = Me.CreateGraphics
            intSize = CInt(g.DpiX)
            Dim sizea As Integer = CInt(g.DpiY)

        End Using
        ' Only a horizontal DPI strictly between 100 and 125 triggers resizing, so a standard 96
        ' DPI screen skips it.
        If intSize > 100 And intSize < 125 Then
            '#### ADDITIONAL SIZING NECESSARY FOR 120 DPI / 125% SIZE
            Dim objCollection As New System.Collections.Generic.List(Of String)
            Dim objResize As New FontResize

            FontResize.ChangeFontSize(Me, objCollection)
        End If
    End Sub

#End Region

#Region " Control Events "

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only a start later than the finish is rejected, and the dialog stays open for
        ' correction.
        If dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
End Namespace
