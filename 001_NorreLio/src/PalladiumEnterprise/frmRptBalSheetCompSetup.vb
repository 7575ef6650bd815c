' Builds its controls in code, then on first load fills the year and currency lists from
' tblAcctHist and tblCurrency. Each column's three year options share one handler, which finds the
' column's combo and picker from the sender and bounds the picker by the session's current or
' previous year dates, or hands over to the history handler. That handler reads the archived
' year's dates and stores its uidYearID in the field for that column. The visible currency names
' and the hidden codes are kept at the same indexes, so one selection gives the code used to look
' up the latest rate. Each database step opens the shared connection cn only if it is not open and
' closes it in Finally.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The comparative balance sheet's setup (frmRptBalSheetComp's OptionsForm):
''' for each of the two columns the balance sheet setup's year (current, previous or an archived
''' year, whose uidYearID is kept) and as-at date, and below them the currency and exchange-rate
''' choices of the departmental setups, which are all frmRptBalSheetComp reads.
''' </summary>
Public Class frmRptBalSheetCompSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column's three options are placed in their own group box by PeriodGroup, so checking
    ''' one clears only the other two in that column and never touches the other column.
    ''' </summary>
    Friend WithEvents optCurrentYear1 As New System.Windows.Forms.RadioButton With {.Text = "Current Year"}
    Friend WithEvents optPreviousYear1 As New System.Windows.Forms.RadioButton With {.Text = "Previous Year"}
    Friend WithEvents optHistoryYear1 As New System.Windows.Forms.RadioButton With {.Text = "History Year"}
    ''' <summary>
    ''' Starts disabled and is enabled only while optHistoryYear1 is checked, so an archived year
    ''' can be picked only after that option is chosen.
    ''' </summary>
    Friend WithEvents cboHistoryYear1 As New System.Windows.Forms.ComboBox
    Friend WithEvents dtpAsAt1 As New System.Windows.Forms.DateTimePicker
    Friend WithEvents optCurrentYear2 As New System.Windows.Forms.RadioButton With {.Text = "Current Year"}
    Friend WithEvents optPreviousYear2 As New System.Windows.Forms.RadioButton With {.Text = "Previous Year"}
    Friend WithEvents optHistoryYear2 As New System.Windows.Forms.RadioButton With {.Text = "History Year"}
    Friend WithEvents cboHistoryYear2 As New System.Windows.Forms.ComboBox
    Friend WithEvents dtpAsAt2 As New System.Windows.Forms.DateTimePicker
    Friend WithEvents cboCurrency As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Hidden list of currency codes, filled in the same loop and order as cboCurrency's names, so
    ''' one index gives both the name and the code.
    ''' </summary>
    Friend WithEvents cboCurrencyCodes As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Accepts 0.000001 to 100000000000 with six decimals; a stored rate outside that range makes
    ''' the assignment throw, and the currency handler's Catch reports it.
    ''' </summary>
    Friend WithEvents nudExchange As New System.Windows.Forms.NumericUpDown
    Friend WithEvents btnExchange As New System.Windows.Forms.Button
    Friend WithEvents OK_Button As New System.Windows.Forms.Button With {.Text = "OK", .Name = "OK_Button"}
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button With {.Text = "Cancel", .Name = "Cancel_Button"}

    ''' <summary>
    ''' Set only by the history-year handler; choosing the current or previous year does not clear
    ''' it, so it keeps the last archived year read for that column.
    ''' </summary>
    Friend uidYearID1 As Guid
    Friend uidYearID2 As Guid
    ''' <summary>
    ''' Latest rate read for the selected currency, or 1 when it has none; Reset puts nudExchange
    ''' back to this value.
    ''' </summary>
    Dim decRate As Decimal = 1

    Public Sub New()
        MyBase.New()
        Me.Text = "Comparative Balance Sheet"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        ' The two period groups sit side by side at x 12 and 262, each 240 wide, above the
        ' currency group at y 160.
        Me.Controls.Add(PeriodGroup("Column 1", 12, optCurrentYear1, optPreviousYear1, optHistoryYear1, cboHistoryYear1, dtpAsAt1))
        Me.Controls.Add(PeriodGroup("Column 2", 262, optCurrentYear2, optPreviousYear2, optHistoryYear2, cboHistoryYear2, dtpAsAt2))
        Dim grpCurrency As New System.Windows.Forms.GroupBox With {.Text = "Currency", .Location = New System.Drawing.Point(12, 160), .Size = New System.Drawing.Size(490, 56)}
        cboCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboCurrency.Location = New System.Drawing.Point(12, 20)
        cboCurrency.Size = New System.Drawing.Size(200, 21)
        cboCurrencyCodes.Visible = False
        nudExchange.DecimalPlaces = 6
        nudExchange.Minimum = 0.000001D
        nudExchange.Maximum = 100000000000D
        nudExchange.Location = New System.Drawing.Point(222, 20)
        nudExchange.Size = New System.Drawing.Size(170, 20)
        btnExchange.Text = "Reset"
        btnExchange.Location = New System.Drawing.Point(402, 18)
        btnExchange.Size = New System.Drawing.Size(75, 23)
        grpCurrency.Controls.AddRange(New System.Windows.Forms.Control() {cboCurrency, cboCurrencyCodes, nudExchange, btnExchange})
        Me.Controls.Add(grpCurrency)
        OK_Button.Location = New System.Drawing.Point(346, 226)
        Cancel_Button.Location = New System.Drawing.Point(427, 226)
        Me.Controls.Add(OK_Button)
        Me.Controls.Add(Cancel_Button)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New System.Drawing.Size(514, 260)
    End Sub

    ''' <summary>
    ''' Being Shared, it touches only the controls passed in. The same layout is used for both
    ''' columns, and the form keeps the controls as fields so the handlers can reach them.
    ''' </summary>
    Private Shared Function PeriodGroup(ByVal strText As String, ByVal intLeft As Integer, ByVal optCurrent As System.Windows.Forms.RadioButton, ByVal optPrevious As System.Windows.Forms.RadioButton,
                                        ByVal optHistory As System.Windows.Forms.RadioButton, ByVal cboHistory As System.Windows.Forms.ComboBox, ByVal dtpAsAt As System.Windows.Forms.DateTimePicker) As System.Windows.Forms.GroupBox
        Dim grp As New System.Windows.Forms.GroupBox With {.Text = strText, .Location = New System.Drawing.Point(intLeft, 12), .Size = New System.Drawing.Size(240, 140)}
        optCurrent.Location = New System.Drawing.Point(12, 20)
        optPrevious.Location = New System.Drawing.Point(12, 44)
        optHistory.Location = New System.Drawing.Point(12, 68)
        cboHistory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboHistory.Location = New System.Drawing.Point(120, 68)
        cboHistory.Size = New System.Drawing.Size(100, 21)
        cboHistory.Enabled = False
        dtpAsAt.Format = System.Windows.Forms.DateTimePickerFormat.Short
        dtpAsAt.Location = New System.Drawing.Point(12, 104)
        dtpAsAt.Size = New System.Drawing.Size(208, 20)
        grp.Controls.AddRange(New System.Windows.Forms.Control() {optCurrent, optPrevious, optHistory, cboHistory, dtpAsAt})
        Return grp
    End Function

    Private Sub frmRptBalSheetCompSetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A filled currency list means the form was loaded before, so the lists and the user's
        ' choices are left as they are.
        If cboCurrency.Items.Count > 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Newest year first, and both combos get the same list, so index 0 is the latest
            ' archived year in either column.
            Dim cmdGetHistYrs As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
            Using drdHistYrs As SqlClient.SqlDataReader = cmdGetHistYrs.ExecuteReader
                While drdHistYrs.Read
                    cboHistoryYear1.Items.Add(CStr(drdHistYrs(0)))
                    cboHistoryYear2.Items.Add(CStr(drdHistYrs(0)))
                End While
            End Using
            ' With no archived years the history option is disabled, so a column can never choose
            ' it with an empty combo.
            optHistoryYear1.Enabled = cboHistoryYear1.Items.Count > 0
            optHistoryYear2.Enabled = cboHistoryYear2.Items.Count > 0

            Dim cmdGetCurrency As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)
            Dim intHomeIndex As Integer = 0
            Using drdGetCurrency As SqlClient.SqlDataReader = cmdGetCurrency.ExecuteReader
                While drdGetCurrency.Read()
                    Dim intListIndex As Integer = cboCurrency.Items.Add(CStr(drdGetCurrency(1)))
                    ' The code is added beside its name in each row, which keeps the two lists
                    ' index-aligned.
                    cboCurrencyCodes.Items.Add(CStr(drdGetCurrency(0)))
                    If CBool(drdGetCurrency(2)) Then intHomeIndex = intListIndex
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
        ' The first column is the current year, the second the previous one, each as at its end.
        optCurrentYear1.Checked = True
        ' Setting Checked raises optYear_CheckedChanged, which bounds dtpAsAt2 to the previous
        ' year and sets it to that year's end. These lines run after Finally, so they run even
        ' when loading failed.
        optPreviousYear2.Checked = True
        ' IndexOf gives -1 when the home code is not listed, and Math.Max turns that into the
        ' first currency. Changing SelectedIndex from -1 raises the currency handler, which loads
        ' the rate.
        If cboCurrency.Items.Count > 0 Then cboCurrency.SelectedIndex = Math.Max(0, cboCurrencyCodes.Items.IndexOf(mSystemVariables.PL_HomeCurrencyCode))
    End Sub

    ''' <summary>The as-at date is kept within the chosen year, as the balance sheet setup does.</summary>
    Private Shared Sub SetYear(ByVal dtpAsAt As System.Windows.Forms.DateTimePicker, ByVal dteStart As Date, ByVal dteEnd As Date)
        ' The bounds are first widened to the system's full range, so the new ones can be set in
        ' either order. Without this, switching from the previous year to the current one would
        ' set MinDate to the current year's start while MaxDate is still last year's end, and the
        ' picker rejects MinDate above MaxDate.
        dtpAsAt.MinDate = mSystemVariables.PL_MinDate
        dtpAsAt.MaxDate = mSystemVariables.PL_MaxDate
        dtpAsAt.MinDate = dteStart
        dtpAsAt.MaxDate = dteEnd
        ' The as-at date defaults to the chosen year's end.
        dtpAsAt.Value = dteEnd
    End Sub

    Private Sub optYear_CheckedChanged(sender As Object, e As EventArgs) Handles optCurrentYear1.CheckedChanged, optPreviousYear1.CheckedChanged, optHistoryYear1.CheckedChanged, optCurrentYear2.CheckedChanged, optPreviousYear2.CheckedChanged, optHistoryYear2.CheckedChanged
        Dim opt As System.Windows.Forms.RadioButton = DirectCast(sender, System.Windows.Forms.RadioButton)
        ' Switching options raises this event twice, once for the option being cleared and once
        ' for the one being checked. Only the checked one is handled.
        If Not opt.Checked Then Exit Sub
        ' The sender decides the column: the three first-column options use cboHistoryYear1 and
        ' dtpAsAt1, and the rest use column 2's controls.
        Dim blnFirst As Boolean = opt Is optCurrentYear1 OrElse opt Is optPreviousYear1 OrElse opt Is optHistoryYear1
        Dim cboHistory As System.Windows.Forms.ComboBox = If(blnFirst, cboHistoryYear1, cboHistoryYear2)
        Dim dtpAsAt As System.Windows.Forms.DateTimePicker = If(blnFirst, dtpAsAt1, dtpAsAt2)
        cboHistory.Enabled = opt Is optHistoryYear1 OrElse opt Is optHistoryYear2
        If opt Is optCurrentYear1 OrElse opt Is optCurrentYear2 Then
            SetYear(dtpAsAt, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds)
        ElseIf opt Is optPreviousYear1 OrElse opt Is optPreviousYear2 Then
            SetYear(dtpAsAt, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYStarted, Global.NorreLio.Palladium.Common.Settings.mSysVariables.dteLYEnded)
        ElseIf cboHistory.SelectedIndex = -1 AndAlso cboHistory.Items.Count > 0 Then
            cboHistory.SelectedIndex = 0
        Else
            cboHistoryYear_SelectedIndexChanged(cboHistory, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>An archived year's start, end and uidYearID, read from tblAcctHist.</summary>
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHistoryYear1.SelectedIndexChanged, cboHistoryYear2.SelectedIndexChanged
        Dim cboHistory As System.Windows.Forms.ComboBox = DirectCast(sender, System.Windows.Forms.ComboBox)
        ' Nothing is selected yet, so there is no year to read.
        If cboHistory.SelectedIndex = -1 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetHistMinDate As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
            ' The combo text is the intFiscalYr value listed at load, converted back to a number
            ' for the lookup.
            cmdGetHistMinDate.Parameters.AddWithValue("@SQintFiscalYr", CInt(cboHistory.Text))
            Using drdHist As SqlClient.SqlDataReader = cmdGetHistMinDate.ExecuteReader
                ' When no row matches, neither the column's uidYearID nor its picker changes.
                If drdHist.Read Then
                    If cboHistory Is cboHistoryYear1 Then
                        uidYearID1 = drdHist.GetGuid(0)
                        SetYear(dtpAsAt1, CDate(drdHist(1)), CDate(drdHist(2)))
                    Else
                        uidYearID2 = drdHist.GetGuid(0)
                        SetYear(dtpAsAt2, CDate(drdHist(1)), CDate(drdHist(2)))
                    End If
                End If
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' As in the departmental trial balance setup: the chosen currency's latest rate; the home
    ''' currency's rate is locked.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCurrency.SelectedIndexChanged
        Try
            ' Moves the hidden code list to the same row, so its Text is the code for the selected
            ' name.
            cboCurrencyCodes.SelectedIndex = cboCurrency.SelectedIndex
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Reset to 1 before the query, so a currency with no rate rows shows 1 rather than the
            ' previous currency's rate.
            decRate = 1
            ' TOP 1 with ORDER BY dteDate DESC returns at most one row, the newest rate, so the
            ' loop assigns decRate at most once.
            Dim cmdExchangeRate As New SqlClient.SqlCommand("SELECT TOP 1 decRate FROM tblCurrencyExc WHERE strCurrency = @SQCurrCode ORDER BY dteDate DESC", cn)
            cmdExchangeRate.Parameters.AddWithValue("@SQCurrCode", cboCurrencyCodes.Text)
            Using drdDate As SqlClient.SqlDataReader = cmdExchangeRate.ExecuteReader
                While drdDate.Read
                    decRate = drdDate(0)
                End While
            End Using
            nudExchange.Value = decRate
            ' The home currency's rate stays as read and cannot be edited; Reset is locked with
            ' it.
            nudExchange.Enabled = mSystemVariables.PL_HomeCurrencyCode <> cboCurrencyCodes.Text
            btnExchange.Enabled = nudExchange.Enabled
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub btnExchange_Click(sender As Object, e As EventArgs) Handles btnExchange.Click
        ' Discards any edited rate and restores the one last read for the selected currency.
        nudExchange.Value = decRate
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Closing a form shown with ShowDialog hides it rather than disposing it, so the caller
        ' can still read the controls and the uidYearID fields.
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
