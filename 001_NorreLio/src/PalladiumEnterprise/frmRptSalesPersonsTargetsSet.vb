' Sets up a report-options dialog in which the user picks a reporting period and a matching budget
' period, either in the current year or the previous one. On load it reads the latest journal date
' of each year from the database, and these dates become the upper limits of the date pickers. The
' year option buttons then set the range and default values of all four pickers. Changes to the
' report dates are copied to the budget pickers, which snap every value to the first of its month.
' OK is accepted only when the start date is not after the finish date.
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptSalesPersonsTargetsSet
    ''' <summary>
    ''' Upper limit for the current-year pickers. Load fills it and never lets it fall below the
    ''' current year's start date.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts as the previous year's end date, so it keeps that value when the previous-year query
    ''' returns nothing usable.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intsourceDPI As Integer

        Try
            ' Open the connection if closed.
            If Not (mSystemVariables.cn.State = ConnectionState.Open) Then
                mSystemVariables.cn.Open()
            End If

            ' Both commands share the one connection. Each reader is closed by its Using block
            ' before the next one opens, because a connection can only have one open reader at a
            ' time.
            Dim cmdGetMaxDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim cmdGetMaxDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)

            Try
                ' MAX over an empty table still returns one row, holding NULL. CDate then throws
                ' on the DBNull, and the Catch below uses the year start instead.
                Using dr As SqlClient.SqlDataReader = cmdGetMaxDate.ExecuteReader()
                    If dr.HasRows Then
                        dr.Read()
                        dteMaxJourDate = CDate(dr(0))
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    dr.Close()
                End Using
            Catch
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using dr As SqlClient.SqlDataReader = cmdGetMaxDateLY.ExecuteReader()
                    If dr.HasRows Then
                        dr.Read()
                        dteMaxJourDateLY = CDate(dr(0))
                    Else
                        ' With no usable previous-year journal date, the previous-year option is
                        ' turned off, so only current-year ranges can be chosen.
                        optPreviousYear.Enabled = False
                    End If
                    dr.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' This is reached when opening the connection fails, and both limits go back to their
            ' year defaults.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        Finally
            Try
                ' The connection is closed here whether or not it was already open when Load
                ' began.
                If Not (mSystemVariables.cn.State = ConnectionState.Closed) Then
                    mSystemVariables.cn.Close()
                End If
            Catch
                'Just ignore
            End Try
        End Try

        ' If no journal has been posted since the year began, the limit becomes the year start.
        ' Both pickers then allow only that one day.
        If dteMaxJourDate < Settings.mSysVariables.dteCurrentYearBegan Then
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
        End If

        If dteMaxJourDateLY < Settings.mSysVariables.dteLYStarted Then
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
        End If


        ' Checking the option fires optCurrentYear_CheckedChanged, which sets up the pickers. This
        ' step must come after the max dates above have been worked out.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked Then
            optCurrentYear.Checked = True
        End If

        ' Resize the font if necessary
        Using g As Graphics = Me.CreateGraphics
            intsourceDPI = CInt(g.DpiX)
            Dim intTargetDPI As Integer = CInt(g.DpiY)
        End Using

        ' Only a DPI strictly between 100 and 125 triggers the resize. For example, 120 (125%
        ' scaling) resizes, while 96 or 144 do not.
        If 100 < intsourceDPI And 125 > intsourceDPI Then
            'need to resize font
            Dim excludeListFont As New List(Of String)
            Dim fr As New FontResize()
            fr.ChangeFontSize(Me, excludeListFont)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the report dates are compared here. The budget pickers follow them through the
        ' ValueChanged handlers.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Setting DialogResult is how a ShowDialog caller learns that the user accepted the chosen
        ' dates.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            'First make sure that all the dtp min and max have settings so min and values can be set properly
            Me.dtpStart.MinDate = mSystemVariables.PL_MinDate
            ' A DateTimePicker throws if MinDate would go above MaxDate. For example, when
            ' switching back from the previous year, the new MinDate (current year start) is later
            ' than the old MaxDate (last date of the previous year), so the range is widened
            ' first.
            Me.dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            Me.dtpFinish.MinDate = mSystemVariables.PL_MinDate
            Me.dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            Me.dtpStart.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpStart.MaxDate = Me.dteMaxJourDate
            Me.dtpFinish.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.MaxDate = Me.dteMaxJourDate
            Me.dtpStart.Value = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.Value = Me.dteMaxJourDate

            'First make sure that all the dtp min and max have settings so min and values can be set properly
            Me.dtpStartBudget.MinDate = mSystemVariables.PL_MinDate
            Me.dtpStartBudget.MaxDate = mSystemVariables.PL_MaxDate
            Me.dtpFinishBudget.MinDate = mSystemVariables.PL_MinDate
            Me.dtpFinishBudget.MaxDate = mSystemVariables.PL_MaxDate

            Me.dtpStartBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpStartBudget.MaxDate = Me.dteMaxJourDate
            Me.dtpFinishBudget.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpFinishBudget.MaxDate = Me.dteMaxJourDate
            Me.dtpStartBudget.Value = Settings.mSysVariables.dteCurrentYearBegan
            Me.dtpFinishBudget.Value = Me.dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If Me.optPreviousYear.Checked Then
            'First make sure that all the dtp min and max have settings so min and values can be set properly
            Me.dtpStart.MinDate = mSystemVariables.PL_MinDate
            ' The new MaxDate for the previous year is earlier than the current-year MinDate still
            ' set on the pickers, so the range must be widened before it is narrowed.
            Me.dtpStart.MaxDate = mSystemVariables.PL_MaxDate
            Me.dtpFinish.MinDate = mSystemVariables.PL_MinDate
            Me.dtpFinish.MaxDate = mSystemVariables.PL_MaxDate

            Me.dtpStart.MinDate = Settings.mSysVariables.dteLYStarted
            Me.dtpStart.MaxDate = Me.dteMaxJourDateLY
            Me.dtpFinish.MinDate = Settings.mSysVariables.dteLYStarted
            Me.dtpFinish.MaxDate = Me.dteMaxJourDateLY
            Me.dtpStart.Value = Settings.mSysVariables.dteLYStarted
            Me.dtpFinish.Value = Me.dteMaxJourDateLY

            'First make sure that all the dtp min and max have settings so min and values can be set properly
            Me.dtpStartBudget.MinDate = mSystemVariables.PL_MinDate
            Me.dtpStartBudget.MaxDate = mSystemVariables.PL_MaxDate
            Me.dtpFinishBudget.MinDate = mSystemVariables.PL_MinDate
            Me.dtpFinishBudget.MaxDate = mSystemVariables.PL_MaxDate

            Me.dtpStartBudget.MinDate = Settings.mSysVariables.dteLYStarted
            Me.dtpStartBudget.MaxDate = Me.dteMaxJourDateLY
            Me.dtpFinishBudget.MinDate = Settings.mSysVariables.dteLYStarted
            Me.dtpFinishBudget.MaxDate = Me.dteMaxJourDateLY
            Me.dtpStartBudget.Value = Settings.mSysVariables.dteLYStarted
            Me.dtpFinishBudget.Value = Me.dteMaxJourDateLY
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        'automatically set the budget start date
        If Me.dtpStart.Value >= Me.dtpStartBudget.MinDate And Me.dtpStart.Value <= Me.dtpStartBudget.MaxDate Then
            ' Setting this value fires dtpStartBudget_ValueChanged, which moves it back to the
            ' first of the month. A report start outside the budget range leaves the budget date
            ' unchanged.
            Me.dtpStartBudget.Value = Me.dtpStart.Value
        End If
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        'automatically set the budget finish date
        If Me.dtpFinish.Value >= Me.dtpFinishBudget.MinDate And Me.dtpFinish.Value <= Me.dtpFinishBudget.MaxDate Then
            ' This copy is also snapped to the first of its month by dtpFinishBudget_ValueChanged.
            Me.dtpFinishBudget.Value = Me.dtpFinish.Value
        End If
    End Sub

    Private Sub dtpStartBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStartBudget.ValueChanged
        'The start date needs to be the first day of the month
        If Me.dtpStartBudget.Value.Day > 1 Then
            ' The value moves back by Day − 1 days. For example, 17 March goes back 16 days to 1
            ' March, and the ValueChanged this fires then stops because Day is 1.
            Me.dtpStartBudget.Value = DateAdd(DateInterval.Day, -Me.dtpStartBudget.Value.Day + 1, Me.dtpStartBudget.Value)
        End If
    End Sub

    Private Sub dtpFinishBudget_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinishBudget.ValueChanged
        'The finish date needs to be the first day of the month
        If Me.dtpFinishBudget.Value.Day > 1 Then
            ' This works the same way as the start budget. For example, 30 June becomes 1 June.
            Me.dtpFinishBudget.Value = DateAdd(DateInterval.Day, -Me.dtpFinishBudget.Value.Day + 1, Me.dtpFinishBudget.Value)
        End If
    End Sub
End Class
End Namespace
