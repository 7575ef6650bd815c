' Copies the user selected in lvwUsers into a new login through a frmUserEditAdmin dialog, then
' saves it. The first two phases each open the shared connection cn and close it in their own
' Finally. The first loads the source user's BI view and cube rights into lvwBI. The second fills
' the dialog's lookup lists. Next, the source cUser's settings are copied onto the dialog's
' controls. After OK, a new cUser is built from those controls, added through clUsers, and its
' cube and GL security rows are inserted under one transaction. A failed save removes the
' committed user rows and reopens the dialog at CheckID.
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports Palladium.BackOffice.Admin.UserMgt
Imports PalLogging
Imports RennoLia
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports System.Data.SqlClient
Imports System.Windows.Forms.ListViewItem

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserMgr
    Inherits System.Windows.Forms.Form

    'button that handles when you want to copy the current user and use it as a basis for another user
    Private Sub btnCopyUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyUser.Click
        'check that thee is a user selected for copying
        If lvwUsers.SelectedItems.Count = 0 Then Exit Sub

        'create a dialog iinstance and load all users lists, etc.
        Dim dlgNew As New frmUserEditAdmin
        'begin loading
        Try
            ' cn is shared by the form. Each phase opens it only when it is not already open and
            ' closes it in its own Finally, so no phase leaves it open for the next one.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' blnBusyLoading is set on the dialog before any item is added and reset in the
            ' Finally, so it returns to False even when a query fails.
            dlgNew.blnBusyLoading = True
            ' BeginUpdate is matched by EndUpdate in the Finally, so the list is not left frozen
            ' after an error. Clearing first means lvwBI holds only the rows loaded here.
            dlgNew.lvwBI.BeginUpdate()
            dlgNew.lvwBI.Items.Clear()

            'get information allowed for user
            Dim objCommand As New SqlCommand("SELECT tblCubeViews.strViewName, tblCubeViews.strDesc, tblCubeViews.bitCustomView, " & _
                                             "ISNULL(tblUsersCubes.blnIsAvailable, 0) [blnIsAvailable] " & _
                                             "FROM tblCubeViews LEFT JOIN tblUsersCubes ON tblUsersCubes.strCubeName = tblCubeViews.strViewName " & _
                                             "AND tblUsersCubes.strUserName = @SQstrUserName " & _
                                             "ORDER BY tblCubeViews.strViewName", cn)
            ' The parameter is the selected user's login, so the checked states carried into lvwBI
            ' are the source user's rights. The LEFT JOIN keeps every view, and ISNULL turns a
            ' missing rights row into 0.
            objCommand.Parameters.AddWithValue("@SQstrUserName", lvwUsers.SelectedItems(0).Text)
            Dim objRes As New DataTable
            Dim objDA As New SqlDataAdapter(objCommand)
            ' The views are read fully into a DataTable first, so no reader is open on cn when the
            ' per-view cube query below runs its own reader on the same connection. Without
            ' multiple active result sets, a SqlConnection allows only one open reader.
            objDA.Fill(objRes)
            objDA.Dispose()
            'loop through them and load data
            For Each objRow As DataRow In objRes.Rows
                'create the view items
                Dim objNewViewLVI As New ListViewItem
                ' Column 0 is strViewName and column 1 is strDesc, which becomes the first
                ' subitem. These indexes rely on the column order of the SELECT above.
                objNewViewLVI.Text = objRow(0).ToString
                objNewViewLVI.SubItems.Add(objRow(1).ToString)
                ' Column 3 is the ISNULL result, so a view with no tblUsersCubes row for the
                ' source user comes in unchecked.
                objNewViewLVI.Checked = Convert.ToBoolean(objRow(3))

                'add to the appropriate group
                If Not Convert.ToBoolean(objRow(2)) Then
                    ' Group 0 takes views whose bitCustomView is False and group 1 takes the
                    ' custom ones. lvwBI needs at least two groups or this indexer throws.
                    objNewViewLVI.Group = dlgNew.lvwBI.Groups(0)
                Else
                    objNewViewLVI.Group = dlgNew.lvwBI.Groups(1)
                End If
                ' Each view row is added before its cubes, so every cube item follows its own view
                ' in insertion order.
                dlgNew.lvwBI.Items.Add(objNewViewLVI)

                'create the cubes items
                Dim objNewCubeLVI As ListViewItem
                ' Runs once per view. It filters tblCubes by that view's name and joins the source
                ' user's tblUsersCubeViews rows. A view with no cubes adds nothing.
                Dim objComm As New SqlCommand("SELECT tblCubes.strCubeName, tblCubes.bitCustomCube, ISNULL(tblUsersCubeViews.blnIsAvailable, 0) [blnIsAvailable] " & _
                                              "FROM tblCubes LEFT JOIN tblUsersCubeViews ON tblUsersCubeViews.strCubeName = tblCubes.strCubeName " & _
                                              "AND tblUsersCubeViews.strUserName = @SQstrUserName WHERE tblCubes.strViewName = @SQstrViewName " & _
                                              "ORDER BY tblCubes.strViewName", cn)
                objComm.Parameters.AddWithValue("@SQstrUserName", lvwUsers.SelectedItems(0).Text)
                ' The view name comes from the buffered outer row, and the same value is stored in
                ' each cube item's Tag.
                objComm.Parameters.AddWithValue("@SQstrViewName", objRow(0).ToString)
                'add parameters of the cube name to match it's view
                Using objRes2 As SqlDataReader = objComm.ExecuteReader
                    ' A live reader is allowed here because the outer rows are already buffered in
                    ' objRes and no other reader is open.
                    While objRes2.Read()
                        objNewCubeLVI = New ListViewItem
                        ' #CURRENCY# in a stored cube name is shown as the home currency symbol
                        ' plus a space. With symbol R, 'Sales #CURRENCY#Total' displays as 'Sales
                        ' R Total', and the save step turns ' R ' back into ' #CURRENCY#'.
                        objNewCubeLVI.Text = objRes2(0).ToString.Replace("#CURRENCY#", PL_HomeCurrencySymbol & " ")
                        ' Column 2 is the ISNULL availability, so a cube with no row for the
                        ' source user stays unchecked.
                        objNewCubeLVI.Checked = Convert.ToBoolean(objRes2(2))
                        ' Tag holds the parent view name, which the save step writes as
                        ' strViewName for this cube.
                        objNewCubeLVI.Tag = objRow(0).ToString
                        'add to the appropriate group
                        If Not Convert.ToBoolean(objRow(2)) Then
                            ' The group follows the parent view's bitCustomView (objRow(2)), not
                            ' the cube's own bitCustomCube column, so a cube always lands in its
                            ' view's group.
                            objNewCubeLVI.Group = dlgNew.lvwBI.Groups(0)
                        Else
                            objNewCubeLVI.Group = dlgNew.lvwBI.Groups(1)
                        End If
                        ' IndentCount 1 marks a cube item and 0 marks a view item. The save loop
                        ' picks the target table from this value, so it must stay 0 or 1.
                        objNewCubeLVI.IndentCount = 1
                        dlgNew.lvwBI.Items.Add(objNewCubeLVI)
                    End While
                    objRes2.Close()
                End Using
            Next
        Catch ex As Exception
            ' The error is shown but the handler carries on. Clearing lvwBI drops any half-loaded
            ' list, so a failed load copies no BI rights at all.
            ErrorDialog.Show(ex, Me)
            dlgNew.lvwBI.Items.Clear()
        Finally
            dlgNew.lvwBI.EndUpdate()
            dlgNew.blnBusyLoading = False
            Try
                ' Close errors are swallowed so the Finally itself never throws over the original
                ' error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'get data fields for the dialog
        Try
            'get all the segments available
            FillSegments(dlgNew)

            'open a connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'SEGMENTATION
            'AR Invoice
            Dim blnARDefSPToAsk As Boolean = False
            ' These flags start False, so if tblCoOpts has no row the tooltips below are still
            ' set.
            Dim blnARDefDeptToAsk As Boolean = False
            Dim blnAPDefDeptToAsk As Boolean = False

            ' tblCoOpts is read with no filter, so with several rows the last one read wins. The
            ' implicit Boolean conversions throw on a NULL, which sends control to this phase's
            ' Catch.
            Dim objCoOptsCmd As New SqlCommand("SELECT bitARDefSP, bitARDefDept, bitAPDefDept FROM tblCoOpts", cn)
            Using objCoOPts As SqlDataReader = objCoOptsCmd.ExecuteReader
                While objCoOPts.Read
                    blnARDefSPToAsk = objCoOPts(0)
                    blnARDefDeptToAsk = objCoOPts(1)
                    blnAPDefDeptToAsk = objCoOPts(2)
                End While
                objCoOPts.Close()
            End Using

            'inventory locations
            Dim objCommand2 As New SqlCommand("SELECT tblInvLoc.strLocName, tblInvLoc.bitDefault, " & _
                                              "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec " & _
                                              "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
                                              "ISNULL(tblInvLocSec.strUserName,'') " & _
                                              "FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                              "AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)
            ' This parameter is the signed-in user (PL_oCurrentUser), not the source user, so the
            ' locations offered depend on who makes the copy. The subquery counts all security
            ' rows per location, and the join brings the signed-in user's own row if one exists.
            ' Only intType 0 locations are listed.
            objCommand2.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
            Using objRes As SqlDataReader = objCommand2.ExecuteReader
                While objRes.Read
                    'if there are no security settings OR current user has access
                    If CInt(objRes(2)) = 0 Or (CInt(objRes(2)) > 0 And CStr(objRes(3)) <> "") Or _
                    MainForm.blnBPToolsMode Then
                        ' A location is listed when it has no security rows, when the signed-in
                        ' user has a row, or in BP tools mode. Example: a location with 2 security
                        ' rows, none for this user, gives count 2 and an empty name, so it is
                        ' skipped unless blnBPToolsMode is set. Add returns the new index, which
                        ' selects the default; the source user's location replaces that choice in
                        ' the next phase.
                        Dim intallowedLocationsLoc As Integer = dlgNew.cboLocation.Items.Add(CStr(objRes(0)))
                        'remove and add if default
                        If CBool(objRes(1)) Then dlgNew.cboLocation.SelectedIndex = intallowedLocationsLoc
                    End If
                End While
                objRes.Close()
            End Using

            ' The source user's GL security rows tick matching entries already in lvwGLSecurity.
            ' This query adds no items, so a GL number with no list entry is ignored.
            Dim objCmd1 As New SqlCommand("SELECT intGLNumber FROM tblAccountsSec WHERE strUserName = @SQUserName", cn)
            objCmd1.Parameters.AddWithValue("@SQUserName", lvwUsers.SelectedItems(0).Text)
            Using objRes1 As SqlDataReader = objCmd1.ExecuteReader
                Dim strGLNumber As String
                While objRes1.Read
                    ' CStr turns intGLNumber into text so it can be compared with each item's
                    ' Text.
                    strGLNumber = CStr(objRes1(0))
                    For Each objItm As ListViewItem In dlgNew.lvwGLSecurity.Items
                        ' CompareMethod.Text compares without regard to case. Each row scans the
                        ' whole list, so the cost grows with rows times items.
                        If StrComp(strGLNumber, objItm.Text, CompareMethod.Text) = 0 Then objItm.Checked = True
                    Next
                End While
                objRes1.Close()
            End Using

            ' '- None -' is added first, so index 0 always means no default sales person; both the
            ' load and the save treat index 0 that way.
            dlgNew.cboSalesPerson.Items.Add("- None -")
            'fill combo sales persons
            Dim comm As New SqlCommand("SELECT strSalesName FROM tblSalesPersons " & _
                                       "WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            ' Only active persons who are not workshop technicians are listed, ordered by name.
            Using rs As SqlDataReader = comm.ExecuteReader
                While rs.Read
                    dlgNew.cboSalesPerson.Items.Add(CStr(rs(0)))
                End While
                rs.Close()
            End Using
            ' The combo starts on '- None -' until the source user's value is applied in the next
            ' phase.
            dlgNew.cboSalesPerson.SelectedIndex = 0
            ' The tooltip is set only when tblCoOpts' bitARDefSP is False, and its text ends with
            ' PL_NameCustomer.
            If blnARDefSPToAsk = False Then dlgNew.ToolTip1.SetToolTip(dlgNew.gbxDefSP, "Default Sales Person is Set to Assign by " & PL_NameCustomer)

            'fill department combos
            dlgNew.cboARDefDept.Items.Add("- None -")
            ' Both department combos get the same '- None -' entry at index 0, matching the index
            ' 0 checks on load and save.
            dlgNew.cboAPDefDept.Items.Add("- None -")
            dlgNew.cboARDefDept.SelectedIndex = 0
            dlgNew.cboAPDefDept.SelectedIndex = 0
            ' Only rows with bitInactive = 0 are read. There is no ORDER BY, so list order is
            ' whatever the server returns.
            Dim comm2 As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments " & _
                                        "WHERE bitInactive = 0", cn)
            Using rs As SqlDataReader = comm2.ExecuteReader
                While rs.Read
                    ' Item text is the department number, a space, then the description. Later
                    ' code reads the number back with CInt of the text up to the first space. For
                    ' example, "1001 Admin" gives 1001 and "12 Sales" gives 12.
                    dlgNew.cboARDefDept.Items.Add(CStr(rs(0)) & " " & CStr(rs(1)))
                    ' The AP combo receives exactly the AR entries, so both combos share the same
                    ' indexes.
                    dlgNew.cboAPDefDept.Items.Add(CStr(rs(0)) & " " & CStr(rs(1)))
                End While
                rs.Close()
            End Using
            ' Hiding the group boxes does not empty the combos; they are still filled and still
            ' receive the source user's departments below, so those values are carried into the
            ' copy.
            If PL_DepartmentsEnabled = False Then
                dlgNew.gbxARDefDept.Visible = False
                dlgNew.gbxAPDefDept.Visible = False
            Else
                ' The AR tooltip uses PL_NameCustomer and the AP tooltip uses PL_NameVendors; each
                ' is set only when its own tblCoOpts flag is False.
                If blnARDefDeptToAsk = False Then dlgNew.ToolTip1.SetToolTip(dlgNew.gbxARDefDept, "Default Department is Set to Assign by " & PL_NameCustomer)
                If blnAPDefDeptToAsk = False Then dlgNew.ToolTip1.SetToolTip(dlgNew.gbxAPDefDept, "Default Department is Set to Assign by " & PL_NameVendors)
            End If
            ' Both combos go back to '- None -' before the source user's departments are applied
            ' in the next phase.
            dlgNew.cboARDefDept.SelectedIndex = 0
            dlgNew.cboAPDefDept.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' On error the GL list is cleared, so no partly ticked GL rights are carried over; the
            ' handler still goes on to the next phase.
            dlgNew.lvwGLSecurity.Items.Clear()
        Finally
            dlgNew.lvwCoHist.EndUpdate()
            Try
                ' The connection is closed before the cUser phase, which does not use cn again
                ' until the save step.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'pass in all the current user settings to the new dialog box instance
        Try
            ' This clUsers instance is kept and used at save time to Add the new user.
            Dim objUsersCollection As New clUsers
            ' The source cUser is looked up by the selected item's text, the same login bound in
            ' the queries above.
            Dim objUser As cUser = objUsersCollection.Item(lvwUsers.SelectedItems(0).Text)

            'other tab
            With dlgNew
                .chkIsAdministrator.Checked = objUser.IsAdmin
                ' FindStringExact returns -1 when the stored location is not among those listed,
                ' and SelectedIndex -1 leaves the combo with nothing selected.
                .cboLocation.SelectedIndex = .cboLocation.FindStringExact(objUser.DefaultInvLocation)

                'ar invoice sales Person
                If objUser.ARDefaultSalesPerson.Length = 0 Then
                    ' An empty stored sales person maps to the '- None -' entry.
                    .cboSalesPerson.SelectedIndex = 0
                Else
                    ' A stored name that is not listed, such as an inactive person or a
                    ' technician, gives -1 and clears the selection.
                    .cboSalesPerson.SelectedIndex = .cboSalesPerson.FindStringExact(objUser.ARDefaultSalesPerson)
                End If
                'default AR Department
                If objUser.ARDefaultDepartment.Length = 0 Then
                    .cboARDefDept.SelectedIndex = 0
                Else
                    ' The search starts at 1 to skip '- None -' and matches on the number before
                    ' the first space. With ARDefaultDepartment '12' and items '1001 Admin' and
                    ' '12 Sales', only '12 Sales' matches. The loop never exits early, so the last
                    ' match wins. A non-numeric stored value makes CInt throw into the outer
                    ' Catch, and the dialog is then never shown.
                    For intARDefDeptIndex As Integer = 1 To .cboARDefDept.Items.Count - 1
                        If CInt(Split(CStr(.cboARDefDept.Items(intARDefDeptIndex)), " ")(0)) = CInt(objUser.ARDefaultDepartment) Then
                            .cboARDefDept.SelectedIndex = intARDefDeptIndex
                        End If
                    Next
                End If
                'default AP department
                If objUser.APDefaultDepartment.Length = 0 Then
                    .cboAPDefDept.SelectedIndex = 0
                Else
                    ' Same number match over the AP combo. If nothing matches, the '- None -' set
                    ' in the previous phase stays selected.
                    For intAPDefDeptIndex As Integer = 1 To .cboAPDefDept.Items.Count - 1
                        If CInt(Split(CStr(.cboAPDefDept.Items(intAPDefDeptIndex)), " ")(0)) = CInt(objUser.APDefaultDepartment) Then
                            .cboAPDefDept.SelectedIndex = intAPDefDeptIndex
                        End If
                    Next
                End If
            End With

            'sub which gets or sets user access rights
            SetorGetUserAccessRights(False, objUser, dlgNew)

            'SEGMENTATION
            If objUser.IsAdmin = False Then dlgNew.lvwBI.Enabled = objUser.BITab

            'reports - general ledger
            dlgNew.lvwReports.Items(0).Checked = objUser.GLLR
            ' Report rights map to fixed positions in lvwReports, and the save block reads the
            ' same positions back. Adding or moving a list item means updating both blocks.
            dlgNew.lvwReports.Items(1).Checked = objUser.GLLRFin
            dlgNew.lvwReports.Items(2).Checked = objUser.GLLRFinBalSheetStd
            dlgNew.lvwReports.Items(3).Checked = objUser.GLLRFinBalSheetComp
            dlgNew.lvwReports.Items(4).Checked = objUser.GLLRFinIncomeStd
            dlgNew.lvwReports.Items(5).Checked = objUser.GLLRFinIncomeComp
            dlgNew.lvwReports.Items(6).Checked = objUser.GLLRFinIncomeMulti
            dlgNew.lvwReports.Items(7).Checked = objUser.GLLRFinIncomeGP
            dlgNew.lvwReports.Items(8).Checked = objUser.GLLRFinIncomeMini
            dlgNew.lvwReports.Items(9).Checked = objUser.GLLRFinTrialBal
            dlgNew.lvwReports.Items(10).Checked = objUser.GLLRFinPerMovement
            dlgNew.lvwReports.Items(11).Checked = objUser.GLLRFinMultiCompany
            dlgNew.lvwReports.Items(12).Checked = objUser.GLLRTran
            dlgNew.lvwReports.Items(13).Checked = objUser.GLLRTranLedger
            dlgNew.lvwReports.Items(14).Checked = objUser.GLLRTranEntryType
            dlgNew.lvwReports.Items(15).Checked = objUser.GLLRTranCashBook
            dlgNew.lvwReports.Items(16).Checked = objUser.GLLRTranTax
            dlgNew.lvwReports.Items(17).Checked = objUser.GLLRTranDocTran
            dlgNew.lvwReports.Items(18).Checked = objUser.GLLRBudgets
            dlgNew.lvwReports.Items(19).Checked = objUser.GLLRBudgetsAmounts
            dlgNew.lvwReports.Items(20).Checked = objUser.GLLRBudgetsCompIncome
            dlgNew.lvwReports.Items(21).Checked = objUser.GLLRBudgetsCompIncomeF
            dlgNew.lvwReports.Items(22).Checked = objUser.GLLRBudgetsCompBalSheet
            dlgNew.lvwReports.Items(23).Checked = objUser.GLLRDept
            dlgNew.lvwReports.Items(24).Checked = objUser.GLLRDeptBalSheetStd
            dlgNew.lvwReports.Items(25).Checked = objUser.GLLRDeptIncomeStd
            dlgNew.lvwReports.Items(26).Checked = objUser.GLLRDeptIncomeComp
            dlgNew.lvwReports.Items(27).Checked = objUser.GLLRDeptTrialBal
            dlgNew.lvwReports.Items(28).Checked = objUser.GLLRDeptLedger
            dlgNew.lvwReports.Items(29).Checked = objUser.GLLRDeptBudgetAmounts
            dlgNew.lvwReports.Items(30).Checked = objUser.GLLRDeptCompIncome
            dlgNew.lvwReports.Items(31).Checked = objUser.GLLRContracts
            dlgNew.lvwReports.Items(32).Checked = objUser.GLLRContractsMonthly
            dlgNew.lvwReports.Items(33).Checked = objUser.GLLRContractsIncomeStatement
            dlgNew.lvwReports.Items(34).Checked = objUser.GLLRLists
            dlgNew.lvwReports.Items(35).Checked = objUser.GLLRListsAccounts
            dlgNew.lvwReports.Items(36).Checked = objUser.GLLRListsAccountSets
            dlgNew.lvwReports.Items(37).Checked = objUser.GLLRListsJournalCodes
            dlgNew.lvwReports.Items(38).Checked = objUser.GLCR
            dlgNew.lvwReports.Items(39).Checked = objUser.GLCRFin
            dlgNew.lvwReports.Items(40).Checked = objUser.GLCRFinIncome
            dlgNew.lvwReports.Items(41).Checked = objUser.GLCRFinIncomeMulti
            dlgNew.lvwReports.Items(42).Checked = objUser.GLCRTran
            dlgNew.lvwReports.Items(43).Checked = objUser.GLCRTranAlloc
            dlgNew.lvwReports.Items(44).Checked = objUser.GLCRTranAllocMissing
            dlgNew.lvwReports.Items(45).Checked = objUser.GLCRBudget
            dlgNew.lvwReports.Items(46).Checked = objUser.GLCRBudgetCompBudget
            dlgNew.lvwReports.Items(47).Checked = objUser.GLCRLists
            dlgNew.lvwReports.Items(48).Checked = objUser.GLCRListsProfitCenters
            dlgNew.lvwReports.Items(49).Checked = objUser.GLJournalReports
            dlgNew.lvwReports.Items(50).Checked = objUser.GLTransactionReports
            'reports - accounts payable
            dlgNew.lvwReports.Items(51).Checked = objUser.APPRFin
            dlgNew.lvwReports.Items(52).Checked = objUser.APPRFinVendorAged
            dlgNew.lvwReports.Items(53).Checked = objUser.APPRTran
            dlgNew.lvwReports.Items(54).Checked = objUser.APPRTranVendorPurchases
            dlgNew.lvwReports.Items(55).Checked = objUser.APPRTranInvoiceDocs
            dlgNew.lvwReports.Items(56).Checked = objUser.APPRTranPendingPurchaseOrders
            dlgNew.lvwReports.Items(57).Checked = objUser.APPRTranPendingPurchaseReq
            dlgNew.lvwReports.Items(58).Checked = objUser.APPRTranVendorTran
            ' APETIMSPurchasesTrans sits at position 188, after the manufacturing items, though it
            ' is set between 58 and 59 here. lvwReports needs at least 189 items or this line
            ' throws.
            dlgNew.lvwReports.Items(188).Checked = objUser.APETIMSPurchasesTrans
            dlgNew.lvwReports.Items(59).Checked = objUser.APPRPendingPayments
            dlgNew.lvwReports.Items(60).Checked = objUser.APPRTranVendAccrual
            dlgNew.lvwReports.Items(61).Checked = objUser.APPRTranBulkRFQ
            dlgNew.lvwReports.Items(62).Checked = objUser.APPRTranPurchaseTargets
            dlgNew.lvwReports.Items(63).Checked = objUser.APBudgetAnalysis
            dlgNew.lvwReports.Items(64).Checked = objUser.APPRLists
            dlgNew.lvwReports.Items(65).Checked = objUser.APPRListsVendors
            dlgNew.lvwReports.Items(66).Checked = objUser.APPRListsContacts
            'reports - accounts receivable
            dlgNew.lvwReports.Items(67).Checked = objUser.APTransactionsReports
            ' Positions 67 and 68 still hold AP properties; the AR properties start at 69.
            dlgNew.lvwReports.Items(68).Checked = objUser.APPaymentsReports
            dlgNew.lvwReports.Items(69).Checked = objUser.ARRRFin
            dlgNew.lvwReports.Items(70).Checked = objUser.ARRRFinCustAged
            dlgNew.lvwReports.Items(71).Checked = objUser.ARRRFinCallSheet
            dlgNew.lvwReports.Items(72).Checked = objUser.ARRRFinCustStatements
            dlgNew.lvwReports.Items(73).Checked = objUser.ARRRFinSalesStatements
            dlgNew.lvwReports.Items(74).Checked = objUser.ARRRFinOrderStatement
            dlgNew.lvwReports.Items(75).Checked = objUser.ARRRFinInvoiceGP
            dlgNew.lvwReports.Items(76).Checked = objUser.ARRRFinCustProfiability
            dlgNew.lvwReports.Items(77).Checked = objUser.ARRRFinCustSalesTargets
            dlgNew.lvwReports.Items(78).Checked = objUser.ARRRFinCustSalesTrends
            dlgNew.lvwReports.Items(79).Checked = objUser.ARRRFinSPPerf
            dlgNew.lvwReports.Items(80).Checked = objUser.ARRRFinSPTargets
            dlgNew.lvwReports.Items(81).Checked = objUser.ARRRTran
            dlgNew.lvwReports.Items(82).Checked = objUser.ARRRTranCustSales
            dlgNew.lvwReports.Items(83).Checked = objUser.ARRRTranSalesSummary
            dlgNew.lvwReports.Items(84).Checked = objUser.ARRRTranSPSales
            dlgNew.lvwReports.Items(85).Checked = objUser.ARRRTranSPMissing
            dlgNew.lvwReports.Items(86).Checked = objUser.ARRRTranInvoiceDocs
            dlgNew.lvwReports.Items(87).Checked = objUser.ARRRTranCashUp
            dlgNew.lvwReports.Items(88).Checked = objUser.ARRRTranPendingSalesOrders
            dlgNew.lvwReports.Items(89).Checked = objUser.ARRRTranCancelSalesDocs
            dlgNew.lvwReports.Items(90).Checked = objUser.ARRRTranClosedSalesOrders
            dlgNew.lvwReports.Items(91).Checked = objUser.ARRRTranCredits
            dlgNew.lvwReports.Items(92).Checked = objUser.ARRRTranCustTran
            dlgNew.lvwReports.Items(93).Checked = objUser.ARRRTranOpenQuotes
            dlgNew.lvwReports.Items(94).Checked = objUser.ARRRTranMatrixTypeChangeLog
            dlgNew.lvwReports.Items(95).Checked = objUser.ARRRTranCustAccrual
            dlgNew.lvwReports.Items(96).Checked = objUser.ARRRTranRecurringInvoice
            dlgNew.lvwReports.Items(97).Checked = objUser.ARRRTranContractExpiry
            dlgNew.lvwReports.Items(98).Checked = objUser.ARRRTranContractReconciliation
            dlgNew.lvwReports.Items(99).Checked = objUser.ARRRLists
            dlgNew.lvwReports.Items(100).Checked = objUser.ARRRListsPricelist
            dlgNew.lvwReports.Items(101).Checked = objUser.ARRRListsCustomers
            dlgNew.lvwReports.Items(102).Checked = objUser.ARRRListsSalesPersons
            dlgNew.lvwReports.Items(103).Checked = objUser.ARRRListsContactsList
            dlgNew.lvwReports.Items(104).Checked = objUser.ARTransactionsReports
            dlgNew.lvwReports.Items(105).Checked = objUser.ARReceiptsReports
            'reports - inventory reports
            dlgNew.lvwReports.Items(106).Checked = objUser.IRFin
            dlgNew.lvwReports.Items(107).Checked = objUser.IRFinInvAged
            dlgNew.lvwReports.Items(108).Checked = objUser.IRFinInvValuation
            dlgNew.lvwReports.Items(109).Checked = objUser.IRFinLocSum
            dlgNew.lvwReports.Items(110).Checked = objUser.IRFinInvLoc
            dlgNew.lvwReports.Items(111).Checked = objUser.IRFinInvBin
            dlgNew.lvwReports.Items(112).Checked = objUser.IRFinQuantity
            dlgNew.lvwReports.Items(113).Checked = objUser.IRFinQuantityLoc
            dlgNew.lvwReports.Items(114).Checked = objUser.IRFinInvSalesTargets
            dlgNew.lvwReports.Items(115).Checked = objUser.IRFinInvCostAnalysis
            dlgNew.lvwReports.Items(116).Checked = objUser.IRTran
            dlgNew.lvwReports.Items(117).Checked = objUser.IRTranInvSales
            dlgNew.lvwReports.Items(118).Checked = objUser.IRTranInvTran
            dlgNew.lvwReports.Items(119).Checked = objUser.IRTranInvLedger
            dlgNew.lvwReports.Items(120).Checked = objUser.IRTranInvLedgerLoc
            dlgNew.lvwReports.Items(121).Checked = objUser.IRTranInvEfficiency
            dlgNew.lvwReports.Items(122).Checked = objUser.IRTranNegInvCorrections
            dlgNew.lvwReports.Items(123).Checked = objUser.IRTranPricelistChangeLog
            dlgNew.lvwReports.Items(124).Checked = objUser.IRTranSegInvMovement
            dlgNew.lvwReports.Items(125).Checked = objUser.IRTranSegInvSales
            dlgNew.lvwReports.Items(126).Checked = objUser.IRTranSerializedItemTracking
            dlgNew.lvwReports.Items(127).Checked = objUser.IRTranLotNumMovement
            dlgNew.lvwReports.Items(128).Checked = objUser.IRListsAdjustments
            dlgNew.lvwReports.Items(129).Checked = objUser.IRListsInvIntReq
            dlgNew.lvwReports.Items(130).Checked = objUser.IRTranBillOfMaterials
            dlgNew.lvwReports.Items(131).Checked = objUser.IRRepackaging
            dlgNew.lvwReports.Items(132).Checked = objUser.IRLists
            dlgNew.lvwReports.Items(133).Checked = objUser.IRListsPricing
            dlgNew.lvwReports.Items(134).Checked = objUser.IRListsInventory
            dlgNew.lvwReports.Items(135).Checked = objUser.IRListsStockCountSheets
            dlgNew.lvwReports.Items(136).Checked = objUser.IRListsItemWhereUsed
            dlgNew.lvwReports.Items(137).Checked = objUser.IRListsProductionSchedule
            dlgNew.lvwReports.Items(138).Checked = objUser.ITransactionsReports
            dlgNew.lvwReports.Items(139).Checked = objUser.ISalesReports
            'reports - work order
            dlgNew.lvwReports.Items(140).Checked = objUser.WROrders
            dlgNew.lvwReports.Items(141).Checked = objUser.WROrdersPendingPurchaseOrders
            dlgNew.lvwReports.Items(142).Checked = objUser.WROrdersPendingSalesOrders
            'reports - point of sale
            dlgNew.lvwReports.Items(143).Checked = objUser.POSRFin
            dlgNew.lvwReports.Items(144).Checked = objUser.POSRFinDrawerClosing
            dlgNew.lvwReports.Items(145).Checked = objUser.POSRFinCashierVariance
            dlgNew.lvwReports.Items(146).Checked = objUser.POSRLists
            dlgNew.lvwReports.Items(147).Checked = objUser.POSRListsCashDrawers
            'building
            dlgNew.lvwReports.Items(148).Checked = objUser.BRProj
            dlgNew.lvwReports.Items(149).Checked = objUser.BRProjTender
            dlgNew.lvwReports.Items(150).Checked = objUser.BRProjAlloc
            dlgNew.lvwReports.Items(151).Checked = objUser.BRProjMissingAllow
            dlgNew.lvwReports.Items(152).Checked = objUser.BRProjSalesMatrix
            dlgNew.lvwReports.Items(153).Checked = objUser.BRProjPurchMatrix
            dlgNew.lvwReports.Items(154).Checked = objUser.BRProjCombinedMatrix
            dlgNew.lvwReports.Items(155).Checked = objUser.BRProjActvsBudget
            dlgNew.lvwReports.Items(156).Checked = objUser.BRProjClaimStmnt
            dlgNew.lvwReports.Items(157).Checked = objUser.BRProjResources
            dlgNew.lvwReports.Items(158).Checked = objUser.BRProjFinInfo
            dlgNew.lvwReports.Items(159).Checked = objUser.BRProjChecklist
            dlgNew.lvwReports.Items(160).Checked = objUser.BRProjCashFlow
            dlgNew.lvwReports.Items(161).Checked = objUser.BRAdmin
            dlgNew.lvwReports.Items(162).Checked = objUser.BRAdminHistory
            'reports - short message service
            dlgNew.lvwReports.Items(163).Checked = objUser.SMSR
            dlgNew.lvwReports.Items(164).Checked = objUser.SMSRLog
            'fixed asset reports
            dlgNew.lvwReports.Items(165).Checked = objUser.FAR
            dlgNew.lvwReports.Items(166).Checked = objUser.FARTran
            dlgNew.lvwReports.Items(167).Checked = objUser.FARSummary
            dlgNew.lvwReports.Items(168).Checked = objUser.FARDisposals
            dlgNew.lvwReports.Items(169).Checked = objUser.FARAssetPurchases
            dlgNew.lvwReports.Items(170).Checked = objUser.FARAssetEfficiency
            dlgNew.lvwReports.Items(171).Checked = objUser.FARAssetRegister
            dlgNew.lvwReports.Items(172).Checked = objUser.FARDepreciationListing
            dlgNew.lvwReports.Items(173).Checked = objUser.FARLists
            dlgNew.lvwReports.Items(174).Checked = objUser.FARAssetListing
            'manufacturing reports
            dlgNew.lvwReports.Items(175).Checked = objUser.MFR
            dlgNew.lvwReports.Items(176).Checked = objUser.MFRTran
            dlgNew.lvwReports.Items(177).Checked = objUser.MFRWorkInProgress
            dlgNew.lvwReports.Items(178).Checked = objUser.MFRProdVariance
            dlgNew.lvwReports.Items(179).Checked = objUser.MFRManVariance
            dlgNew.lvwReports.Items(180).Checked = objUser.MFRWCTransfer
            dlgNew.lvwReports.Items(181).Checked = objUser.MFRJobStatus
            dlgNew.lvwReports.Items(182).Checked = objUser.MFRMRP
            dlgNew.lvwReports.Items(183).Checked = objUser.MFRLists
            dlgNew.lvwReports.Items(184).Checked = objUser.MFRBillOfMaterial
            dlgNew.lvwReports.Items(185).Checked = objUser.MFRResource
            dlgNew.lvwReports.Items(186).Checked = objUser.MFRItemWhereUsed
            dlgNew.lvwReports.Items(187).Checked = objUser.MFRSerialLotOutOfSeq
            'home - main screen - dashboards
            dlgNew.lvwDashboards.Items(0).Checked = objUser.DashMain
            ' lvwDashboards is indexed 0 to 5, so it must hold at least six items.
            dlgNew.lvwDashboards.Items(1).Checked = objUser.DashAR
            dlgNew.lvwDashboards.Items(2).Checked = objUser.DashAccountsPayable
            dlgNew.lvwDashboards.Items(3).Checked = objUser.DashInventory
            dlgNew.lvwDashboards.Items(4).Checked = objUser.DashWarehouse
            dlgNew.lvwDashboards.Items(5).Checked = objUser.DashBusiness
            'phones - sa / ph dashboards
            dlgNew.lvwmobiles.Items(0).Checked = objUser.blnMobSaOrdProcess
            ' lvwmobiles is indexed 0 to 11, so it must hold at least twelve items; the save block
            ' reads the same positions.
            dlgNew.lvwmobiles.Items(1).Checked = objUser.blnMobSaGeoTrack
            dlgNew.lvwmobiles.Items(2).Checked = objUser.blnMobPhDash
            dlgNew.lvwmobiles.Items(3).Checked = objUser.blnMobPhDashBankBal
            dlgNew.lvwmobiles.Items(4).Checked = objUser.blnMobPhDashSalesItemComp
            dlgNew.lvwmobiles.Items(5).Checked = objUser.blnMobPhDashSalesCustCat
            dlgNew.lvwmobiles.Items(6).Checked = objUser.blnMobPhDashOutCustCat
            dlgNew.lvwmobiles.Items(7).Checked = objUser.blnMobPhDashCustVendBal
            dlgNew.lvwmobiles.Items(8).Checked = objUser.blnMobPhDashInvQty
            dlgNew.lvwmobiles.Items(9).Checked = objUser.blnMobPhDashSalesPerf
            dlgNew.lvwmobiles.Items(10).Checked = objUser.blnMobPhPOApproval
            dlgNew.lvwmobiles.Items(11).Checked = objUser.blnMobPhDashTimesheet

            'end all loading
            If dlgNew.chkIsAdministrator.Checked Then
                ' An administrator source cannot carry a lock: the lock box is cleared and
                ' disabled.
                dlgNew.chkAccountLocked.Enabled = False
                dlgNew.chkAccountLocked.Checked = False
                ' The admin box is locked when the dialog's login equals the signed-in user's,
                ' compared without case, or when intAdminCnt is 1. Or evaluates both sides.
                ' Otherwise the box stays editable, so the copy may drop admin rights.
                If StrComp(dlgNew.txtUserName.Text, PL_oCurrentUser.UserName, CompareMethod.Text) = 0 Or intAdminCnt = 1 Then
                    dlgNew.chkIsAdministrator.Enabled = False
                Else
                    dlgNew.chkIsAdministrator.Enabled = True
                End If
            End If

' Retry point: a failed save jumps back here and shows the same dialog, with everything typed
' still in its controls.
CheckID:
            'continue to prompt user until a valid login name is found
            If dlgNew.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Return

            ' The new cUser is built only from the dialog's controls; objUser is not read again,
            ' so any change made in the dialog wins.
            Dim objNewUser As New cUser
            With dlgNew
                objNewUser.UserName = .txtUserName.Text
                objNewUser.Name = .txtName.Text
                objNewUser.CellNumber = .txtCell.Text
                objNewUser.Email = .txtEmailAddress.Text
                objNewUser.SetPasswordPlainText = .txtPassword.Text
                objNewUser.IsAdmin = .chkIsAdministrator.Checked
                objNewUser.IsLockedOut = .chkAccountLocked.Checked
                objNewUser.IsMustChange = .chkMustChange.Checked

                ' The location is stored by name, not index, which matches the FindStringExact
                ' lookup used on load.
                objNewUser.DefaultInvLocation = .cboLocation.Text

                'ar invoice sales person
                If .cboSalesPerson.SelectedIndex = 0 Then
                    ' '- None -' is stored as an empty string, which the load maps back to index
                    ' 0.
                    objNewUser.ARDefaultSalesPerson = ""
                Else
                    objNewUser.ARDefaultSalesPerson = .cboSalesPerson.Text
                End If

                'ar invoice default department
                If .cboARDefDept.SelectedIndex = 0 Then
                    ' '- None -' saves as an empty department, which the load turns back into
                    ' index 0.
                    objNewUser.ARDefaultDepartment = ""
                Else
                    ' This uses the same parse as the load. With "1001 Admin"
                    ' selected, the stored department is 1001.
                    objNewUser.ARDefaultDepartment = CInt(Split(.cboARDefDept.Text, " ")(0))
                End If
                'ap invoice default department
                If .cboAPDefDept.SelectedIndex = 0 Then
                    objNewUser.APDefaultDepartment = ""
                Else
                    ' Same parse for AP: with '12 Sales' selected, 12 is stored. The Integer goes
                    ' into a property that the load reads as a string, so it arrives as '12'.
                    objNewUser.APDefaultDepartment = CInt(Split(.cboAPDefDept.Text, " ")(0))
                End If

                ' The routine that ran with False on the source user now runs with True, taking
                ' the dialog's access rights into objNewUser.
                SetorGetUserAccessRights(True, objNewUser, dlgNew)


                'reports - general ledger
                objNewUser.GLLR = .lvwReports.Items(0).Checked
                ' Each report property reads the position the load wrote to it, so the load and
                ' save blocks must stay in step.
                objNewUser.GLLRFin = .lvwReports.Items(1).Checked
                objNewUser.GLLRFinBalSheetStd = .lvwReports.Items(2).Checked
                objNewUser.GLLRFinBalSheetComp = .lvwReports.Items(3).Checked
                objNewUser.GLLRFinIncomeStd = .lvwReports.Items(4).Checked
                objNewUser.GLLRFinIncomeComp = .lvwReports.Items(5).Checked
                objNewUser.GLLRFinIncomeMulti = .lvwReports.Items(6).Checked
                objNewUser.GLLRFinIncomeGP = .lvwReports.Items(7).Checked
                objNewUser.GLLRFinIncomeMini = .lvwReports.Items(8).Checked
                objNewUser.GLLRFinTrialBal = .lvwReports.Items(9).Checked
                objNewUser.GLLRFinPerMovement = .lvwReports.Items(10).Checked
                objNewUser.GLLRFinMultiCompany = .lvwReports.Items(11).Checked
                objNewUser.GLLRTran = .lvwReports.Items(12).Checked
                objNewUser.GLLRTranLedger = .lvwReports.Items(13).Checked
                objNewUser.GLLRTranEntryType = .lvwReports.Items(14).Checked
                objNewUser.GLLRTranCashBook = .lvwReports.Items(15).Checked
                objNewUser.GLLRTranTax = .lvwReports.Items(16).Checked
                objNewUser.GLLRTranDocTran = .lvwReports.Items(17).Checked
                objNewUser.GLLRBudgets = .lvwReports.Items(18).Checked
                objNewUser.GLLRBudgetsAmounts = .lvwReports.Items(19).Checked
                objNewUser.GLLRBudgetsCompIncome = .lvwReports.Items(20).Checked
                objNewUser.GLLRBudgetsCompIncomeF = .lvwReports.Items(21).Checked
                objNewUser.GLLRBudgetsCompBalSheet = .lvwReports.Items(22).Checked
                objNewUser.GLLRDept = .lvwReports.Items(23).Checked
                objNewUser.GLLRDeptBalSheetStd = .lvwReports.Items(24).Checked
                objNewUser.GLLRDeptIncomeStd = .lvwReports.Items(25).Checked
                objNewUser.GLLRDeptIncomeComp = .lvwReports.Items(26).Checked
                objNewUser.GLLRDeptTrialBal = .lvwReports.Items(27).Checked
                objNewUser.GLLRDeptLedger = .lvwReports.Items(28).Checked
                objNewUser.GLLRDeptBudgetAmounts = .lvwReports.Items(29).Checked
                objNewUser.GLLRDeptCompIncome = .lvwReports.Items(30).Checked
                objNewUser.GLLRContracts = .lvwReports.Items(31).Checked
                objNewUser.GLLRContractsMonthly = .lvwReports.Items(32).Checked
                objNewUser.GLLRContractsIncomeStatement = .lvwReports.Items(33).Checked
                objNewUser.GLLRLists = .lvwReports.Items(34).Checked
                objNewUser.GLLRListsAccounts = .lvwReports.Items(35).Checked
                objNewUser.GLLRListsAccountSets = .lvwReports.Items(36).Checked
                objNewUser.GLLRListsJournalCodes = .lvwReports.Items(37).Checked
                objNewUser.GLCR = .lvwReports.Items(38).Checked
                objNewUser.GLCRFin = .lvwReports.Items(39).Checked
                objNewUser.GLCRFinIncome = .lvwReports.Items(40).Checked
                objNewUser.GLCRFinIncomeMulti = .lvwReports.Items(41).Checked
                objNewUser.GLCRTran = .lvwReports.Items(42).Checked
                objNewUser.GLCRTranAlloc = .lvwReports.Items(43).Checked
                objNewUser.GLCRTranAllocMissing = .lvwReports.Items(44).Checked
                objNewUser.GLCRBudget = .lvwReports.Items(45).Checked
                objNewUser.GLCRBudgetCompBudget = .lvwReports.Items(46).Checked
                objNewUser.GLCRLists = .lvwReports.Items(47).Checked
                objNewUser.GLCRListsProfitCenters = .lvwReports.Items(48).Checked
                objNewUser.GLJournalReports = .lvwReports.Items(49).Checked
                objNewUser.GLTransactionReports = .lvwReports.Items(50).Checked
                'reports - accounts payable
                Dim blnCheck6 As Boolean = False
                ' APPR has no list item of its own. It is derived as True when any of positions 51
                ' to 64 is checked; for example, only 52 ticked gives True.
                For i As Integer = 51 To 64
                    If .lvwReports.Items(i).Checked = True Then blnCheck6 = True
                Next
                objNewUser.APPR = blnCheck6
                objNewUser.APPRFin = .lvwReports.Items(51).Checked
                objNewUser.APPRFinVendorAged = .lvwReports.Items(52).Checked
                objNewUser.APPRTran = .lvwReports.Items(53).Checked
                objNewUser.APPRTranVendorPurchases = .lvwReports.Items(54).Checked
                objNewUser.APPRTranInvoiceDocs = .lvwReports.Items(55).Checked
                objNewUser.APPRTranPendingPurchaseOrders = .lvwReports.Items(56).Checked
                objNewUser.APPRTranPendingPurchaseReq = .lvwReports.Items(57).Checked
                objNewUser.APPRTranVendorTran = .lvwReports.Items(58).Checked
                ' Position 188 is read here, between 58 and 59, to mirror the load.
                objNewUser.APETIMSPurchasesTrans = .lvwReports.Items(188).Checked
                objNewUser.APPRPendingPayments = .lvwReports.Items(59).Checked
                objNewUser.APPRTranVendAccrual = .lvwReports.Items(60).Checked
                objNewUser.APPRTranBulkRFQ = .lvwReports.Items(61).Checked
                objNewUser.APPRTranPurchaseTargets = .lvwReports.Items(62).Checked
                objNewUser.APBudgetAnalysis = .lvwReports.Items(63).Checked
                objNewUser.APPRLists = .lvwReports.Items(64).Checked
                objNewUser.APPRListsVendors = .lvwReports.Items(65).Checked
                objNewUser.APPRListsContacts = .lvwReports.Items(66).Checked
                'reports - accounts receivable
                objNewUser.APTransactionsReports = .lvwReports.Items(67).Checked
                ' Positions 67 and 68 feed AP properties; the AR summary below covers only
                ' positions 69 to 103.
                objNewUser.APPaymentsReports = .lvwReports.Items(68).Checked
                Dim blnCheck As Boolean = False
                ' ARRR is derived rather than read from an item: it is True if any of positions 69
                ' to 103 is checked. Example: only 92 ticked gives ARRR True and ARRRTranCustTran
                ' True.
                For i As Integer = 69 To 103
                    If .lvwReports.Items(i).Checked = True Then blnCheck = True
                Next
                objNewUser.ARRR = blnCheck
                objNewUser.ARRRFin = .lvwReports.Items(69).Checked
                objNewUser.ARRRFinCustAged = .lvwReports.Items(70).Checked
                objNewUser.ARRRFinCallSheet = .lvwReports.Items(71).Checked
                objNewUser.ARRRFinCustStatements = .lvwReports.Items(72).Checked
                objNewUser.ARRRFinSalesStatements = .lvwReports.Items(73).Checked
                objNewUser.ARRRFinOrderStatement = .lvwReports.Items(74).Checked
                objNewUser.ARRRFinInvoiceGP = .lvwReports.Items(75).Checked
                objNewUser.ARRRFinCustProfiability = .lvwReports.Items(76).Checked
                objNewUser.ARRRFinCustSalesTargets = .lvwReports.Items(77).Checked
                objNewUser.ARRRFinCustSalesTrends = .lvwReports.Items(78).Checked
                objNewUser.ARRRFinSPPerf = .lvwReports.Items(79).Checked
                objNewUser.ARRRFinSPTargets = .lvwReports.Items(80).Checked
                objNewUser.ARRRTran = .lvwReports.Items(81).Checked
                objNewUser.ARRRTranCustSales = .lvwReports.Items(82).Checked
                objNewUser.ARRRTranSalesSummary = .lvwReports.Items(83).Checked
                objNewUser.ARRRTranSPSales = .lvwReports.Items(84).Checked
                objNewUser.ARRRTranSPMissing = .lvwReports.Items(85).Checked
                objNewUser.ARRRTranInvoiceDocs = .lvwReports.Items(86).Checked
                objNewUser.ARRRTranCashUp = .lvwReports.Items(87).Checked
                objNewUser.ARRRTranPendingSalesOrders = .lvwReports.Items(88).Checked
                objNewUser.ARRRTranCancelSalesDocs = .lvwReports.Items(89).Checked
                objNewUser.ARRRTranClosedSalesOrders = .lvwReports.Items(90).Checked
                objNewUser.ARRRTranCredits = .lvwReports.Items(91).Checked
                objNewUser.ARRRTranCustTran = .lvwReports.Items(92).Checked
                objNewUser.ARRRTranOpenQuotes = .lvwReports.Items(93).Checked
                objNewUser.ARRRTranMatrixTypeChangeLog = .lvwReports.Items(94).Checked
                objNewUser.ARRRTranCustAccrual = .lvwReports.Items(95).Checked
                objNewUser.ARRRTranRecurringInvoice = .lvwReports.Items(96).Checked
                objNewUser.ARRRTranContractExpiry = .lvwReports.Items(97).Checked
                objNewUser.ARRRTranContractReconciliation = .lvwReports.Items(98).Checked
                objNewUser.ARRRLists = .lvwReports.Items(99).Checked
                objNewUser.ARRRListsPricelist = .lvwReports.Items(100).Checked
                objNewUser.ARRRListsCustomers = .lvwReports.Items(101).Checked
                objNewUser.ARRRListsSalesPersons = .lvwReports.Items(102).Checked
                objNewUser.ARRRListsContactsList = .lvwReports.Items(103).Checked
                objNewUser.ARTransactionsReports = .lvwReports.Items(104).Checked
                objNewUser.ARReceiptsReports = .lvwReports.Items(105).Checked
                'reports - inventory reports
                Dim blnCheck2 As Boolean = False
                ' IR is True when any of positions 106 to 137 is checked; positions 138 and 139
                ' feed only their own properties.
                For i As Integer = 106 To 137
                    If .lvwReports.Items(i).Checked = True Then blnCheck2 = True
                Next
                objNewUser.IR = blnCheck2
                objNewUser.IRFin = .lvwReports.Items(106).Checked
                objNewUser.IRFinInvAged = .lvwReports.Items(107).Checked
                objNewUser.IRFinInvValuation = .lvwReports.Items(108).Checked
                objNewUser.IRFinLocSum = .lvwReports.Items(109).Checked
                objNewUser.IRFinInvLoc = .lvwReports.Items(110).Checked
                objNewUser.IRFinInvBin = .lvwReports.Items(111).Checked
                objNewUser.IRFinQuantity = .lvwReports.Items(112).Checked
                objNewUser.IRFinQuantityLoc = .lvwReports.Items(113).Checked
                objNewUser.IRFinInvSalesTargets = .lvwReports.Items(114).Checked
                objNewUser.IRFinInvCostAnalysis = .lvwReports.Items(115).Checked
                objNewUser.IRTran = .lvwReports.Items(116).Checked
                objNewUser.IRTranInvSales = .lvwReports.Items(117).Checked
                objNewUser.IRTranInvTran = .lvwReports.Items(118).Checked
                objNewUser.IRTranInvLedger = .lvwReports.Items(119).Checked
                objNewUser.IRTranInvLedgerLoc = .lvwReports.Items(120).Checked
                objNewUser.IRTranInvEfficiency = .lvwReports.Items(121).Checked
                objNewUser.IRTranNegInvCorrections = .lvwReports.Items(122).Checked
                objNewUser.IRTranPricelistChangeLog = .lvwReports.Items(123).Checked
                objNewUser.IRTranSegInvMovement = .lvwReports.Items(124).Checked
                objNewUser.IRTranSegInvSales = .lvwReports.Items(125).Checked
                objNewUser.IRTranSerializedItemTracking = .lvwReports.Items(126).Checked
                objNewUser.IRTranLotNumMovement = .lvwReports.Items(127).Checked
                objNewUser.IRListsAdjustments = .lvwReports.Items(128).Checked
                objNewUser.IRListsInvIntReq = .lvwReports.Items(129).Checked
                objNewUser.IRTranBillOfMaterials = .lvwReports.Items(130).Checked
                objNewUser.IRRepackaging = .lvwReports.Items(131).Checked
                objNewUser.IRLists = .lvwReports.Items(132).Checked
                objNewUser.IRListsPricing = .lvwReports.Items(133).Checked
                objNewUser.IRListsInventory = .lvwReports.Items(134).Checked
                objNewUser.IRListsStockCountSheets = .lvwReports.Items(135).Checked
                objNewUser.IRListsItemWhereUsed = .lvwReports.Items(136).Checked
                objNewUser.IRListsProductionSchedule = .lvwReports.Items(137).Checked
                objNewUser.ITransactionsReports = .lvwReports.Items(138).Checked
                objNewUser.ISalesReports = .lvwReports.Items(139).Checked
                'reports - work order
                Dim blnCheck3 As Boolean = False
                ' WR is True when any of the three work order positions, 140 to 142, is checked.
                For i As Integer = 140 To 142
                    If .lvwReports.Items(i).Checked = True Then blnCheck3 = True
                Next
                objNewUser.WR = blnCheck3
                objNewUser.WROrders = .lvwReports.Items(140).Checked
                objNewUser.WROrdersPendingPurchaseOrders = .lvwReports.Items(141).Checked
                objNewUser.WROrdersPendingSalesOrders = .lvwReports.Items(142).Checked
                'reports - point of sale
                Dim blnCheck4 As Boolean = False
                ' POSR is True when any of positions 143 to 147 is checked.
                For i As Integer = 143 To 147
                    If .lvwReports.Items(i).Checked = True Then blnCheck4 = True
                Next
                objNewUser.POSR = blnCheck4
                objNewUser.POSRFin = .lvwReports.Items(143).Checked
                objNewUser.POSRFinDrawerClosing = .lvwReports.Items(144).Checked
                objNewUser.POSRFinCashierVariance = .lvwReports.Items(145).Checked
                objNewUser.POSRLists = .lvwReports.Items(146).Checked
                objNewUser.POSRListsCashDrawers = .lvwReports.Items(147).Checked
                'building
                Dim blnBRProjects As Boolean = False
                ' BR covers positions 148 to 162. Example: only 160 ticked gives BR True and
                ' BRProjCashFlow True, with every other building report False.
                For i As Integer = 148 To 162
                    If .lvwReports.Items(i).Checked = True Then blnBRProjects = True
                Next
                objNewUser.BR = blnBRProjects
                objNewUser.BRProj = .lvwReports.Items(148).Checked
                objNewUser.BRProjTender = .lvwReports.Items(149).Checked
                objNewUser.BRProjAlloc = .lvwReports.Items(150).Checked
                objNewUser.BRProjMissingAllow = .lvwReports.Items(151).Checked
                objNewUser.BRProjSalesMatrix = .lvwReports.Items(152).Checked
                objNewUser.BRProjPurchMatrix = .lvwReports.Items(153).Checked
                objNewUser.BRProjCombinedMatrix = .lvwReports.Items(154).Checked
                objNewUser.BRProjActvsBudget = .lvwReports.Items(155).Checked
                objNewUser.BRProjClaimStmnt = .lvwReports.Items(156).Checked
                objNewUser.BRProjResources = .lvwReports.Items(157).Checked
                objNewUser.BRProjFinInfo = .lvwReports.Items(158).Checked
                objNewUser.BRProjChecklist = .lvwReports.Items(159).Checked
                objNewUser.BRProjCashFlow = .lvwReports.Items(160).Checked
                objNewUser.BRAdmin = .lvwReports.Items(161).Checked
                objNewUser.BRAdminHistory = .lvwReports.Items(162).Checked
                'reports - short message service
                objNewUser.SMSR = .lvwReports.Items(163).Checked
                ' SMSR above, like FAR at 165 and MFR at 175, is read from its own list item
                ' rather than derived by a loop.
                objNewUser.SMSRLog = .lvwReports.Items(164).Checked
                'fixed asset reports
                objNewUser.FAR = .lvwReports.Items(165).Checked
                objNewUser.FARTran = .lvwReports.Items(166).Checked
                objNewUser.FARSummary = .lvwReports.Items(167).Checked
                objNewUser.FARDisposals = .lvwReports.Items(168).Checked
                objNewUser.FARAssetPurchases = .lvwReports.Items(169).Checked
                objNewUser.FARAssetEfficiency = .lvwReports.Items(170).Checked
                objNewUser.FARAssetRegister = .lvwReports.Items(171).Checked
                objNewUser.FARDepreciationListing = .lvwReports.Items(172).Checked
                objNewUser.FARLists = .lvwReports.Items(173).Checked
                objNewUser.FARAssetListing = .lvwReports.Items(174).Checked
                'manufacturing reports
                objNewUser.MFR = .lvwReports.Items(175).Checked
                objNewUser.MFRTran = .lvwReports.Items(176).Checked
                objNewUser.MFRWorkInProgress = .lvwReports.Items(177).Checked
                objNewUser.MFRProdVariance = .lvwReports.Items(178).Checked
                objNewUser.MFRManVariance = .lvwReports.Items(179).Checked
                objNewUser.MFRWCTransfer = .lvwReports.Items(180).Checked
                objNewUser.MFRJobStatus = .lvwReports.Items(181).Checked
                objNewUser.MFRMRP = .lvwReports.Items(182).Checked
                objNewUser.MFRLists = .lvwReports.Items(183).Checked
                objNewUser.MFRBillOfMaterial = .lvwReports.Items(184).Checked
                objNewUser.MFRResource = .lvwReports.Items(185).Checked
                objNewUser.MFRItemWhereUsed = .lvwReports.Items(186).Checked
                objNewUser.MFRSerialLotOutOfSeq = .lvwReports.Items(187).Checked
                'home - main screen - dashboards
                objNewUser.DashMain = .lvwDashboards.Items(0).Checked
                objNewUser.DashAR = .lvwDashboards.Items(1).Checked
                objNewUser.DashAccountsPayable = .lvwDashboards.Items(2).Checked
                objNewUser.DashInventory = .lvwDashboards.Items(3).Checked
                objNewUser.DashWarehouse = .lvwDashboards.Items(4).Checked
                objNewUser.DashBusiness = .lvwDashboards.Items(5).Checked
                'sa / ph dashboards
                objNewUser.blnMobSaOrdProcess = .lvwmobiles.Items(0).Checked
                objNewUser.blnMobSaGeoTrack = .lvwmobiles.Items(1).Checked
                objNewUser.blnMobPhDash = .lvwmobiles.Items(2).Checked
                objNewUser.blnMobPhDashBankBal = .lvwmobiles.Items(3).Checked
                objNewUser.blnMobPhDashSalesItemComp = .lvwmobiles.Items(4).Checked
                objNewUser.blnMobPhDashSalesCustCat = .lvwmobiles.Items(5).Checked
                objNewUser.blnMobPhDashOutCustCat = .lvwmobiles.Items(6).Checked
                objNewUser.blnMobPhDashCustVendBal = .lvwmobiles.Items(7).Checked
                objNewUser.blnMobPhDashInvQty = .lvwmobiles.Items(8).Checked
                objNewUser.blnMobPhDashSalesPerf = .lvwmobiles.Items(9).Checked
                objNewUser.blnMobPhPOApproval = .lvwmobiles.Items(10).Checked
                objNewUser.blnMobPhDashTimesheet = .lvwmobiles.Items(11).Checked

                'number series
                objNewUser.InvNumber = .txtIN.Text
                ' Number series values are copied from the text boxes as typed, with no parsing
                ' here.
                objNewUser.SONumber = .txtSO.Text
                objNewUser.QuoteNumber = .txtQU.Text
                objNewUser.PINumber = .txtPI.Text
                objNewUser.PONumber = .txtPO.Text
                objNewUser.RCNumber = .txtRC.Text
                objNewUser.DPNumber = .txtDP.Text
                objNewUser.JENumber = .txtJE.Text
                objNewUser.CNNumber = .txtCN.Text
                objNewUser.DNNumber = .txtDN.Text
                objNewUser.RQNumber = .txtRQ.Text
                objNewUser.QuSysNumber = .txtQS.Text
                objNewUser.GRVNumber = .txtGRV.Text
                objNewUser.TKNumber = .txtTK.Text
                objNewUser.SHNumber = .txtSH.Text
                objNewUser.MSNumber = .txtMS.Text
                objNewUser.CRNumber = .txtCR.Text
                objNewUser.RFQNumber = .txtRFQ.Text
                objNewUser.DANumber = .txtDA.Text
                objNewUser.WONumber = .txtWO.Text
                objNewUser.JBNumber = .txtJB.Text
                objNewUser.WPNumber = .txtWP.Text
                objNewUser.IWONumber = .txtIWO.Text
                objNewUser.PYNumber = .txtPY.Text
                objNewUser.CBNumber = .txtCB.Text
                objNewUser.PRONumber = .txtPRO.Text
                objNewUser.BMNumber = .txtBM.Text

            End With
            ' objTrans stays Nothing until BeginTransaction succeeds, which is why the rollback in
            ' the Catch checks for Nothing.
            Dim objTrans As SqlTransaction = Nothing
            ' Add commits the user row on its own. This turns True once the rows below are
            ' committed as well.
            Dim blnSecuritySaved As Boolean = False

            ' Errors in this inner Try undo the insert and reopen the dialog. Errors raised
            ' earlier go to the outer Catch, which ends the handler.
            Try
                'Write new record to the database
                objUsersCollection.Add(objNewUser)
                ' RefreshForm runs straight after Add, so lvwUsers shows the new login before its
                ' security rows are written.
                RefreshForm()

                ' cn is opened only if needed, before the transaction that covers every security
                ' insert.
                If cn.State <> ConnectionState.Open Then cn.Open()
                'start transaction for adding the user
                objTrans = cn.BeginTransaction


                'update cube security
                For Each objItm As ListViewItem In dlgNew.lvwBI.Items
                    Dim strCm As String
                    ' IndentCount chooses the table. 0, a view row, goes to tblUsersCubes; 1, a
                    ' cube row, goes to tblUsersCubeViews with its parent view from Tag. Example:
                    ' cube C under view V writes strCubeName C and strViewName V.
                    If objItm.IndentCount = 0 Then
                        ' This INSERT has no column list, so values are taken in table column
                        ' order: user name, name, availability.
                        strCm = "INSERT INTO tblUsersCubes VALUES (@SQstrUserName, @SQstrCubeName, @SQblnIsAvailable)"
                    Else
                        strCm = "INSERT INTO tblUsersCubeViews (strUserName, strCubeName, strViewName, blnIsAvailable) " & _
                    "VALUES (@SQstrUserName, @SQstrCubeName, @SQstrName, @SQblnIsAvailable)"
                    End If
                    ' Every command joins objTrans, so all cube and GL rows commit or roll back
                    ' together.
                    Dim comm As New SqlCommand(strCm, cn, objTrans)
                    ' Unchecked items are inserted too, with availability False, so the new user
                    ' gets a row for every view and cube.
                    comm.Parameters.AddWithValue("@SQblnIsAvailable", objItm.Checked)
                    ' The login typed in the dialog is used, not the source user's.
                    comm.Parameters.AddWithValue("@SQstrUserName", dlgNew.txtUserName.Text)
                    'for names with the currency symbol, store the #CURRENCY# placeholder
                    comm.Parameters.AddWithValue("@SQstrCubeName", objItm.Text.Replace(" " & _
                    PL_HomeCurrencySymbol & " ", " #CURRENCY#"))
                    ' @SQstrName is added only for cube rows; the view-row INSERT has no such
                    ' placeholder.
                    If objItm.IndentCount = 1 Then comm.Parameters.AddWithValue("@SQstrName", objItm.Tag.ToString)

                    comm.ExecuteNonQuery()
                Next

                'update allowed GL account security
                For Each objItm As ListViewItem In dlgNew.lvwGLSecurity.CheckedItems
                    ' Only checked GL items are written, one row each. With no column list, GL
                    ' number then user name must match the table's column order.
                    Dim objCmd2 As New SqlCommand("INSERT INTO tblAccountsSec VALUES (@SQintGLNumber,@SQstrUserName)", cn, objTrans)
                    ' The item text is bound as a string, so the server converts it for the GL
                    ' number column.
                    objCmd2.Parameters.AddWithValue("@SQintGLNumber", objItm.Text)
                    objCmd2.Parameters.AddWithValue("@SQstrUserName", dlgNew.txtUserName.Text)
                    objCmd2.ExecuteNonQuery()
                Next

                'everything is successful so we can commit changes
                objTrans.Commit()
                ' Set only after Commit, so an error from the refresh calls below no longer
                ' removes the saved user.
                blnSecuritySaved = True
                'refresh all the forms to make sure that the db change that was made makes its way to the program
                MainForm.RefreshAllForms()

                'in case of a VPN, we need to re-execute fillusers so that it uses latest database data
                If PL_VPNModeOn Then
                    ' In VPN mode the list is filled again after the commit so it shows the
                    ' database's current rows.
                    RefreshForm()
                End If
            Catch ex As Exception
                Try
                    ' Rollback errors are swallowed so that the original error is the one shown.
                    If objTrans IsNot Nothing Then objTrans.Rollback()
                Catch
                End Try
                ' The user and documents rows that Add committed are taken out again, so that the
                ' retry adds the user afresh and a cancel leaves no user without its security.
                If objNewUser.m_IsInDatabase AndAlso Not blnSecuritySaved Then
                    ' Cleanup runs only when Add marked the user as stored and the security commit
                    ' has not happened.
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' tblUsersDocs rows go before the tblUsers row, in one batch on cn outside
                        ' any transaction. Cleanup errors are swallowed so the original error is
                        ' still shown.
                        Dim cmdUndo As New SqlCommand("DELETE FROM tblUsersDocs WHERE strUserName = @SQstrUserName; " & _
                                                      "DELETE FROM tblUsers WHERE strUserName = @SQstrUserName", cn)
                        cmdUndo.Parameters.AddWithValue("@SQstrUserName", objNewUser.UserName)
                        cmdUndo.ExecuteNonQuery()
                        ' The list is refreshed so the removed login disappears from lvwUsers.
                        RefreshForm()
                    Catch
                    End Try
                End If
                ' The save error is shown before the dialog reopens.
                ErrorDialog.Show(ex, Me)
                ' Jumping back reopens the dialog, where the login can be changed and OK pressed
                ' again, or Cancel pressed to leave with no user saved. The Finally below still
                ' closes cn on the way out.
                GoTo CheckID
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        Catch ex As Exception
            ' Errors while reading the source cUser or building objNewUser land here. The message
            ' is shown and the handler ends, with no retry.
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

End Class
End Namespace
