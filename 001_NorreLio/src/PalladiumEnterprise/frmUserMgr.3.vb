' Handles the New button of the user manager. It fills an admin edit dialog from the database with
' BI cubes and their views, inventory locations, sales persons and departments, then shows the
' dialog again after each failed save until a save succeeds or the dialog is cancelled. Each OK
' builds a cUser from the dialog's text boxes and from fixed-position check lists for reports,
' dashboards and mobile features, and adds it through clUsers. It then writes cube, view and GL
' account security inside one SqlTransaction. If those inserts fail, the transaction is rolled
' back, the user rows already added are deleted, and the dialog reopens with its entries kept.
Imports System.Data.SqlClient
Imports C1.C1Excel
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1List
Imports C1.Win.C1Command
Imports NorreLio.PalShared
Imports NorreLio.PalladiumEnterprise.PalSecurityCheckDAL
Imports NorreLio.PalladiumEnterprise.PalSecurityCheckBSLogic
Imports NorreLio.PalladiumEnterprise.mSystemVariables
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.Palladium.DAL
Imports NorreLio.PalladiumEnterprise.clUsers

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserMgr
    Inherits Form

    ''' <summary>
    ''' Runs in three phases: load the BI list, load the combo boxes, then show the dialog in a loop
    ''' that saves on OK. Each load phase opens the shared connection cn itself and closes it in its
    ''' own Finally, so no phase relies on the connection state left by another.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        ' The same dialog instance is reused on every pass of the save loop, so whatever the user
        ' typed is still there when it is shown again after a failed save.
        Dim oUserEdit As New frmUserEditAdmin
        Dim oUser As cUser
        Dim oE As Exception
        Dim oListItems As ListViewItem

        ' If no users in list...then new user is set to Admin and locked down
        If lvwUsers.Items.Count = 0 Then
            oUserEdit.chkIsAdministrator.Checked = True
            oUserEdit.chkIsAdministrator.Enabled = False
        End If

        Try
            ' cn is the shared connection used throughout this method, not a local one; it is
            ' opened only if needed and closed in the Finally below.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops the list from repainting while items are added; the matching
            ' EndUpdate is in the Finally, so the list repaints even if a query fails.
            oUserEdit.lvwBI.BeginUpdate()
            oUserEdit.lvwBI.Items.Clear()

            ' The availability column this query returns is never read below; each item's checked
            ' state comes from the administrator box instead.
            Dim oCMD As New SqlCommand("SELECT tblCubeViews.strViewName, tblCubeViews.strDesc, tblCubeViews.bitCustomView, " & _
                                            "ISNULL(tblUsersCubes.blnIsAvailable, 0) [blnIsAvailable] " & _
                                       "FROM tblCubeViews LEFT JOIN tblUsersCubes " & _
                                            "ON tblUsersCubes.strCubeName = tblCubeViews.strViewName " & _
                                                "AND tblUsersCubes.strUserName = @SQstrUserName " & _
                                       "ORDER BY tblCubeViews.strViewName", cn)
            ' The user name parameter is empty because the user being created does not exist yet.
            oCMD.Parameters.AddWithValue("@SQstrUserName", String.Empty)

            ' Load All Cubes
            Dim dt As New DataTable
            ' Filling a DataTable first reads all cube rows and releases the reader. That leaves
            ' the connection free for the per-cube view reader opened inside the loop.
            Dim da As New SqlDataAdapter(oCMD)
            da.Fill(dt)
            da.Dispose()

            ' Loop Through All Cubes
            For Each r As DataRow In dt.Rows

                ' Add all Cubes to list
                oListItems = New ListViewItem
                ' Column 0 is the view name and column 1 its description, shown as the first
                ' sub-item. Column 2 (bitCustomView) chooses the group.
                oListItems.Text = r(0).ToString
                oListItems.SubItems.Add(r(1).ToString)
                ' Every item starts checked or unchecked to match the administrator box, which is
                ' checked only for the first user or when the admin ticks it before this point.
                oListItems.Checked = oUserEdit.chkIsAdministrator.Checked

                ' Place custom cubes in the appropriate group
                If Convert.ToBoolean(r(2)) = False Then
                    ' Groups(0) holds standard entries and Groups(1) custom ones. The dialog's
                    ' lvwBI must define at least two groups, or this index throws.
                    oListItems.Group = oUserEdit.lvwBI.Groups(0)
                Else
                    oListItems.Group = oUserEdit.lvwBI.Groups(1)
                End If

                ' Each cube item is added before its views, so the flat list reads cube, its
                ' views, next cube, and so on.
                oUserEdit.lvwBI.Items.Add(oListItems)

                ' Load Views for Cube
                Dim oCMD1 As New SqlCommand("SELECT tblCubes.strCubeName, tblCubes.bitCustomCube, " & _
                                            "ISNULL(tblUsersCubeViews.blnIsAvailable, 0) [blnIsAvailable] " & _
                                            "FROM tblCubes " & _
                                                "LEFT JOIN tblUsersCubeViews " & _
                                                    "ON tblUsersCubeViews.strCubeName = tblCubes.strCubeName " & _
                                                    "AND tblUsersCubeViews.strUserName = @SQstrUserName " & _
                                            "WHERE tblCubes.strViewName = @SQstrViewName " & _
                                            "ORDER BY tblCubes.strViewName", cn)

                ' One extra query runs per cube row, so the number of round trips grows with the
                ' number of cubes.
                oCMD1.Parameters.AddWithValue("@SQstrUserName", String.Empty)
                oCMD1.Parameters.AddWithValue("@SQstrViewName", r(0).ToString)
                ' The Using block disposes the reader even if a read throws, so the next iteration
                ' can open its own reader on cn.
                Using oRead2 As SqlDataReader = oCMD1.ExecuteReader

                    ' Loop through all Sub Views
                    While oRead2.Read
                        oListItems = New ListViewItem
                        oListItems.Text = oRead2(0).ToString.Replace("#CURRENCY#", mSystemVariables.PL_HomeCurrencySymbol & " ")
                        oListItems.Checked = oUserEdit.chkIsAdministrator.Checked
                        oListItems.Tag = r(0).ToString
                        ' Views take their group from the parent's flag r(2), not from their own
                        ' bitCustomCube column, so a view always sits in the same group as its
                        ' cube.
                        If Convert.ToBoolean(r(2)) = False Then
                            oListItems.Group = oUserEdit.lvwBI.Groups(0)
                        Else
                            oListItems.Group = oUserEdit.lvwBI.Groups(1)
                        End If
                        ' IndentCount 1 marks a view row. The save loop uses IndentCount 0 or 1 to
                        ' choose between tblUsersCubes and tblUsersCubeViews.
                        oListItems.IndentCount = 1
                        oUserEdit.lvwBI.Items.Add(oListItems)
                    End While
                    oRead2.Close()
                End Using
            Next
        Catch oE
            ' On a load error the message is shown and the partial list is cleared, so the dialog
            ' opens with no BI items and nothing for them is inserted on save.
            mSystemVariables.ErrorDialog.Show(oE, Me, False)
            oUserEdit.lvwBI.Items.Clear()
        Finally
            oUserEdit.lvwBI.EndUpdate()
            Try
                ' Closing is wrapped in its own Try so that a close failure cannot replace the
                ' original exception or stop the next phase.
                If cn.State <> ConnectionState.Closed Then cn.Close() ''Close conn to db...
            Catch
                ' Purposely Eat Error
            End Try
        End Try

        ' Fill GL Security
        Try
            ' FillSegments receives the dialog before this block opens the connection.
            FillSegments(oUserEdit)
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Dflt Sales Person Assgn by (Cust/Cust Contacts)
            Dim blnARDefSPIsCust As Boolean = False

            ' All three flags default to False, so if tblCoOpts has no rows, all three tooltips
            ' below are set.
            Dim blnARDefDeptIsCust As Boolean = False
            Dim blnAPDefDeptIsCust As Boolean = False

            Dim oCmdARDefDept As New SqlCommand("SELECT bitARDefSP, bitARDefDept, bitAPDefDept FROM tblCoOpts", cn)
            Using oReaderARDefDept As SqlDataReader = oCmdARDefDept.ExecuteReader

                ' If tblCoOpts returned several rows, the last row's values would win, because
                ' each read overwrites the flags.
                While oReaderARDefDept.Read()
                    blnARDefSPIsCust = CBool(oReaderARDefDept.Item(0))
                    blnARDefDeptIsCust = CBool(oReaderARDefDept.Item(1))
                    blnAPDefDeptIsCust = CBool(oReaderARDefDept.Item(2))
                End While
                oReaderARDefDept.Close()
            End Using

            ' For each location of type 0, the query returns its name, its default flag, the count
            ' of all security rows for it, and the current user's name if that user has a row for
            ' it (otherwise '').
            Dim oCMD6 As New SqlCommand("SELECT tblInvLoc.strLocName, tblInvLoc.bitDefault, " & _
                                            "ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec " & _
                                                    "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
                                                "ISNULL(tblInvLocSec.strUserName,'') " & _
                                        "FROM tblInvLoc " & _
                                            "LEFT JOIN tblInvLocSec " & _
                                            "ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                            "AND tblInvLocSec.strUserName = @SQUserName " & _
                                        "WHERE tblInvLoc.intType = 0 " & _
                                        "ORDER BY tblInvLoc.strLocName", cn)
            ' The filter uses the logged-in administrator's name, not the new user's name, so only
            ' locations the administrator may use are offered.
            oCMD6.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

            Using oRead3 As SqlDataReader = oCMD6.ExecuteReader
                While oRead3.Read

                    ' Add Location only if user has permission to it or there is no security
                    If CType(oRead3(2), Integer) = 0 _
                    Or (CType(oRead3(2), Integer) > 0 _
                        And CType(oRead3(3), String) <> "" _
                        Or MainForm.blnBPToolsMode = True) Then

                        ' Set Location
                        Dim index1 As Integer = oUserEdit.cboLocation.Items.Add(CType(oRead3(0), String))
                        If CType(oRead3(1), Boolean) Then
                            oUserEdit.cboLocation.SelectedIndex = index1
                        End If
                    End If
                End While

                oRead3.Close()
            End Using

            ' Add SCO
            oUserEdit.cboSalesPerson.Items.Add("- None -")

            ' Only active sales persons who are not workshop technicians are offered.
            Dim oCmd7 As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 AND bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
            Using oRead4 As SqlDataReader = oCmd7.ExecuteReader
                While oRead4.Read
                    oUserEdit.cboSalesPerson.Items.Add(CType(oRead4(0), String))
                End While
                oRead4.Close()                 ' close read4
            End Using
            oUserEdit.cboSalesPerson.SelectedIndex = 0

            ' The tooltip is set only when bitARDefSP is false.
            If Not blnARDefSPIsCust Then
                'Set the tooltip
                oUserEdit.ToolTip1.SetToolTip(oUserEdit.gbxDefSP, "Default Sales Person is Set to Assign by " & mSystemVariables.PL_NameCustomer)
            End If

            ' Load Dept
            oUserEdit.cboARDefDept.Items.Add("- None -")
            oUserEdit.cboAPDefDept.Items.Add("- None -")
            oUserEdit.cboARDefDept.SelectedIndex = 0
            oUserEdit.cboAPDefDept.SelectedIndex = 0

            ' The query has no ORDER BY, so departments appear in whatever order the server
            ' returns them.
            Dim cmdARDefDept As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments WHERE bitInactive = 0", cn)
            Using oReaderARDefDept As SqlDataReader = cmdARDefDept.ExecuteReader

                While oReaderARDefDept.Read()
                    ' The AR and AP lists get identical text, so the same parse up to the first
                    ' space applies to both.
                    oUserEdit.cboARDefDept.Items.Add(CStr(oReaderARDefDept.Item(0)) & " " & CStr(oReaderARDefDept.Item(1)))
                    ' Both lists are filled from the same reader row, so their indexes match.
                    oUserEdit.cboAPDefDept.Items.Add(CStr(oReaderARDefDept.Item(0)) & " " & CStr(oReaderARDefDept.Item(1)))
                End While
                oReaderARDefDept.Close()
            End Using

            ' When departments are off, only the group boxes are hidden. The combos still stay at
            ' "- None -", so both defaults save as empty.
            If PL_DepartmentsEnabled = False Then
                oUserEdit.gbxARDefDept.Visible = False
                oUserEdit.gbxAPDefDept.Visible = False
            Else
                ' As with the sales person, each tooltip is set only when its tblCoOpts flag is
                ' false; the AP tooltip names vendors instead of customers.
                If Not blnARDefDeptIsCust Then
                    'Set the tooltip
                    oUserEdit.ToolTip1.SetToolTip(oUserEdit.gbxARDefDept, "Default Department is Set to Assign by " & mSystemVariables.PL_NameCustomer)
                End If
                If Not blnAPDefDeptIsCust Then
                    'Set the tooltip
                    oUserEdit.ToolTip1.SetToolTip(oUserEdit.gbxAPDefDept, "Default Department is Set to Assign by " & mSystemVariables.PL_NameVendors)
                End If
            End If

            ' The selection is reset to "- None -" after the lists are filled, so no department is
            ' preselected.
            oUserEdit.cboARDefDept.SelectedIndex = 0
            oUserEdit.cboAPDefDept.SelectedIndex = 0
        Catch oE
            mSystemVariables.ErrorDialog.Show(oE, Me, False)
            ' Clearing the GL security list on error means no GL account is checked, so the save
            ' loop writes no tblAccountsSec rows.
            oUserEdit.lvwGLSecurity.Items.Clear()
        Finally
            Try
                ' This close lets the dialog stay open without holding the connection; the save
                ' block reopens it.
                If cn.State <> ConnectionState.Closed Then cn.Close() ''Close conn to db...
            Catch
                ' Purposely ignore an error
            End Try
        End Try

        ' Chk if report item chked or not
        Dim blnIsFound As Boolean

        ' OK starts a save attempt. A successful save leaves through Exit Sub, a failed one falls
        ' through and shows the dialog again, and any other result ends the loop.
        While oUserEdit.ShowDialog(Me) = DialogResult.OK

            ' Purposely Retry
            oUser = New cUser

            ' The work in this With block runs outside any Try. An exception here, such as a
            ' report index beyond the list, leaves the handler instead of reopening the dialog.
            With oUserEdit
                ' Add User
                oUser.UserName = .txtUserName.Text
                oUser.Name = .txtName.Text
                oUser.CellNumber = .txtCell.Text
                oUser.Email = .txtEmailAddress.Text
                oUser.SetPasswordPlainText = .txtPassword.Text
                oUser.IsAdmin = .chkIsAdministrator.Checked
                oUser.IsLockedOut = .chkAccountLocked.Checked
                oUser.IsMustChange = .chkMustChange.Checked
                oUser.DefaultInvLocation = .cboLocation.Text
                ' Index 0 is "- None -", saved as an empty string.
                If .cboSalesPerson.SelectedIndex = 0 Then
                    oUser.ARDefaultSalesPerson = ""
                Else
                    oUser.ARDefaultSalesPerson = .cboSalesPerson.Text
                End If
                If .cboARDefDept.SelectedIndex = 0 Then
                    oUser.ARDefaultDepartment = ""
                Else
                    ' The department number is taken from the "intDept strDesc" text built when
                    ' the list was loaded, up to the first space. For example, "1000
                    ' Sales" gives 1000.
                    oUser.ARDefaultDepartment = CInt(.cboARDefDept.Text.Split(" "c)(0))
                End If
                If .cboAPDefDept.SelectedIndex = 0 Then
                    oUser.APDefaultDepartment = ""
                Else
                    ' The AP department is taken from the text the same way as the AR department
                    ' above.
                    oUser.APDefaultDepartment = CInt(.cboAPDefDept.Text.Split(" "c)(0))
                End If

                ' Add Security
                SetorGetUserAccessRights(True, oUser, oUserEdit)

                ' Fin Rep
                oUser.GLLR = .lvwReports.Items(0).Checked ' #L5#
                oUser.GLLRFin = .lvwReports.Items(1).Checked ' #L5#
                oUser.GLLRFinBalSheetStd = .lvwReports.Items(2).Checked
                oUser.GLLRFinBalSheetComp = .lvwReports.Items(3).Checked
                oUser.GLLRFinIncomeStd = .lvwReports.Items(4).Checked
                oUser.GLLRFinIncomeComp = .lvwReports.Items(5).Checked
                oUser.GLLRFinIncomeMulti = .lvwReports.Items(6).Checked
                oUser.GLLRFinIncomeGP = .lvwReports.Items(7).Checked
                oUser.GLLRFinIncomeMini = .lvwReports.Items(8).Checked
                oUser.GLLRFinTrialBal = .lvwReports.Items(9).Checked
                oUser.GLLRFinPerMovement = .lvwReports.Items(10).Checked
                oUser.GLLRFinMultiCompany = .lvwReports.Items(11).Checked
                oUser.GLLRTran = .lvwReports.Items(12).Checked ' #L5#
                oUser.GLLRTranLedger = .lvwReports.Items(13).Checked
                oUser.GLLRTranEntryType = .lvwReports.Items(14).Checked
                oUser.GLLRTranCashBook = .lvwReports.Items(15).Checked
                oUser.GLLRTranTax = .lvwReports.Items(16).Checked
                oUser.GLLRTranDocTran = .lvwReports.Items(17).Checked
                oUser.GLLRBudgets = .lvwReports.Items(18).Checked ' #L5#
                oUser.GLLRBudgetsAmounts = .lvwReports.Items(19).Checked
                oUser.GLLRBudgetsCompIncome = .lvwReports.Items(20).Checked
                oUser.GLLRBudgetsCompIncomeF = .lvwReports.Items(21).Checked
                oUser.GLLRBudgetsCompBalSheet = .lvwReports.Items(22).Checked
                oUser.GLLRDept = .lvwReports.Items(23).Checked ' #L5#
                oUser.GLLRDeptBalSheetStd = .lvwReports.Items(24).Checked
                oUser.GLLRDeptIncomeStd = .lvwReports.Items(25).Checked
                oUser.GLLRDeptIncomeComp = .lvwReports.Items(26).Checked
                oUser.GLLRDeptTrialBal = .lvwReports.Items(27).Checked
                oUser.GLLRDeptLedger = .lvwReports.Items(28).Checked
                oUser.GLLRDeptBudgetAmounts = .lvwReports.Items(29).Checked
                oUser.GLLRDeptCompIncome = .lvwReports.Items(30).Checked
                oUser.GLLRContracts = .lvwReports.Items(31).Checked ' #L5#
                oUser.GLLRContractsMonthly = .lvwReports.Items(32).Checked
                oUser.GLLRContractsIncomeStatement = .lvwReports.Items(33).Checked
                oUser.GLLRLists = .lvwReports.Items(34).Checked ' #L5#
                oUser.GLLRListsAccounts = .lvwReports.Items(35).Checked
                oUser.GLLRListsAccountSets = .lvwReports.Items(36).Checked
                oUser.GLLRListsJournalCodes = .lvwReports.Items(37).Checked

                ' Fin Cre Rep
                oUser.GLCR = .lvwReports.Items(38).Checked ' #L5#
                oUser.GLCRFin = .lvwReports.Items(39).Checked ' #L5#
                oUser.GLCRFinIncome = .lvwReports.Items(40).Checked
                oUser.GLCRFinIncomeMulti = .lvwReports.Items(41).Checked
                oUser.GLCRTran = .lvwReports.Items(42).Checked ' #L5#
                oUser.GLCRTranAlloc = .lvwReports.Items(43).Checked
                oUser.GLCRTranAllocMissing = .lvwReports.Items(44).Checked
                oUser.GLCRBudget = .lvwReports.Items(45).Checked ' #L5#
                oUser.GLCRBudgetCompBudget = .lvwReports.Items(46).Checked
                oUser.GLCRLists = .lvwReports.Items(47).Checked ' #L5#
                oUser.GLCRListsProfitCenters = .lvwReports.Items(48).Checked

                ' GL Cash Rep
                oUser.GLJournalReports = .lvwReports.Items(49).Checked ' #L5#

                ' GL Tran Rep
                oUser.GLTransactionReports = .lvwReports.Items(50).Checked ' #L5#

                ' AP Rep
                blnIsFound = False
                ' The AP group flag is True if any of items 51 to 64 is checked. For example, if
                ' only item 57 is checked, APPR is True. Items 65 to 68 are read one by one below
                ' but are outside this range.
                For i As Integer = 51 To 64
                    If .lvwReports.Items(i).Checked = True Then
                        blnIsFound = True
                    End If
                Next

                oUser.APPR = blnIsFound
                oUser.APPRFin = .lvwReports.Items(51).Checked
                oUser.APPRFinVendorAged = .lvwReports.Items(52).Checked
                oUser.APPRTran = .lvwReports.Items(53).Checked
                oUser.APPRTranVendorPurchases = .lvwReports.Items(54).Checked
                oUser.APPRTranInvoiceDocs = .lvwReports.Items(55).Checked
                oUser.APPRTranPendingPurchaseOrders = .lvwReports.Items(56).Checked
                oUser.APPRTranPendingPurchaseReq = .lvwReports.Items(57).Checked
                oUser.APPRTranVendorTran = .lvwReports.Items(58).Checked
                ' This reads index 188, the highest index read from lvwReports, so the list must
                ' hold at least 189 items.
                oUser.APETIMSPurchasesTrans = .lvwReports.Items(188).Checked
                oUser.APPRPendingPayments = .lvwReports.Items(59).Checked
                oUser.APPRTranVendAccrual = .lvwReports.Items(60).Checked
                oUser.APPRTranBulkRFQ = .lvwReports.Items(61).Checked
                oUser.APPRTranPurchaseTargets = .lvwReports.Items(62).Checked ' #L5#
                oUser.APBudgetAnalysis = .lvwReports.Items(63).Checked
                oUser.APPRLists = .lvwReports.Items(64).Checked
                oUser.APPRListsVendors = .lvwReports.Items(65).Checked
                oUser.APPRListsContacts = .lvwReports.Items(66).Checked
                oUser.APTransactionsReports = .lvwReports.Items(67).Checked
                oUser.APPaymentsReports = .lvwReports.Items(68).Checked

                ' Add or Verify AR Report Security
                blnIsFound = False
                ' The AR group flag covers items 69 to 103. Items 104 and 105 are set below but
                ' are outside this range.
                For i As Integer = 69 To 103
                    If .lvwReports.Items(i).Checked = True Then
                        blnIsFound = True
                    End If
                Next
                oUser.ARRR = blnIsFound
                oUser.ARRRFin = .lvwReports.Items(69).Checked
                oUser.ARRRFinCustAged = .lvwReports.Items(70).Checked
                oUser.ARRRFinCallSheet = .lvwReports.Items(71).Checked
                oUser.ARRRFinCustStatements = .lvwReports.Items(72).Checked
                oUser.ARRRFinSalesStatements = .lvwReports.Items(73).Checked
                oUser.ARRRFinOrderStatement = .lvwReports.Items(74).Checked
                oUser.ARRRFinInvoiceGP = .lvwReports.Items(75).Checked
                oUser.ARRRFinCustProfiability = .lvwReports.Items(76).Checked
                oUser.ARRRFinCustSalesTargets = .lvwReports.Items(77).Checked
                oUser.ARRRFinCustSalesTrends = .lvwReports.Items(78).Checked
                oUser.ARRRFinSPPerf = .lvwReports.Items(79).Checked
                oUser.ARRRFinSPTargets = .lvwReports.Items(80).Checked
                oUser.ARRRTran = .lvwReports.Items(81).Checked
                oUser.ARRRTranCustSales = .lvwReports.Items(82).Checked
                oUser.ARRRTranSalesSummary = .lvwReports.Items(83).Checked
                oUser.ARRRTranSPSales = .lvwReports.Items(84).Checked
                oUser.ARRRTranSPMissing = .lvwReports.Items(85).Checked
                oUser.ARRRTranInvoiceDocs = .lvwReports.Items(86).Checked
                oUser.ARRRTranCashUp = .lvwReports.Items(87).Checked
                oUser.ARRRTranPendingSalesOrders = .lvwReports.Items(88).Checked
                oUser.ARRRTranCancelSalesDocs = .lvwReports.Items(89).Checked
                oUser.ARRRTranClosedSalesOrders = .lvwReports.Items(90).Checked
                oUser.ARRRTranCredits = .lvwReports.Items(91).Checked
                oUser.ARRRTranCustTran = .lvwReports.Items(92).Checked
                oUser.ARRRTranOpenQuotes = .lvwReports.Items(93).Checked
                oUser.ARRRTranMatrixTypeChangeLog = .lvwReports.Items(94).Checked
                oUser.ARRRTranCustAccrual = .lvwReports.Items(95).Checked
                oUser.ARRRTranRecurringInvoice = .lvwReports.Items(96).Checked
                oUser.ARRRTranContractExpiry = .lvwReports.Items(97).Checked
                oUser.ARRRTranContractReconciliation = .lvwReports.Items(98).Checked
                oUser.ARRRLists = .lvwReports.Items(99).Checked
                oUser.ARRRListsPricelist = .lvwReports.Items(100).Checked
                oUser.ARRRListsCustomers = .lvwReports.Items(101).Checked
                oUser.ARRRListsSalesPersons = .lvwReports.Items(102).Checked
                oUser.ARRRListsContactsList = .lvwReports.Items(103).Checked
                oUser.ARTransactionsReports = .lvwReports.Items(104).Checked
                oUser.ARReceiptsReports = .lvwReports.Items(105).Checked

                ' Inv Rep
                blnIsFound = False
                ' The inventory group flag covers items 106 to 137. Items 138 and 139 are set
                ' below but are outside this range.
                For i As Integer = 106 To 137
                    If .lvwReports.Items(i).Checked = True Then
                        blnIsFound = True
                    End If
                Next
                oUser.IR = blnIsFound
                oUser.IRFin = .lvwReports.Items(106).Checked
                oUser.IRFinInvAged = .lvwReports.Items(107).Checked
                oUser.IRFinInvValuation = .lvwReports.Items(108).Checked
                oUser.IRFinLocSum = .lvwReports.Items(109).Checked
                oUser.IRFinInvLoc = .lvwReports.Items(110).Checked
                oUser.IRFinInvBin = .lvwReports.Items(111).Checked
                oUser.IRFinQuantity = .lvwReports.Items(112).Checked
                oUser.IRFinQuantityLoc = .lvwReports.Items(113).Checked
                oUser.IRFinInvSalesTargets = .lvwReports.Items(114).Checked
                oUser.IRFinInvCostAnalysis = .lvwReports.Items(115).Checked
                oUser.IRTran = .lvwReports.Items(116).Checked
                oUser.IRTranInvSales = .lvwReports.Items(117).Checked
                oUser.IRTranInvTran = .lvwReports.Items(118).Checked
                oUser.IRTranInvLedger = .lvwReports.Items(119).Checked
                oUser.IRTranInvLedgerLoc = .lvwReports.Items(120).Checked
                oUser.IRTranInvEfficiency = .lvwReports.Items(121).Checked
                oUser.IRTranNegInvCorrections = .lvwReports.Items(122).Checked
                oUser.IRTranPricelistChangeLog = .lvwReports.Items(123).Checked
                oUser.IRTranSegInvMovement = .lvwReports.Items(124).Checked
                oUser.IRTranSegInvSales = .lvwReports.Items(125).Checked
                oUser.IRTranSerializedItemTracking = .lvwReports.Items(126).Checked
                oUser.IRTranLotNumMovement = .lvwReports.Items(127).Checked
                oUser.IRListsAdjustments = .lvwReports.Items(128).Checked
                oUser.IRListsInvIntReq = .lvwReports.Items(129).Checked
                oUser.IRTranBillOfMaterials = .lvwReports.Items(130).Checked
                oUser.IRRepackaging = .lvwReports.Items(131).Checked
                oUser.IRLists = .lvwReports.Items(132).Checked
                oUser.IRListsPricing = .lvwReports.Items(133).Checked
                oUser.IRListsInventory = .lvwReports.Items(134).Checked
                oUser.IRListsStockCountSheets = .lvwReports.Items(135).Checked
                oUser.IRListsItemWhereUsed = .lvwReports.Items(136).Checked
                oUser.IRListsProductionSchedule = .lvwReports.Items(137).Checked
                oUser.ITransactionsReports = .lvwReports.Items(138).Checked
                oUser.ISalesReports = .lvwReports.Items(139).Checked

                ' Workshop Rep
                blnIsFound = False
                ' The workshop group flag is True if any of the three workshop items, 140 to 142,
                ' is checked.
                For i As Integer = 140 To 142
                    If .lvwReports.Items(i).Checked = True Then
                        blnIsFound = True
                    End If
                Next
                oUser.WR = blnIsFound
                oUser.WROrders = .lvwReports.Items(140).Checked
                oUser.WROrdersPendingPurchaseOrders = .lvwReports.Items(141).Checked
                oUser.WROrdersPendingSalesOrders = .lvwReports.Items(142).Checked

                ' POS Rep
                blnIsFound = False
                ' The POS group flag covers items 143 to 147, which are also the five items read
                ' below.
                For i As Integer = 143 To 147
                    If .lvwReports.Items(i).Checked = True Then
                        blnIsFound = True
                    End If
                Next
                oUser.POSR = blnIsFound
                oUser.POSRFin = .lvwReports.Items(143).Checked
                oUser.POSRFinDrawerClosing = .lvwReports.Items(144).Checked
                oUser.POSRFinCashierVariance = .lvwReports.Items(145).Checked
                oUser.POSRLists = .lvwReports.Items(146).Checked
                oUser.POSRListsCashDrawers = .lvwReports.Items(147).Checked

                ' BMS Rep
                blnIsFound = False
                ' The BMS group flag covers items 148 to 162, which are also the fifteen items
                ' read below.
                For i As Integer = 148 To 162
                    If .lvwReports.Items(i).Checked = True Then
                        blnIsFound = True
                    End If
                Next
                oUser.BR = blnIsFound
                oUser.BRProj = .lvwReports.Items(148).Checked
                oUser.BRProjTender = .lvwReports.Items(149).Checked
                oUser.BRProjAlloc = .lvwReports.Items(150).Checked
                oUser.BRProjMissingAllow = .lvwReports.Items(151).Checked
                oUser.BRProjSalesMatrix = .lvwReports.Items(152).Checked
                oUser.BRProjPurchMatrix = .lvwReports.Items(153).Checked
                oUser.BRProjCombinedMatrix = .lvwReports.Items(154).Checked
                oUser.BRProjActvsBudget = .lvwReports.Items(155).Checked
                oUser.BRProjClaimStmnt = .lvwReports.Items(156).Checked
                oUser.BRProjResources = .lvwReports.Items(157).Checked
                oUser.BRProjFinInfo = .lvwReports.Items(158).Checked
                oUser.BRProjChecklist = .lvwReports.Items(159).Checked
                oUser.BRProjCashFlow = .lvwReports.Items(160).Checked
                oUser.BRAdmin = .lvwReports.Items(161).Checked
                oUser.BRAdminHistory = .lvwReports.Items(162).Checked

                ' Security Reports
                oUser.SMSR = .lvwReports.Items(163).Checked
                oUser.SMSRLog = .lvwReports.Items(164).Checked

                ' FAR Repts
                oUser.FAR = .lvwReports.Items(165).Checked
                oUser.FARTran = .lvwReports.Items(166).Checked
                oUser.FARSummary = .lvwReports.Items(167).Checked
                oUser.FARDisposals = .lvwReports.Items(168).Checked
                oUser.FARAssetPurchases = .lvwReports.Items(169).Checked
                oUser.FARAssetEfficiency = .lvwReports.Items(170).Checked
                oUser.FARAssetRegister = .lvwReports.Items(171).Checked
                oUser.FARDepreciationListing = .lvwReports.Items(172).Checked
                oUser.FARLists = .lvwReports.Items(173).Checked
                oUser.FARAssetListing = .lvwReports.Items(174).Checked

                ' MFR Rep
                oUser.MFR = .lvwReports.Items(175).Checked
                oUser.MFRTran = .lvwReports.Items(176).Checked
                oUser.MFRWorkInProgress = .lvwReports.Items(177).Checked
                oUser.MFRProdVariance = .lvwReports.Items(178).Checked
                oUser.MFRManVariance = .lvwReports.Items(179).Checked
                oUser.MFRWCTransfer = .lvwReports.Items(180).Checked
                oUser.MFRJobStatus = .lvwReports.Items(181).Checked
                oUser.MFRMRP = .lvwReports.Items(182).Checked
                oUser.MFRLists = .lvwReports.Items(183).Checked
                oUser.MFRBillOfMaterial = .lvwReports.Items(184).Checked
                oUser.MFRResource = .lvwReports.Items(185).Checked
                oUser.MFRItemWhereUsed = .lvwReports.Items(186).Checked
                oUser.MFRSerialLotOutOfSeq = .lvwReports.Items(187).Checked

                ' Add or Verify User Giving access to dashboard
                oUser.DashMain = .lvwDashboards.Items(0).Checked
                oUser.DashAR = .lvwDashboards.Items(1).Checked
                oUser.DashAccountsPayable = .lvwDashboards.Items(2).Checked
                oUser.DashInventory = .lvwDashboards.Items(3).Checked
                oUser.DashWarehouse = .lvwDashboards.Items(4).Checked
                oUser.DashBusiness = .lvwDashboards.Items(5).Checked

                ' Mobile Pocket

                ' Mobile Sales
                oUser.blnMobSaOrdProcess = .lvwmobiles.Items(0).Checked
                oUser.blnMobSaGeoTrack = .lvwmobiles.Items(1).Checked

                ' Mobile Phone Pocket
                oUser.blnMobPhDash = .lvwmobiles.Items(2).Checked
                oUser.blnMobPhDashBankBal = .lvwmobiles.Items(3).Checked
                oUser.blnMobPhDashSalesItemComp = .lvwmobiles.Items(4).Checked
                oUser.blnMobPhDashSalesCustCat = .lvwmobiles.Items(5).Checked
                oUser.blnMobPhDashOutCustCat = .lvwmobiles.Items(6).Checked
                oUser.blnMobPhDashCustVendBal = .lvwmobiles.Items(7).Checked
                oUser.blnMobPhDashInvQty = .lvwmobiles.Items(8).Checked
                oUser.blnMobPhDashSalesPerf = .lvwmobiles.Items(9).Checked
                oUser.blnMobPhPOApproval = .lvwmobiles.Items(10).Checked
                oUser.blnMobPhDashTimesheet = .lvwmobiles.Items(11).Checked

                ' Input doc. List
                oUser.InvNumber = .txtIN.Text
                oUser.SONumber = .txtSO.Text
                oUser.QuoteNumber = .txtQU.Text
                oUser.PINumber = .txtPI.Text
                oUser.PONumber = .txtPO.Text
                oUser.RCNumber = .txtRC.Text
                oUser.DPNumber = .txtDP.Text
                oUser.JENumber = .txtJE.Text
                oUser.CNNumber = .txtCN.Text
                oUser.DNNumber = .txtDN.Text
                oUser.RQNumber = .txtRQ.Text
                oUser.QuSysNumber = .txtQS.Text
                oUser.GRVNumber = .txtGRV.Text
                oUser.TKNumber = .txtTK.Text
                oUser.SHNumber = .txtSH.Text
                oUser.MSNumber = .txtMS.Text
                oUser.CRNumber = .txtCR.Text
                oUser.RFQNumber = .txtRFQ.Text
                oUser.DANumber = .txtDA.Text
                oUser.PSNumber = .txtPS.Text
                oUser.WONumber = .txtWO.Text
                oUser.JBNumber = .txtJB.Text
                oUser.WPNumber = .txtWP.Text
                oUser.IWONumber = .txtIWO.Text
                oUser.PYNumber = .txtPY.Text
                oUser.CBNumber = .txtCB.Text
                oUser.PRONumber = .txtPRO.Text
                oUser.BMNumber = .txtBM.Text
            End With

            ' oTran2 starts as Nothing so the Catch can tell whether a transaction was begun
            ' before the failure.
            Dim oTran2 As SqlTransaction = Nothing
            ' True once the view and account rows below are committed.
            Dim blnSecuritySaved As Boolean = False

            Try
                ' Add User
                Dim oUsers As New clUsers
                ' Add runs before the transaction starts, so a later rollback covers only the view
                ' and account inserts below. It does not cover this step; the Catch removes the
                ' user again instead.
                oUsers.Add(oUser)
                ' RefreshForm runs right after the user is added and before security is written.
                ' If the security save later fails, the Catch refreshes again after deleting the
                ' user.
                RefreshForm()

                ' Start TRan
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                ' Every command below must pass oTran2. ADO.NET will not run a command without its
                ' transaction on a connection that has a pending local transaction.
                oTran2 = mSystemVariables.cn.BeginTransaction
                Dim oListItem As System.Windows.Forms.ListViewItem

                ' Add Security to DB
                For Each oListItem In oUserEdit.lvwBI.Items
                    Dim strSQL As String = Nothing
                    ' Cube rows (IndentCount 0) go to tblUsersCubes, and view rows (IndentCount 1)
                    ' go to tblUsersCubeViews. One row is inserted for every item, checked or not.
                    If oListItem.IndentCount = 0 Then
                        ' This insert has no column list, so it depends on tblUsersCubes having
                        ' user name, cube name and availability columns in that order.
                        strSQL = "INSERT INTO tblUsersCubes VALUES (@SQstrUserName, @SQstrCubeName, @SQblnIsAvailable)"
                    Else
                        strSQL = "INSERT INTO tblUsersCubeViews (strUserName, strCubeName, strViewName, blnIsAvailable) VALUES (@SQstrUserName, @SQstrCubeName, @SQstrName, @SQblnIsAvailable)"
                    End If
                    Dim oCommand1 As New SqlCommand(strSQL, mSystemVariables.cn, oTran2)
                    ' The checked state is stored as blnIsAvailable, so unchecked items are saved
                    ' as unavailable rather than left out.
                    oCommand1.Parameters.AddWithValue("@SQblnIsAvailable", CType(oListItem.Checked, Boolean))
                    oCommand1.Parameters.AddWithValue("@SQstrUserName", oUserEdit.txtUserName.Text)
                    oCommand1.Parameters.AddWithValue("@SQstrCubeName", CType(oListItem.Text.Replace(" " & mSystemVariables.PL_HomeCurrencySymbol & " ", " #CURRENCY#"), String))

                    ' Only view rows need the parent name, taken from the Tag set at load time.
                    If oListItem.IndentCount = 1 Then oCommand1.Parameters.AddWithValue("@SQstrName", oListItem.Tag.ToString)

                    oCommand1.ExecuteNonQuery()
                Next

                ' Unlike the BI list, only checked GL accounts produce rows; each item's text is
                ' used as the GL number.
                For Each item As System.Windows.Forms.ListViewItem In oUserEdit.lvwGLSecurity.CheckedItems
                    Dim oCMD8 As New SqlCommand("INSERT INTO tblAccountsSec VALUES (@SQintGLNumber,@SQstrUserName)", mSystemVariables.cn, oTran2)
                    oCMD8.Parameters.AddWithValue("@SQintGLNumber", item.Text)
                    oCMD8.Parameters.AddWithValue("@SQstrUserName", oUserEdit.txtUserName.Text)
                    oCMD8.ExecuteNonQuery()
                Next

                ' Result
                oTran2.Commit()
                ' The flag is set right after Commit. If RefreshAllForms then throws, the Catch
                ' will not delete a user whose security is already stored, and the rollback of the
                ' committed transaction fails and is ignored.
                blnSecuritySaved = True
                mSystemVariables.MainForm.RefreshAllForms()

                ' In VPN mode the form is refreshed a second time after the global refresh.
                If PL_VPNModeOn Then RefreshForm()
                ' Leaving here ends the dialog loop; this is the only exit after a successful
                ' save.
                Exit Sub

            Catch oE
                Try
                    ' Rollback discards only the security inserts; the user and documents rows
                    ' were written by Add outside this transaction.
                    If Not oTran2 Is Nothing Then oTran2.Rollback()
                Catch
                    ' Purposely eat the error
                End Try
                ' The user and documents rows that Add committed are taken out again, so that the
                ' next save adds the user afresh and a cancel leaves no user without its security.
                If oUser.m_IsInDatabase AndAlso Not blnSecuritySaved Then
                    ' Undo failures are ignored so that the original error is still shown below.
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Both deletes run in one batch on the connection with no transaction, the
                        ' tblUsersDocs rows before the tblUsers row.
                        Dim oCmdUndo As New SqlCommand("DELETE FROM tblUsersDocs WHERE strUserName = @SQstrUserName; " & _
                                                       "DELETE FROM tblUsers WHERE strUserName = @SQstrUserName", cn)
                        oCmdUndo.Parameters.AddWithValue("@SQstrUserName", oUser.UserName)
                        oCmdUndo.ExecuteNonQuery()
                        RefreshForm()
                    Catch
                    End Try
                End If
                ' After the message the loop shows the dialog again with the same entries, so the
                ' user can correct them and press OK to retry the whole add.
                mSystemVariables.ErrorDialog.Show(oE, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close() ''Close conn to db...
                Catch
                    ' Purposely Eat Error
                End Try
            End Try
        End While
    End Sub

End Class
End Namespace
