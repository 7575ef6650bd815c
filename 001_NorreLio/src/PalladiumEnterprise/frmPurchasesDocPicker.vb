' A modal picker that lists purchase documents of one kind in a date range and hands the chosen
' document number and vendor back to the caller through Friend fields. The kinds are orders,
' invoices, requisitions, orders and requisitions together, GRVs or returns. Load fills the
' location and department combos and trims the list columns to the mode. Setting the sort combo at
' the end of Load triggers RefreshForm, which runs one SQL query and fills two list views with
' identical rows. lvwPurchDocsCopy keeps the full result, and DoSearch rebuilds the visible list
' from it by text match, so both lists must keep the same column order. In multiple mode
' checkboxes replace single selection, and ItemChecked allows only documents of one vendor and one
' discount percentage.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Friend Class frmPurchasesDocPicker

    ''' <summary>
    ''' Document kind chosen by the caller. It picks the query in RefreshForm, the ID column used
    ''' for the document-number sort, the toolbar items shown in Load and which optional subitems
    ''' each row gets.
    ''' </summary>
    Private invToFind As TypePOPIToFind
    Private dtePickerStartDate As Date
    Private dtePickerEndDate As Date
    ''' <summary>
    ''' Results read by the caller after the dialog closes. In single mode both are set from the
    ''' selected row's document number (subitem 3) and vendor number (first column). In multiple
    ''' mode only the document number is set, and only when exactly one row is checked.
    ''' </summary>
    Friend strPickedDocNumber As String
    Friend strPickedVendName As String
    ''' <summary>
    ''' Flipped by the bookmarks button. When True, every query except GRV adds a bitBookmark = 1
    ''' condition.
    ''' </summary>
    Private blnBookmarks As Boolean = False
    ''' <summary>
    ''' Vendor number and discount percentage of the first checked row; ItemChecked rejects later
    ''' checks that differ in either.
    ''' </summary>
    Private strFirstSelectedVendor As String = ""
    Private decFirstSelectedDiscPerc As Decimal = 0
    Private blnAllowMultiple As Boolean = False
    ''' <summary>
    ''' Converting hides the show combo and the advanced search button in Load.
    ''' </summary>
    Private blnIsConverting As Boolean = False
    ''' <summary>
    ''' Filter mode adds location and department filters and columns; only the purchase-order query
    ''' returns those extra columns.
    ''' </summary>
    Private blnIsFilter As Boolean = False
    ''' <summary>
    ''' Adds a bitInvWorkflowGRV = 1 condition, and only to the purchase-order query.
    ''' </summary>
    Private blnCriteriaWorkflow As Boolean = False
    Private strCurrency As String = ""
    ''' <summary>
    ''' True while Load fills the combos, so their SelectedIndexChanged events don't run RefreshForm
    ''' against a half-built form.
    ''' </summary>
    Private blnFormLoading As Boolean = False

    Friend Enum TypePOPIToFind
        PurchaseOrders = 1
        PurchaseInvoices = 2
        Requisition = 4
        POandRQ = 5
        GRV = 6
        PurchaseReturns = 7
    End Enum

    ''' <summary>
    ''' Only stores the arguments; nothing is read from the database until Load, which copies the
    ''' two dates into the date pickers as the starting range.
    ''' </summary>
    Public Sub New(ToFind As TypePOPIToFind, dteStartDate As Date, dteEndDate As Date, Optional allowMultiple As Boolean = False, Optional IsConverting As Boolean = False, Optional IsFilter As Boolean = False, Optional criteriaWorkflow As Boolean = False, Optional Currency As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.invToFind = ToFind
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate
        blnAllowMultiple = allowMultiple
        blnIsConverting = IsConverting
        blnIsFilter = IsFilter
        blnCriteriaWorkflow = criteriaWorkflow
        strCurrency = Currency

    End Sub

    ''' <summary>
    ''' In filter mode the chosen location and department text are saved to the user settings, and
    ''' Load restores them by exact text match the next time a filter picker opens.
    ''' </summary>
    Private Sub frmPurchasesDocPicker_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If blnIsFilter = True Then
            mSysVariables.PL_UserSettings.GRVLoc = cboLocation.Text
            mSysVariables.PL_UserSettings.GRVDept = cboDepartment.Text
        End If

    End Sub
    ''' <summary>
    ''' Builds the form for the chosen mode: fills the combos, removes the list columns the mode
    ''' doesn't use, and sets the form width and toolbar items. It ends by selecting a sort order,
    ''' which is what runs the first RefreshForm.
    ''' </summary>
    Private Sub frmAcctPicker_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            blnFormLoading = True

            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Index 0 of both combos is the all-entries item; RefreshForm treats SelectedIndex > 0
            ' as a real filter.
            cboLocation.Items.Add("<<ALL Locations>>")        'All

            ' The second column counts all security rows for the location. The third is the
            ' current user's own row from the left join, or an empty string when there is none.
            Dim cmd As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rd.Read()

                    ' A location is listed when it has no security rows at all, or when one of
                    ' them is for this user. Example: a location with 2 security rows, neither for
                    ' this user, gives a count of 2 and an empty name, so it is left out.
                    If CInt(rd(1)) = 0 Or (CInt(rd(1)) > 0 And CStr(rd(2)) <> "") Then
                        cboLocation.Items.Add(CStr(rd(0)))
                    End If
                End While
                rd.Close()
            End Using

            cboDepartment.Items.Add("<<ALL Departments>>")        'All

            If mSystemVariables.PL_DepartmentsEnabled = True Then
                ' Department items are written as number, space, description; RefreshForm splits
                ' on the space to get the number back.
                Dim cmd2 As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments", mSystemVariables.cn)

                Using rd As SqlClient.SqlDataReader = cmd2.ExecuteReader
                    While rd.Read()

                        cboDepartment.Items.Add(CStr(rd(0)) & " " & CStr(rd(1)))
                    End While
                    rd.Close()
                End Using
            Else
                cboDepartment.Visible = False
            End If

            ' Column removal must leave both lists with the same layout as the subitems
            ' RefreshForm adds. That order is vendor number, vendor name, date, document number
            ' and reference. Then come discount, location with department, and vendor invoice
            ' number as the mode needs. The amount is always last.
            If blnIsFilter = True Then
                lvwPurchDocs.Columns.Remove(chVendInvNo)
                lvwPurchDocsCopy.Columns.Remove(chVendInvNoCopy)

                Me.Size = New Size(965, Me.Size.Height)

                ' FindStringExact gives -1 when the saved text isn't in the list; the checks after
                ' the mode setup fall back to index 0 in that case.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(mSysVariables.PL_UserSettings.GRVLoc)
                cboDepartment.SelectedIndex = cboDepartment.FindStringExact(mSysVariables.PL_UserSettings.GRVDept)

            Else

                tsFilter.Visible = False

                lvwPurchDocs.Columns.Remove(chLocation)
                lvwPurchDocs.Columns.Remove(chDepartment)
                lvwPurchDocsCopy.Columns.Remove(chLocationCopy)
                lvwPurchDocsCopy.Columns.Remove(chDepartmentCopy)

                ' Only invoices and returns keep the vendor invoice number column, so the form is
                ' made wider to fit it.
                If invToFind = TypePOPIToFind.PurchaseInvoices Or invToFind = TypePOPIToFind.PurchaseReturns Then
                    Me.Size = New Size(860, Me.Size.Height)
                Else
                    lvwPurchDocs.Columns.Remove(chVendInvNo)
                    lvwPurchDocsCopy.Columns.Remove(chVendInvNoCopy)

                    Me.Size = New Size(790, Me.Size.Height)
                End If

            End If


            ' The vendor label and the first column header use the configured name for vendors.
            tslVend.Text = mSystemVariables.PL_NameVendors & ":"
            ColumnHeader1.Text = mSystemVariables.PL_NameVendors

            dtpStart.Value = dtePickerStartDate
            dtpEnd.Value = dtePickerEndDate
            lblShowQuotes.Visible = False
            tssShowQuotes.Visible = False
            cboShowQuotes.Visible = False
            cboShowQuotes.Items.Clear()

            ' Advanced search is offered for invoices, orders and requisitions, and never while
            ' converting.
            btnAdvancedSearch.Visible = (invToFind = TypePOPIToFind.PurchaseInvoices Or invToFind = TypePOPIToFind.PurchaseOrders Or invToFind = TypePOPIToFind.Requisition) And Not blnIsConverting

            ' For requisitions, orders and GRVs the show combo chooses open documents only (index
            ' 0) or all of them. It is filled and set to index 0 even when hidden during
            ' conversion, so RefreshForm then lists open documents only.
            If invToFind = TypePOPIToFind.Requisition Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True

                Dim Values() As String = {"Open Requisitions Only", "All Requisitions"}

                cboShowQuotes.Items.AddRange(Values)

                If blnIsConverting = False Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If

                cboShowQuotes.SelectedIndex = 0
            ElseIf invToFind = TypePOPIToFind.PurchaseOrders Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True

                Dim Values() As String = {"Open Orders Only", "All Orders"}

                cboShowQuotes.Items.AddRange(Values)

                If blnIsConverting = False Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If

                cboShowQuotes.SelectedIndex = 0
            ElseIf invToFind = TypePOPIToFind.GRV Then
                Dim Values() As String = {"Open GRV's Only", "All GRV's"}

                cboShowQuotes.Items.AddRange(Values)

                If blnIsConverting = False Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If

                cboShowQuotes.SelectedIndex = 0
            ElseIf invToFind = TypePOPIToFind.PurchaseInvoices Or invToFind = TypePOPIToFind.PurchaseReturns Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True
            ElseIf invToFind = TypePOPIToFind.POandRQ Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True
            End If

            ' The discount column is kept only in multiple mode, where ItemChecked compares it
            ' between checked rows. Widths are set by position, after the earlier removals have
            ' fixed the column order.
            If Not blnAllowMultiple Then
                lvwPurchDocs.Columns.Remove(chDiscPerc)
                lvwPurchDocsCopy.Columns.Remove(chDiscPercCopy)
            Else
                lvwPurchDocs.Columns(1).Width = 120   'vendor name
                lvwPurchDocs.Columns(3).Width = 120   'document number
                lvwPurchDocs.Columns(4).Width = 120   'reference
            End If

            ' Checkboxes mark multiple mode, where ItemChecked drives the OK button instead of
            ' SelectedIndexChanged.
            lvwPurchDocs.CheckBoxes = blnAllowMultiple

            If cboLocation.SelectedIndex = -1 Then
                cboLocation.SelectedIndex = 0
            End If

            If cboDepartment.SelectedIndex = -1 Then
                cboDepartment.SelectedIndex = 0
            End If

        Catch ex As Exception

            ' Load errors are reported but the form stays open, and the Finally still clears
            ' blnFormLoading.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)

        Finally
            ' Cleared here so that the sort change after the Try block is allowed to refresh.
            blnFormLoading = False

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try

        End Try

        ' Set after blnFormLoading is cleared, so the SelectedIndexChanged handler runs
        ' RefreshForm. That fills the list for the first time, sorted by document number,
        ' descending.
        cboSort.SelectedIndex = 3

        Me.txtSearch.TextBox.Select()
    End Sub

    ''' <summary>
    ''' Any change of sort, show option, department or location reloads the list from the database,
    ''' which also drops any text search applied to it.
    ''' </summary>
    Private Sub cboSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSort.SelectedIndexChanged, cboShowQuotes.SelectedIndexChanged, cboDepartment.SelectedIndexChanged, cboLocation.SelectedIndexChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from one query. It picks the SQL for the document kind, appends filters
    ''' for bookmarks, vendor and vendor-category security, then an ORDER BY from the sort combo.
    ''' Each row is added to both lists with the same subitems.
    ''' </summary>
    Private Sub RefreshForm()

        If blnFormLoading Then
            Exit Sub
        End If
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            lvwPurchDocs.BeginUpdate()
            ' Both lists are cleared together so the search copy always matches the last query
            ' result.
            lvwPurchDocs.Items.Clear()

            lvwPurchDocsCopy.BeginUpdate()
            lvwPurchDocsCopy.Items.Clear()


            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim sSQL As String = ""


            Select Case invToFind
                Case TypePOPIToFind.PurchaseOrders
                    ' Filter-mode queries return three extra columns after the currency: location,
                    ' department and, at index 11, a location match count used to skip rows.
                    If blnIsFilter = True Then
                        If cboShowQuotes.SelectedIndex = 0 Then 'Open only
                            ' Location is '<MULTIPLE>' when the detail lines use more than one
                            ' location. The last column is 1 when @SQLocation is the '%%' marker,
                            ' otherwise the count of detail lines at that location, or 0 when
                            ' there are none. Example: choosing MAIN for an order whose lines are
                            ' all at another location gives 0, and the row is skipped.
                            sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency, CASE WHEN (SELECT COUNT(Z.strLocation) FROM (SELECT strLocation FROM tblOrderDocPDT WHERE (strOrdPDocID = tblOrderDocP.strOrdPDocID) GROUP BY strLocation) Z) > 1 THEN '<MULTIPLE>' ELSE ISNULL((SELECT strLocation FROM tblOrderDocPDT WHERE (strOrdPDocID = tblOrderDocP.strOrdPDocID) GROUP BY strLocation),'') END AS Location, ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDocP.intDept)),'') AS Department, CASE WHEN @SQLocation = '%%' THEN 1 ELSE ISNULL((SELECT COUNT(strLocation) FROM tblOrderDocPDT WHERE (strOrdPDocID = tblOrderDocP.strOrdPDocID) AND (strLocation = @SQLocation) GROUP BY strLocation),0) END FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        Else 'all
                            sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency, CASE WHEN (SELECT COUNT(Z.strLocation) FROM (SELECT strLocation FROM tblOrderDocPDT WHERE (strOrdPDocID = tblOrderDocP.strOrdPDocID) GROUP BY strLocation) Z) > 1 THEN '<MULTIPLE>' ELSE ISNULL((SELECT strLocation FROM tblOrderDocPDT WHERE (strOrdPDocID = tblOrderDocP.strOrdPDocID) GROUP BY strLocation),'') END AS Location, ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDocP.intDept)),'') AS Department, CASE WHEN @SQLocation = '%%' THEN 1 ELSE ISNULL((SELECT COUNT(strLocation) FROM tblOrderDocPDT WHERE (strOrdPDocID = tblOrderDocP.strOrdPDocID) AND (strLocation = @SQLocation) GROUP BY strLocation),0) END FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        End If

                        ' '%%' is compared with = in the CASE, so it acts only as the
                        ' all-locations marker and not as a wildcard.
                        If cboLocation.SelectedIndex > 0 Then
                            cmd.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
                        Else
                            cmd.Parameters.AddWithValue("@SQLocation", "%%")
                        End If

                        If cboDepartment.SelectedIndex > 0 Then
                            sSQL &= " AND tblOrderDocP.intDept = @SQDept"

                            ' Department text such as '12 Stores' splits to '12', which is sent as
                            ' the integer 12.
                            cmd.Parameters.AddWithValue("@SQDept", CInt(Split(cboDepartment.Text, " ")(0)))
                        End If

                    Else

                        If cboShowQuotes.SelectedIndex = 0 Then 'Open only
                            sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        Else 'all
                            sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        End If
                    End If

                    ' Conditions appended after the date range join with AND. They are added
                    ' before the ORDER BY, so they stay inside the WHERE clause.
                    If blnBookmarks = True Then
                        sSQL &= " AND (bitBookmark = 1)"
                    End If

                    If blnCriteriaWorkflow = True Then
                        sSQL &= " AND (bitInvWorkflowGRV = 1)"
                    End If


                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

                Case TypePOPIToFind.PurchaseInvoices
                    ' When the return-creation setting is 1, invoice IDs starting with DN are left
                    ' out of the invoice list.
                    If mSystemVariables.PL_APCreateReturn = 1 Then
                        sSQL = "SELECT tblInvoiceDocP.strVendName, tblVendors.strVendDesc, tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.strReference, tblInvoiceDocP.decTotal, tblInvoiceDocP.bitIsForeign, tblInvoiceDocP.decTotalF, tblInvoiceDocP.strCurrency, tblInvoiceDocP.strVendInvNo FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE (tblInvoiceDocP.strInvPDocID NOT LIKE 'DN%') AND (tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    Else
                        sSQL = "SELECT tblInvoiceDocP.strVendName, tblVendors.strVendDesc, tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.strReference, tblInvoiceDocP.decTotal, tblInvoiceDocP.bitIsForeign, tblInvoiceDocP.decTotalF, tblInvoiceDocP.strCurrency, tblInvoiceDocP.strVendInvNo FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE (tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End If

                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

                    If blnBookmarks = True Then
                        sSQL &= " AND bitBookmark = 1"
                    End If
                ' Returns use the same invoice query, without the DN exclusion.
                Case TypePOPIToFind.PurchaseReturns
                    sSQL = "SELECT tblInvoiceDocP.strVendName, tblVendors.strVendDesc, tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.strReference, tblInvoiceDocP.decTotal, tblInvoiceDocP.bitIsForeign, tblInvoiceDocP.decTotalF, tblInvoiceDocP.strCurrency, tblInvoiceDocP.strVendInvNo FROM tblInvoiceDocP INNER JOIN tblVendors ON tblInvoiceDocP.strVendName = tblVendors.strVendName WHERE (tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

                    If blnBookmarks = True Then
                        sSQL &= " AND bitBookmark = 1"
                    End If
                ' Requisitions are order documents with intDocType 2, while purchase orders use
                ' intDocType 1.
                Case TypePOPIToFind.Requisition
                    If cboShowQuotes.SelectedIndex = 0 Then 'Open only
                        sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    Else 'all
                        sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End If
                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

                    If blnBookmarks = True Then
                        sSQL &= " AND bitBookmark = 1"
                    End If
                Case TypePOPIToFind.POandRQ
                    ' Lists uncleared order documents of either type for vendors with
                    ' bitInvWorkflowPO set. The discount percentage comes back as column 9 for
                    ' multiple mode.
                    sSQL = "SELECT tblOrderDocP.strVendName, tblVendors.strVendDesc, tblOrderDocP.dteJournalDate, tblOrderDocP.strOrdPDocID, tblOrderDocP.strReference, tblOrderDocP.decTotal, tblOrderDocP.bitIsForeign, tblOrderDocP.decTotalF, tblOrderDocP.strCurrency, tblOrderDocP.decDiscPerc FROM tblOrderDocP INNER JOIN tblVendors ON tblOrderDocP.strVendName = tblVendors.strVendName WHERE (tblOrderDocP.bitCleared = 0) AND (tblOrderDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblVendors.bitInvWorkflowPO = 1)"

                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

                    If blnBookmarks = True Then
                        sSQL &= " AND bitBookmark = 1"
                    End If

                    ' With PO approvals in use, requisitions are dropped and only purchase orders
                    ' remain.
                    If mSystemVariables.blnUsingPOApprovals = True Then
                        sSQL &= " AND (tblOrderDocP.intDocType = 1)"
                    End If
                Case TypePOPIToFind.GRV
                    If cboShowQuotes.SelectedIndex = 0 Then 'Open only
                        ' GRVs come from their own table and also return the discount percentage
                        ' as column 9; the bookmark toggle adds no condition in this case.
                        sSQL = "SELECT tblOrderDocPG.strVendName, tblVendors.strVendDesc, tblOrderDocPG.dteJournalDate, tblOrderDocPG.strOrdPGDocID, tblOrderDocPG.strReference, tblOrderDocPG.decTotal, tblOrderDocPG.bitIsForeign, tblOrderDocPG.decTotalF, tblOrderDocPG.strCurrency, tblOrderDocPG.decDiscPerc FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName WHERE (tblOrderDocPG.bitCleared = 0) AND (tblOrderDocPG.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    Else 'all
                        sSQL = "SELECT tblOrderDocPG.strVendName, tblVendors.strVendDesc, tblOrderDocPG.dteJournalDate, tblOrderDocPG.strOrdPGDocID, tblOrderDocPG.strReference, tblOrderDocPG.decTotal, tblOrderDocPG.bitIsForeign, tblOrderDocPG.decTotalF, tblOrderDocPG.strCurrency, tblOrderDocPG.decDiscPerc FROM tblOrderDocPG INNER JOIN tblVendors ON tblOrderDocPG.strVendName = tblVendors.strVendName WHERE (tblOrderDocPG.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End If
                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

            End Select


            ' The vendor filter is an exact match on vendor number, which the vendor lookup button
            ' fills in.
            If Len(txtVendName.Text) > 0 Then
                sSQL &= " AND (tblVendors.strVendName = @SQVendor)"
                cmd.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            End If

            ' Outside BP tools mode, a vendor shows only when its category has no security rows or
            ' has one for the current user. This is the same rule Load applies to locations.
            If mSystemVariables.MainForm.blnBPToolsMode = False Then

                sSQL &= " AND (tblVendors.strVendCategory IN (SELECT tblVendorCat.strVendCategory FROM tblVendorCat LEFT JOIN tblVendorCatSec ON tblVendorCat.strVendCategory = tblVendorCatSec.strVendCategory WHERE ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblVendorCatSec.strVendCategory) FROM tblVendorCatSec WHERE tblVendorCatSec.strVendCategory = tblVendorCat.strVendCategory), 0) > 0 AND tblVendorCatSec.strUserName = @SQUserName)))"
                cmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If


            ' Sort indexes follow the cboSort item order; case 3 picks the ID column of the table
            ' that the mode queried.
            Select Case cboSort.SelectedIndex
                Case 0 'Vendor Number
                    sSQL &= " ORDER BY tblVendors.strVendName ASC"
                Case 1 'Vendor Name
                    sSQL &= " ORDER BY tblVendors.strVendDesc ASC"
                Case 2 'Date
                    sSQL &= " ORDER BY dteJournalDate DESC"
                Case 3 'Document Number
                    If invToFind = TypePOPIToFind.PurchaseInvoices Then
                        sSQL &= " ORDER BY strInvPDocID DESC"
                    ElseIf invToFind = TypePOPIToFind.GRV Then
                        sSQL &= " ORDER BY strOrdPGDocID DESC"
                    Else
                        sSQL &= " ORDER BY strOrdPDocID DESC"
                    End If
                Case 4 'Vendor invoice number
                    If invToFind = TypePOPIToFind.PurchaseInvoices Then
                        sSQL &= " ORDER BY strVendInvNo ASC"
                    Else
                        sSQL &= " ORDER BY tblVendors.strVendName ASC"
                    End If
                Case 5 'Total Amount
                    sSQL &= " ORDER BY decTotal DESC"
            End Select

            cmd.CommandText = sSQL

            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rd.Read()
                    Dim skip As Boolean = False

                    ' In filter mode, column 11 is the location match count; 0 means the order has
                    ' no lines at the chosen location, so the row is not shown.
                    If blnIsFilter = True Then
                        If CInt(rd(11)) = 0 Then
                            skip = True
                        End If
                    End If

                    If skip = False Then

                        Dim lvItem As ListViewItem = lvwPurchDocs.Items.Add(CStr(rd(0))) 'Vendor Number
                        lvItem.SubItems.Add(CStr(rd(1))) 'Vendor Name
                        lvItem.SubItems.Add(Format(CDate(rd(2)), "SHORT DATE")) 'Date
                        lvItem.SubItems.Add(CStr(rd(3))) 'Document Number
                        lvItem.SubItems.Add(CStr(rd(4))) 'Reference

                        ' Column 9 holds different data per mode: discount in multiple mode,
                        ' location in filter mode, and vendor invoice number for invoices and
                        ' returns. This matches the columns Load kept.
                        If blnAllowMultiple Then
                            lvItem.SubItems.Add(Format(CDec(rd(9)), "#,##0.00")) 'Discount %
                        End If

                        If blnIsFilter = True Then
                            lvItem.SubItems.Add(CStr(rd(9))) 'Location
                            lvItem.SubItems.Add(CStr(rd(10))) 'Department
                        End If

                        If invToFind = TypePOPIToFind.PurchaseInvoices Or invToFind = TypePOPIToFind.PurchaseReturns Then
                            lvItem.SubItems.Add(CStr(rd(9))) 'Vendor invoice number
                        End If

                        ' Foreign documents show decTotalF and others decTotal, both formatted
                        ' with the document's own currency code.
                        If CBool(rd(6)) = False Then
                            lvItem.SubItems.Add(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(CDec(rd(5)), CStr(rd(8)))) 'Amount
                        Else
                            lvItem.SubItems.Add(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(CDec(rd(7)), CStr(rd(8)))) 'Amount
                        End If

                        ' The copy gets identical subitems so that DoSearch can rebuild the
                        ' visible list from it.
                        Dim lvItemCopy As ListViewItem = lvwPurchDocsCopy.Items.Add(CStr(rd(0))) 'Vendor Number
                        lvItemCopy.SubItems.Add(CStr(rd(1))) 'Vendor Name
                        lvItemCopy.SubItems.Add(Format(CDate(rd(2)), "SHORT DATE")) 'Date
                        lvItemCopy.SubItems.Add(CStr(rd(3))) 'Document Number
                        lvItemCopy.SubItems.Add(CStr(rd(4))) 'Reference

                        If blnAllowMultiple Then
                            lvItemCopy.SubItems.Add(Format(CDec(rd(9)), "#,##0.00")) 'Discount %
                        End If


                        If blnIsFilter = True Then
                            lvItemCopy.SubItems.Add(CStr(rd(9))) 'Location
                            lvItemCopy.SubItems.Add(CStr(rd(10))) 'Department
                        End If

                        If invToFind = TypePOPIToFind.PurchaseInvoices Or invToFind = TypePOPIToFind.PurchaseReturns Then
                            lvItemCopy.SubItems.Add(CStr(rd(9))) 'Vendor invoice number
                        End If
                        If CBool(rd(6)) = False Then
                            lvItemCopy.SubItems.Add(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(CDec(rd(5)), CStr(rd(8)))) 'Amount
                        Else
                            lvItemCopy.SubItems.Add(mSystemVariables.oCurrencyFormat.FormatNumberToCurrency(CDec(rd(7)), CStr(rd(8)))) 'Amount
                        End If

                    End If
                End While
                rd.Close()
            End Using

            ' OK stays disabled until a row is selected or checked. Making it visible restores it
            ' after an earlier failed refresh hid it.
            OK_Button.Enabled = False
            OK_Button.Visible = True

            ' In single mode the first row is selected, which fires SelectedIndexChanged, fills
            ' the picked fields and enables OK.
            If lvwPurchDocs.Items.Count > 0 And blnAllowMultiple = False Then
                lvwPurchDocs.Items(0).Selected = True
            End If

        Catch ex As Exception
            ' OK stays hidden until a later refresh succeeds.
            OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Both lists end their update here whether or not the query failed, so they repaint
            ' either way.
            lvwPurchDocs.EndUpdate()
            lvwPurchDocsCopy.EndUpdate()

            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try


    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' A reversed date range is rejected before any query runs.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        RefreshForm()

    End Sub


    Private Sub OK_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK_Button.Click

        ' In single mode, OK with nothing selected closes as Cancel. In multiple mode the dialog
        ' closes with OK, and strPickedDocNumber is taken only when exactly one row is checked.
        If Not blnAllowMultiple Then
            If lvwPurchDocs.SelectedItems.Count = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Return
            End If
        Else
            If lvwPurchDocs.CheckedItems.Count = 1 Then
                strPickedDocNumber = lvwPurchDocs.CheckedItems(0).SubItems(3).Text
            End If
        End If

        Me.DialogResult = DialogResult.OK


        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' Activating a row confirms it the same way as pressing OK.
    ''' </summary>
    Private Sub lvwPurchDocs_ItemActivate(sender As Object, e As EventArgs) Handles lvwPurchDocs.ItemActivate
        OK_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Only single mode uses selection for the result. In multiple mode, selecting a row neither
    ''' fills the picked fields nor enables OK, though deselecting every row still clears them.
    ''' </summary>
    Private Sub lvwPurchDocs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwPurchDocs.SelectedIndexChanged
        If lvwPurchDocs.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedDocNumber = ""
            strPickedVendName = ""
        Else
            If Not blnAllowMultiple Then
                strPickedDocNumber = lvwPurchDocs.SelectedItems(0).SubItems(3).Text
                strPickedVendName = lvwPurchDocs.SelectedItems(0).SubItems(0).Text
                OK_Button.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' The list is filtered again on every change to the search text.
    ''' </summary>
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwPurchDocs from lvwPurchDocsCopy, keeping rows where SearchText appears in any
    ''' column, ignoring case. When SearchText is empty, the search box text is used instead. When
    ''' both are empty it returns at once, and the list keeps its current rows.
    ''' </summary>
    Private Sub DoSearch(Optional SearchText As String = "")

        Dim blnFound As Boolean = False

        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
            Return
        End If

        Dim SearchString As String = ""

        If Len(SearchText) > 0 Then
            SearchString = SearchText
        Else
            SearchString = txtSearch.Text
        End If

        Dim lvwToSearch As ListView = Nothing

        lvwToSearch = lvwPurchDocsCopy

        lvwPurchDocs.BeginUpdate()

        lvwPurchDocs.Items.Clear()

        Try

            For i As Integer = 0 To lvwToSearch.Items.Count - 1
                blnFound = False

                Dim lvItem As ListViewItem = lvwToSearch.Items(i)

                If Len(SearchString) = 0 Then
                    blnFound = True
                Else
                    ' index1 walks the subitems in the order RefreshForm adds them, stepping past
                    ' optional columns only when the mode has them; the last check is the amount.
                    ' Example: an order list in filter mode tests columns 1 to 4, location at 5,
                    ' department at 6 and amount at 7.
                    Dim index1 As Integer = 1

                    If InStr(lvItem.Text, SearchString, CompareMethod.Text) > 0 Then
                        blnFound = True
                    End If

                    If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                        blnFound = True
                    End If

                    index1 += 1
                    If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                        blnFound = True
                    End If
                    index1 += 1
                    If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                        blnFound = True
                    End If
                    index1 += 1
                    If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                        blnFound = True
                    End If

                    index1 += 1

                    If blnAllowMultiple Then
                        If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                            blnFound = True
                        End If
                        index1 += 1
                    End If

                    If blnIsFilter = True Then


                        If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                            blnFound = True
                        End If
                        index1 += 1

                        If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                            blnFound = True
                        End If
                        index1 += 1


                    End If
                    If invToFind = TypePOPIToFind.PurchaseInvoices Or invToFind = TypePOPIToFind.PurchaseReturns Then
                        If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                            blnFound = True
                        End If
                        index1 += 1
                    End If
                    If InStr(lvItem.SubItems(index1).Text, SearchString, CompareMethod.Text) > 0 Then
                        blnFound = True
                    End If

                End If


                If blnFound = True Then
                    Dim lvItem1 As ListViewItem = lvwPurchDocs.Items.Add(lvItem.Text)

                    ' Copies one subitem per visible column; SubItems(0) is the item text, which
                    ' was already passed to Add.
                    For index1 As Integer = 1 To lvwPurchDocs.Columns.Count - 1
                        lvItem1.SubItems.Add(lvItem.SubItems(index1).Text)
                    Next
                End If
            Next
        Catch
        Finally
            ' Selecting the first match fills the picked fields in single mode.
            If lvwPurchDocs.Items.Count > 0 Then
                lvwPurchDocs.Items(0).Selected = True
            End If
            lvwPurchDocs.EndUpdate()

        End Try

    End Sub

    Private Sub btnVendLookup_Click(sender As Object, e As EventArgs) Handles btnVendLookup.Click

        ' Opens the vendor picker; on OK the picked vendor number becomes the exact vendor filter
        ' and the list reloads.
        Dim frmPick As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
        Dim result As DialogResult

        result = frmPick.ShowDialog(Me)

        If result = DialogResult.OK Then

            txtVendName.Text = frmPick.strVendNumberPicked

            RefreshForm()
        End If

    End Sub


    ''' <summary>
    ''' Each click switches between all documents and bookmarked documents only, then reloads.
    ''' </summary>
    Private Sub btnBookmarks_Click(sender As Object, e As EventArgs) Handles btnBookmarks.Click

        If blnBookmarks = False Then
            blnBookmarks = True
        Else
            blnBookmarks = False
        End If

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Keeps multiple mode to one vendor and one discount percentage. The first checked row sets
    ''' both, and a later check that differs in either shows a message and is undone.
    ''' </summary>
    Private Sub lvwPurchDocs_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwPurchDocs.ItemChecked


        If lvwPurchDocs.CheckedItems.Count = 1 Then
            strFirstSelectedVendor = lvwPurchDocs.CheckedItems(0).Text
            If blnAllowMultiple = True Then
                ' The discount is read from subitem 5, the column that Load keeps only in multiple
                ' mode.
                decFirstSelectedDiscPerc = CDec(lvwPurchDocs.CheckedItems(0).SubItems(5).Text)
            Else
                decFirstSelectedDiscPerc = 0
            End If

        ElseIf lvwPurchDocs.CheckedItems.Count = 0 Then
            strFirstSelectedVendor = ""
            decFirstSelectedDiscPerc = 0
        End If

        ' Example: the first checked row is vendor V001 at 5.00. Checking a V002 row fails the
        ' vendor test, and checking a V001 row at 2.50 fails the discount test. Unchecking the row
        ' raises this event again with the lower count.
        If lvwPurchDocs.CheckedItems.Count > 1 Then
            If e.Item.Text <> strFirstSelectedVendor AndAlso e.Item.Checked = True Then
                If invToFind = TypePOPIToFind.POandRQ Then
                    MessageBox.Show(String.Format("Only Purchase Documents Belonging To The Same {0} Can Be Selected.", mSystemVariables.PL_NameVendors), String.Format("Single {0}s Only", mSystemVariables.PL_NameVendors), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(String.Format("Only GRVs Belonging To The Same {0} Can Be Selected.", mSystemVariables.PL_NameVendors), String.Format("Single {0}s Only", mSystemVariables.PL_NameVendors), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                e.Item.Checked = False
            ElseIf blnAllowMultiple AndAlso CDbl(e.Item.SubItems(5).Text) <> CDbl(decFirstSelectedDiscPerc) AndAlso e.Item.Checked = True Then
                If invToFind = TypePOPIToFind.POandRQ Then
                    MessageBox.Show(String.Format("Only Purchase Documents Belonging To The Same {0} May Be Selected.", "Overall Discount Percentage"), String.Format("Single {0}s Only", "Overall Discount Percentage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(String.Format("Only GRVs Belonging To The Same {0} May Be Selected.", "Overall Discount Percentage"), String.Format("Single {0}s Only", "Overall Discount Percentage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If


                e.Item.Checked = False
            End If
        End If

        ' OK follows whether any row is checked, counted after a rejected check has been undone.
        OK_Button.Enabled = (lvwPurchDocs.CheckedItems.Count > 0)


    End Sub

    Private Sub btnAdvancedSearch_Click(sender As Object, e As EventArgs) Handles btnAdvancedSearch.Click

        ' The advanced search receives the current search text, date range, show option and
        ' document kind.
        Dim frmSearch As New frmDocumentAdvSearch(txtSearch.Text, frmDocumentAdvSearch.ModuleType.AP, dtpStart.Value, dtpEnd.Value, cboShowQuotes.SelectedIndex, frmDocumentAdvSearch.SalesType.Invoices, invToFind)
        Dim result As DialogResult

        result = frmSearch.ShowDialog(Me)

        If result = DialogResult.OK Then

            ' Only the first selected result is used: its first column text becomes the search
            ' text applied to the current list.
            If frmSearch.lvwMaster.SelectedItems.Count = 0 Then Exit Sub

            DoSearch(frmSearch.lvwMaster.SelectedItems(0).Text)

        End If

    End Sub

End Class
End Namespace
