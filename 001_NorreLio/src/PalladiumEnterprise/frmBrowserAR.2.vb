' Sets up an accounts-receivable customer browser form and the customer lookup that drives it.
' Load hides the filter controls, seeds the dates from the session date, reads the receipt periods
' and the sales-order receipt flag from tblCoOpts, then opens the customer picker before the form
' is first shown. After a pick, RefreshData reloads the customer info tab and LoadColumnSettings
' restores the grid layout. Saved XML settings are read only after that first pick, and they are
' written back on closing only when they were read first.
Imports System.Data.SqlClient
Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Chart
Imports GrapeCity.ActiveReports.SectionReportModel
Imports GrapeCity.ActiveReports.Chart.Resources
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports C1.C1Excel
Imports DevExpress.Docs
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.CurrencySupportsFunc

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only when Load gets past the first pick without the form closing; FormClosing checks it
    ''' so that settings are saved only after they have been loaded, and defaults never overwrite
    ''' them.
    ''' </summary>
    Private blnSettingsLoaded As Boolean = False

#Region " Form Load "
    Private Sub frmBrowserAR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        blnFormLoading = True
        Label2.Visible = False
        nudDays.Visible = False
        Label3.Visible = False
        pnlFilter.Visible = False
        pnlHPFilter.Visible = False
        pnlDateCriteria.Visible = False
        lblDoubleClick.Visible = False
        lblSelection.Visible = False
        ' The combos start hidden, so setting their SelectedIndex below fires their change
        ' handlers, but those handlers do nothing while the combo is invisible.
        cboShowOrders.Visible = False
        cboShowQuotes.Visible = False
        ' The default range is the seven days ending on the session date, e.g. a session date of
        ' the 10th gives the 3rd to the 10th; saved settings read at the end of Load may replace
        ' it.
        dtpFrom.Value = mSysVariables.dteSessionDate.AddDays(-7)
        dtpTo.Value = mSysVariables.dteSessionDate
        cboShowOrders.SelectedIndex = 0
        cboShowQuotes.SelectedIndex = 0
        nudDays.Value = mSysVariables.PL_UserSettings.DaysARBRS
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        lblCust.Text = PL_NameCustomer & ":"
        ' Each tab caption is found by looking up its page's index, so the captions follow the
        ' configurable customer term.
        tcCustomerBrowser.TabPages.Item(tcCustomerBrowser.TabPages.IndexOf(tpLinkCust)).Text = "Linked " & PL_NameCustomer & "s"
        tcCustomerBrowser.TabPages.Item(tcCustomerBrowser.TabPages.IndexOf(tpCustomerItems)).Text = PL_NameCustomer & " Items"
        GetOptionalFieldNames()

        'SalesOrders Tab
        fgCustContacts.Cols(3).ComboList = "..."
        fgCustContacts.Cols(8).ComboList = "..."
        fgCustContacts.Cols(9).ComboList = "..."
        fgCustContacts.Cols(10).ComboList = "..."
        fgCustContacts.DrawMode = DrawModeEnum.OwnerDraw

        ' This default time frame is only a starting value, since the saved text is assigned over
        ' it later in Load.
        cboTimeFrame.SelectedIndex = 2

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.SALES, cn)
            'Read in receipt periods from coopts
            Dim cmdReadReceiptPeriods As New SqlClient.SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", cn)
            ' Each row overwrites the three periods, so if there are several rows the last one
            ' wins; with no rows the periods keep their previous values.
            Using dtrReadPeriods As SqlClient.SqlDataReader = cmdReadReceiptPeriods.ExecuteReader
                Do While dtrReadPeriods.Read
                    intPeriod1 = dtrReadPeriods(0)
                    intPeriod2 = dtrReadPeriods(1)
                    intPeriod3 = dtrReadPeriods(2)
                Loop
                dtrReadPeriods.Close()
            End Using
            'Show receipt buttons for sales orders based on the company setting
            Dim cmdReadSORec As New SqlClient.SqlCommand("SELECT bitARReceiptsOnSalesOrder FROM tblCoOpts", cn)
            blnAllowReceiptOnSalesOrder = cmdReadSORec.ExecuteScalar

        Catch ex As Exception
            ' An error here ends Load early, so the picker never opens and no settings are loaded;
            ' the Finally block still runs and closes the connection.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                ' The ConnectionState value is used as a Boolean; Closed is zero, so any other
                ' state causes a close.
                If (cn.State) Then
                    cn.Close()
                End If
            Catch ex As Exception

            End Try
        End Try

        Me.dtpHPAmountDueCalc.Value = mSysVariables.dteSessionDate

        blnFormLoading = False
        blnFirstTime = True 'prevents an exit from mainform if they press cancel without selecting a client

        'If the screen has been called from the A/R Receipt screen then don't display the customer picker.
        If Not blnFromReceipt Then
            ' PerformClick runs the picker inside Load, so the first customer is chosen and its
            ' data is refreshed before the form appears; a cancel here closes the form because
            ' blnFirstTime is already set.
            cmdCustLookup.PerformClick()

        End If

        ' This runs after the pick and assigns the saved dates and combo texts over those set
        ' above and in the lookup handler.
        Call frmBrowserAR_LoadXmlSettings()
        ' If the pick was cancelled and closing has already begun, this skips the grid setup and
        ' leaves blnSettingsLoaded false, so FormClosing saves nothing.
        If blnFormClosing = False Then
            blnSettingsLoaded = True
            'grid customer items
            Call SetCustomerItemColumns()

            ''Resize adjustment for windows text setting at 125
            Dim intDPIX, intDPIY As Integer
            Using objGraphics As System.Drawing.Graphics = Me.CreateGraphics()
                intDPIX = objGraphics.DpiX
                intDPIY = objGraphics.DpiY

            End Using

            ' Fonts are resized only for a horizontal DPI strictly between 100 and 125, e.g. 120
            ' (125% scaling); 96 and 144 are left as they are.
            If intDPIX > 100 And intDPIX < 125 Then
                Dim lstDontResize As New List(Of String)
                Dim objfontresize As New FontResize
                FontResize.ChangeFontSize(Me, lstDontResize)
            End If

        End If

    End Sub
#End Region
#Region "Customer Items"

    ''' <summary>
    ''' Appends a narrow 25-pixel fixed column, four read-only text columns and a hidden lngID
    ''' column to the customer items grid; it is called once from Load, so calling it again would
    ''' add the columns twice.
    ''' </summary>
    Private Sub SetCustomerItemColumns()
        Try
            fgCustomerItems.Cols.Add().Width = 25

            Dim Col As C1.Win.C1FlexGrid.Column = fgCustomerItems.Cols.Add()
            Col.AllowDragging = False
            Col.AllowEditing = False
            Col.Name = "Number"
            Col.Caption = "Number"

            Col = fgCustomerItems.Cols.Add()
            Col.AllowDragging = False
            Col.AllowEditing = False
            Col.Name = "Description"
            Col.Caption = "Description"

            Col = fgCustomerItems.Cols.Add()
            Col.AllowDragging = False
            Col.AllowEditing = False
            Col.Width = 150
            Col.Name = "Customer Item Code"
            Col.Caption = "Customer Item Code"
            Col.AllowEditing = False

            Col = fgCustomerItems.Cols.Add()
            Col.AllowDragging = False
            Col.AllowEditing = False
            Col.Name = "Customer Item Description"
            Col.Caption = "Customer Item Description"
            Col.AllowEditing = False

            Col = fgCustomerItems.Cols.Add()
            Col.AllowDragging = False
            Col.AllowEditing = False
            Col.Name = "lngID"
            Col.Caption = "lngID"
            Col.Visible = False

            'set up fixed col
            fgCustomerItems.Cols.Fixed = 1

            'if you dont do this no rows show????
            fgCustomerItems.Rows.Count = 1
            ' This leaves one fixed header row and one empty data row.
            fgCustomerItems.Rows.Count = 2

            fgCustomerItems.Select(0, 1, True)

            fgCustomerItems.AllowDelete = True


            'set focus 
            fgCustomerItems.Focus()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub


#End Region
#Region " Xml Layout Settings "

    ''' <summary>
    ''' Assigning Text to the combos may change their selection, but while they are hidden their
    ''' change handlers neither move controls nor refresh.
    ''' </summary>
    Private Sub frmBrowserAR_LoadXmlSettings()
        Try
            Dim clGlobalReadSettings As New clGlobalSet(clGlobalSet.PalladiumApplication.frmBrowserAR)
            cboTimeFrame.Text = clGlobalReadSettings.AREnquiriesTimeFrame
            dtpFrom.Value = clGlobalReadSettings.AREnquiriesDateFrom
            dtpTo.Value = clGlobalReadSettings.AREnquiriesDateToo
            cboShowOrders.Text = clGlobalReadSettings.AREnquiriesSOSelection
            cboShowQuotes.Text = clGlobalReadSettings.AREnquiriesSQSelection

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the same five values that frmBrowserAR_LoadXmlSettings reads; nothing is persisted
    ''' until SaveSettings runs.
    ''' </summary>
    Private Sub frmBrowserAR_WriteXmlSettings()
        Try
            Dim clGlobalWriteSetting As New clGlobalSet(clGlobalSet.PalladiumApplication.frmBrowserAR)
            clGlobalWriteSetting.AREnquiriesTimeFrame = cboTimeFrame.Text
            clGlobalWriteSetting.AREnquiriesDateFrom = dtpFrom.Value
            clGlobalWriteSetting.AREnquiriesDateToo = dtpTo.Value
            clGlobalWriteSetting.AREnquiriesSOSelection = cboShowOrders.Text
            clGlobalWriteSetting.AREnquiriesSQSelection = cboShowQuotes.Text

            clGlobalWriteSetting.SaveSettings()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub frmBrowserAR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        blnFormClosing = True
        ' The day count is saved even when blnSettingsLoaded is false, unlike the column and XML
        ' settings below.
        mSysVariables.PL_UserSettings.DaysARBRS = nudDays.Value
        If blnSettingsLoaded Then
            SaveColumnSettings()
            Call frmBrowserAR_WriteXmlSettings()
        End If
    End Sub
#End Region
#Region "Customer Lookup"

    Private Sub cmdCustLookup_Click(sender As Object, e As EventArgs) Handles cmdCustLookup.Click
        Try
            'bring up the customer picker
            Using objCustPick As New frmCustomerPickerNew(True, "", False, "", "", DateTime.MinValue, False, Nothing)
                objCustPick.btnInactive.Visible = True
                objCustPick.tsInactiveSep.Visible = True
                ' On a cancel after the first pick, the form stays open with the previously shown
                ' customer.
                If objCustPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    If blnFirstTime Then
                        Me.Close()

                    End If
                    Exit Sub
                End If

                'customer obtained
                txtCustNumber.Text = objCustPick.strCustNumberPicked
                txtCustName.Text = objCustPick.strCustNamePicked
            End Using

            'set these drop downs to most effective selection
            cboShowOrders.SelectedIndex = 0
            cboShowQuotes.SelectedIndex = 0

            RefreshData()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
        ' This sits outside the Try. It runs after a successful pick or after an error shown above,
        ' but Exit Sub on a cancel skips it.
        LoadColumnSettings()
    End Sub

    ''' <summary>
    ''' Switches to the info tab, clears the HP enquiry grid and reloads the client info; only when
    ''' blnRefreshAll is true does it also reload every other tab in the listed order, and it always
    ''' resizes the grids at the end.
    ''' </summary>
    Friend Overloads Sub RefreshData(Optional ByVal blnRefreshAll As Boolean = False)
        tcCustomerBrowser.SelectedTab = tpCustomerInfo
        ' Setting the count to 1 keeps only the header row, so rows belonging to the previous
        ' customer disappear.
        fgHPEnq.Rows.Count = 1
        RefreshClientInfo()


        'Refresh contents of the other tabs if requested
        If blnRefreshAll Then
            RefreshCustContacts()
            RefreshCustLocationInfo()
            RefreshAgeAnalysis()
            RefreshQuoteInfo()
            RefreshCustProfitability()
            RefreshOrders()
            RefreshTransactions()
            RefreshSales()
            RefreshTrends()
            RefreshTargets()
            RefreshLinkedCust()
            RefreshHPEnq()
            RefreshManJobs()
            RefreshCustomEnquiries()
            RefreshCustomerEnquiryDayAndTimeInformation()
        End If
        ResizeFlexGrids()
    End Sub

    Private Sub nudDays_Enter(sender As Object, e As EventArgs) Handles nudDays.Enter
        ' Selecting 1000 characters from the start selects all the text, so typing replaces the
        ' old value.
        nudDays.Select(0, 1000)
    End Sub


    ''' <summary>
    ''' Only acts while the combo is visible. Index 0 hides the filter and date panels and moves the
    ''' refresh button up to y=8; any other index shows them, moves the button to y=35 and places
    ''' the labels at x=12 and the inputs at x=54. Either way, the tabs are then refreshed.
    ''' </summary>
    Private Sub cboShowOrders_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboShowOrders.SelectedIndexChanged
        If cboShowOrders.Visible = True Then
            If cboShowOrders.SelectedIndex = 0 Then
                btnRefresh.Location = New Point(btnRefresh.Location.X, 8)

                pnlFilter.Visible = False
                pnlDateCriteria.Visible = False

            Else
                btnRefresh.Location = New Point(btnRefresh.Location.X, 35)
                lblFilter.Location = New Point(12, lblFilter.Location.Y)
                cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                lblFrom.Location = New Point(12, lblFrom.Location.Y)
                dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                pnlFilter.Visible = True
                pnlDateCriteria.Visible = True
            End If
            RefreshTabs()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as the orders handler on the same shared controls, so whichever combo
    ''' changed last decides whether the filter panels are shown.
    ''' </summary>
    Private Sub cboShowQuotes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboShowQuotes.SelectedIndexChanged


        If cboShowQuotes.Visible = True Then
            If cboShowQuotes.SelectedIndex = 0 Then
                btnRefresh.Location = New Point(btnRefresh.Location.X, 8)

                pnlFilter.Visible = False
                pnlDateCriteria.Visible = False
            Else
                btnRefresh.Location = New Point(btnRefresh.Location.X, 35)
                lblFilter.Location = New Point(12, lblFilter.Location.Y)
                cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                lblFrom.Location = New Point(12, lblFrom.Location.Y)
                dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                pnlFilter.Visible = True
                pnlDateCriteria.Visible = True
            End If
            RefreshTabs()
        End If
    End Sub


#End Region

End Class
End Namespace
