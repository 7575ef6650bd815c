''' <summary>
''' Lets the user choose a trial balance period and an as-at date, then closes with OK or Cancel. On
''' load it copies the year and journal-history date bounds from clMultiDates into fields. It
''' enables the previous-year and history options only when that data exists, and defaults to the
''' current year. Each option's CheckedChanged handler then limits the as-at picker to that period's
''' stored bounds and sets the value to the period's last date.
''' </summary>
Public Class frmRptTrialBalSetup

    ''' <summary>
    ''' Bounds for the three periods, filled once in Load and read by the option handlers.
    ''' </summary>
    Private dteCurrentYearBegan As DateTime
    Private dteCurrentYearEnds As DateTime
    Private dteLYStarted As DateTime
    Private dteLYEnded As DateTime
    Private dteMinJourDateHist As DateTime
    Private dteMaxJourDateHist As DateTime

    Private Sub frmRptTrialBalSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intDpi As Integer

        Try

            Dim objMultiDates As New clMultiDates

            dteCurrentYearBegan = objMultiDates.CurrentYearBegan
            dteCurrentYearEnds = objMultiDates.CurrentYearEnds
            dteLYStarted = objMultiDates.LYStarted
            dteLYEnded = objMultiDates.LYEnded
            dteMinJourDateHist = objMultiDates.MinJourDateHist
            dteMaxJourDateHist = objMultiDates.MaxJourDateHist

            optPreviousYear.Enabled = objMultiDates.LastYearExists
            optHistoryYear.Enabled = objMultiDates.HistoricalExists

            ' Runs only when no option is already checked; checking the current year here fires
            ' optCurrentYear_CheckedChanged, which applies the bounds just loaded.
            If optCurrentYear.Checked = False And _
                optPreviousYear.Checked = False And _
                optHistoryYear.Checked = False Then

                optCurrentYear.Checked = True
                chkOmitZero.Checked = True

            End If

        Catch ex As Exception

            ' Without the dates no valid range can be offered, so OK is disabled and the form
            ' closes with a Cancel result.
            OK_Button.Enabled = False
            MessageBox.Show(ex.Message, System.Windows.Forms.Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Cancel_Button_Click(Cancel_Button, EventArgs.Empty)

        End Try

        '" - Detect and resize for HiDPI
        Using formGraphics As System.Drawing.Graphics = Me.CreateGraphics
            intDpi = CInt(formGraphics.DpiX)
            Dim intDpiy As Integer = CInt(formGraphics.DpiY)
        End Using
        ' Strictly between 100 and 125: 120 DPI (125% scaling) resizes fonts, while 96 and 144 do
        ' not.
        If 100 < intDpi And 125 > intDpi Then
            Dim changedFontsList As New List(Of String)
            Dim objFontResize As New FontResize
            FontResize.ChangeFontSize(Me, changedFontsList)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        If optCurrentYear.Checked Then
            ' The range is widened first because DateTimePicker throws when MinDate would exceed
            ' the current MaxDate, as when switching from an earlier period's range to a later
            ' one.
            dtpAsAt.MinDate = New DateTime(1980, 1, 1)
            dtpAsAt.MaxDate = New DateTime(2079, 1, 1)
            dtpAsAt.MinDate = dteCurrentYearBegan
            dtpAsAt.MaxDate = dteCurrentYearEnds
            dtpAsAt.Value = dteCurrentYearEnds
        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked Then
            dtpAsAt.MinDate = New DateTime(1980, 1, 1)
            dtpAsAt.MaxDate = New DateTime(2079, 1, 1)
            dtpAsAt.MinDate = dteLYStarted
            dtpAsAt.MaxDate = dteLYEnded
            ' Starting at the period's last date covers the whole period unless the user picks an
            ' earlier day.
            dtpAsAt.Value = dteLYEnded
        End If

    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged

        If optHistoryYear.Checked Then
            dtpAsAt.MinDate = New DateTime(1980, 1, 1)
            dtpAsAt.MaxDate = New DateTime(2079, 1, 1)
            dtpAsAt.MinDate = dteMinJourDateHist
            dtpAsAt.MaxDate = dteMaxJourDateHist
            dtpAsAt.Value = dteMaxJourDateHist
        End If

    End Sub

End Class
