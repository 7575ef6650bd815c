' Lets the user pick a period (current year, previous year or history) and an as-at date within
' it, returning OK or Cancel through DialogResult. On load, the period boundaries are read once
' from clMultiDates into the form's fields, and the previous-year and history options are enabled
' only when that data exists. Each option's CheckedChanged handler then limits dtpAsAt to the
' stored bounds for its period and defaults the date to the period's end.
Imports NorreLio.GarmeTec.GlobalStuff

Public Class frmRptIncomeSumSet

    Dim dteCurrentYearBegan As Date
    Dim dteCurrentYearEnds As Date
    Dim dteLYStarted As Date
    Dim dteLYEnded As Date
    Dim dteMinJourDateHist As Date
    Dim dteMaxJourDateHist As Date

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim mdate As New clMultiDates

            dteCurrentYearBegan = mdate.CurrentYearBegan
            dteCurrentYearEnds = mdate.CurrentYearEnds
            dteLYStarted = mdate.LYStarted
            dteLYEnded = mdate.LYEnded
            dteMinJourDateHist = mdate.MinJourDateHist
            dteMaxJourDateHist = mdate.MaxJourDateHist

            optPreviousYear.Enabled = mdate.LastYearExists
            optHistoryYear.Enabled = mdate.HistoricalExists

            ' The fields are filled before this default is applied, because checking the option
            ' fires optCurrentYear_CheckedChanged, which reads them to set the picker range.
            If (optCurrentYear.Checked = False) And _
                    (optPreviousYear.Checked = False) And (optHistoryYear.Checked = False) Then
                optCurrentYear.Checked = True
            End If

        Catch ex As Exception
            ' If loading the dates fails, every choice is disabled, the error is shown and the
            ' dialog closes with Cancel.
            OK_Button.Enabled = False
            optCurrentYear.Enabled = False
            optPreviousYear.Enabled = False
            optHistoryYear.Enabled = False
            MessageBox.Show(ex.Message, Application.ProductName,
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Cancel_Button_Click(Cancel_Button, EventArgs.Empty)
        End Try

        Dim dpiWidth As Int32
        Dim dpiHeight As Int32

        Using g As System.Drawing.Graphics = CreateGraphics()
            dpiWidth = CInt(g.DpiX)
            dpiHeight = CInt(g.DpiY)
        End Using

        ' Fonts are resized only for a DPI strictly between 100 and 125. For example, 120 (125%
        ' scaling) qualifies, while 96 and 144 are left unchanged.
        If 100 < dpiWidth And 125 > dpiWidth Then
            Dim frmResizeFontList As New List(Of String)
            Dim frmResizeFont As New FontResize()
            FontResize.ChangeFontSize(Me, frmResizeFontList)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' The range is widened first so the new bounds never conflict with the old ones. For
            ' example, moving from last year to the current year would otherwise set a MinDate
            ' later than the old MaxDate, which DateTimePicker rejects.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = dteCurrentYearBegan
            dtpAsAt.MaxDate = dteCurrentYearEnds
            dtpAsAt.Value = dteCurrentYearEnds
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            ' Uses the same widen-then-narrow order as the current-year handler.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = dteLYStarted
            dtpAsAt.MaxDate = dteLYEnded
            dtpAsAt.Value = dteLYEnded
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = dteMinJourDateHist
            dtpAsAt.MaxDate = dteMaxJourDateHist
            ' Defaults to the latest historical journal date, the end of the history range.
            dtpAsAt.Value = dteMaxJourDateHist
        End If
    End Sub

End Class
