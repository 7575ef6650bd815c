' Shows a setup dialog for customer statements and lists the accounts, departments or categories
' that the statements can cover. Load reads company options, sets date limits and defaults, loads
' payment terms and fills the list once blnLoading is cleared. After that, most option changes
' call RefreshForm, which reruns the SPCustStatementsSetup stored procedure with the current
' settings and rebuilds the list. Three ageing periods are kept in step between numeric boxes and
' date pickers through handlers that trigger each other, all measured back from the as-at date.
' GoodToGo enables OK from the current selection, and OK re-checks the same rules before closing
' with DialogResult.OK.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmRptCustStatementsSetup

    ''' <summary>
    ''' Stays True while Load applies its defaults, because those assignments fire CheckedChanged
    ''' handlers that call RefreshForm; RefreshForm exits early until Load clears this flag.
    ''' </summary>
    Private blnLoading As Boolean = True
    Private intCustomerCount As Integer = 0
    ''' <summary>
    ''' Gap in days used when a later period must move above an earlier one, e.g. period 1 raised to
    ''' 70 while period 2 is 60 moves period 2 to 100, capped at its Maximum.
    ''' </summary>
    Private intPeriodDiff As Integer = 30
    ''' <summary>
    ''' Read from tblCoOpts; the Outlook group is enabled only when this is True and email or
    ''' customer delivery method is chosen.
    ''' </summary>
    Private blnEmailUsingOutlook As Boolean = False
    ''' <summary>
    ''' Read from tblCoOpts; it decides whether the open sales order option can be enabled when an
    ''' ageing mode is picked.
    ''' </summary>
    Private blnAllowReceiptOnSalesOrder As Boolean = False
    ''' <summary>
    ''' Keeps the Panel1 tooltip from being shown again on every mouse move while the pointer stays
    ''' over a child control.
    ''' </summary>
    Private blnIsToolTipShown As Boolean = False
    ''' <summary>
    ''' Debounce flag for the search timer: each keystroke sets it, and the next tick only clears
    ''' it, so the refresh runs on the tick after that.
    ''' </summary>
    Private blnIsFirstRun As Boolean = True
    ''' <summary>
    ''' Ensures the stored period lengths are copied into the numeric boxes only on the first
    ''' successful refresh.
    ''' </summary>
    Private blnPeriodsLoaded As Boolean = False

#Region " Form Opeing/Closing "
    ''' <summary>
    ''' Order matters here: company options are read first, then limits and defaults are set while
    ''' blnLoading blocks refreshes, and one refresh runs at the end.
    ''' </summary>
    Private Sub frmRptCustStatementsSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim intDPI As Integer

        Try
            ' cn is a shared connection, so it is opened only if needed and closed again in
            ' Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' If tblCoOpts returns more than one row, the last row's values win; with no rows both
            ' flags stay False.
            Dim cmd1 As New SqlCommand("SELECT bitSendOutlook, bitARReceiptsOnSalesOrder FROM tblCoOpts", cn)
            Using sdr As SqlDataReader = cmd1.ExecuteReader
                While sdr.Read
                    blnEmailUsingOutlook = CType(sdr(0), Boolean)
                    blnAllowReceiptOnSalesOrder = CType(sdr(1), Boolean)
                End While
                sdr.Close()
            End Using

            optCustDelMethod.Text = PL_NameCustomer & " Delivery Method"
            optFilterByCustomer.Text = PL_NameCustomer & "s"
            Text = PL_NameCustomer & " Statements"

            lvwNames.Items.Clear()

            ' Defaults are applied only while no ageing mode is checked, so choices that are
            ' already on the form are left alone.
            If Not optBBF.Checked And Not optOpenItem.Checked And Not optHP.Checked Then

                ' MinDate and MaxDate are set before any Value, so the dates assigned below fall
                ' inside the allowed range.
                dtpAsAt.MinDate = mSysVariables.dteLYStarted
                dtpStart.MinDate = mSysVariables.dteLYStarted

                dtpAsAt.Value = mSysVariables.dteSessionDate
                dtpStart.Value = mSysVariables.dteSessionDate

                ' Each period picker may go back as many days as its numeric box allows, counted
                ' from the session date.
                dtpPeriod1.MinDate = DateAdd(DateInterval.Day, CDbl(nudPeriod1.Maximum * -1), mSysVariables.dteSessionDate)
                dtpPeriod2.MinDate = DateAdd(DateInterval.Day, CDbl(nudPeriod2.Maximum * -1), mSysVariables.dteSessionDate)
                dtpPeriod3.MinDate = DateAdd(DateInterval.Day, CDbl(nudPeriod3.Maximum * -1), mSysVariables.dteSessionDate)

                dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
                dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds

                dtpPeriod1.MaxDate = mSysVariables.dteCurrentYearEnds
                dtpPeriod2.MaxDate = mSysVariables.dteCurrentYearEnds
                dtpPeriod3.MaxDate = mSysVariables.dteCurrentYearEnds

                ' Checking Open Item runs its handler, which resets dates, sets nudDays to 30 and
                ' loads terms; its RefreshForm call does nothing yet because blnLoading is still
                ' True.
                optOpenItem.Checked = True
                optSortNumber.Text = PL_NameCustomer & " Number"
                optSortName.Text = PL_NameCustomer & " Name"
                optSortNumber.Checked = True
                optFilterByCustomer.Checked = True
                optAll.Checked = True
                optOmitZero.Checked = True
                ' Runs after Open Item is checked, so the saved day count replaces the 30 set by
                ' that handler.
                nudDays.Value = CType(mSysVariables.PL_UserSettings.DaysCustStat, Decimal)
                optPreview.Checked = True
                optShowDoc.Checked = True
                cboAttachInvoices.SelectedIndex = 0
                chkAttachedPODs.Checked = False
            End If

            ' Fills the terms list with non-HP terms; index 0 is "All".
            LoadTerms()

            blnLoading = False
            ' This is the first refresh that actually queries, because blnLoading was only just
            ' cleared.
            RefreshForm()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)

        Finally
            ' ConnectionState.Closed is 0, so any other state converts to True and the connection
            ' is closed.
            If cn.State Then cn.Close()

        End Try

        ' The DPI check is outside the Try, so it runs even if loading failed.
        Using g As Graphics = Me.CreateGraphics()
            intDPI = CType(g.DpiX, Integer)
        End Using

        ' Only DPI values from 101 to 124 trigger the font change, e.g. 120 does while 96 and 144
        ' do not.
        If 100 < intDPI And 125 > intDPI Then
            Dim lstFontResize As New List(Of String)
            Dim myFontResize As New FontResize
            myFontResize.ChangeFontSize(Me, lstFontResize)
        End If
    End Sub

    ''' <summary>
    ''' Copies the day count into the user settings object, so the next Load can restore it from
    ''' there.
    ''' </summary>
    Private Sub frmRptCustStatementsSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'Save settings before closing
        mSysVariables.PL_UserSettings.DaysCustStat = CType(nudDays.Value, Integer)

    End Sub

#End Region

#Region " Methods "
    ''' <summary>
    ''' Rebuilds lvwNames from the stored procedure using every filter on the form; it also copies
    ''' the stored ageing periods into the numeric boxes on the first successful run.
    ''' </summary>
    Private Sub RefreshForm()
        If blnLoading Then Exit Sub
        Try
            intCustomerCount = 0
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' When searching, the query runs only for empty text or more than two characters; e.g.
            ' "ab" leaves the list empty because it was already cleared above, while "abc"
            ' queries.
            If (Not optSearch.Checked) Or (optSearch.Checked And (Len(txtSearch.Text) = 0 Or Len(txtSearch.Text) > 2)) Then

                Dim cmdGetCustNames As New SqlCommand("SPCustStatementsSetup", cn)

                cmdGetCustNames.CommandType = CommandType.StoredProcedure
                cmdGetCustNames.CommandTimeout = PL_ReportTimeout

                'Get SQL
                Dim intType As Integer = 0
                ' The type code is 1 for customers, 2 for categories and 0 otherwise, which
                ' includes the department filter.
                If optFilterByCustomer.Checked Then
                    intType = 1
                    ' A sort order is sent only for the customer filter: "0" sorts by name and "1"
                    ' by number.
                    If optSortName.Checked Then
                        cmdGetCustNames.Parameters.AddWithValue("@SQSortType", "0")
                    Else
                        cmdGetCustNames.Parameters.AddWithValue("@SQSortType", "1")
                    End If
                ElseIf optFilterByCategory.Checked Then
                    intType = 2
                Else
                    intType = 0
                End If
                cmdGetCustNames.Parameters.AddWithValue("@SQType", intType)
                cmdGetCustNames.Parameters.AddWithValue("@SQDate", dtpAsAt.Value)
                cmdGetCustNames.Parameters.AddWithValue("@SQBPTools", mSystemVariables.MainForm.blnBPToolsMode)
                cmdGetCustNames.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
                cmdGetCustNames.Parameters.AddWithValue("@SQInactive", chkInactive.Checked)
                cmdGetCustNames.Parameters.AddWithValue("@SQIsHP", optHP.Checked)
                ' Index 0 is "All", so a term is sent only when a specific one is chosen.
                If cboTerms.SelectedIndex > 0 Then
                    cmdGetCustNames.Parameters.AddWithValue("@SQTerm", cboTerms.Text)
                End If
                ' Omit code 1 drops zero balances, and code 2 drops balances below nudOmitLess;
                ' with no omission the parameter is not sent.
                If optOmitZero.Checked = True Then
                    cmdGetCustNames.Parameters.AddWithValue("@SQOmit", 1)
                ElseIf optOmitLesser.Checked = True Then
                    cmdGetCustNames.Parameters.AddWithValue("@SQOmit", 2)
                    cmdGetCustNames.Parameters.AddWithValue("@SQBalance", nudOmitLess.Value)
                End If
                cmdGetCustNames.Parameters.AddWithValue("@SQSearch", optSearch.Checked)
                ' The text is wrapped in % for a contains match and is sent even when search is
                ' off, with @SQSearch telling the procedure whether to use it.
                cmdGetCustNames.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                cmdGetCustNames.Parameters.AddWithValue("@SQBalIncludeSO", chkAffectBalanceWithSOCR.Checked)
                cmdGetCustNames.Parameters.AddWithValue("@SQOpenSalesOrders", chkOpenSalesOrder.Checked)

                If optFilterByDept.Checked Then
                    ' The department view gets an extra "0" row ahead of the results.
                    lvwNames.Items.Add("0").SubItems.Add("<<No Department>>")
                End If
                Using sdr As SqlDataReader = cmdGetCustNames.ExecuteReader
                    While sdr.Read
                        ' Column 0 is the item's key; extra columns depend on the filter.
                        Dim li As ListViewItem = lvwNames.Items.Add(CType(sdr(0), String))
                        If optFilterByCustomer.Checked Then
                            li.SubItems.Add(CType(sdr(1), String))
                            ' Customer rows show the balance formatted with the currency code from
                            ' column 2, and then the same balance again as a plain number.
                            li.SubItems.Add(oCurrencyFormat.FormatNumberToCurrency(CType(sdr(3), Decimal), CType(sdr(2), String)))
                            li.SubItems.Add(CStr(CType(sdr(3), Decimal)))
                        ElseIf optFilterByDept.Checked Then
                            li.SubItems.Add(CType(sdr(1), String))
                        ElseIf optFilterByCategory.Checked Then
                            li.SubItems.Add(CType(sdr(1), String))
                        End If
                    End While
                    sdr.Close()
                End Using

                ' Defaults of 30, 60 and 90 days are kept if tblCoOpts returns no row.
                Dim intDays As Integer = CType("30", Integer)
                Dim intDays2 As Integer = CType("60", Integer)
                Dim intDays3 As Integer = CType("90", Integer)

                Dim cmd As New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", cn)
                Using sdr As SqlDataReader = cmd.ExecuteReader
                    While sdr.Read
                        intDays = CType(sdr(0), Integer)
                        intDays2 = CType(sdr(1), Integer)
                        intDays3 = CType(sdr(2), Integer)
                    End While
                    sdr.Close()
                End Using
                ' Each assignment fires the period handlers, which can push the later periods up
                ' and move the period dates. For example, setting period 1 to 30 while period 2 is
                ' still 0 first bumps period 2 to 60, before the stored value replaces it. The
                ' stored periods are applied on the first load only, so periods edited on the form
                ' are kept. A stored value above 365 makes the assignment throw, and the catch
                ' below reports it.
                If Not blnPeriodsLoaded Then
                    blnPeriodsLoaded = True
                    nudPeriod1.Value = intDays
                    nudPeriod2.Value = intDays2
                    nudPeriod3.Value = intDays3
                End If

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' EndUpdate pairs with BeginUpdate even after an error, and GoodToGo runs because
            ' rebuilding the list clears any selection.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' The close has its own Try so that a failure while closing does not escape from
                ' Finally.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
#End Region

#Region " Control Events "
    ''' <summary>
    ''' Repeats the GoodToGo checks and the date check before closing, so a stale enabled state
    ''' cannot return bad options.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim Item As ListViewItem

        If optAll.Checked = False AndAlso lvwNames.SelectedItems.Count = 0 Then
            MessageBox.Show(String.Format("Select at least one {0}.", PL_NameCustomer), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Only Brought Forward uses a start date, so the check applies to that mode only.
        If optBBF.Checked AndAlso dtpStart.Value > dtpAsAt.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' With All chosen, every item is selected, so the caller can read SelectedItems the same
        ' way in both modes.
        If optAll.Checked Then
            For Each Item In lvwNames.Items
                Item.Selected = True
            Next Item
        End If

        ' Preview is limited to 10 items, e.g. All with 11 listed customers is refused, and so are
        ' 11 selected ones.
        If (optAll.Checked And optPreview.Checked And lvwNames.Items.Count > 10) _
        Or (optAll.Checked = False And optPreview.Checked And lvwNames.SelectedItems.Count > 10) Then
            MessageBox.Show(String.Format("Previewing is only allowed on a maximum of 10 {0}s.", PL_NameCustomer), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged

        ' Switching to no omission can trigger a refresh of its own through
        ' optOmit_CheckedChanged.
        optOmitNone.Checked = True
        ' Restarting the timer on each keystroke delays the search until typing pauses.
        tmrCapture.Stop()
        blnIsFirstRun = True
        tmrCapture.Start()

    End Sub

    Private Sub tmrCapture_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCapture.Tick

        ' The first tick after a keystroke only clears the flag; the second stops the timer and
        ' refreshes, so the query waits between one and two intervals.
        If Not blnIsFirstRun Then
            tmrCapture.Stop()
            RefreshForm()

        Else
            blnIsFirstRun = False

        End If

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim Item As System.Windows.Forms.ListViewItem
        Dim ListItems As ListView.ListViewItemCollection
        Dim Intl As Integer

        If lvwNames.Items.Count = 0 Then
            Exit Sub
        End If

        ListItems = lvwNames.Items

        ' Acts as a toggle: if every item is already selected it clears them all, otherwise it
        ' selects them all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then

            For Intl = 0 To ListItems.Count - 1
                Item = ListItems.Item(Intl)
                Item.Selected = False
            Next Intl

        Else

            For Intl = 0 To ListItems.Count - 1
                Item = ListItems.Item(Intl)
                Item.Selected = True
            Next Intl

            lvwNames.Focus()

        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' OK is disabled when nothing is selected outside All mode, or when preview is chosen with
    ''' more than 10 selected items.
    ''' </summary>
    Private Sub GoodToGo()

        If optAll.Checked = False AndAlso lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf optPreview.Checked AndAlso lvwNames.SelectedItems.Count > 10 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        ' Only checking search refreshes here; when it is unchecked, the option that becomes
        ' checked may run its own refresh.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        If optAll.Checked Then
            ' In All mode every listed item is used, so the list and the select-all button are
            ' disabled.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged

        If optSelected.Checked Then RefreshForm()

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged

        RefreshForm()

    End Sub

    Private Sub optOpenItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOpenItem.CheckedChanged

        Dim t As ToolTip = New ToolTip

        ' Open Item shows a statement date with no start date and uses the days panel.
        If optOpenItem.Checked Then
            lblFinishDate.Enabled = True
            dtpAsAt.Enabled = True
            Label5.Enabled = True
            cboAttachInvoices.Enabled = True
            chkAttachedPODs.Enabled = True
            lblFinishDate.Text = "Statement Date:"
            dtpStart.Enabled = False
            pnlIncludeDays.Enabled = True

            dtpStart.Value = mSysVariables.dteSessionDate
            dtpAsAt.Value = mSysVariables.dteSessionDate
            ' Resets the day count to 30 each time this mode is chosen.
            nudDays.Value = 30

            optShowDoc.Enabled = True
            optShowDue.Enabled = True

            chkOpenSalesOrder.Checked = False
            If blnAllowReceiptOnSalesOrder Then
                chkOpenSalesOrder.Enabled = True
            Else
                chkOpenSalesOrder.Enabled = False
            End If

            ' Loading terms sets SelectedIndex to 0, which can fire cboTerms_SelectedIndexChanged
            ' and refresh before the explicit refresh below.
            LoadTerms()
            RefreshForm()
        Else
            chkOpenSalesOrder.Checked = False
            chkOpenSalesOrder.Enabled = False
        End If

    End Sub

    Private Sub optHP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHP.CheckedChanged

        Dim t As ToolTip = New ToolTip

        ' HP mode keeps the as-at picker enabled but disables attachments and the days panel, and
        ' switches the terms list to HP terms.
        If optHP.Checked Then
            lblFinishDate.Enabled = False
            dtpAsAt.Enabled = True
            Label5.Enabled = False
            cboAttachInvoices.Enabled = False
            chkAttachedPODs.Enabled = False
            lblFinishDate.Text = "Statement Date:"
            dtpStart.Enabled = False
            pnlIncludeDays.Enabled = False

            dtpStart.Value = mSysVariables.dteSessionDate
            dtpAsAt.Value = mSysVariables.dteSessionDate
            nudDays.Value = 30

            optShowDoc.Enabled = True
            optShowDue.Enabled = True

            If blnAllowReceiptOnSalesOrder Then
                chkOpenSalesOrder.Enabled = True
            Else
                chkOpenSalesOrder.Enabled = False
            End If

            ' HP terms come from tblTerms rows with bitIsHP = 1, and the refresh sends @SQIsHP as
            ' True.
            LoadHPTerms()
            RefreshForm()
        End If

    End Sub

    Private Sub optBBF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optBBF.CheckedChanged

        ' Brought Forward uses a start-to-finish range and forces due-date display by checking
        ' optShowDue and disabling both display choices.
        If optBBF.Checked Then
            lblFinishDate.Enabled = True
            dtpAsAt.Enabled = True
            Label5.Enabled = True
            cboAttachInvoices.Enabled = True
            chkAttachedPODs.Enabled = True
            chkDisplayDisc.Visible = True
            chkDisplayDisc.Checked = False
            lblFinishDate.Text = "Finish:"
            dtpStart.Enabled = True
            pnlIncludeDays.Enabled = False

            ' Moves back Day - 1 days from the session date to the first of its month, e.g. from
            ' the 17th back 16 days to the 1st.
            dtpStart.Value = DateAdd(DateInterval.Day, ((0 - (CInt(mSysVariables.dteSessionDate.Day))) + 1), mSysVariables.dteSessionDate)
            dtpAsAt.Value = mSysVariables.dteSessionDate

            nudDays.Value = 0
            optShowDue.Checked = True
            optShowDoc.Enabled = False
            optShowDue.Enabled = False

            chkOpenSalesOrder.Checked = False
            If blnAllowReceiptOnSalesOrder Then
                chkOpenSalesOrder.Enabled = True
            Else
                chkOpenSalesOrder.Enabled = False
            End If

            LoadTerms()
            RefreshForm()
        Else
            ' Leaving Brought Forward hides and clears the discount option and clears the open
            ' sales order option.
            chkDisplayDisc.Checked = False
            chkDisplayDisc.Visible = False
            chkOpenSalesOrder.Checked = False
            chkOpenSalesOrder.Enabled = False
        End If

    End Sub

    Private Sub optOmitLesser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOmitLesser.CheckedChanged

        If optOmitLesser.Checked Then
            nudOmitLess.Enabled = True
        Else
            ' Resetting the threshold can fire nudOmitLess_ValueChanged, which refreshes as well.
            nudOmitLess.Value = 0
            nudOmitLess.Enabled = False
        End If

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Recomputes the period limits and dates from the new as-at date, e.g. an as-at date of the
    ''' 31st with period 1 at 30 puts period 1 on the 1st.
    ''' </summary>
    Private Sub dtpAsAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged

        dtpPeriod1.MinDate = DateAdd(DateInterval.Day, CDbl(nudPeriod1.Maximum * -1), dtpAsAt.Value)
        dtpPeriod2.MinDate = DateAdd(DateInterval.Day, CDbl(nudPeriod2.Maximum * -1), dtpAsAt.Value)
        dtpPeriod3.MinDate = DateAdd(DateInterval.Day, CDbl(nudPeriod3.Maximum * -1), dtpAsAt.Value)

        ' Each assignment fires the matching dtpPeriod handler, which works out the same day count
        ' and writes it back to the numeric box.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod1.Value) * -1), dtpAsAt.Value)
        dtpPeriod2.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod2.Value) * -1), dtpAsAt.Value)
        dtpPeriod3.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod3.Value) * -1), dtpAsAt.Value)

        RefreshForm()
    End Sub

    Private Sub optOmit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOmitZero.CheckedChanged, optOmitNone.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub nudOmitLess_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOmitLess.ValueChanged

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Turns the picked date into a day count back from the as-at date; a future date gives 0.
    ''' </summary>
    Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged

        Dim intDif As Integer = 0
        Try
            intDif = CInt(DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value))

            If intDif < 0 Then
                nudPeriod1.Value = 0
            Else
                ' A count above the box's Maximum makes this setter throw, so the catch moves the
                ' picker to the furthest date allowed, which runs this handler again with a valid
                ' count.
                nudPeriod1.Value = CDec(intDif)
            End If

        Catch
            dtpPeriod1.Value = DateAdd(DateInterval.Day, CDbl(nudPeriod1.Maximum * -1), dtpAsAt.Value)
        End Try

    End Sub

    Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged

        Dim intDif As Integer = 0
        Try
            intDif = CInt(DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value))
            If intDif < 0 Then
                nudPeriod2.Value = 0
            Else
                nudPeriod2.Value = CDec(intDif)
            End If

        Catch
            dtpPeriod2.Value = DateAdd(DateInterval.Day, CDbl(nudPeriod2.Maximum * -1), dtpAsAt.Value)
        End Try

    End Sub

    Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged

        Dim intDif As Integer = 0
        Try
            intDif = CInt(DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value))
            If intDif < 0 Then
                nudPeriod3.Value = 0
            Else
                nudPeriod3.Value = CDec(intDif)
            End If

        Catch
            dtpPeriod3.Value = DateAdd(DateInterval.Day, CDbl(nudPeriod3.Maximum * -1), dtpAsAt.Value)
        End Try

    End Sub

    ''' <summary>
    ''' If period 1 passes period 2, period 2 is pushed to period 1 plus 30, up to its Maximum, and
    ''' its own handler may then push period 3.
    ''' </summary>
    Private Sub nudPeriod1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPeriod1.ValueChanged

        If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(CDec(CInt(nudPeriod1.Value) + intPeriodDiff), nudPeriod2.Maximum)
        End If

        ' Setting the date fires dtpPeriod1_ValueChanged, which computes the same day count, so
        ' the value does not change again and the round trip stops.
        dtpPeriod1.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod1.Value) * -1), dtpAsAt.Value)

    End Sub

    Private Sub nudPeriod2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPeriod2.ValueChanged

        ' Lowering period 2 below period 1 resets it to period 1 plus 30. Otherwise, if period 2
        ' now exceeds period 3, period 3 is pushed to period 2 plus 30, up to its maximum.
        If CInt(nudPeriod1.Value) > CInt(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(CDec(CInt(nudPeriod1.Value) + intPeriodDiff), nudPeriod2.Maximum)

        ElseIf CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(CDec(CInt(nudPeriod2.Value) + intPeriodDiff), nudPeriod3.Maximum)

        End If

        dtpPeriod2.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod2.Value) * -1), dtpAsAt.Value)

    End Sub

    Private Sub nudPeriod3_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPeriod3.ValueChanged

        ' Period 3 cannot be lower than period 2; it is reset to period 2 plus 30, up to its
        ' Maximum.
        If CInt(nudPeriod2.Value) > CInt(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(CDec(CInt(nudPeriod2.Value) + intPeriodDiff), nudPeriod3.Maximum)
        End If

        dtpPeriod3.Value = DateAdd(DateInterval.Day, (CInt(nudPeriod3.Value) * -1), dtpAsAt.Value)

    End Sub

    Private Sub chkUseCalAge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged

        ' Calendar ageing disables the days-overdue group.
        If chkUseCalAge.Checked Then
            gbxDaysOverdue.Enabled = False
        Else
            gbxDaysOverdue.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Handles both the customer and department filters; the category filter has its own handler.
    ''' </summary>
    Private Sub optFilterByTerms_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFilterByCustomer.CheckedChanged, optFilterByDept.CheckedChanged

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Reloads the terms list with non-HP terms behind an "All" entry at index 0, which RefreshForm
    ''' reads as no term filter.
    ''' </summary>
    Private Sub LoadTerms()
        Try
            cboTerms.Items.Clear()
            cboTerms.Items.Add("All")

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd1 As New SqlCommand("SELECT strTerm FROM tblTerms WHERE bitIsHP = 0 ORDER BY strTerm", cn)
            Using sdr1 As SqlDataReader = cmd1.ExecuteReader
                While sdr1.Read
                    cboTerms.Items.Add(CType(sdr1(0), String))
                End While
                sdr1.Close()
            End Using
            ' Selecting index 0 can fire cboTerms_SelectedIndexChanged, which refreshes the list.
            cboTerms.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State Then cn.Close()
        End Try
    End Sub

    Private Sub LoadHPTerms()
        Try
            cboTerms.Items.Clear()
            cboTerms.Items.Add("All")

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmd1 As New SqlCommand("SELECT strTerm FROM tblTerms WHERE bitIsHP = 1 ORDER BY strTerm", cn)
            Using sdr1 As SqlDataReader = cmd1.ExecuteReader
                While sdr1.Read
                    cboTerms.Items.Add(CType(sdr1(0), String))
                End While
                sdr1.Close()
            End Using
            cboTerms.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State Then cn.Close()
        End Try
    End Sub

    Private Sub cboTerms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTerms.SelectedIndexChanged

        RefreshForm()

    End Sub

    Private Sub optPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPrint.CheckedChanged, optPDF.CheckedChanged, optEmail.CheckedChanged, optPreview.CheckedChanged, optCustDelMethod.CheckedChanged

        ' The Outlook group needs both an email-type delivery and the company option read during
        ' Load.
        If (optEmail.Checked Or optCustDelMethod.Checked) And blnEmailUsingOutlook Then
            gbxOutlook.Enabled = True
        Else
            gbxOutlook.Enabled = False
        End If

        ' Attachments apply only to email, customer delivery method or print; for the other
        ' delivery methods they are reset to the first entry and unchecked.
        If optEmail.Checked Or optCustDelMethod.Checked Or optPrint.Checked Then
            cboAttachInvoices.Enabled = True
            chkAttachedPODs.Enabled = True
        Else
            cboAttachInvoices.Enabled = False
            chkAttachedPODs.Enabled = False
            cboAttachInvoices.SelectedIndex = 0
            chkAttachedPODs.Checked = False
        End If

    End Sub

    Private Sub SetOpenItemMode()

        lblFinishDate.Text = "Statement Date:"
        dtpAsAt.Value = mSysVariables.dteSessionDate
        optShowDoc.Enabled = True
        optShowDue.Enabled = True

    End Sub

    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove

        Dim myControl As Control

        myControl = Panel1.GetChildAtPoint(e.Location)

        ' The tooltip shows at the centre of any Panel1 child while the open sales order option is
        ' disabled, and hides once the pointer is over the bare panel.
        If Not myControl Is Nothing Then
            If chkOpenSalesOrder.Enabled = False AndAlso Not blnIsToolTipShown Then
                If Not blnIsToolTipShown Then
                    ttFrmRptCustStatementSetup.Show("This feature is only available when you have Allowed Receipt processing to Sales Orders AND you are reporting on the Open Item and Brought Forward Aging Method.", myControl, CInt(myControl.Width / 2), CInt(myControl.Height / 2))
                    blnIsToolTipShown = True
                Else
                    ttFrmRptCustStatementSetup.Hide(chkOpenSalesOrder)
                    blnIsToolTipShown = False
                End If
            End If
        Else
            ttFrmRptCustStatementSetup.Hide(chkOpenSalesOrder)
            blnIsToolTipShown = False
        End If

    End Sub

    Private Sub chkOpenSalesOrder_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOpenSalesOrder.CheckedChanged

        ' The balance option only makes sense with open sales orders, so it is enabled only while
        ' they are included.
        chkAffectBalanceWithSOCR.Enabled = chkOpenSalesOrder.Checked

        If Not chkOpenSalesOrder.Checked Then
            ' Unchecking the balance option fires its own handler, which refreshes, so RefreshForm
            ' is called directly only when that handler will not run.
            If chkAffectBalanceWithSOCR.Checked Then
                chkAffectBalanceWithSOCR.Checked = False
            Else
                RefreshForm()
            End If
        Else
            RefreshForm()
        End If

    End Sub

    Private Sub chkAffectBalanceWithSOCR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAffectBalanceWithSOCR.CheckedChanged

        RefreshForm()

    End Sub

#End Region

    Private Sub optFilterByCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFilterByCategory.CheckedChanged

        ' Refresh List
        RefreshForm()

    End Sub

    Private Sub optSortNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSortNumber.CheckedChanged

        ' Both sort handlers fire on a switch, but only the newly checked one refreshes, and only
        ' under the customer filter because the sort order is sent only then.
        If optFilterByCustomer.Checked And optSortNumber.Checked = True Then
            RefreshForm()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub optSortName_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSortName.CheckedChanged

        If optFilterByCustomer.Checked And optSortName.Checked Then
            RefreshForm()
        Else
            Exit Sub
        End If

    End Sub

    Private Sub Grid_Doubleclick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.DoubleClick

        ' A double-click acts as OK only when GoodToGo has enabled the button.
        If OK_Button.Enabled Then
            OK_Button_Click(sender, e)
        End If

    End Sub

End Class
End Namespace
