''' <summary>
''' Lets the user choose a balance sheet "as at" date in the current year, the previous year or the
''' journal history range. On load, the year boundaries are read once from clMultiDates into the
''' form's fields. The previous-year and history options are enabled only when clMultiDates reports
''' that data exists. Checking an option clamps dtpAsAt to that option's stored range and moves its
''' value to the range's end.
''' </summary>
Public Class frmRptBalSheetSetup

    Dim dteCurrentYearBegan As Date
    Dim dteCurrentYearEnds As Date
    Dim dteLYStarted As Date
    Dim dteLYEnded As Date
    Dim dteMinJourDateHist As Date
    Dim dteMaxJourDateHist As Date

    Private Sub frmRptBalSheetSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim oMultiDates As New clMultiDates
            dteCurrentYearBegan = oMultiDates.CurrentYearBegan
            dteCurrentYearEnds = oMultiDates.CurrentYearEnds
            dteLYStarted = oMultiDates.LYStarted
            dteLYEnded = oMultiDates.LYEnded
            dteMinJourDateHist = oMultiDates.MinJourDateHist
            dteMaxJourDateHist = oMultiDates.MaxJourDateHist
            optPreviousYear.Enabled = oMultiDates.LastYearExists
            optHistoryYear.Enabled = oMultiDates.HistoricalExists
            ' Defaulting to the current year fires optCurrentYear_CheckedChanged, after the fields
            ' above are already filled.
            If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
                optCurrentYear.Checked = True
            End If

        Catch ex As Exception
            ' If the dates cannot be read, the ranges stay unset, so OK is disabled and the dialog
            ' closes with DialogResult.Cancel.
            OK_Button.Enabled = False

            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Cancel_Button_Click(Cancel_Button, EventArgs.Empty)
        End Try

        Dim dpix As Int32
        Using grp As Graphics = Me.CreateGraphics()
            dpix = grp.DpiX
            Dim dpiy As Int32 = grp.DpiY
        End Using

        ' Only a DPI strictly between 100 and 125 resizes fonts: 120 qualifies, while 96 and 144
        ' do not.
        If 100 < dpix And 125 > dpix Then
            Dim lstFontFx As New List(Of String)
            Dim oFontFx As New FontResize()
            FontResize.ChangeFontSize(Me, lstFontFx)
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

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' Widening the range first keeps MinDate from exceeding MaxDate mid-change. For
            ' example, a start later than the old MaxDate would otherwise throw
            ' ArgumentOutOfRangeException.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = dteCurrentYearBegan
            dtpAsAt.MaxDate = dteCurrentYearEnds
            dtpAsAt.Value = dteCurrentYearEnds
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            ' This is the same widening as for the current year, so switching works in either
            ' direction.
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
            dtpAsAt.Value = dteMaxJourDateHist
        End If
    End Sub

End Class
