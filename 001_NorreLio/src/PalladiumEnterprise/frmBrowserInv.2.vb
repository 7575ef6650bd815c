' Drives an inventory item browser form. The constructor seeds the part, customer and vendor
' filters. The Load handler then localises captions, reads optional field labels and restores
' saved settings, and either opens the item picker or refreshes the form for the given part. Item
' details are reloaded tab by tab: the Refresh button reloads only the selected tab, while
' RefreshForm always reloads the information tab. The flags blnFirstTime, blnFormLoading and
' blnFormClosing coordinate these steps, so cancelling the picker on first open closes the form
' and Load stops early. Database helpers open the shared connection on demand and close it in
' their Finally blocks.
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.Global_Functions
Imports NorreLio.PalladiumEnterprise.Global_Functions.Global_Sql

Namespace NorreLio.PalladiumEnterprise

    Partial Public Class frmBrowserInv
        Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region


        ''' <summary>
        ''' Each argument defaults to an empty string, so the form can open with no item and no
        ''' customer or vendor filter.
        ''' </summary>
        Friend Sub New(Optional ByVal PartNumber As String = "", Optional ByVal CustNumber As String = "",
                       Optional ByVal VendNumber As String = "")

            InitializeComponent()

            txtNumber.Text = PartNumber
            txtCustNumber.Text = CustNumber
            txtVendNumber.Text = VendNumber
            ' A filter flag is True exactly when its number was not supplied. For example,
            ' New("X", "C1") leaves blnHideCustFilter False and blnHideVendFilter True.
            blnHideCustFilter = CustNumber.Length = 0
            blnHideVendFilter = VendNumber.Length = 0

            ' Supplying a customer or vendor number switches that filter to the selected option
            ' instead of leaving the choice to the user.
            If txtCustNumber.Text.Length > 0 Then optCustSelected.Checked = True
            If txtVendNumber.Text.Length > 0 Then optVendSelected.Checked = True

        End Sub

        ''' <summary>
        ''' Order matters here: captions and combos are filled before saved XML settings are
        ''' applied, and the picker or the refresh runs last.
        ''' </summary>
        Private Sub frmBrowserInv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            ' Prevent manual resizing of grids when settings are loaded from XML
            blnFormLoading = True

            ' load up the initial information
            Try
                LoadQueryEdit(txtNumber.Text)
                ' Update the status label with the selected company's name
                tslCoName.Text = mSysVariables.PL_CurrentCompanyName
                ' Default begin date is SessionDate - 7
                dtpFrom.Value = mSysVariables.dteSessionDate.AddDays(-7)
                ' The default range runs from the session date minus 7 days to the session date
                ' itself, not to the machine clock.
                dtpTo.Value = mSysVariables.dteSessionDate

                ' system naming conventions
                tpVendors.Text = mSystemVariables.PL_NameVendors & "s"
                tpCustomers.Text = mSystemVariables.PL_NameCustomer & "s"

                lblDoubleClick.Visible = False
                lblShowOrders.Visible = False
                cboShowOrders.Visible = False

                'Replace Vendor/Customers with set language used in system preferences
                optCustAll.Text = optCustAll.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
                ' Captions in the designer carry a #Cust# or #Vend# token that is swapped for the
                ' configured naming. A caption without the token is left unchanged.
                optCustSelected.Text = optCustSelected.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)
                gbxCustFilter.Text = gbxCustFilter.Text.Replace("#Cust#", mSystemVariables.PL_NameCustomer)

                optVendAll.Text = optVendAll.Text.Replace("#Vend#", mSystemVariables.PL_NameVendors)
                optVendSelected.Text = optVendSelected.Text.Replace("#Vend#", mSystemVariables.PL_NameVendors)
                gbxVendFilter.Text = gbxVendFilter.Text.Replace("#Vend#", mSystemVariables.PL_NameVendors)

                tcBrowser.TabPages.Item(tcBrowser.TabPages.IndexOf(tpVendors)).Text = mSystemVariables.PL_NameVendors & "s"

                'Retrieve any optional field names that are used
                GetOptionalFieldNames()

                'Retrieve Doc types from Enums Doc selection combo
                cboDocTypes.Items.Clear()
                ' Each name of the attachment enum becomes a combo item, with underscores shown as
                ' spaces. For example, a name A_B would appear as "A B". GetNames orders the names
                ' by underlying value, so a combo index follows that order.
                For Each foo As String In [Enum].GetNames(GetType(mEntEnums.PL_AttachInvFilesOn))
                    cboDocTypes.Items.Add(foo.Replace("_", " "))
                Next

                frmBrowserInv_LoadXmlSettings()

                ' don't refresh - all tabs already blank!
                blnFirstTime = True

                'Check to see if part is being passed to browser, it no part open item lookup window
                If (txtNumber.Text.Length = 0) Then
                    ' With no part supplied, the picker opens straight away. If the user cancels
                    ' it, blnFirstTime makes the picker close this form, which sets
                    ' blnFormClosing.
                    cmdInvLookup.PerformClick()
                Else
                    ' Disable Available images button if there is no images available
                    GetImageCount()
                    ' The image count is read before the refresh so the images button state
                    ' matches the part being shown.
                    RefreshForm()
                End If

                ' check to see if we're closing once autorefresh is complete (ctl/alt/shift/down)
                If blnFormClosing Then Exit Sub

            Catch
            Finally
                ' Any exception in the Try above is discarded, and this block still runs. It is
                ' skipped only when the form is already closing, because of a cancelled first
                ' pick.
                If Not blnFormClosing Then
                    Try
                        ' default to ON HAND and Last 3 MO, atts not on file
                        cboShowOrders.SelectedIndex = 0
                        ' Setting a SelectedIndex past the end of a combo's items throws, and the
                        ' empty Catch lets the remaining defaults still be skipped quietly.
                        cboTimeFrame.SelectedIndex = 2
                        cboDocTypes.SelectedIndex = 0
                    Catch
                    End Try

                    Try
                        ' Users without cost rights lose the transactions, profitability and
                        ' vendor tabs. If a page is already gone, IndexOf returns -1 and RemoveAt
                        ' throws, so any later removals in this block are skipped.
                        If Not mSystemVariables.PL_oCurrentUser.InvShowItemCost Then
                            tcBrowser.TabPages.RemoveAt(tcBrowser.TabPages.IndexOf(tpTransactions))
                            tcBrowser.TabPages.RemoveAt(tcBrowser.TabPages.IndexOf(tpProfitability))
                            tcBrowser.TabPages.RemoveAt(tcBrowser.TabPages.IndexOf(tpVendors))
                        End If
                    Catch
                    End Try
                End If
            End Try

            ' This point is never reached when Load exits early on closing, so the column settings
            ' and font resizing below only apply to a form that stays open.
            blnFormLoading = False

            LoadColumnSettings()

            Dim dpi As Int32
            'potentially needed in hi DpI situations
            Using g As Graphics = Me.CreateGraphics
                ' Only the horizontal DPI drives the resize decision.
                dpi = CInt(g.DpiX)
                Dim inch100 As Int32 = CInt(g.DpiY)
            End Using
            ' Fonts are resized only for a horizontal DPI strictly between 100 and 125. For
            ' example, 120 qualifies, while 96 and 125 do not.
            If dpi > 100 And dpi < 125 Then
                Dim listResized As List(Of String) = New List(Of String)
                Dim FontResize As New FontResize

                FontResize.ChangeFontSize(Me, listResized)
            End If

        End Sub

        ''' <summary>
        ''' Builds the customer item grid: one fixed 25-pixel column, four read-only data columns
        ''' and a hidden lngID column that holds the row key.
        ''' </summary>
        Private Sub SetCustomerItemColumns()

            With fgCustomers
                'Fixed Column
                .Cols.Add.Width = 25

                'Add Columns to Flex Grid
                With .Cols.Add
                    .AllowDragging = False
                    .AllowEditing = False
                    .Name = "Number"
                    .Caption = "Number"
                End With

                With .Cols.Add
                    .AllowDragging = False
                    .AllowEditing = False
                    .Name = "Description"
                    .Caption = "Description"
                End With

                With .Cols.Add
                    .AllowDragging = False
                    .AllowEditing = False
                    .Width = 150
                    .Name = "Customer Item Code"
                    .Caption = "Customer Item Code"
                    .AllowEditing = False
                End With
                With .Cols.Add
                    .AllowDragging = False
                    .AllowEditing = False
                    .Name = "Customer Item Description"
                    .Caption = "Customer Item Description"
                    .AllowEditing = False
                End With

                'Hidden Columns to store ID information
                With .Cols.Add
                    .AllowDragging = False
                    .AllowEditing = False
                    .Name = "lngID"
                    .Caption = "lngID"
                    .Visible = False
                End With

                ' Setting the row count to 1 discards any data rows and keeps the header. Raising
                ' it to 2 then adds one empty data row.
                .Cols.Fixed = 1
                .Rows.Count = 1
                .Rows.Count = 2

                ' Selects column 1 of row 0, the first data column to the right of the fixed
                ' column.
                .Select(0, 1, True)

                'Allow delete actions from within flex grid
                .AllowDelete = True

                .Focus()
            End With
        End Sub

#Region "Optional Field labels - global variables"

        'Retrieve Optional Fields labels
        Private Sub GetOptionalFieldNames()

            ' Loads the six inventory optional field captions from tblOptFields into the
            ' strOptField fields.
            Try

                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                'LIVE OVS#
                Dim strSql As String = _
                    "SELECT strInv1, strInv2, strInv3, strInv4, strInv5, strInv6 FROM tblOptFields"

                Dim cmd As New SqlClient.SqlCommand(strSql, mSystemVariables.cn)

                ' Get Data Reader
                Using read As SqlClient.SqlDataReader = cmd.ExecuteReader

                    ' If several rows come back, later rows overwrite earlier ones. A NULL or
                    ' empty column keeps the current caption, so with no rows at all the defaults
                    ' "Field 1" to "Field 6" stay in place.
                    Do While read.Read

                        'Inventory
                        If Not read.IsDBNull(0) AndAlso CStr(read(0)).Length > 0 Then strOptField1 = CStr(read(0))
                        If Not read.IsDBNull(1) AndAlso CStr(read(1)).Length > 0 Then strOptField2 = CStr(read(1))
                        If Not read.IsDBNull(2) AndAlso CStr(read(2)).Length > 0 Then strOptField3 = CStr(read(2))
                        If Not read.IsDBNull(3) AndAlso CStr(read(3)).Length > 0 Then strOptField4 = CStr(read(3))
                        If Not read.IsDBNull(4) AndAlso CStr(read(4)).Length > 0 Then strOptField5 = CStr(read(4))
                        If Not read.IsDBNull(5) AndAlso CStr(read(5)).Length > 0 Then strOptField6 = CStr(read(5))
                    Loop

                    read.Close()

                End Using

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    ' The shared connection is closed here even if it was already open on entry,
                    ' so callers must not expect it to stay open after this call.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try

        End Sub

        ''' <summary>
        ''' These defaults stand until GetOptionalFieldNames finds a non-empty value for the
        ''' matching column.
        ''' </summary>
        Private strOptField1 As String = "Field 1"
        Private strOptField2 As String = "Field 2"
        Private strOptField3 As String = "Field 3"
        Private strOptField4 As String = "Field 4"
        Private strOptField5 As String = "Field 5"
        Private strOptField6 As String = "Field 6"

#End Region

        'Public Declaration to Retrieve Public Pricelist Information
        Public lstPricelist As New List(Of PriceListInfo)

        ''' <summary>
        ''' Enables btnAvailableImages when tblInvImg holds at least one row for the current part
        ''' number. With an empty part number, the button keeps its current state.
        ''' </summary>
        Private Sub GetImageCount()

            Try
                If (Len(txtNumber.Text) = 0) Then Exit Sub

                Dim cmd As SqlClient.SqlCommand
                Dim strSql As String
                Dim objCount As Object

                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                strSql = "select count(*) from tblInvImg where strPartNumber = @SQPart"

                cmd = New SqlClient.SqlCommand(strSql, mSystemVariables.cn)

                ' The part number is passed as a parameter rather than built into the SQL text.
                cmd.Parameters.AddWithValue("@SQPart", txtNumber.Text)

                objCount = cmd.ExecuteScalar

                ' Len of Nothing is 0, so a missing scalar leaves the button unchanged.
                If Len(objCount) = 0 Then Exit Sub

                Dim i As Int32 = 0
                ' For example, a count of 3 enables the button and a count of 0 disables it. A
                ' value that does not parse as Int32 changes nothing.
                If Int32.TryParse(objCount.ToString, i) Then
                    btnAvailableImages.Enabled = i > 0
                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)

            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try

        End Sub

        Private Sub frmBrowserInv_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
            ' The flag is set before the settings are saved. Load checks it after the picker
            ' returns, to stop configuring a form that is closing.
            blnFormClosing = True
            SaveColumnSettings()
            frmBrowserInv_WriteXmlSettings()
        End Sub

        ''' <summary>
        ''' Opens the item picker with multi-select hidden and the inactive-item button shown. On
        ''' OK, the form loads the picked part.
        ''' </summary>
        Private Sub cmdInvLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInvLookup.Click

            Try
                Dim frmTempPicker As frmInvPickerNew = New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", "", False, "REGULAR", "", False, False, "", False, "")

                'EDIT  - STOCK SESSION
                frmTempPicker.tssMultipleSelect.Visible = False
                frmTempPicker.cboMultipleSelect.Visible = False

                'INACTIVE ITEM STATUS UPDATE  - Stock Session
                frmTempPicker.btnInactive.Visible = True
                frmTempPicker.tsInactiveSep.Visible = True

                'check if user selects an item
                If frmTempPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    ' Cancelling the first pick closes the whole browser, since there is no item
                    ' to show. Cancelling a later pick keeps the current item.
                    If blnFirstTime Then Me.Close()
                    Exit Sub
                End If

                txtNumber.Text = frmTempPicker.strPickedPart
                txtDescription.Text = frmTempPicker.strPickedPartDesc

                'Disable Available images button if there is no images available
                GetImageCount()

                RefreshForm()

            Catch
            End Try

        End Sub

        Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

            Try
                ' The exception is thrown only to send the message through the standard error
                ' dialog. The Exit Sub in the Catch then skips the refresh.
                If Len(txtNumber.Text) = 0 Then _
                    Throw New InvalidUserOperationException("Please select an inventory item to continue.")

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try


            ' Only the selected tab is reloaded, after which the current settings are written to
            ' XML.
            RefreshTabs()

            frmBrowserInv_WriteXmlSettings()
        End Sub

        ''' <summary>
        ''' Maps the selected tab to its loader by comparing the selected index with each page's
        ''' current index. Pages removed for users without cost rights give -1 and so never match
        ''' while a tab is selected.
        ''' </summary>
        Private Sub RefreshTabs()

            '7/14/08: don't refresh main tab!
            Dim intTabIndex As Int32

            Try
                intTabIndex = tcBrowser.SelectedIndex

                If intTabIndex = tcBrowser.TabPages.IndexOf(tpInformation) _
                   OrElse intTabIndex = tcBrowser.TabPages.IndexOf(tpNotes) _
                   OrElse intTabIndex = tcBrowser.TabPages.IndexOf(tpExtendedDesc) Then
                    ' The information, notes and extended description tabs share one loader.
                    RefreshInformation()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpLocations) Then
                    RefreshLocations()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpPricelist) Then
                    RefreshPricelists()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpSales) Then
                    RefreshSalesInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpSalesOrder) Then
                    RefreshSalesOrderInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpBranchTransferOrders) Then
                    RefreshBranchTransferOrdersInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpQuotes) Then
                    RefreshSalesQuoteInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpStockAging) Then
                    RefreshStockAgingInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpPurchases) Then
                    RefreshPurchaseInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpOpenOrders) Then
                    RefreshPurchaseOrders()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpTransactions) Then
                    RefreshTransactionInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpProfitability) Then
                    RefreshProfitInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpTargets) Then
                    RefreshTargets()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpBOM) Then
                    RefreshBOM()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpUpsellItems) Then
                    RefreshUpsellItems()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpVendors) Then
                    RefreshVendors()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpCustomers) Then
                    RefreshCustomers()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpTrends) Then
                    RefreshTrends()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpFiles) Then
                    RefreshFiles()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpActivity) Then
                    RefreshActivity()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpManufacturing) Then
                    RefreshManufacturing()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpInternalRequisitions) Then
                    RefreshInternalRequisitionInfo()

                ElseIf intTabIndex = tcBrowser.TabPages.IndexOf(tpSerialLotNumbers) Then
                    RefreshSerialLotNumbers()

                End If

                ' Grid sizes are recalculated after any tab reload, including when no branch
                ' matched.
                ResizeGrids()

            Catch ex As Exception
                ' This uses ShowDialog on the error dialog, unlike the Show calls in the data
                ' helpers.
                mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
            End Try

        End Sub

        ''' <summary>
        ''' Always switches to the information tab and reloads it. Other tabs reload only when
        ''' blnRefreshAll is True.
        ''' </summary>
        Private Sub RefreshForm(Optional ByVal blnRefreshAll As Boolean = False)

            Try
                ' always show mainform on refresh
                tcBrowser.SelectedTab = tpInformation

                '7/14/08: always refresh main tab
                RefreshInformation()

                If blnRefreshAll Then
                    ' This list runs in a fixed order. It includes RefreshBinLocation, which
                    ' RefreshTabs does not call, and it omits RefreshManufacturing and
                    ' RefreshCustomers, which RefreshTabs does call.
                    RefreshLocations()
                    RefreshPricelists()
                    RefreshSalesQuoteInfo()
                    RefreshSalesOrderInfo()
                    RefreshBranchTransferOrdersInfo()
                    RefreshStockAgingInfo()
                    RefreshSalesInfo()
                    RefreshPurchaseInfo()
                    RefreshPurchaseOrders()
                    RefreshTransactionInfo()
                    RefreshProfitInfo()
                    RefreshTargets()
                    RefreshBOM()
                    RefreshUpsellItems()
                    RefreshVendors()
                    RefreshTrends()
                    RefreshFiles()
                    RefreshActivity()
                    RefreshInternalRequisitionInfo()
                    RefreshSerialLotNumbers()
                    RefreshBinLocation()
                End If

                ResizeGrids()

                ' Clearing this flag after the first successful refresh means a later cancelled
                ' pick no longer closes the form.
                blnFirstTime = False

            Catch ex As Exception
                mSystemVariables.ErrorDialog.ShowDialog(ex, Me, False)
            End Try

        End Sub

    End Class

End Namespace
