Imports Obberen.BusinessService

Namespace NorreLio.PalladiumEnterprise
Public Class frmPeriodClose

#Region " Button Click Events "

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

#End Region

    Private Sub dtpNewClose_ValueChanged(sender As Object, e As EventArgs) Handles dtpNewClose.ValueChanged
        'Set the New Transaction date to 1 day after new close date
        Try
            'On Load the mindate is set to 1753 until we set it here. Couldn't find default mindate, using workaround below
            If dtpNewClose.MinDate.Year = 1753 Then Exit Sub
            ' MinDate must move first, because setting Value below the current MinDate would
            ' throw. For example, closing to 31 Mar gives an earliest date of 1 Apr.
            dtpNewEarliestTrans.MinDate = DateAdd(DateInterval.Day, 1, dtpNewClose.Value)
            dtpNewEarliestTrans.Value = DateAdd(DateInterval.Day, 1, dtpNewClose.Value)
        Catch
        End Try

    End Sub

    Private Sub frmPeriodClose_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim intLogPixelsX As Integer
        Using g As Graphics = Me.CreateGraphics
            ' DpiX is a Single rounded into an Integer. Only readings from 101 to 124, such as
            ' 120, trigger the resize below; 96 and 144 do not.
            intLogPixelsX = g.DpiX
            Dim intLogPixelsY As Integer = g.DpiY
        End Using
        ' Font Resize for UHD and WQHD Resolution
        If (intLogPixelsX > 100 And intLogPixelsX < 125) Then
            Dim control_keys As New List(Of String)()
            Dim Font As New FontResize()
            Font.ChangeFontSize(Me, control_keys)
        End If
    End Sub

End Class
End Namespace
