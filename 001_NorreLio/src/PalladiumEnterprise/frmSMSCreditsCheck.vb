Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Shows the SMS credits left with the gateway set up under SMS Control (clSMSGateway.uCheckCredits).
''' </summary>
Public Class frmSMSCreditsCheck

    Private Sub frmSMSCreditsCheck_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            Me.lblCredits.Text = Format(New clSMSGateway().uCheckCredits(), "#,##0")
        Catch ex As Exception
            Me.lblCredits.Text = "-"
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
