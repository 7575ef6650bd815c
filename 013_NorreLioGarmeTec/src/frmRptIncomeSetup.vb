' Dialog that collects a start and finish date for an income report, limited to the current year,
' last year or the history period. The period bounds are read once at load from a clMultiDates
' instance into the form's fields. Each radio button's CheckedChanged handler then clamps both
' pickers to its period and fills them with that period's first and last day. OK returns
' DialogResult.OK only when start is not after finish.
Imports System.Windows.Forms

Public Class frmRptIncomeSetup
    Dim dteCurrentYearBegan As Date
    Dim dteCurrentYearEnds As Date
    Dim dteLYStarted As Date
    Dim dteLYEnded As Date
    Dim dteMinJourDateHist As Date
    Dim dteMaxJourDateHist As Date

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iDpi As Integer
        Try
            Dim dte As New clMultiDates

            dteCurrentYearBegan = dte.CurrentYearBegan
            dteCurrentYearEnds = dte.CurrentYearEnds
            dteLYStarted = dte.LYStarted
            dteLYEnded = dte.LYEnded
            dteMinJourDateHist = dte.MinJourDateHist
            dteMaxJourDateHist = dte.MaxJourDateHist

            optPreviousYear.Enabled = dte.LastYearExists
            optHistoryYear.Enabled = dte.HistoricalExists
            ' With no option preset, checking current year raises optCurrentYear_CheckedChanged,
            ' which loads the current-year range into the pickers.
            If Not optCurrentYear.Checked And Not optPreviousYear.Checked And Not optHistoryYear.Checked Then
                optCurrentYear.Checked = True
            End If
        Catch Ex As Exception
            ' If the dates can't be loaded, OK is disabled and the dialog closes through the
            ' cancel handler, so the caller gets DialogResult.Cancel.
            OK_Button.Enabled = False
            Dim sCaption As String = Application.ProductName
            MessageBox.Show(Ex.Message, sCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Cancel_Button_Click(Cancel_Button, EventArgs.Empty)
        End Try

        Using g As Graphics = Me.CreateGraphics()
            iDpi = CInt(g.DpiX)
            Dim iDpiY As Integer = CInt(g.DpiY)
        End Using
        ' The test is strict, so only DPI values from 101 to 124 resize fonts; 120 (125% scaling)
        ' qualifies, while 96 and 144 do not.
        If 100 < iDpi And 125 > iDpi Then
            Dim aFontIgnoreList As New List(Of String)
            Dim newFont As New FontResize
            Call newFont.ChangeFontSize(Me, aFontIgnoreList)
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Full DateTime values are compared, so equal dates pass and a one-day range is allowed.
        If dtpStart.Value > dtpFinish.Value Then
            Dim sCaption As String = Application.ProductName
            MessageBox.Show("Start date can't be after ending date.", sCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then


            ' DateTimePicker throws if MinDate is set above the current MaxDate or the reverse, so
            ' the range is first widened. Moving from this year to last year would otherwise set
            ' MaxDate below the old MinDate.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            dtpStart.MinDate = dteCurrentYearBegan
            dtpStart.MaxDate = dteCurrentYearEnds
            dtpFinish.MinDate = dteCurrentYearBegan
            dtpFinish.MaxDate = dteCurrentYearEnds

            ' Values are set after the bounds so they fall inside the new range.
            dtpStart.Value = dteCurrentYearBegan
            dtpFinish.Value = dteCurrentYearEnds

        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then


            ' Same widening as in the current-year handler, before narrowing to last year.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            dtpStart.MinDate = dteLYStarted
            dtpStart.MaxDate = dteLYEnded
            dtpFinish.MinDate = dteLYStarted
            dtpFinish.MaxDate = dteLYEnded

            dtpStart.Value = dteLYStarted
            dtpFinish.Value = dteLYEnded

        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then


            ' Same widening again, so the history range can lie anywhere within the wide bounds.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            dtpStart.MinDate = dteMinJourDateHist
            dtpStart.MaxDate = dteMaxJourDateHist
            dtpFinish.MinDate = dteMinJourDateHist
            dtpFinish.MaxDate = dteMaxJourDateHist

            ' The history range runs from the earliest to the latest historical journal date read
            ' at load.
            dtpStart.Value = dteMinJourDateHist
            dtpFinish.Value = dteMaxJourDateHist

        End If
    End Sub
End Class
