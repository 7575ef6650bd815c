' Builds a date-range dialog for a report. On load it reads the latest journal date from the
' current-year and previous-year journal tables and clamps each date. Each date becomes the upper
' bound of the date pickers for its year. Choosing the current-year or previous-year option
' rebinds the pickers to that year's span. Load must set both max-date fields before it checks an
' option, because the option handlers read them.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCenterMisAllocSetup

    Private dteMaxJourDate As DateTime
    ''' <summary>
    ''' Starts at the previous year's end date, so it keeps that value if the previous-year query
    ''' fails.
    ''' </summary>
    Private dteMaxJourDateLY As DateTime = Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim displayWidth As Integer
        Dim displayHeight As Integer

        Try

            ' The shared connection is opened here and closed in the Finally block, whatever the
            ' queries do.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            
            ' JournalDate
            Dim commandMaxJournalDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim commandMaxJournalDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)
            Try
                ' MAX over an empty table still returns one row holding NULL, so HasRows is true
                ' and CDate on DBNull throws; the Catch then falls back to the current year's
                ' start.
                Using rsReader As SqlDataReader = commandMaxJournalDate.ExecuteReader()
                    If rsReader.HasRows Then
                        rsReader.Read()
                        dteMaxJourDate = CDate(rsReader.Item(0))
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    rsReader.Close()
                End Using
            Catch ex As Exception
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try
            ' JournalDateLY
            Try
                ' When no date can be read, the previous-year option is disabled and the field
                ' keeps its initial previous-year end date.
                Using rsReader As SqlDataReader = commandMaxJournalDateLY.ExecuteReader()
                    If rsReader.HasRows Then
                        rsReader.Read()
                        dteMaxJourDateLY = CDate(rsReader.Item(0))
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    rsReader.Close()
                End Using
            Catch ex As Exception
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state counts as true here and the
                ' connection is closed.
                If mSystemVariables.cn.State Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
                '--------------------------do nothing-------------------
            End Try
        End Try


        ' Clamping keeps each picker's MaxDate from falling below its MinDate; a latest journal
        ' date before the year began becomes the year start, giving a one-day range.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        ' A previous-year date before that year started is replaced by the year's end, not its
        ' start.
        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded

        ' Checking an option raises its CheckedChanged handler, which configures the pickers from
        ' the dates set above.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
        End If
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
        End If

        Using G As Graphics = Me.CreateGraphics
            displayWidth = CInt(G.DpiX)
            displayHeight = CInt(G.DpiY)
        End Using

        ' Only displays between 100 and 125 DPI exclusive, such as 120 DPI, get fonts adjusted; 96
        ' and 144 DPI are left as designed.
        If displayWidth > 100 And displayWidth < 125 Then
            Dim arrLstControlNames As New List(Of String)
            Dim FontResizeInstance As New FontResize
            FontResize.ChangeFontSize(Me, arrLstControlNames)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Equal dates pass; only a start later than the finish is rejected, and the dialog stays
        ' open.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then

            ' The pickers are first opened to the widest range so the new MinDate and MaxDate can
            ' be set in this order without a DateTimePicker rejecting a minimum above its current
            ' maximum.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            ' Same widening step as the current-year handler, then bounds from the previous year's
            ' start to its latest journal date.
            dtpStart.MinDate = mSystemVariables.PL_MinDate
            dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            dtpFinish.MinDate = mSystemVariables.PL_MinDate
            dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            dtpStart.MinDate = Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = Settings.mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
        End If

    End Sub

End Class
End Namespace
