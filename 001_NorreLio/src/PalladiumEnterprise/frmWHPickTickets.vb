' Lists open sales orders for warehouse pick-ticket issuing and creates pick tickets for the
' orders the user checks. Loading fills the location, department and delivery-method filters, and
' each filter change reruns RefreshForm, which queries tblOrderDoc for one of three pick states
' and refills the order list. Checking orders runs RefreshIssued to show the existing ticket lines
' for them. btnIssue_Click inserts headers into tblPickTickets and lines into tblPickTicketsDT in
' one transaction, numbering tickets through GetNextDocNumber from tblLastIDs. All routines share
' the single connection mSystemVariables.cn, and each one opens it when needed and closes it in
' its Finally block, so a routine that closes it must not run in the middle of another routine's
' work.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.Drawing.SystemIcons
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmWHPickTickets
    ''' <summary>
    ''' Running pick-ticket counter: btnIssue_Click seeds it from tblLastIDs, GetNextDocNumber
    ''' advances it for each ticket, and its final value is written back before the commit.
    ''' </summary>
    Private lngNextTKNumber As Long = 0
    ''' <summary>
    ''' True while the load routine runs, which makes RefreshForm return at once, so the filter
    ''' changes made during loading don't each start a query.
    ''' </summary>
    Private blnFormLoading As Boolean = False
    ''' <summary>
    ''' True while RefreshForm clears and refills the order list, so the ItemChecked handler skips
    ''' RefreshIssued for items being removed or added.
    ''' </summary>
    Private blnFormReFiltering As Boolean = False
    ''' <summary>
    ''' Company option read by SetAPToMDaP before each issue; when true, an order gets one ticket
    ''' per location of its undelivered lines, and WriteDetailLine filters by that location.
    ''' </summary>
    Private blnAPToMDap As Boolean = False

    Private intDetailContHeight As Decimal
    ''' <summary>
    ''' When true, btnIssue_Click skips its confirmation dialog; AutoIssue sets it for the length of
    ''' its own run.
    ''' </summary>
    Private blnNoPrompts As Boolean = False
    ''' <summary>
    ''' When non-empty, btnSelectAll_Click checks only the list item whose text equals this order
    ''' number instead of every item.
    ''' </summary>
    Private strAutoIssueOrderNr As String = ""
#Region "Flow Control"
    Private Enum FlowScenario
        Warehouse = 0
        Sales = 1
    End Enum
#End Region
    ''' <summary>
    ''' Warehouse by default; in this class it is assigned only through SetFlowScenario.
    ''' </summary>
    Dim ValFlowScenario As FlowScenario = FlowScenario.Warehouse
#Region "Form Level Routines"

    ''' <summary>
    ''' Saves the chosen location and department texts to the user settings, and the load routine
    ''' looks them up again with FindStringExact the next time the form opens.
    ''' </summary>
    Private Sub frmWHPickTickets_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        mSysVariables.PL_UserSettings.PickTicketLoc = cboLocation.Text
        mSysVariables.PL_UserSettings.PickTicketDept = cboDepartment.Text
    End Sub
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click

        clCommon.BackToHome(Me)

    End Sub
    ''' <summary>
    ''' Sets up the filters with blnFormLoading raised, closes the connection, then runs the one
    ''' list refresh itself once the flag is cleared. The saved location and department are restored
    ''' by exact text, and if that text is no longer in the list, index 0, the ALL entry, is used.
    ''' </summary>
    Private Sub frmWHPickTickets_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim intHorzDPI As Integer
        Dim intVertDPI As Integer

        Dim targetControlNames As List(Of String)

        Try

            blnFormLoading = True

            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            'Set Company Name in Status Bar
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            ' Index 0 of cboDocType is the view of orders without a ticket; the index change here
            ' starts no refresh because loading is flagged.
            cboDocType.SelectedIndex = 0

            cboLocation.Items.Add("<<ALL Locations>>")
            ' Type-0 locations are read with a count of their security rows and the current user's
            ' own security row, if there is one. A location with no security rows is shown to
            ' everyone; one with security rows is shown only when the LEFT JOIN found this user,
            ' which makes column 2 non-empty. For example, a count of 2 with user name '' hides
            ' the location, and a count of 2 with a matching name shows it.
            Dim cmdLoc = New SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", mSystemVariables.cn)
            cmdLoc.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using drlLoc As SqlDataReader = cmdLoc.ExecuteReader
                Do While drlLoc.Read()
                    If CInt(drlLoc(1)) = 0 Or (CInt(drlLoc(1)) > 0 And Not CStr(drlLoc(2)) = "") Then cboLocation.Items.Add(CStr(drlLoc(0)))
                Loop
                drlLoc.Close()
            End Using

            cboDepartment.Items.Add("<<ALL Departments>>")
            If mSystemVariables.PL_DepartmentsEnabled Then
                Dim cmdDept = New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", mSystemVariables.cn)
                Using drlDept As SqlDataReader = cmdDept.ExecuteReader
                    Do While drlDept.Read()
                        ' Items are built as number, space, description; RefreshForm relies on
                        ' this format to read the department number back.
                        cboDepartment.Items.Add(CStr(drlDept(0)) & " " & CStr(drlDept(1)))
                    Loop
                    drlDept.Close()
                End Using
            Else
                cboDepartment.Visible = False
            End If

            cboLocation.SelectedIndex = cboLocation.FindStringExact(mSysVariables.PL_UserSettings.PickTicketLoc)
            If cboLocation.SelectedIndex = -1 Then cboLocation.SelectedIndex = 0
            cboDepartment.SelectedIndex = cboDepartment.FindStringExact(mSysVariables.PL_UserSettings.PickTicketDept)
            If cboDepartment.SelectedIndex = -1 Then cboDepartment.SelectedIndex = 0
            ' RetrieveDeliveryMethods closes the shared connection in its Finally block, so it
            ' runs after every other query here.
            Call RetrieveDeliveryMethods()
            If cboDelMethods.SelectedIndex = -1 Then cboDelMethods.SelectedIndex = 0

        Catch ex As Exception
            ' Load errors are shown without closing the form; the Finally block still clears
            ' blnFormLoading, so later filter changes do refresh.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            blnFormLoading = False
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        intDetailContHeight = scBottom.Height

        ' Runs once here, after blnFormLoading is false, to fill the order list with the restored
        ' filters.
        Call RefreshForm()

        Using g As Graphics = CreateGraphics()
            intHorzDPI = CInt(g.DpiX)
            intVertDPI = CInt(g.DpiY)
        End Using


        ' FontResize.ChangeFontSize runs, with an empty list of target names, only for a
        ' horizontal DPI strictly between 100 and 125, such as 120 at 125% scaling; at 96 or 144
        ' the designed fonts stay.
        If intHorzDPI > 100 And intHorzDPI < 125 Then
            targetControlNames = New List(Of String)()
            Dim fontResizeClass As New FontResize()

            FontResize.ChangeFontSize(Me, targetControlNames)
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the delivery-method list with the ALL entry first and skips null codes. On any
    ''' query error the list is left empty, without the ALL entry, and no message is shown.
    ''' </summary>
    Private Sub RetrieveDeliveryMethods()

        cboDelMethods.Items.Clear()
        cboDelMethods.Items.Add("<<All Delivery Methods>>")

        Try

            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmdDelMethods = New SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods ORDER BY strDelMethodCode", mSystemVariables.cn)
            Using drlDelMethods As SqlDataReader = cmdDelMethods.ExecuteReader
                Do While drlDelMethods.Read()
                    If Not IsDBNull(drlDelMethods(0)) Then cboDelMethods.Items.Add(CStr(drlDelMethods(0)))
                Loop
                drlDelMethods.Close()
            End Using

        Catch ex As Exception
            cboDelMethods.Items.Clear()
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' A change in any of the four filter combos reruns the order query; during loading
    ''' blnFormLoading makes this call do nothing.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDelMethods.SelectedIndexChanged, cboDepartment.SelectedIndexChanged, cboLocation.SelectedIndexChanged, cboDocType.SelectedIndexChanged
        Call RefreshForm()
    End Sub
    ''' <summary>
    ''' Runs the issue path for one order without prompts: it reloads the form, which resets the
    ''' document type to index 0 and refreshes with the saved filters, checks only the item matching
    ''' docID, and issues for it. The order is found only if it has no open ticket and passes the
    ''' saved filters; otherwise nothing is checked and btnIssue_Click returns at once.
    ''' </summary>
    Public Sub AutoIssue(ByRef sender As System.Object, ByRef e As System.EventArgs, docID As String)
        blnNoPrompts = True
        strAutoIssueOrderNr = docID
        Call frmWHPickTickets_Load(sender, e)
        Call btnSelectAll_Click(sender, e)
        Call btnIssue_Click(sender, e)
        blnNoPrompts = False
    End Sub
    ''' <summary>
    ''' Queries the sales orders for the selected pick state and filters and refills the order list.
    ''' Column 12 of each row is 1 when no location is chosen, otherwise the count of the order's
    ''' lines at that location. Orders scoring 0 are skipped, so an order is listed if any of its
    ''' lines is at the chosen location.
    ''' </summary>
    Public Sub RefreshForm()

        If blnFormLoading = True Then Exit Sub

        blnFormReFiltering = True

        Try

            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            ' BeginUpdate pairs with the EndUpdate in Finally, so painting resumes even after an
            ' error.
            lvwSalesOrders.BeginUpdate()
            lvwSalesOrders.Items.Clear()

            Dim cmdSalesOrd = New SqlCommand
            cmdSalesOrd.Connection = mSystemVariables.cn

            ' Index 0 lists orders with no uncleared pick ticket, 1 those with an uncleared ticket
            ' not yet picked, and 2 those with an uncleared picked ticket. The three SQL texts
            ' differ only in the PickStatus label and the tblPickTickets condition.
            Select Case cboDocType.SelectedIndex
                ' Location shows <MULTIPLE> when the order's lines span more than one location,
                ' otherwise the single location or ''. TotalItems and ItemsRemain leave out lines
                ' flagged bitDelCost or bitDiscountTax, and ItemsRemain counts only lines whose
                ' decQtyRemaining is above zero.
                Case 0
                    'Sales w/o Pick Tickets
                    cmdSalesOrd.CommandText = "SELECT strOrdDocID " & _
                    ",dteJournalDate " & _
                    ",dteRequired " & _
                    ",strUserName " & _
                    ",tblCustomers.strCustName " & _
                    ",tblCustomers.strCustDesc" & _
                    ",strReference " & _
                    ",CASE WHEN ( " & _
                    "SELECT COUNT(Z.strLocation) FROM ( " & _
                    "SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) GROUP BY strLocation ) Z " & _
                    ") > 1 THEN '<MULTIPLE>' ELSE ISNULL(( " & _
                    "SELECT strLocation " & _
                    "FROM tblOrderDocDT " & _
                    "WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) GROUP BY strLocation " & _
                    "), '') END AS Location " & _
                    ",ISNULL(( " & _
                    "SELECT CAST(intDept AS NVARCHAR(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept) " & _
                    "), '') AS Department " & _
                    ",( " & _
                    "SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND bitDelCost = 0 AND bitDiscountTax = 0 " & _
                    ") AS TotalItems " & _
                    ",( " & _
                    "SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND (decQtyRemaining > 0)  AND bitDelCost = 0 AND bitDiscountTax = 0 " & _
                    ") AS ItemsRemain " & _
                    ",'New' AS PickStatus " & _
                    ",CASE WHEN @SQLocation = '%%' THEN 1 ELSE ISNULL(( " & _
                    "SELECT COUNT(strLocation) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND (strLocation = @SQLocation) GROUP BY strLocation " & _
                    "), 0) END " & _
                    "FROM tblOrderDoc " & _
                    "INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc.strCustName"

                    ' Outside blnBPToolsMode the customer's category must be visible to the user.
                    ' Categories with no tblCustomerCatSec rows are open to everyone, and the
                    ' others only to the users listed for them; customers whose category fails
                    ' this drop out of the inner join.
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        cmdSalesOrd.CommandText &= _
                        " INNER JOIN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) SEC ON tblCustomers.strCustCategory = SEC.strCustCategory"
                        cmdSalesOrd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    ' Conditions common to all three cases: only uncleared orders of type 1 are
                    ' listed, and a zero-total order appears unless its ID starts with 'CR-'.
                    cmdSalesOrd.CommandText &= _
                    " WHERE (intDocType = 1) AND (bitCleared = 0) AND (decTotal > 0 OR (decTotal = 0 AND strOrdDocID NOT LIKE 'CR-%')) AND ( strOrdDocID NOT IN ( SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0 )"

                Case 1
                    'Sales with Pick Tickets (Not Picked)
                    cmdSalesOrd.CommandText = "SELECT strOrdDocID " & _
                    ",dteJournalDate " & _
                    ",dteRequired " & _
                    ",strUserName " & _
                    ",tblCustomers.strCustName " & _
                    ",tblCustomers.strCustDesc " & _
                    ",strReference " & _
                    ",CASE WHEN ( " & _
                    "SELECT COUNT(Z.strLocation) FROM ( " & _
                    "SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) GROUP BY strLocation ) Z " & _
                    ") > 1 THEN '<MULTIPLE>' ELSE ISNULL(( " & _
                    "SELECT strLocation " & _
                    "FROM tblOrderDocDT " & _
                    "WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) GROUP BY strLocation " & _
                    "), '') END AS Location " & _
                    ",ISNULL(( " & _
                    "SELECT CAST(intDept AS NVARCHAR(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept) " & _
                    "), '') AS Department " & _
                    ",( " & _
                    "SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND bitDelCost = 0 AND bitDiscountTax = 0 " & _
                    ") AS TotalItems " & _
                    ",( " & _
                    "SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND (decQtyRemaining > 0)  AND bitDelCost = 0 AND bitDiscountTax = 0 " & _
                    ") AS ItemsRemain " & _
                    ",'Not Picked' AS PickStatus " & _
                    ",CASE WHEN @SQLocation = '%%' THEN 1 ELSE ISNULL(( " & _
                    "SELECT COUNT(strLocation) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND (strLocation = @SQLocation) GROUP BY strLocation " & _
                    "), 0) END " & _
                    "FROM tblOrderDoc " & _
                    "INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc.strCustName"

                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        cmdSalesOrd.CommandText &= _
                        " INNER JOIN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) SEC ON tblCustomers.strCustCategory = SEC.strCustCategory"
                        cmdSalesOrd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    ' An order with both a picked and an unpicked open ticket matches this case
                    ' and case 2 as well, because each is an IN test against tblPickTickets.
                    cmdSalesOrd.CommandText &= _
                    " WHERE (intDocType = 1) AND (bitCleared = 0) AND (decTotal > 0 OR (decTotal = 0 AND strOrdDocID NOT LIKE 'CR-%')) AND ( strOrdDocID IN ( SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0 AND bitPicked = 0 )"

                Case 2
                    'Sales with Pick Tickets (Picked)
                    cmdSalesOrd.CommandText = "SELECT strOrdDocID " & _
                    ",dteJournalDate " & _
                    ",dteRequired " & _
                    ",strUserName " & _
                    ",tblCustomers.strCustName " & _
                    ",tblCustomers.strCustDesc " & _
                    ",strReference " & _
                    ",CASE WHEN ( " & _
                    "SELECT COUNT(Z.strLocation) FROM ( " & _
                    "SELECT strLocation FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) GROUP BY strLocation ) Z " & _
                    ") > 1 THEN '<MULTIPLE>' ELSE ISNULL(( " & _
                    "SELECT strLocation " & _
                    "FROM tblOrderDocDT " & _
                    "WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) GROUP BY strLocation " & _
                    "), '') END AS Location " & _
                    ",ISNULL(( " & _
                    "SELECT CAST(intDept AS NVARCHAR(4)) + ' ' + strDesc FROM tblDepartments WHERE (intDept = tblOrderDoc.intDept) " & _
                    "), '') AS Department " & _
                    ",( " & _
                    "SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND bitDelCost = 0 AND bitDiscountTax = 0 " & _
                    ") AS TotalItems " & _
                    ",( " & _
                    "SELECT COUNT(strOrdDocID) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND (decQtyRemaining > 0)  AND bitDelCost = 0 AND bitDiscountTax = 0) AS ItemsRemain " & _
                    ",'Picked' AS PickStatus " & _
                    ",CASE WHEN @SQLocation = '%%' THEN 1 ELSE ISNULL(( " & _
                    "SELECT COUNT(strLocation) FROM tblOrderDocDT WHERE (strOrdDocID = tblOrderDoc.strOrdDocID) AND (strLocation = @SQLocation) GROUP BY strLocation " & _
                    "), 0) END " & _
                    "FROM tblOrderDoc " & _
                    "INNER JOIN tblCustomers ON tblCustomers.strCustName = tblOrderDoc.strCustName"

                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        cmdSalesOrd.CommandText &= _
                        " INNER JOIN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName)) SEC ON tblCustomers.strCustCategory = SEC.strCustCategory"
                        cmdSalesOrd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    cmdSalesOrd.CommandText &= _
                    " WHERE (intDocType = 1) AND (bitCleared = 0) AND (decTotal > 0 OR (decTotal = 0 AND strOrdDocID NOT LIKE 'CR-%')) AND ( strOrdDocID IN ( SELECT strOrdDocID FROM tblPickTickets WHERE bitCleared = 0 AND bitPicked = 1 )"

            End Select
            If cboDelMethods.SelectedIndex > 0 Then
                ' Each status branch leaves the "AND (" before strOrdDocID open, and this clause
                ' or the bare ")" below closes it. Any condition added before this point must keep
                ' exactly that one parenthesis unmatched. Only the selected delivery code
                ' matches.
                cmdSalesOrd.CommandText &= " AND (tblOrderDoc.strDelMethodCode = @SQstrDelMethodCode))"
                cmdSalesOrd.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.Text)
            Else
                cmdSalesOrd.CommandText &= ")"
            End If
            ' The SELECT's CASE compares against the exact text '%%' and returns 1 for every order
            ' in that case; any other text is compared exactly with the line locations.
            If cboLocation.SelectedIndex > 0 Then
                cmdSalesOrd.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
            Else
                cmdSalesOrd.Parameters.AddWithValue("@SQLocation", "%%")
            End If
            If cboDepartment.SelectedIndex > 0 Then
                cmdSalesOrd.CommandText &= " AND tblOrderDoc.intDept = @SQDept"
                ' The department number is read from the item text up to the first space, which
                ' the load routine builds as number, space, description.
                cmdSalesOrd.Parameters.AddWithValue("@SQDept", CInt(Split(cboDepartment.Text, " ")(0)))
            End If
            ' Newest first by descending string order of strOrdDocID.
            cmdSalesOrd.CommandText &= " ORDER BY strOrdDocID DESC"
            Using drlSalesOrders As SqlDataReader = cmdSalesOrd.ExecuteReader
                Do While drlSalesOrders.Read()
                    If CInt(drlSalesOrders(12)) > 0 Then
                        With lvwSalesOrders.Items.Add(CStr(drlSalesOrders(0)))
                            ' Columns 1 and 2 are dates shown in short-date form, and columns 3 to
                            ' 11 are added as text in query order, so the list view's column order
                            ' must follow the SELECT list.
                            .SubItems.Add(Format(CDate(drlSalesOrders(1)), "SHORT DATE"))
                            .SubItems.Add(Format(CDate(drlSalesOrders(2)), "SHORT DATE"))
                            For i As Integer = 3 To 11
                                .SubItems.Add(CStr(drlSalesOrders(i)))
                            Next
                        End With
                    End If
                Loop
                drlSalesOrders.Close()
            End Using

        Catch ex As Exception
            ' On an error the list is emptied rather than left half-filled, and the error is
            ' shown.
            lvwSalesOrders.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSalesOrders.EndUpdate()
            ' Each refresh drops the issued-ticket rows, because the checked orders they belonged
            ' to have been cleared; ShowHideDetailGrids then collapses the lower panel.
            flxIssued.Rows.Count = 1
            blnFormReFiltering = False
            Call ShowHideDetailGrids()
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Checks every listed order, or only the auto-issue order when strAutoIssueOrderNr is set.
    ''' Each check raises ItemChecked, so RefreshIssued runs once for every item checked.
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As System.Object, e As EventArgs) Handles btnSelectAll.Click

        Try
            For Each litOrdDoc As ListViewItem In lvwSalesOrders.Items
                If strAutoIssueOrderNr <> "" Then
                    If litOrdDoc.Text = strAutoIssueOrderNr Then
                        litOrdDoc.Checked = True
                    End If
                Else
                    litOrdDoc.Checked = True
                End If
            Next
        Catch
        End Try

    End Sub

#End Region
#Region "Issue"
    ''' <summary>
    ''' Advances lngNextTKNumber by AddIncrement and formats it as TK-, then the user's TKNumber and
    ''' a hyphen when one is set, then the number left-padded with zeros to nine digits. For
    ''' example, 41 plus 1 with TKNumber 'AB' gives TK-AB-000000042, and with no TKNumber gives
    ''' TK-000000042; a number of nine or more digits gets no padding.
    ''' </summary>
    Private Function GetNextDocNumber(Optional AddIncrement As Long = 0) As String

        lngNextTKNumber += AddIncrement
        GetNextDocNumber = ""
        For i As Integer = 1 To 9 - Len(CStr(lngNextTKNumber))
            GetNextDocNumber &= "0"
        Next
        If Len(mSystemVariables.PL_oCurrentUser.TKNumber) > 0 Then
            GetNextDocNumber = mSystemVariables.PL_oCurrentUser.TKNumber & "-" & GetNextDocNumber
        End If

        GetNextDocNumber = "TK-" & GetNextDocNumber & CStr(lngNextTKNumber)

    End Function
    ''' <summary>
    ''' Issues a pick ticket for each checked order: one, or with bitAPToMDaP one per location of
    ''' the lines still to deliver. The header copies the order's; the numbers run on from
    ''' tblLastIDs.lngTKNumber, all in one transaction.
    ''' </summary>
    Private Sub btnIssue_Click(sender As System.Object, e As System.EventArgs) Handles btnIssue.Click

        ' With nothing checked there is nothing to issue; the confirmation is skipped when
        ' blnNoPrompts is set.
        If lvwSalesOrders.CheckedItems.Count = 0 Then Exit Sub
        If blnNoPrompts = False AndAlso MessageBox.Show("Issue pick tickets for the selected documents?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        ' Read before the transaction starts, because SetAPToMDaP opens and closes the shared
        ' connection itself, and closing it inside the transaction would end that transaction.
        Call SetAPToMDaP()

        Dim sqlTrans As SqlTransaction = Nothing
        Try

            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            sqlTrans = mSystemVariables.cn.BeginTransaction

            ' Seeded from the highest lngTKNumber, 0 for an empty table, inside the transaction;
            ' the UPDATE below stores the last number used. For example, a MAX of 41 and two
            ' checked orders with one ticket each give tickets 42 and 43 and leave 43 stored.
            lngNextTKNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngTKNumber), 0) FROM tblLastIDs", mSystemVariables.cn, sqlTrans).ExecuteScalar)

            For Each litOrdDoc As ListViewItem In lvwSalesOrders.CheckedItems
                Dim lstLocations As New List(Of String)
                If blnAPToMDap = True Then
                    ' Distinct locations of lines not yet fully delivered, with a null location
                    ' turned into ''. An order that has no such lines gets no ticket at all.
                    Dim cmdLoc = New SqlCommand("SELECT DISTINCT ISNULL(strLocation,'') FROM tblOrderDocDT WHERE strOrdDocID = @SQSoNumber AND decQtyRemaining <> 0", mSystemVariables.cn, sqlTrans)
                    cmdLoc.Parameters.AddWithValue("@SQSoNumber", litOrdDoc.Text)
                    Using drlLoc As SqlDataReader = cmdLoc.ExecuteReader
                        Do While drlLoc.Read()
                            lstLocations.Add(CStr(drlLoc(0)))
                        Loop
                    End Using
                Else
                    ' Without the option an order gets one ticket; WriteDetailLine ignores this ''
                    ' location because it filters only when blnAPToMDap is set.
                    lstLocations.Add("")
                End If

                For Each strLocation As String In lstLocations
                    Dim strTicketNr As String = GetNextDocNumber(1)
                    ' The header is copied from the order row by INSERT ... SELECT, with
                    ' bitPicked, bitCleared, bitDA, bitPrinted and bitStockTransferred all 0; if
                    ' no order row matches, no header is written.
                    Dim comWriteHeader = New SqlCommand("INSERT INTO tblPickTickets (strPkTkDocID, dteJournalDate, bitPicked, strOrdDocID, bitCleared, bitDA, strCustName, strReference, dteRequired, strUserName, bitPrinted, intDocType, decTotal, bitStockTransferred, dteSystemDate) " & _
                        "SELECT @SQTicketNumber, @SQDate, 0, strOrdDocID, 0, 0, strCustName, strReference, dteRequired, strUserName, 0, intDocType, decTotal, 0, GETDATE() FROM tblOrderDoc WHERE strOrdDocID = @SQSoNumber", mSystemVariables.cn, sqlTrans)
                    comWriteHeader.Parameters.AddWithValue("@SQTicketNumber", strTicketNr)
                    ' Today carries no time part, while dteSystemDate takes the server's clock
                    ' through GETDATE().
                    comWriteHeader.Parameters.AddWithValue("@SQDate", Today)
                    comWriteHeader.Parameters.AddWithValue("@SQSoNumber", litOrdDoc.Text)
                    comWriteHeader.ExecuteNonQuery()
                    ' Lines are written under the same transaction and ticket number, so a failed
                    ' line insert also undoes its header.
                    Call WriteDetailLine(litOrdDoc.Text, strTicketNr, sqlTrans, strLocation)
                Next
            Next

            ' The UPDATE has no WHERE clause, so every tblLastIDs row receives the new number.
            Dim comLastID = New SqlCommand("UPDATE tblLastIDs SET lngTKNumber = @SQNum", mSystemVariables.cn, sqlTrans)
            comLastID.Parameters.AddWithValue("@SQNum", lngNextTKNumber)
            comLastID.ExecuteNonQuery()

            sqlTrans.Commit()

        Catch ex As Exception
            ' Any failure rolls back all headers, lines and the counter together, so no ticket
            ' number is used up; Exit Sub skips the refresh below, while Finally still closes the
            ' connection.
            Try : If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Runs only after a successful commit; in VPN mode this form's own list is also queried
        ' again directly.
        mSystemVariables.MainForm.RefreshAllForms()
        If mSysVariables.PL_VPNModeOn = True Then Call RefreshForm()

    End Sub
    ''' <summary>
    ''' Reads bitAPToMDaP from the first tblCoOpts row into blnAPToMDap. With no rows, or on any
    ''' error, the field keeps its previous value, false on first use, and no error is shown.
    ''' </summary>
    Private Sub SetAPToMDaP()

        Try

            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmdOptions = New SqlCommand("SELECT bitAPToMDaP FROM tblCoOpts", mSystemVariables.cn)
            Using drlOptions As SqlDataReader = cmdOptions.ExecuteReader
                If drlOptions.HasRows Then
                    drlOptions.Read()
                    blnAPToMDap = CBool(drlOptions(0))
                End If
                drlOptions.Close()
            End Using

        Catch ex As Exception
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub
    ''' <summary>
    ''' Inserts the ticket's lines, one for each order line with a nonzero decQtyRemaining, limited
    ''' to the given location when blnAPToMDap is set. The quantity is the line's decQty less
    ''' everything already picked for that line number on all of the order's pick tickets, so decQty
    ''' 10 with 4 picked earlier gives 6. The bin location comes from tblInvExt for the part at the
    ''' line's location, or '' when none is found.
    ''' </summary>
    Private Sub WriteDetailLine(ByVal orderNr As String, ByVal ticketNr As String, ByVal sqlTrans As SqlTransaction, Optional ByVal location As String = "")

        Dim strLocation As String = ""

        ' The location condition is appended only when the option is on, and @SQSoLocation is
        ' added under the same test, so the parameter exists exactly when the SQL uses it.
        If blnAPToMDap = True Then
            strLocation = " And (tOD.strlocation = @SQSoLocation)"
        End If

        ' The INSERT has no column list, so the SELECT's 28 values, with the literal 0 in seventh
        ' place, must follow tblPickTicketsDT's column order.
        Dim strSQL As String = "INSERT INTO tblPickTicketsDT SELECT " & _
        "@SQTicketNumber, " & _
        "T.intLineNo," & _
        "T.strPartNumber," & _
        "T.strLocation," & _
        "T.strPartDesc," & _
        "T.decQty - ISNULL(T3.qtyPicked,0)," & _
        "0," & _
        "T.strUnit," & _
        "T.intType," & _
        "T.strInvField1," & _
        "T.strInvField2," & _
        "T.strInvField3," & _
        "T.strInvField4," & _
        "T.strInvField5," & _
        "T.strInvField6," & _
        "T.strLineField1," & _
        "T.strLineField2," & _
        "T.strLineField3," & _
        "T.strLineField4," & _
        "T.strLineField5," & _
        "T.strLineField6," & _
        "T.strLineField7," & _
        "T.strLineField8," & _
        "T.strLineField9," & _
        "T.strLineField10," & _
        "T.strLineField11," & _
        "T.strLineField12, " & _
        "ISNULL(T.strBinLoc,'') " & _
        "FROM " & _
        "(SELECT " & _
        "tOD.intLineNo," & _
        "tOD.strPartNumber," & _
        "tOD.strLocation," & _
        "tOD.strPartDesc," & _
        "tOD.decQty," & _
        "tOD.strUnit," & _
        "tOD.intType," & _
        "tOD.strInvField1," & _
        "tOD.strInvField2," & _
        "tOD.strInvField3," & _
        "tOD.strInvField4," & _
        "tOD.strInvField5," & _
        "tOD.strInvField6," & _
        "tOD.strLineField1," & _
        "tOD.strLineField2," & _
        "tOD.strLineField3," & _
        "tOD.strLineField4," & _
        "tOD.strLineField5," & _
        "tOD.strLineField6," & _
        "tOD.strLineField7," & _
        "tOD.strLineField8," & _
        "tOD.strLineField9," & _
        "tOD.strLineField10," & _
        "tOD.strLineField11," & _
        "tOD.strLineField12," & _
        "tIE.strBinLoc " & _
        "FROM tblOrderDocdt tOD LEFT JOIN tblInvExt tIE ON tOD.strPartNumber = tIE.strPartNumber AND tOD.strLocation = tIE.strLocName " & _
        "WHERE (tOD.strOrdDocID = @SQSoNumber) AND (tOD.decQtyRemaining <> 0) " & strLocation & ") As T " & _
        "Left Join (SELECT Sum(T2.decQtyPicked) As qtyPicked, T2.intLineNo " & _
        "FROM (SELECT strPkTkDocID FROM tblPickTickets WHERE strOrdDocID = @SQSoNumber) as T1 " & _
        "Join (SELECT decQty, decQtyPicked, strPkTkDocID,  intLineNo FROM tblPickTicketsDT) AS T2 ON T1.strPkTkDocID = T2.strPkTkDocID " & _
        "GROUP by T2.intLineNo) As T3 On T.intLineNo = T3.intLineNo"

        Dim comWriteDetail = New SqlCommand(strSQL, mSystemVariables.cn, sqlTrans)
        comWriteDetail.Parameters.AddWithValue("@SQTicketNumber", ticketNr)
        comWriteDetail.Parameters.AddWithValue("@SQSoNumber", orderNr)
        If blnAPToMDap = True Then
            comWriteDetail.Parameters.AddWithValue("@SQSoLocation", location)
        End If
        comWriteDetail.ExecuteNonQuery()

    End Sub
#End Region
#Region "Filtering"
    ''' <summary>
    ''' Each check or uncheck reloads the issued-ticket grid for all checked orders and shows or
    ''' hides it; this is ignored while RefreshForm repopulates the list.
    ''' </summary>
    Private Sub lvwSalesOrders_ItemSelection(sender As System.Object, e As System.EventArgs) Handles lvwSalesOrders.ItemChecked
        If blnFormReFiltering = True Then Exit Sub
        Call RefreshIssued()
        Call ShowHideDetailGrids()
    End Sub
#End Region
#Region "Refresh"
    ''' <summary>
    ''' Fills flxIssued with one row per pick-ticket line for the checked orders, limited to the
    ''' location filter and to part numbers present on those orders. The checked IDs reach the
    ''' server as one comma-separated string, so SO1 and SO2 become 'SO1,SO2', which
    ''' fnSplitStringAsTable splits. Query errors are not shown, and the grid keeps the rows already
    ''' read.
    ''' </summary>
    Private Sub RefreshIssued()

        ' The customer column caption follows the configured customer name.
        flxIssued.Cols("Cust").Caption = mSystemVariables.PL_NameCustomer
        Dim strSQL As Object = _
        "SELECT " & _
        "t1.strOrdDocID, " & _
        "t2.strPkTkDocID, " & _
        "t1.dteJournalDate, " & _
        "t1.dteRequired, " & _
        "t1.strUserName, " & _
        "t1.strCustName, " & _
        "t1.strReference, " & _
        "t2.strLocation, " & _
        "t2.decQty, " & _
        "t2.decQtyPicked, " & _
        "t2.decQty-t2.decQtyPicked, " & _
        "CASE WHEN t2.decQty <> t2.decQtyPicked Then 1 Else 0 End " & _
        "FROM tblPickTickets t1 " & _
        "LEFT JOIN tblPickTicketsDT t2 ON t1.strPkTkDocID = t2.strPkTkDocID " & _
        "WHERE (t1.strOrdDocID IN (SELECT * FROM fnSplitStringAsTable(@SQSelectedSO, ',')) AND (t2.strLocation LIKE @SQLocation) AND t2.strPartNumber in (" & vbCrLf & _
        "                     select strPartNumber from tblOrderDocDT Where strOrdDocID In (select strOrdDocID from tblOrderDoc Where strOrdDocID in (SELECT * FROM fnSplitStringAsTable(@SQSelectedSO, ',')))))"

        Dim lstSelectedDocIds As New List(Of String)
        Dim strSelectedDocIds As String = ""
        For Each litSalesOrders As ListViewItem In lvwSalesOrders.CheckedItems
            lstSelectedDocIds.Add(litSalesOrders.Text)
            strSelectedDocIds &= (litSalesOrders.Text & ",")
        Next
        ' Trimming removes the trailing comma and leaves '' when nothing is checked.
        strSelectedDocIds = strSelectedDocIds.Trim(","c)

        Try

            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmdGetIss As New SqlCommand(CStr(strSQL), mSystemVariables.cn)
            Dim i As Integer = 1
            cmdGetIss.Parameters.AddWithValue("@SQSelectedSO", strSelectedDocIds)
            ' With LIKE, '%%' matches every non-null location; a chosen location is used as the
            ' LIKE pattern itself.
            If cboLocation.SelectedIndex > 0 Then
                cmdGetIss.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
            Else
                cmdGetIss.Parameters.AddWithValue("@SQLocation", "%%")
            End If

            ' Only the header row is kept before data rows are added; i tracks the grid row and
            ' starts at 1, just below the header.
            flxIssued.Rows.Count = 1
            Using drlReadIss As SqlDataReader = cmdGetIss.ExecuteReader
                If drlReadIss.HasRows Then
                    Do While drlReadIss.Read
                        flxIssued.Rows.Add()
                        flxIssued(i, "Document") = CStr(drlReadIss(0))
                        flxIssued(i, "PT Document") = CStr(drlReadIss(1))
                        flxIssued(i, "Date") = CStr(drlReadIss(2))
                        flxIssued(i, "Required") = CStr(drlReadIss(3))
                        flxIssued(i, "User Name") = CStr(drlReadIss(4))
                        flxIssued(i, "Cust") = CStr(drlReadIss(5))
                        flxIssued(i, "Reference") = CStr(drlReadIss(6))
                        flxIssued(i, "Location") = CStr(drlReadIss(7))
                        flxIssued(i, "Issued") = CStr(drlReadIss(8))
                        flxIssued(i, "Picked") = CStr(drlReadIss(9))
                        flxIssued(i, "Remain") = CStr(drlReadIss(10))
                        ' Column 11 is 1 when the issued and picked quantities differ, and the
                        ' light-blue style is then set on grid column 10 of that row.
                        If CBool(drlReadIss(11)) = True Then
                            Dim cs As C1.Win.C1FlexGrid.CellStyle = flxIssued.Styles.Add("NewStyle1")
                            cs.BackColor = Color.LightBlue
                            flxIssued.SetCellStyle(i, 10, cs)
                        End If
                        i += 1
                    Loop
                    drlReadIss.Read()
                End If
                drlReadIss.Close()
            End Using

        Catch ex As Exception
        Finally
            Try
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Collapses the lower panel when flxIssued holds only its header row, and resets the splitter
    ''' to half the container height in either case.
    ''' </summary>
    Public Sub ShowHideDetailGrids()

        If flxIssued.Rows.Count > 1 Then
            scBottom.Panel2Collapsed = False
        Else
            scBottom.Panel2Collapsed = True
        End If

        scBottom.SplitterDistance = CInt(scBottom.Height / 2)

    End Sub

    ''' <summary>
    ''' Maps 0 to Warehouse and 1 to Sales; any other value leaves ValFlowScenario unchanged.
    ''' </summary>
    Public Sub SetFlowScenario(fs As Integer)
        Select Case fs
            Case Is = FlowScenario.Warehouse
                ValFlowScenario = FlowScenario.Warehouse

            Case Is = FlowScenario.Sales
                ValFlowScenario = FlowScenario.Sales

        End Select

    End Sub

#End Region

End Class

End Namespace
