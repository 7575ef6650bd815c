' Setup dialog for choosing the "as at" date of a budget income report. On load it reads the
' latest journal date and uses it, if later, as the picker's upper bound, with the current year's
' start as the lower bound and fallback. It also resizes fonts on some display DPI settings. OK
' and Cancel only set DialogResult and close.
Imports NorreLio.Palladium
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptBudgetIncomeFSet

    '-------------------------------------------------------------------------
    'Form Load
    '-------------------------------------------------------------------------
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Decide what Minimum & Maximum date to show in form
        Dim dteMaxDate As Date = mSysVariables.dteCurrentYearBegan
        Dim intDpiX As Integer
        Dim intDpiY As Integer
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Select the last Year from Last Journal Entry
            Dim tmpCmd As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Using tmpReader As SqlClient.SqlDataReader = tmpCmd.ExecuteReader
                With tmpReader
                    If .HasRows Then
                        .Read()
                        ' MAX over an empty table still returns one row holding NULL, so CDate
                        ' throws here and the Catch falls back to the year start.
                        dteMaxDate = CDate(.Item(0))
                    End If
                    .Close()
                End With
            End Using

        Catch Ex As Exception
            dteMaxDate = mSysVariables.dteCurrentYearBegan
        Finally
            'Close Connection
            Try
                ' The connection is closed whatever its state was before this load, and errors
                ' while closing are ignored.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
        'Check if date returned is in the past and set maxdate to dteMaxDate if
        'so.
        If dteMaxDate < mSysVariables.dteCurrentYearBegan Then
            dteMaxDate = mSysVariables.dteCurrentYearBegan
        End If
        ' Setting the full range first keeps DateTimePicker from throwing when a new MinDate would
        ' exceed the old MaxDate, or the reverse.
        dtpAsAt.MinDate = PL_MinDate
        dtpAsAt.MaxDate = PL_MaxDate
        dtpAsAt.MinDate = mSysVariables.dteCurrentYearBegan
        dtpAsAt.MaxDate = dteMaxDate
        ' The picker defaults to the latest journal date, or to the year start when none is later.
        dtpAsAt.Value = dteMaxDate

        Using g As Graphics = Me.CreateGraphics()
            intDpiX = CInt(g.DpiX)
            intDpiY = CInt(g.DpiY)
        End Using

        ' For example, 120 DPI (125% scaling) triggers the resize, while 96 or 144 DPI leave fonts
        ' unchanged.
        If intDpiX > 100 And intDpiX < 125 Then
            Dim items As New List(Of String)()
            Dim ctlResize As New FontResize
            ctlResize.ChangeFontSize(Me, items)
        End If

    End Sub

    '-------------------------------------------------------------------------
    'OK Button
    '-------------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------
    'Cancel Button
    '-------------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
