' Provides a dialog where the user picks which year a report covers (current, previous or
' historical) and an as-at date within that year. On load, it copies the year boundaries from
' clMultiDates into fields and enables the previous and historical options only when that data
' exists. If no option is selected, it selects the current year, which runs that option's
' CheckedChanged handler. Each option handler limits dtpAsAt to its year's range and moves the
' value to the end of that range. OK and Cancel set DialogResult for the caller and close the
' form.
Option Strict On
Option Explicit On


Public Class frmRptIncomeDTSet

    ''' <summary>
    ''' These year boundaries are cached at load so the option handlers can reapply a range each
    ''' time the selection changes.
    ''' </summary>
    Dim dteCurrentYearBegan As Date
    Dim dteCurrentYearEnds As Date
    Dim dteLYStarted As Date
    Dim dteLYEnded As Date
    Dim dteMinJourDateHist As Date
    Dim dteMaxJourDateHist As Date

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iDPIX As Integer
        Dim iDPIY As Integer

        Try

            '... create report options
            Dim myclMultiDates As New clMultiDates

            '... set date values
            dteCurrentYearBegan = myclMultiDates.CurrentYearBegan
            dteCurrentYearEnds = myclMultiDates.CurrentYearEnds
            dteLYStarted = myclMultiDates.LYStarted
            dteLYEnded = myclMultiDates.LYEnded
            dteMinJourDateHist = myclMultiDates.MinJourDateHist
            dteMaxJourDateHist = myclMultiDates.MaxJourDateHist

            '... set options
            optPreviousYear.Enabled = myclMultiDates.LastYearExists
            optHistoryYear.Enabled = myclMultiDates.HistoricalExists

            '... set current year as default option if necessary
            If optCurrentYear.Checked = False And optPreviousYear.Checked = False And _
                optHistoryYear.Checked = False Then

                optCurrentYear.Checked = True

            End If

        Catch exp As Exception
            ' If reading the dates fails, OK is disabled and the dialog closes with Cancel, so the
            ' caller does not receive OK with unset dates.
            OK_Button.Enabled = False
            MessageBox.Show(exp.Message, Application.ProductName, MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
            Cancel_Button_Click(Cancel_Button, EventArgs.Empty)
        End Try

        '... grab DPI
        Using dev As Graphics = Me.CreateGraphics
            iDPIX = CInt(dev.DpiX)
            iDPIY = CInt(dev.DpiY)
        End Using

        '... resize if necessary
        If 100 < iDPIX And 125 > iDPIX Then
            Dim aListOfControls As New List(Of String)
            Dim mysfrmHelper As New FontResize
            FontResize.ChangeFontSize(Me, aListOfControls)
        End If


    End Sub


    '... code support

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

            ' The range is widened first because DateTimePicker rejects a MinDate above the
            ' current MaxDate, or a MaxDate below the current MinDate; without this, switching
            ' from a later year's range to an earlier one could fail.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)

            dtpAsAt.MinDate = dteCurrentYearBegan
            dtpAsAt.MaxDate = dteCurrentYearEnds
            ' Defaulting to the year's last day makes the as-at date cover the whole chosen year.
            dtpAsAt.Value = dteCurrentYearEnds

        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked = True Then

            ' The same widening is done before the previous year's bounds are applied.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)

            dtpAsAt.MinDate = dteLYStarted
            dtpAsAt.MaxDate = dteLYEnded
            dtpAsAt.Value = dteLYEnded

        End If

    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged

        If optHistoryYear.Checked = True Then

            ' The historical range runs from the earliest to the latest date loaded from journal
            ' history, and the value defaults to the latest date.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)

            dtpAsAt.MinDate = dteMinJourDateHist
            dtpAsAt.MaxDate = dteMaxJourDateHist
            dtpAsAt.Value = dteMaxJourDateHist

        End If

    End Sub

End Class
