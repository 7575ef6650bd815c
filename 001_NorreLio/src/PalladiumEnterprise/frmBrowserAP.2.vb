' Shows one selected vendor's records across a tab control and keeps the header filter controls in
' step with the active tab. Load hides every filter control, reads the three ageing periods from
' tblCoOpts and opens the vendor picker unless the form came from payments. It then loads the XML
' settings and may enlarge fonts. Changing a tab or one of the Orders/Quotes combos re-lays the
' header and calls RefreshTabs. Refresh and Print both refuse to run until a vendor number is
' filled in. Closing saves the day count, column settings and XML settings.
Option Explicit On
Option Strict Off

Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports NorreLio.Palladium.Common.Tax
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Default ageing periods in days. Load overwrites them with tblCoOpts values; they stay
    ''' 30/60/90 only when that query returns no rows.
    ''' </summary>
    Dim intPeriod1 As Integer = 30
    Dim intPeriod2 As Integer = 60
    Dim intPeriod3 As Integer = 90

    ''' <summary>
    ''' The orders grid recomputes its total after a data refresh only while this is True.
    ''' </summary>
    Private blDoneLoading As Boolean = False ' property used to indicate when data has been refreshed on all child tabs.
    ''' <summary>
    ''' While True, cancelling the vendor picker closes the whole form rather than keeping the
    ''' current vendor.
    ''' </summary>
    Dim blnFirstTime As Boolean = True
    Dim blHasColumnSetting As Boolean = False
    Dim blnFormLoading As Boolean = False
    ''' <summary>
    ''' Set by FormClosing; Load checks it after the picker so font resizing is skipped once closing
    ''' has begun.
    ''' </summary>
    Dim blnFormClosing As Boolean = False
    ''' <summary>
    ''' Taken from the constructor; when True, Load does not open the vendor picker on its own.
    ''' </summary>
    Dim blnFromPayment As Boolean = False

    ''' <summary>
    ''' Initial captions for the twelve optional fields, held as form-level strings.
    ''' </summary>
    Dim strOptField1 As String = "Field 1"
    Dim strOptField2 As String = "Field 2"
    Dim strOptField3 As String = "Field 3"
    Dim strOptField4 As String = "Field 4"
    Dim strOptField5 As String = "Field 5"
    Dim strOptField6 As String = "Field 6"
    Dim strOptField7 As String = "Field 7"
    Dim strOptField8 As String = "Field 8"
    Dim strOptField9 As String = "Field 9"
    Dim strOptField10 As String = "Field 10"
    Dim strOptField11 As String = "Field 11"
    Dim strOptField12 As String = "Field 12"

    ' /// <summary>
    ' /// Form Constructor
    ' /// </summary>
    Public Sub New(Optional FromPayments As Boolean = False)
        InitializeComponent()
        ' Stored for Load, which runs later, when the form is first shown.
        blnFromPayment = FromPayments
    End Sub

    ' /// <summary>
    ' /// Handles Form Load
    ' /// </summary>
    ' /// <param name="sender"></param>
    ' /// <param name="e"></param>
    Private Sub frmBrowserAP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Added for System Change Request changes made in payments must reflect in this form 2010-07-21
        'Start
        blnFormLoading = True
        ' Every tab-specific header control starts hidden; tcVendorBrowser_SelectedIndexChanged
        ' later shows the set that belongs to the active tab.
        Label2.Visible = False
        nudDays.Visible = False
        Label3.Visible = False
        pnlFilter.Visible = False
        lblDoubleClick.Visible = False
        lblSelection.Visible = False
        cboShowOrders.Visible = False
        cboShowQuotes.Visible = False
        'End
        'Added for System Change Request Changes made in Payments must refelect in this form 2010-07-21
        'Initializing the default selection for the Orders and Quotes
        cboShowOrders.SelectedIndex = 0
        ' Both combos are still hidden here, so their SelectedIndexChanged handlers skip the
        ' layout and refresh work because of their Visible check.
        cboShowQuotes.SelectedIndex = 0

        ' Set the company name.
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' Set the Vendor Name Label.
        lblVend.Text = mSystemVariables.PL_NameVendors & ":"
        ' Restores the day count that FormClosing saved into the user settings.
        nudDays.Value = mSysVariables.PL_UserSettings.DaysAPBRS
        ' Header row 0, columns 3, 4 and 6, get the configured vendor term as a prefix, e.g.
        ' "Supplier Item Code" if that term is "Supplier".
        fgItemPricing.Item(0, 3) = mSystemVariables.PL_NameVendors & " Item Code"
        fgItemPricing.Item(0, 4) = mSystemVariables.PL_NameVendors & " Item Description"
        fgItemPricing.Item(0, 6) = mSystemVariables.PL_NameVendors & " Price"

        ' A ComboList of "..." gives these four contact columns an ellipsis button in the cell
        ' instead of a dropdown list.
        fgContacts.Cols(3).ComboList = "..."
        fgContacts.Cols(8).ComboList = "..."
        fgContacts.Cols(9).ComboList = "..."
        fgContacts.Cols(10).ComboList = "..."

        ' OwnerDraw makes the contacts grid raise its owner-draw cell event for custom painting.
        fgContacts.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw


        GetOptionalFieldNames()

        cboTimeFrame.SelectedIndex = 2

        Try

            ' The shared connection is opened only if it is not already open; the Finally block
            ' closes it again in every outcome.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' The purchase tax codes are loaded here, while the connection is known to be open.
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Purchase, mSystemVariables.cn)

            ' If tblCoOpts has several rows the last one wins. Under Option Strict Off each value
            ' is converted to Integer implicitly, so a NULL column raises an error that lands in
            ' the Catch.
            Dim cmd As New SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3 FROM tblCoOpts", mSystemVariables.cn)
            Using rdr As SqlDataReader = cmd.ExecuteReader()
                While (rdr.Read())
                    intPeriod1 = rdr.Item(0)
                    intPeriod2 = rdr.Item(1)
                    intPeriod3 = rdr.Item(2)
                End While
                rdr.Close()
            End Using


            ' Users without item-cost rights lose the Item Pricing tab. After that,
            ' IndexOf(tpItemPricing) returns -1, and later Select Case checks on it no longer
            ' match a real tab.
            If Not mSystemVariables.PL_oCurrentUser.InvShowItemCost Then tcVendorBrowser.TabPages.RemoveAt(tcVendorBrowser.TabPages.IndexOf(tpItemPricing))

        Catch ex As Exception
            ' After a load error the form stays open, but the picker, the settings load and the
            ' reset of blnFormLoading are all skipped; the Finally block still runs.
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            ' Errors while closing the connection are swallowed so they cannot hide the original
            ' outcome.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try

        blnFormLoading = False
        blnFirstTime = True

        If Not blnFromPayment Then
            ' PerformClick runs the picker dialog synchronously. Cancelling it while blnFirstTime
            ' is set closes the form before the settings below are loaded.
            cmdVendLookup.PerformClick()
        End If

        ' Settings are read only after the picker has finished and data has been loaded for the
        ' chosen vendor.
        frmBrowserAP_LoadXmlSettings()

        If Not blnFormClosing Then
            Dim xDpi As Integer
            Using grDpiCheck As Graphics = Me.CreateGraphics()
                ' DpiX is a Single and is converted implicitly to Integer here.
                xDpi = grDpiCheck.DpiX
                Dim yDpi As Integer = grDpiCheck.DpiY
            End Using

            ' Only the 101–124 DPI band triggers resizing. For example, 120 DPI (125% scaling)
            ' resizes fonts, while 96 or 144 DPI leaves them unchanged.
            If xDpi > 100 And xDpi < 125 Then
                ' An empty list is passed, so ChangeFontSize receives no control names.
                Dim lstChangeControls As New List(Of String)
                Dim obj As New FontResize
                obj.ChangeFontSize(Me, lstChangeControls)
            End If
        End If
    End Sub

    Private Sub frmBrowserAP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        blnFormClosing = True
        ' Convert.ToInt32 on the Decimal value rounds half to even, so a value of 2.5 would be
        ' stored as 2.
        mSysVariables.PL_UserSettings.DaysAPBRS = Convert.ToInt32(nudDays.Value)
        SaveColumnSettings()
        frmBrowserAP_WriteXmlSettings()
    End Sub

    Private Sub cmdVendLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVendLookup.Click
        Try
            ' The picker is disposed at End Using, so its picked values are copied into the text
            ' boxes inside the block.
            Using oPicker As New frmVendorPickerNew(True, "", "", DateTime.MinValue, False, "", Nothing)
                oPicker.btnInactive.Visible = (True)
                oPicker.tsInactiveSep.Visible = True
                ' A cancelled pick leaves the current vendor and its data unchanged unless the
                ' form is being closed.
                If oPicker.ShowDialog(Me) <> DialogResult.OK Then
                    If blnFirstTime Then
                        Me.Close()
                    End If
                    Exit Sub
                End If
                ' The picked number becomes the key that btnRefresh_Click and tsPrint_ButtonClick
                ' test before doing any work.
                txtVendNumber.Text = oPicker.strVendNumberPicked
                txtVendName.Text = oPicker.strVendNamePicked
                'Added for System Change Request Changes made in Payments must refelect in this form 2010-07-21
                'Start
                cboShowOrders.SelectedIndex = 0
                ' Resetting to 0 restores the default layout. If a combo is visible and its index
                ' actually changes, its own handler also calls RefreshTabs before RefreshData
                ' runs.
                cboShowQuotes.SelectedIndex = 0
                'End

                RefreshData(False)
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

        ' This is reached after a successful pick or after an error reported by the Catch
        ' above.
        LoadColumnSettings()

    End Sub

    Private Sub nudDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDays.Enter
        ' Selects the whole entry on focus; a length of 1000 covers any text the box can hold.
        nudDays.Select(0, 1000)
    End Sub
    'Added for System Change Request Changes made in Payments must refelect in this form 2010-07-21
    'Start
    Private Sub cboShowOrders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShowOrders.SelectedIndexChanged
        ' The Visible guard stops the programmatic resets done in Load and after a pick from
        ' moving controls or refreshing data.
        If cboShowOrders.Visible Then
            ' Index 0 keeps the refresh button at Y 8 and hides the date filter. Any other index
            ' moves the button down to Y 35 and lines the filter controls up at X 12 and 54.
            If cboShowOrders.SelectedIndex = 0 Then
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 8)
                Me.pnlFilter.Visible = False
                Me.pnlDateCriteria.Visible = False
            Else
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 35)
                Me.lblFilter.Location = New Point(12, lblFilter.Location.Y)
                Me.cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                Me.lblFrom.Location = New Point(12, lblFrom.Location.Y)
                Me.dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                Me.pnlFilter.Visible = True
                Me.pnlDateCriteria.Visible = True
            End If
            RefreshTabs()
        End If

    End Sub
    'End
    'Added for System Change Request Changes made in Payments must refelect in this form 2010-07-21
    'Start
    Private Sub cboShowQuotes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShowQuotes.SelectedIndexChanged
        If cboShowQuotes.Visible Then
            If cboShowQuotes.SelectedIndex = 0 Then
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 8)
                Me.pnlFilter.Visible = False
                Me.pnlDateCriteria.Visible = False
            Else
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 35)
                Me.lblFilter.Location = New Point(12, lblFilter.Location.Y)
                Me.cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                Me.lblFrom.Location = New Point(12, lblFrom.Location.Y)
                Me.dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                Me.pnlFilter.Visible = True
                Me.pnlDateCriteria.Visible = True
            End If
            RefreshTabs()
        End If
    End Sub
    'End
    Private Sub tcVendorBrowser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcVendorBrowser.SelectedIndexChanged
        ' Everything is hidden and the refresh button reset first; each Case then shows only what
        ' its tab needs, so no control is left over from the previous tab.
        Label2.Visible = False
        nudDays.Visible = False
        Label3.Visible = False
        pnlFilter.Visible = False
        pnlDateCriteria.Visible = False
        lblDoubleClick.Visible = False
        lblSelection.Visible = False
        cboShowOrders.Visible = False
        cboShowQuotes.Visible = False
        btnRefresh.Location = New Point(btnRefresh.Location.X, 8)
        ' Cases compare against IndexOf at run time because removing the Item Pricing tab shifts
        ' the positions of later tabs.
        Select Case tcVendorBrowser.SelectedIndex
            Case tcVendorBrowser.TabPages.IndexOf(tpAccountAge)
                Label2.Visible = True
                nudDays.Visible = True
                Label3.Visible = True
                lblDoubleClick.Visible = True
            Case tcVendorBrowser.TabPages.IndexOf(tpQuotes)
                lblDoubleClick.Visible = True
                'Added for System Change Request Changes made in Payments must refelect in this form 2010-07-21
                'Start
                If cboShowQuotes.SelectedIndex = 1 Then
                    Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 35)
                    Me.lblFilter.Location = New Point(12, lblFilter.Location.Y)
                    Me.cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                    Me.lblFrom.Location = New Point(12, lblFrom.Location.Y)
                    Me.dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                    Me.pnlFilter.Visible = True
                    Me.pnlDateCriteria.Visible = True
                End If
                'End
                lblSelection.Visible = True
                cboShowQuotes.Visible = True
            Case tcVendorBrowser.TabPages.IndexOf(tpTrends)
                ' Trends always uses the date filter, with no selection combo and no double-click
                ' hint.
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 35)
                Me.pnlFilter.Visible = True
                Me.pnlDateCriteria.Visible = True
            Case tcVendorBrowser.TabPages.IndexOf(tpTransactions), tcVendorBrowser.TabPages.IndexOf(tpPurchases)
                Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 35)
                lblDoubleClick.Visible = True
                Me.pnlFilter.Visible = True
                Me.pnlDateCriteria.Visible = True
            Case tcVendorBrowser.TabPages.IndexOf(tpOrders)
                lblDoubleClick.Visible = True
                'Added for System Change Request Changes made in Payments must refelect in this form 2010-07-21
                'Start
                If cboShowOrders.SelectedIndex = 1 Then
                    Me.btnRefresh.Location = New Point(Me.btnRefresh.Location.X, 35)
                    Me.lblFilter.Location = New Point(12, lblFilter.Location.Y)
                    Me.cboTimeFrame.Location = New Point(54, cboTimeFrame.Location.Y)
                    Me.lblFrom.Location = New Point(12, lblFrom.Location.Y)
                    Me.dtpFrom.Location = New Point(54, dtpFrom.Location.Y)
                    Me.pnlFilter.Visible = True
                    Me.pnlDateCriteria.Visible = True
                End If
                'End
                lblSelection.Visible = True
                cboShowOrders.Visible = True
        End Select
        ' Grids are resized for the new layout before the active tab's data is refreshed.
        ResizeFlexGrids()
        RefreshTabs()

    End Sub

    ' /// <summary>
    ' /// Handles the refresh button click.  This in turn refreshes all the data on the form.
    ' /// </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        Try
            ' The check is thrown and caught locally so the message goes through ErrorDialog, and
            ' Exit Sub then skips both the refresh and the settings write.
            If Len(txtVendNumber.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameVendors & " to continue.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        RefreshTabs()
        ' Settings are written on each successful refresh, not only when the form closes.
        frmBrowserAP_WriteXmlSettings()
    End Sub

    Private Sub frmBrowserAP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeFlexGrids()
    End Sub

    Private Sub fgcOrders_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcOrders.AfterDataRefresh
        ' Unlike the other grids, the orders total waits until blDoneLoading is set, so refreshes
        ' before then leave it untouched.
        If blDoneLoading = True Then RefreshOrdersTotal()

    End Sub

    Private Sub fgcPurchases_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcPurchases.AfterDataRefresh
        RefreshPurchasesTotal()
    End Sub

    ''' <summary>
    ''' The ageing total is recomputed after filtering, so it reflects only the rows that remain
    ''' visible.
    ''' </summary>
    Private Sub fgAgeAnalisis_AfterFilter(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgAgeAnalisis.AfterFilter
        RefreshAgeAnalisisTotal()
    End Sub

    Private Sub fgcQuotes_Grid_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles fgcQuotes.AfterDataRefresh
        RefreshQuotesTotal()
    End Sub

    Private Sub tsPrint_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsPrint.ButtonClick
        Try
            If Len(txtVendNumber.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select a " & mSystemVariables.PL_NameVendors & " to continue.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        End Try

        ' Each tab previews its own grid; Trends shows a message instead. A tab not listed here,
        ' or a removed Item Pricing tab, matches no Case and nothing happens.
        Select Case tcVendorBrowser.SelectedIndex
            Case tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)
                Dim oPreview As New frmC1PrintPreview(fgVendorInfo)
                oPreview.ShowDialog()

            Case tcVendorBrowser.TabPages.IndexOf(tpContacts)
                Dim oPreview As New frmC1PrintPreview(Me.fgContacts)
                oPreview.ShowDialog()

            Case tcVendorBrowser.TabPages.IndexOf(tpItemPricing)
                Dim oPreview As New frmC1PrintPreview(Me.fgItemPricing)
                oPreview.ShowDialog()

            Case tcVendorBrowser.TabPages.IndexOf(tpAccountAge)
                Dim oPreview As New frmC1PrintPreview(fgAgeAnalisis)
                oPreview.ShowDialog()
            Case tcVendorBrowser.TabPages.IndexOf(tpQuotes)
                Dim oPreview As New frmC1PrintPreview(Me.fgcQuotes.Grid)
                oPreview.ShowDialog()
            Case tcVendorBrowser.TabPages.IndexOf(tpOrders)
                Dim oPreview As New frmC1PrintPreview(Me.fgcOrders.Grid)
                oPreview.ShowDialog()
            Case tcVendorBrowser.TabPages.IndexOf(tpTransactions)
                Dim oPreview As New frmC1PrintPreview(Me.fgTransactions)
                oPreview.ShowDialog()
            Case tcVendorBrowser.TabPages.IndexOf(tpPurchases)
                Dim oPreview As New frmC1PrintPreview(fgcPurchases.Grid)
                oPreview.ShowDialog()
            Case tcVendorBrowser.TabPages.IndexOf(tpTrends)
                ' Trends has no grid to hand to the print preview, so the user only gets this
                ' notice.
                MessageBox.Show("Trends cannot be Printed.", "Print", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case tcVendorBrowser.TabPages.IndexOf(tpNotes)
                Dim oPreview As New frmC1PrintPreview(fgNotes)
                oPreview.ShowDialog()
        End Select

    End Sub

End Class
End Namespace
