' Lists pick tickets that are not yet printed, picked or cleared, lets the user check some, prints
' each checked ticket through a report and then flags them as printed in the database. Load fills
' the location, department and delivery-method filters and restores the user's last choices; any
' filter change reruns RefreshForm, which rebuilds the list. Printing builds one typed dataset per
' ticket, can add recommended serial or lot rows computed here, picks a printer, optionally prints
' a batch list, and finally triggers the Remove button to set bitPrinted. Each method opens the
' shared connection when needed and closes it again before returning, so no caller can rely on it
' staying open between calls. AutoPrint drives the same Load, Select All and Print steps for one
' order without prompts.
Option Strict Off
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The form's flags coordinate its handlers: loading and printing suppress list refreshes, and the
''' no-prompt mode changes how Select All, Print and Remove behave.
''' </summary>
Public Class frmWHPickTicketsPrint

#Region " MEMBER VARIABLES "

    ''' <summary>
    ''' Held True for the whole print loop so that no refresh can clear and refill the list while
    ''' the loop walks its checked items.
    ''' </summary>
    Dim blnSuspendRefresh As Boolean = False
    ''' <summary>
    ''' True while Load sets the combo selections, because each selection change fires
    ''' cbo_SelectedIndexChanged; RefreshForm ignores those calls and Load refreshes once at its end
    ''' instead.
    ''' </summary>
    Dim blnFormLoading As Boolean = False
    ''' <summary>
    ''' Holds the tblCoOpts bitAPToMDaP option as last read by SetAPToMDaP; when True each ticket's
    ''' printer comes from GetPTbLPrinterName. A failed read keeps the previous value.
    ''' </summary>
    Dim blnAPToMDap As Boolean = False
    ''' <summary>
    ''' While True, Print skips its batch-list question and the batch list itself, Remove skips its
    ''' confirmation, and Select All records each checked ID in strSQList.
    ''' </summary>
    Dim blnNoPrompts As Boolean = False     'used for autoprint of pick tickets when invoicing.
    'A pick ticket is auto-printed to the printer specified when sale was invoiced via AP
    Dim strAutoPrintOrderNr As String = ""  'stores order number when popup form and invoice it automatically for printing did not clear
    ''' <summary>
    ''' Collects pick-ticket IDs checked by Select All in no-prompt mode; BatchListPrint joins them
    ''' with commas for its query. The shown code only ever adds to it.
    ''' </summary>
    Dim strSQList As New List(Of String)

#End Region 'MEMBER VARIABLES***************************************************************************

#Region " FORM EVENT HANDLERS "

    ''' <summary>
    ''' Saves the visible filter texts so the next Load can reselect them by exact text; a hidden
    ''' department combo still saves its ALL entry's text.
    ''' </summary>
    Private Sub frmWHPickTicketsPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mSysVariables.PL_UserSettings.PrintPickTicketLoc = cboLocation.Text
        mSysVariables.PL_UserSettings.PrintPickTicketDept = cboDepartment.Text
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub frmWHPickTicketsPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set first so the SelectedIndex assignments below don't each reload the list; the
            ' Finally clears it before the single RefreshForm call at the end.
            blnFormLoading = True
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            ColumnHeader7.Text = mSystemVariables.PL_NameCustomer
            ' Filter index 0 means every detail line prints, with no stock condition applied.
            cboFilter.SelectedIndex = 0
            cboLocation.Items.Clear()
            cboLocation.Items.Add("<<ALL Locations>>")
            ' For each location with intType 0 the query returns its name, how many users are tied
            ' to it in tblInvLocSec, and the current user's name when that user is one of them,
            ' else ''.
            Dim cmdTemp As New SqlClient.SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec (NOLOCK) WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc (NOLOCK) LEFT JOIN tblInvLocSec (NOLOCK) ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", mSystemVariables.cn)
            cmdTemp.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using rstTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                Do While rstTemp.Read
                    ' And binds tighter than Or, so a location shows when no user is tied to it,
                    ' or when some are and the current user is among them. Example: a location
                    ' with 3 security rows, none for this user, gives count 3 and '' and is left
                    ' out.
                    If CInt(rstTemp(1)) = 0 Or CInt(rstTemp(1)) > 0 And CStr(rstTemp(2)) <> "" Then
                        cboLocation.Items.Add(CStr(rstTemp(0)))
                    End If
                Loop
                rstTemp.Close()
            End Using
            cboDepartment.Items.Clear()
            cboDepartment.Items.Add("<<ALL Departments>>")
            If mSystemVariables.PL_DepartmentsEnabled = True Then
                ' Each entry reads "number description", e.g. "12 Sales"; RefreshForm later takes
                ' the text before the first space as the department number.
                Dim cmdTempDepts As New SqlClient.SqlCommand("SELECT intDept, strDesc FROM tblDepartments (NOLOCK)", mSystemVariables.cn)
                Using rstTempDepts As SqlClient.SqlDataReader = cmdTempDepts.ExecuteReader
                    Do While rstTempDepts.Read
                        cboDepartment.Items.Add(CStr(rstTempDepts(0)) & " " & CStr(rstTempDepts(1)))
                    Loop
                    rstTempDepts.Close()
                End Using
            Else
                ' With departments off the combo is hidden but keeps its ALL entry, so RefreshForm
                ' never adds a department condition.
                cboDepartment.Visible = False
            End If
            Dim mPickTicketCommand As New SqlClient.SqlCommand("SELECT bitWHRecSerialLotNum FROM tblCoOpts (NOLOCK)", mSystemVariables.cn)
            ' The company option that turns on recommended serial/lot rows during printing sets
            ' the checkbox's starting state.
            chkDisplay.Checked = CBool(mPickTicketCommand.ExecuteScalar)
            ' FindStringExact returns -1 when the saved text is no longer in the list, and the ALL
            ' entry at index 0 is chosen instead.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(mSysVariables.PL_UserSettings.PrintPickTicketLoc)
            If cboLocation.SelectedIndex = -1 Then cboLocation.SelectedIndex = 0
            cboDepartment.SelectedIndex = cboDepartment.FindStringExact(mSysVariables.PL_UserSettings.PrintPickTicketDept)
            If cboDepartment.SelectedIndex = -1 Then cboDepartment.SelectedIndex = 0
            PopulateDeliveryMethods()
            ' Picks the All Delivery Methods entry when nothing is selected yet.
            If cboDelMethods.SelectedIndex = -1 Then cboDelMethods.SelectedIndex = 0
        Catch er As Exception
            mSystemVariables.ErrorDialog.Show(er, Me, False)
        Finally
            blnFormLoading = False
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
        ' Runs after the Try so the list is built even when part of the load failed, now that
        ' blnFormLoading is False.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Any of the three filter combos changing rebuilds the list; during Load and during printing
    ''' the flags turn this into a no-op.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDelMethods.SelectedIndexChanged, cboLocation.SelectedIndexChanged, cboDepartment.SelectedIndexChanged
        RefreshForm()
    End Sub

#End Region 'FORM EVENT HANDLERS***********************************************************************

#Region " UI FUNCTIONS "

    ''' <summary>
    ''' Rebuilds the ticket list from the filters, newest document ID first. Only tickets with
    ''' bitPrinted, bitPicked and bitCleared all 0 qualify, and the last query column then decides
    ''' per row whether it is shown. On any error the list is cleared rather than left half filled.
    ''' </summary>
    Public Sub RefreshForm()
        If blnFormLoading = False AndAlso blnSuspendRefresh = False Then
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                lvwPrintBatch.BeginUpdate()
                lvwPrintBatch.Items.Clear()
                Dim cmdTemp As New SqlClient.SqlCommand
                cmdTemp.Connection = mSystemVariables.cn
                ' The Location column shows '<MULTIPLE>' when the ticket's lines span more than
                ' one distinct location, else the single location, or '' for a ticket with no
                ' lines. The final column is 1 when no location is filtered, else the number of
                ' the ticket's lines at the chosen location, or 0 when there are none.
                cmdTemp.CommandText = "SELECT PT.strPkTkDocID, PT.dteJournalDate, PT.dteRequired, PT.strUserName, " & _
                    "PT.strCustName, PT.strReference, PT.strOrdDocID, " & _
                    "CASE WHEN (SELECT COUNT(Z.strLocation) FROM (SELECT strLocation FROM tblPickTicketsDT (NOLOCK) " & _
                    "WHERE (strPkTkDocID = PT.strPkTkDocID) GROUP BY strLocation) Z) > 1 " & _
                    "THEN '<MULTIPLE>' " & _
                    "ELSE ISNULL((SELECT strLocation FROM tblPickTicketsDT (NOLOCK) " & _
                    "WHERE (strPkTkDocID = PT.strPkTkDocID) GROUP BY strLocation),'') " & _
                    "END AS Location, " & _
                    "ISNULL((SELECT CAST(intDept AS NVarchar(4)) + ' ' + strDesc FROM tblDepartments (NOLOCK) " & _
                    "WHERE (intDept = OD.intDept)),'') AS Department, " & _
                    "CASE WHEN @SQLocation = '%%' THEN 1 ELSE " & _
                    "ISNULL((SELECT COUNT(strLocation) FROM tblPickTicketsDT (NOLOCK) " & _
                    "WHERE (strPkTkDocID = PT.strPkTkDocID) AND (strLocation = @SQLocation) " & _
                    "GROUP BY strLocation),0) END " & _
                    "FROM tblPickTickets PT (NOLOCK) " & _
                    "INNER JOIN tblOrderDoc OD (NOLOCK) ON PT.strOrdDocID = OD.strOrdDocID"
                ' Filters are appended before the WHERE text, so they land in the INNER JOIN's ON
                ' condition, where they drop non-matching orders just as a WHERE would; they must
                ' be added before the WHERE is appended below.
                If cboDelMethods.SelectedIndex > 0 Then
                    cmdTemp.CommandText &= "  AND OD.strDelMethodCode = @SQstrDelMethodCode"
                    ' Only the selected delivery code matches.
                    cmdTemp.Parameters.AddWithValue("@SQstrDelMethodCode", cboDelMethods.Text)
                End If
                If cboLocation.SelectedIndex > 0 Then
                    cmdTemp.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
                Else
                    ' '%%' tells the query that every location applies; its final column then
                    ' returns 1 for all tickets.
                    cmdTemp.Parameters.AddWithValue("@SQLocation", "%%")
                End If
                If cboDepartment.SelectedIndex > 0 Then
                    cmdTemp.CommandText &= " AND OD.intDept = @SQDept"
                    ' A department text such as "12 Sales" splits at the space to "12", giving
                    ' department 12.
                    cmdTemp.Parameters.AddWithValue("@SQDept", CInt(Split(cboDepartment.Text, " ")(0)))
                End If
                cmdTemp.CommandText &= " WHERE (PT.bitPrinted = 0) AND (PT.bitPicked = 0) AND (PT.bitCleared = 0)"
                cmdTemp.CommandText &= " ORDER BY PT.strPkTkDocID DESC"
                Using rstTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                    Dim itmTemp As ListViewItem
                    Dim intCtr As Integer
                    Do While rstTemp.Read
                        If CInt(rstTemp(9)) > 0 Then     'don't display Pick Tickets that are not applicable for the selected location/dept
                            itmTemp = lvwPrintBatch.Items.Add(CStr(rstTemp(0)))
                            ' Both dates become short-date text here; the batch list later copies
                            ' this text, not the raw date.
                            itmTemp.SubItems.Add(Format(CDate(rstTemp(1)), "SHORT DATE"))
                            itmTemp.SubItems.Add(Format(CDate(rstTemp(2)), "SHORT DATE"))
                            ' Query columns 3 to 8 (user, customer, reference, order, location,
                            ' department) become sub-items 3 to 8, since sub-item 0 is the item's
                            ' own text; Print reads the customer from sub-item 4 and the batch
                            ' list reads sub-items 1 to 5.
                            For intCtr = 3 To 8
                                itmTemp.SubItems.Add(CStr(rstTemp(intCtr)))
                            Next
                        End If
                    Loop
                    rstTemp.Close()
                End Using
            Catch er As Exception
                lvwPrintBatch.Items.Clear()
                mSystemVariables.ErrorDialog.Show(er, Me, False)
            Finally
                ' In the Finally so the list repaints even when the query fails.
                lvwPrintBatch.EndUpdate()
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prints the pick tickets of one order without dialogs. Load reruns to refill the filters and
    ''' list, Select All checks only tickets whose order number equals docID, then Print sends them
    ''' to their printers and marks them printed. The batch list is skipped because Print prints it
    ''' only when prompts are on. Both flags are restored afterwards.
    ''' </summary>
    Public Sub AutoPrint(ByRef sender As System.Object, ByRef e As System.EventArgs, ByVal docID As String)
        blnNoPrompts = True     'set form for no prompt printing
        strAutoPrintOrderNr = docID
        frmWHPickTicketsPrint_Load(sender, e)
        ' Order matters: Select All needs the list Load just filled, and Print works only from the
        ' items Select All checked.
        btnSelectAll_Click(sender, e)
        btnPrint_Click(sender, e)
        blnNoPrompts = False    'return form to original settings
        strAutoPrintOrderNr = ""
    End Sub

    ''' <summary>
    ''' Prints the batch-list report for the IDs gathered in strSQList, reading their header fields
    ''' from tblPickTickets rather than from the list view, newest ID first.
    ''' </summary>
    Public Sub BatchListPrint()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim crPickTicketsBatchPrint As New crPrintBatches
            Dim dsPickTickets As New dsPrintBatches
            Dim cmdTemp As New SqlClient.SqlCommand("SELECT strPkTkDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference FROM tblPickTickets (NOLOCK) WHERE strPkTkDocID IN (SELECT * FROM fnSplitStringAsTable(@SQPkTkDocID, ',')) ORDER BY strPkTkDocID DESC", mSystemVariables.cn)
            ' The IDs are joined into one comma string, e.g. PT1 and PT2 become "PT1,PT2", which
            ' fnSplitStringAsTable turns back into rows for the IN test.
            cmdTemp.Parameters.AddWithValue("@SQPkTkDocID", String.Join(",", strSQList.ToArray))
            Using rstTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                Do While rstTemp.Read
                    ' Columns 0 to 5 of tblBatch receive document ID, both dates as short-date
                    ' text, user, customer and reference, the same layout uFillDataBatchList
                    ' builds.
                    Dim nRow As DataRow = dsPickTickets.tblBatch.Rows.Add()
                    nRow.Item(0) = CStr(rstTemp(0))
                    nRow.Item(1) = Format(CDate(rstTemp(1)), "SHORT DATE")
                    nRow.Item(2) = Format(CDate(rstTemp(2)), "SHORT DATE")
                    nRow.Item(3) = CStr(rstTemp(3))
                    nRow.Item(4) = CStr(rstTemp(4))
                    nRow.Item(5) = CStr(rstTemp(5))
                Loop
                rstTemp.Close()
            End Using
            crPickTicketsBatchPrint.SetDataSource(dsPickTickets)
            Dim cValues As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues()
            cValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            crPickTicketsBatchPrint.ParameterFields.Item("CoName").CurrentValues = cValues
            ' One copy, collated, with start and end page 0 for all pages.
            crPickTicketsBatchPrint.PrintToPrinter(1, True, 0, 0)
            Try
                If Not crPickTicketsBatchPrint Is Nothing Then crPickTicketsBatchPrint.Close()
                ' Closing the report and forcing a collection releases its resources at once;
                ' failures here are ignored so they cannot raise an error after the print already
                ' went out.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
        Catch er As Exception
            mSystemVariables.ErrorDialog.Show(er, Me, False)
        Finally
            lvwPrintBatch.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

    End Sub

#End Region 'UI FUNCTIONS*****************************************************************************

#Region " CONTROL EVENT HANDLERS "

    ''' <summary>
    ''' Checks list items for printing. With no AutoPrint order set, every item is checked.
    ''' Otherwise each item's order number is read from tblPickTickets and only items of that order
    ''' are checked, while others keep their current state. In no-prompt mode every checked item's
    ''' ID is also added to strSQList.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            For Each itm As ListViewItem In lvwPrintBatch.Items
                ' The command is built for each item but executed only when an AutoPrint order
                ' number is set.
                Dim cmdTemp As New SqlClient.SqlCommand("SELECT strOrdDocID FROM tblPickTickets WHERE strPkTkDocID = @SQstrPkTkDocID", mSystemVariables.cn)
                cmdTemp.Parameters.AddWithValue("@SQstrPkTkDocID", itm.Text)
                If strAutoPrintOrderNr <> "" Then
                    If CStr(cmdTemp.ExecuteScalar) = strAutoPrintOrderNr Then
                        itm.Checked = True
                    End If
                Else
                    itm.Checked = True
                End If
                If itm.Checked = True And blnNoPrompts = True Then strSQList.Add(itm.Text)
            Next

        Catch er As Exception
            mSystemVariables.ErrorDialog.Show(er, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Flags all checked tickets as printed, which drops them from the list on the next refresh;
    ''' Print calls it through PerformClick once printing ends. All updates share one transaction,
    ''' so either every checked ticket is flagged or, on any error, none is.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub
        ' In no-prompt mode the question is skipped; otherwise only Yes and No are offered, No is
        ' the default button, and any answer other than No proceeds.
        If blnNoPrompts = True OrElse MessageBox.Show("Do you wish to set all selected documents as printed?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.No Then
            Dim cmdTrans As SqlClient.SqlTransaction = Nothing
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                cmdTrans = mSystemVariables.cn.BeginTransaction
                For Each itmTemp As ListViewItem In lvwPrintBatch.CheckedItems
                    Dim cmdUpdater As New SqlClient.SqlCommand("UPDATE tblPickTickets SET bitPrinted = 1 WHERE strPkTkDocID = @SQDocID", mSystemVariables.cn, cmdTrans)
                    cmdUpdater.Parameters.AddWithValue("@SQDocID", itmTemp.Text)
                    cmdUpdater.ExecuteNonQuery()
                Next
                cmdTrans.Commit()
                ' Other forms refresh only after the commit so they see the committed flags; in
                ' VPN mode this form also refreshes itself directly.
                mSystemVariables.MainForm.RefreshAllForms()
                If mSysVariables.PL_VPNModeOn = True Then RefreshForm()
            Catch er As Exception
                Try
                    ' Rollback errors are swallowed so the original error still reaches the
                    ' dialog.
                    If Not cmdTrans Is Nothing Then cmdTrans.Rollback()
                Catch : End Try
                mSystemVariables.ErrorDialog.Show(er, Me, False)
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch : End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prints every checked ticket; nothing happens when the list is empty, nothing is checked, or
    ''' the batch-list question is cancelled. Each ticket gets its own dataset of header, filtered
    ''' detail lines, customer, bill of materials for auto-build parts, product rows and printable
    ''' serial rows. After all tickets the batch list may print, and Remove then marks the checked
    ''' tickets printed.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If lvwPrintBatch.Items.Count = 0 Then Exit Sub
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub
        Dim blnAsksBatchList As Boolean
        Dim myResult As DialogResult
        If blnNoPrompts = True Then
            ' No-prompt mode answers Yes, yet the batch list still doesn't print, since its block
            ' also requires prompts to be on.
            myResult = DialogResult.Yes
        Else
            myResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        End If
        If myResult = DialogResult.Cancel Then Exit Sub
        If myResult = DialogResult.Yes Then blnAsksBatchList = True
        If myResult = DialogResult.No Then blnAsksBatchList = False
        ' Reads the printer-routing option once before the loop; it is read again for each ticket
        ' further down.
        SetAPToMDaP()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            blnSuspendRefresh = True
            Dim strFormWHTK As String
            Dim blnShowTotalsWHTK As Boolean = False
            Dim FormLookup As New clFormsSets
            ' TK names the report file each ticket is loaded from, and TKShowTotalsOnDoc goes into
            ' the dataset's settings row for the report to read.
            strFormWHTK = FormLookup.TK
            blnShowTotalsWHTK = FormLookup.TKShowTotalsOnDoc
            For Each itmTemp As ListViewItem In lvwPrintBatch.CheckedItems
                Dim dsOrders As New dsPickTickets
                Dim cmdSourceHeader As New SqlClient.SqlCommand("SELECT * FROM tblPickTickets (NOLOCK) WHERE strPkTkDocID = @SQDocNumber", mSystemVariables.cn)
                cmdSourceHeader.Parameters.AddWithValue("@SQDocNumber", itmTemp.Text)
                Dim cmdSourceDetails As New SqlClient.SqlCommand("", mSystemVariables.cn)
                'get docs by there stock-in-hand condition
                Select Case cboFilter.SelectedIndex
                    Case 0  'no filter applied
                        ' The three filters differ only in a stock test per line: 0 takes every
                        ' line, 1 only lines whose part has positive on-hand at the line's own
                        ' location, 2 only lines whose on-hand there covers the line quantity.
                        ' Example: qty 5 with 3 on hand passes 1 but not 2. decStockQty is qty
                        ' times decSellFromStock rounded to 4 places, e.g. 3 × 0.5 = 1.5. Lines
                        ' print ordered by bin location, then line number.
                        cmdSourceDetails.CommandText = "SELECT MASTERTABLE.*, ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType," & _
                            " tblOrderDocDT.decLineTotExc, tblOrderDocDT.decLineTotInc, tblOrderDocDT.decLineTotExcF, tblOrderDocDT.decTotIncTaxF," & _
                            " ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitSerialDimensionExist, tblInv.decSellFromStock, ROUND(MASTERTABLE.decQty * tblInv.decSellFromStock,4) AS decStockQty" & _
                            " FROM tblPickTickets (NOLOCK) INNER JOIN tblPickTicketsDT AS MASTERTABLE (NOLOCK)" & _
                            " ON tblPickTickets.strPkTkDocID = MASTERTABLE.strPkTkDocID" & _
                            " INNER JOIN tblOrderDocDT (NOLOCK) ON tblPickTickets.strOrdDocID = tblOrderDocDT.strOrdDocID AND MASTERTABLE.intLineNo = tblOrderDocDT.intLineNo" & _
                            " INNER JOIN tblInv (NOLOCK) ON MASTERTABLE.strPartNumber = tblInv.strPartNumber" & _
                            " LEFT JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                            " WHERE tblPickTickets.strPkTkDocID = @SQDocNumber ORDER BY MASTERTABLE.strBinLoc, MASTERTABLE.intLineNo"
                    Case 1  'only lines for which stock in hand is available irrespective of qty 
                        cmdSourceDetails.CommandText = "SELECT MASTERTABLE.*, ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType," & _
                            " tblOrderDocDT.decLineTotExc, tblOrderDocDT.decLineTotInc, tblOrderDocDT.decLineTotExcF, tblOrderDocDT.decTotIncTaxF," & _
                            " ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitSerialDimensionExist, tblInv.decSellFromStock, ROUND(MASTERTABLE.decQty * tblInv.decSellFromStock,4) AS decStockQty" & _
                            " FROM tblPickTickets (NOLOCK) INNER JOIN tblPickTicketsDT AS MASTERTABLE (NOLOCK)" & _
                            " ON tblPickTickets.strPkTkDocID = MASTERTABLE.strPkTkDocID" & _
                            " INNER JOIN tblOrderDocDT (NOLOCK) ON tblPickTickets.strOrdDocID = tblOrderDocDT.strOrdDocID AND MASTERTABLE.intLineNo = tblOrderDocDT.intLineNo" & _
                            " INNER JOIN tblInv (NOLOCK) ON MASTERTABLE.strPartNumber = tblInv.strPartNumber" & _
                            " LEFT JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                            " WHERE tblPickTickets.strPkTkDocID = @SQDocNumber" & _
                            " AND MASTERTABLE.strPartNumber IN (SELECT strPartNumber FROM tblInvExt (NOLOCK) WHERE strPartNumber = MASTERTABLE.strPartNumber AND strLocName = MASTERTABLE.strLocation AND decOnHand > 0) ORDER BY MASTERTABLE.strBinLoc, MASTERTABLE.intLineNo"
                    Case 2  'only those lines for which the required qty is available 
                        cmdSourceDetails.CommandText = "SELECT MASTERTABLE.*, ISNULL(tblInvSerialTypes.intType, 0) AS intSerialLotType," & _
                            " tblOrderDocDT.decLineTotExc, tblOrderDocDT.decLineTotInc, tblOrderDocDT.decLineTotExcF, tblOrderDocDT.decTotIncTaxF," & _
                            " ISNULL(tblInvSerialTypes.bitDimensionExist,0) AS bitSerialDimensionExist, tblInv.decSellFromStock, ROUND(MASTERTABLE.decQty * tblInv.decSellFromStock,4) AS decStockQty" & _
                            " FROM tblPickTickets (NOLOCK) INNER JOIN tblPickTicketsDT AS MASTERTABLE (NOLOCK)" & _
                            " ON tblPickTickets.strPkTkDocID = MASTERTABLE.strPkTkDocID" & _
                            " INNER JOIN tblOrderDocDT (NOLOCK) ON tblPickTickets.strOrdDocID = tblOrderDocDT.strOrdDocID AND MASTERTABLE.intLineNo = tblOrderDocDT.intLineNo" & _
                            " INNER JOIN tblInv (NOLOCK) ON MASTERTABLE.strPartNumber = tblInv.strPartNumber" & _
                            " LEFT JOIN tblInvSerialTypes (NOLOCK) ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                            " WHERE tblPickTickets.strPkTkDocID = @SQDocNumber" & _
                            " AND MASTERTABLE.strPartNumber IN (SELECT strPartNumber FROM tblInvExt (NOLOCK) WHERE strPartNumber = MASTERTABLE.strPartNumber" & _
                             " AND strLocName = MASTERTABLE.strLocation AND decOnHand >= MASTERTABLE.decQty) ORDER BY MASTERTABLE.strBinLoc, MASTERTABLE.intLineNo"
                End Select
                cmdSourceDetails.Parameters.AddWithValue("@SQDocNumber", itmTemp.Text)
                Dim cmdSourceCustomer As New SqlClient.SqlCommand("SELECT * FROM tblCustomers (NOLOCK) WHERE strCustName = @SQCustomer", mSystemVariables.cn)
                ' Sub-item 4 holds the customer name shown in the list, and the customer row is
                ' matched on that name.
                cmdSourceCustomer.Parameters.AddWithValue("@SQCustomer", itmTemp.SubItems(4).Text)
                ' Bill-of-materials rows are loaded only for parts flagged bitAutoBuild, joined on
                ' the ticket's line part numbers.
                Dim cmdSourceBOM As New SqlClient.SqlCommand("SELECT tblInvBOM.strPartNumber, tblPickTicketsDT.intLineNo, tblInvBOM.strPartItemNumber, tblInvBOM.intQtyToUse, tblInvBOM.strLocName FROM tblInvBOM (NOLOCK) INNER JOIN tblPickTicketsDT (NOLOCK) ON tblInvBOM.strPartNumber = tblPickTicketsDT.strPartNumber INNER JOIN tblInv (NOLOCK) ON tblPickTicketsDT.strPartNumber = tblInv.strPartNumber WHERE tblPickTicketsDT.strPkTkDocID = @SQDocNumber AND tblInv.bitAutoBuild = 1", mSystemVariables.cn)
                cmdSourceBOM.Parameters.AddWithValue("@SQDocNumber", itmTemp.Text)
                Dim cmdSourceProducts As New SqlClient.SqlCommand("", mSystemVariables.cn)
                Select Case cboFilter.SelectedIndex
                    Case 0
                        ' Product queries repeat the detail filter so tblInv holds only parts of
                        ' lines that will actually print.
                        cmdSourceProducts.CommandText = "SELECT tblInv.* FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN" & _
                        " (SELECT DISTINCT strPartNumber FROM tblPickTicketsDT (NOLOCK) WHERE strPkTkDocID = @SQDocNumber)"
                    Case 1
                        cmdSourceProducts.CommandText = "SELECT tblInv.* FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblPickTicketsDT AS MASTERTABLE (NOLOCK) WHERE strPkTkDocID = @SQDocNumber AND strPartNumber IN (SELECT strPartNumber FROM tblInvExt (NOLOCK) WHERE strPartNumber = MASTERTABLE.strPartNumber AND strLocName = MASTERTABLE.strLocation AND decOnHand > 0))"
                    Case 2
                        cmdSourceProducts.CommandText = "SELECT tblInv.* FROM dbo.fnTblInvLocations(@SQLocationCriteria) tblInv WHERE strPartNumber IN (SELECT DISTINCT strPartNumber FROM tblPickTicketsDT AS MASTERTABLE (NOLOCK) WHERE strPkTkDocID = @SQDocNumber AND strPartNumber IN (SELECT strPartNumber FROM tblInvExt (NOLOCK) WHERE strPartNumber = MASTERTABLE.strPartNumber AND strLocName = MASTERTABLE.strLocation AND decOnHand >= MASTERTABLE.decQty))"
                End Select
                cmdSourceProducts.Parameters.AddWithValue("@SQDocNumber", itmTemp.Text)
                cmdSourceProducts.Parameters.AddWithValue("@SQLocationCriteria", clCommonFunctions.GetLocationCriteria("tblPickTicketsDT", "strPkTkDocID", itmTemp.Text, "strLocation", mSystemVariables.cn))
                ' Only serial rows whose part's serial type has bitPrintInv = 1 are loaded; the
                ' type is reached through tblInv, and dimension data comes from tblInvSerialExt
                ' when a row matches, else 0 and ''.
                Dim cmdSourceSerials As New SqlClient.SqlCommand("SELECT tblPickTicketsDTSerial.*," & _
                    " ISNULL(tblInvSerialExt.bitDimensionExist,0) AS bitDimensionExist," & _
                    " ISNULL(tblInvSerialExt.strDimension,'') AS strDimension" & _
                    " FROM tblPickTicketsDTSerial" & _
                    " INNER JOIN tblPickTicketsDT ON tblPickTicketsDTSerial.strPkTkDocID = tblPickTicketsDT.strPkTkDocID" & _
                    " AND tblPickTicketsDTSerial.intLineNo = tblPickTicketsDT.intLineNo" & _
                    " LEFT JOIN tblInvSerialExt ON tblPickTicketsDT.strPartNumber = tblInvSerialExt.strPartNumber" & _
                    " AND tblPickTicketsDTSerial.strSerialNumber = tblInvSerialExt.strSerialNumber" & _
                    " INNER JOIN tblInv ON tblPickTicketsDT.strPartNumber = tblInv.strPartNumber" & _
                    " LEFT JOIN tblInvSerialTypes ON tblInv.strInvSerialType = tblInvSerialTypes.strInvSerialType" & _
                    " WHERE tblPickTicketsDTSerial.strPkTkDocID = @SQDocNumber" & _
                    " AND tblInvSerialTypes.bitPrintInv = 1 ORDER BY tblPickTicketsDTSerial.intLineNo", mSystemVariables.cn)
                cmdSourceSerials.Parameters.AddWithValue("@SQDocNumber", itmTemp.Text)
                Dim dtaPickTicket As New SqlClient.SqlDataAdapter(cmdSourceHeader)
                Dim dtaPickTicketDetails As New SqlClient.SqlDataAdapter(cmdSourceDetails)
                Dim dtaCustomer As New SqlClient.SqlDataAdapter(cmdSourceCustomer)
                Dim dtaBOM As New SqlClient.SqlDataAdapter(cmdSourceBOM)
                Dim dtaTblInv As New SqlClient.SqlDataAdapter(cmdSourceProducts)
                Dim dtaSerialLot As New SqlClient.SqlDataAdapter(cmdSourceSerials)
                ' Each adapter fills the table of that name in the typed dataset, which is what
                ' the report reads.
                dtaCustomer.Fill(dsOrders, "tblCustomers")
                dtaPickTicket.Fill(dsOrders, "tblPickTickets")
                dtaPickTicketDetails.Fill(dsOrders, "tblPickTicketsDT")
                dtaBOM.Fill(dsOrders, "tblInvBOM")
                dtaTblInv.Fill(dsOrders, "tblInv")
                dtaSerialLot.Fill(dsOrders, "tblPickTicketsDTSerial")
                ' One settings row carries the show-totals choice into the report.
                dsOrders.tblSettings.AddtblSettingsRow(blnShowTotalsWHTK)
                ' A missing header row throws; the outer Catch shows it and ends the whole run, so
                ' later tickets don't print and the final Remove step is skipped.
                If dsOrders.Tables("tblPickTickets").Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                'doing the display of rec serial lot numbers here instead of using formulas in report frequently causes problems on printing
                If chkDisplay.Checked = True Then
                    ' These working values are shared across lines, but each qualifying line
                    ' resets the counter and quantity before use.
                    Dim intSerialLotType As Integer = 0
                    Dim dbSerialLotQty As Decimal = 0
                    Dim intLineCtr As Integer = 0
                    ' Columns are read by position in the typed tblPickTicketsDT table: 8 is the
                    ' serial/lot type, 33 a flag that must be False, 35 the quantity to cover, 27
                    ' chooses lot (1) or serial lookup, 2 the part, 3 the location.
                    For Each rowDocTemp As DataRow In dsOrders.Tables("tblPickTicketsDT").Rows
                        intSerialLotType = CInt(rowDocTemp.Item(8))
                        If intSerialLotType = 1 And CBool(rowDocTemp.Item(33)) = False Then
                            intLineCtr = 1  'get all the serials lots recommended for 1 stock unit
                            dbSerialLotQty = CDec(rowDocTemp.Item(35))
                            Dim cmdTemp As New SqlClient.SqlCommand("", mSystemVariables.cn)
                            If CInt(rowDocTemp.Item(27)) = 1 Then    'lot number
                                ' Lots with stock are taken earliest expiry first, then by lot
                                ' number; serials with stock are taken by update date, then serial
                                ' number.
                                cmdTemp.CommandText = "SELECT strLotNumber, decQty, bitExpiryDate, dteExpiryDate FROM tblInvLotExt (NOLOCK) WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 ORDER BY dteExpiryDate, strLotNumber"
                            Else
                                cmdTemp.CommandText = "SELECT strSerialNumber, decQty FROM tblInvSerialExt (NOLOCK) WHERE strPartNumber = @SQPartNumber AND strLocName = @SQLocation AND decQty > 0 ORDER BY dteUpdatedDate, strSerialNumber"
                            End If
                            cmdTemp.Parameters.AddWithValue("@SQPartNumber", CStr(rowDocTemp.Item(2)))
                            cmdTemp.Parameters.AddWithValue("@SQLocation", CStr(rowDocTemp.Item(3)))
                            Using rstTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                                Dim rowDT As DataRow
                                Dim dbRecSerialLotQty As Decimal
                                If rstTemp.HasRows Then
                                    Do While rstTemp.Read
                                        dbRecSerialLotQty = 0
                                        If CInt(rowDocTemp.Item(27)) = 1 Then    'lot number
                                            ' Lot rows take only what is still needed. Example:
                                            ' need 10 with lots of 4 then 8: the first row
                                            ' recommends 4 (6 left), the second recommends 6 (0
                                            ' left) and the loop stops.
                                            If dbSerialLotQty <= CDec(rstTemp(1)) Then
                                                dbRecSerialLotQty = dbSerialLotQty
                                                dbSerialLotQty = 0
                                            Else
                                                dbRecSerialLotQty = CDec(rstTemp(1))
                                                dbSerialLotQty = dbSerialLotQty - CDec(rstTemp(1))
                                            End If
                                        Else
                                            ' Serial rows always take their whole stock quantity,
                                            ' so the remainder can drop below zero, e.g. need 1
                                            ' and a serial row of 2 gives -1, which still ends the
                                            ' loop.
                                            dbRecSerialLotQty = CDec(rstTemp(1))
                                            dbSerialLotQty = dbSerialLotQty - CDec(rstTemp(1))
                                        End If
                                        ' Each recommended row copies ticket ID and line number
                                        ' from the detail line, and intLineCtr numbers the
                                        ' recommendations 1, 2, 3 within that line.
                                        rowDT = dsOrders.Tables("tblPickTicketsDTSerial").NewRow
                                        rowDT.Item(0) = CStr(rowDocTemp.Item(0))
                                        rowDT.Item(1) = CStr(rowDocTemp.Item(1))     'line number
                                        rowDT.Item(2) = CStr(rstTemp(0))        'rec solt lot number
                                        rowDT.Item(3) = dbRecSerialLotQty              'rec serial lot qty
                                        rowDT.Item(4) = CStr(rowDocTemp.Item(7))     'tblinv.strdefaultpurunit
                                        rowDT.Item(5) = intLineCtr
                                        If CInt(rowDocTemp.Item(27)) = 1 Then    'lot number
                                            ' Expiry data applies only to lots; serial rows get
                                            ' False and a null date.
                                            rowDT.Item(6) = CBool(rstTemp(2))
                                            rowDT.Item(7) = rstTemp(3)
                                        Else
                                            rowDT.Item(6) = False
                                            rowDT.Item(7) = DBNull.Value
                                        End If
                                        rowDT.Item(8) = CInt(rowDocTemp.Item(27))
                                        dsOrders.Tables("tblPickTicketsDTSerial").Rows.Add(rowDT)
                                        intLineCtr += 1
                                        ' The loop stops once nothing remains to be supplied. When
                                        ' stock falls short, every available row is listed and the
                                        ' remainder stays positive.
                                        If dbSerialLotQty <= 0 Then Exit Do
                                    Loop
                                Else    'no stock record in tblinvext
                                    ' With no stock row at that location, one placeholder row with
                                    ' quantity 0, counter 1 and the type from column 27 is written
                                    ' instead.
                                    rowDT = dsOrders.Tables("tblPickTicketsDTSerial").NewRow
                                    rowDT.Item(0) = CStr(rowDocTemp.Item(0))
                                    rowDT.Item(1) = CStr(rowDocTemp.Item(1))     'line number
                                    rowDT.Item(2) = "No Stock Available"
                                    rowDT.Item(3) = CDec(0)
                                    rowDT.Item(4) = ""
                                    rowDT.Item(5) = intLineCtr
                                    rowDT.Item(6) = False
                                    rowDT.Item(7) = DBNull.Value
                                    rowDT.Item(8) = CInt(rowDocTemp.Item(27))
                                    dsOrders.Tables("tblPickTicketsDTSerial").Rows.Add(rowDT)
                                End If
                                rstTemp.Close()
                            End Using
                        End If
                    Next
                End If
                ' A ticket whose lines are all removed by the stock filter prints nothing here and
                ' is unchecked, so the final step does not mark it printed.
                If dsOrders.Tables("tblPickTicketsDT").Rows.Count > 0 Then
                    ' Each ticket gets its own report object, closed in the Finally whether or not
                    ' printing succeeded.
                    Dim crPickTickets As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    Try
                    ' Opening by temporary copy loads a copy of the report file rather than the
                    ' file itself.
                    crPickTickets.Load(strFormWHTK, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                    crPickTickets.SetDataSource(dsOrders)
                    ' Company parameters come from the first tblCompany row by column position;
                    ' columns 6 and 8 are not used. An empty table throws and ends the run.
                    Dim cmdCoInfo As New SqlClient.SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                    Using rstCoInfo As SqlClient.SqlDataReader = cmdCoInfo.ExecuteReader
                        If rstCoInfo.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                        rstCoInfo.Read()
                        Dim cValues As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(0)))
                        crPickTickets.ParameterFields.Item("CoName").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(1)))
                        crPickTickets.ParameterFields.Item("CoAddress1").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(2)))
                        crPickTickets.ParameterFields.Item("CoAddress2").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(3)))
                        crPickTickets.ParameterFields.Item("CoCity").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(4)))
                        crPickTickets.ParameterFields.Item("CoProvince").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(5)))
                        crPickTickets.ParameterFields.Item("CoPostal").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(7)))
                        crPickTickets.ParameterFields.Item("CoPhone1").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(9)))
                        crPickTickets.ParameterFields.Item("CoFax").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(10)))
                        crPickTickets.ParameterFields.Item("CoEmail").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(11)))
                        crPickTickets.ParameterFields.Item("CoCK").CurrentValues = cValues
                        cValues = New CrystalDecisions.Shared.ParameterValues()
                        cValues.AddValue(CStr(rstCoInfo(12)))
                        crPickTickets.ParameterFields.Item("CoVAT").CurrentValues = cValues
                        rstCoInfo.Close()
                    End Using
                    Try
                        ' The option is reread for each ticket. When on, the printer comes from
                        ' the user's location mapping; otherwise the configured TK printer is used
                        ' when set, and with neither the report keeps its own printer.
                        SetAPToMDaP()
                        If blnAPToMDap = True Then
                            crPickTickets.PrintOptions.PrinterName = CStr(GetPTbLPrinterName(itmTemp.Text, FormLookup.PrinterTK))
                        ElseIf Len(FormLookup.PrinterTK) > 0 Then  'if no AP to LPT1, use default printer
                            crPickTickets.PrintOptions.PrinterName = FormLookup.PrinterTK
                        End If
                    Catch ex As Exception
                        ' Any failure while choosing the printer surfaces as
                        ' InvalidPrinterException carrying the name the lookup returns.
                        Throw New InvalidPrinterException(CStr(GetPTbLPrinterName(itmTemp.Text, FormLookup.PrinterTK)))
                    Finally
                        Try
                            ' SetAPToMDaP and GetPTbLPrinterName close the shared connection when
                            ' they finish, so it is reopened here for later tickets' serial
                            ' lookups and company query.
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        Catch
                        End Try
                    End Try
                    ' Same print arguments as the batch list: one copy, collated, all pages.
                    crPickTickets.PrintToPrinter(1, True, 0, 0)
                    Finally
                    Try
                        If Not crPickTickets Is Nothing Then crPickTickets.Close()
                        GC.WaitForPendingFinalizers()
                        GC.Collect()
                    Catch
                    End Try
                    End Try
                Else
                    itmTemp.Checked = False
                End If
            Next
            'print batch list if requested
            If blnAsksBatchList = True And blnNoPrompts = False Then
                Dim crPickTicketsBatchPrint As New crPrintBatches
                Dim dsPickTickets As dsPrintBatches = uFillDataBatchList()
                crPickTicketsBatchPrint.SetDataSource(dsPickTickets)
                Dim cValues As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues()
                cValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                crPickTicketsBatchPrint.ParameterFields.Item("CoName").CurrentValues = cValues
                crPickTicketsBatchPrint.PrintToPrinter(1, True, 0, 0)
                Try
                    If Not crPickTicketsBatchPrint Is Nothing Then crPickTicketsBatchPrint.Close()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch : End Try
            End If
            ' Refresh is re-enabled before the Remove click so the refresh that follows the update
            ' can rebuild the list.
            blnSuspendRefresh = False
            ' Runs the Remove handler, which asks for confirmation unless in no-prompt mode;
            ' answering No leaves the printed tickets unflagged in the list.
            btnRemove.PerformClick()        'mark all selected getting printed as printed
        Catch er As Exception
            mSystemVariables.ErrorDialog.Show(er, Me, False)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
            ' Reset again here so an exception during printing cannot leave refreshes disabled.
            blnSuspendRefresh = False
        End Try
    End Sub

#End Region 'CONTROL EVENT HANDLERS************************************************************************

#Region " PRIVATE FUNCTION HANDLERS "

    ''' <summary>
    ''' Fills the delivery-method combo with an All entry followed by every non-null code in code
    ''' order. On any error the combo is emptied completely, including the All entry.
    ''' </summary>
    Private Sub PopulateDeliveryMethods()
        cboDelMethods.Items.Clear()
        cboDelMethods.Items.Add("<<All Delivery Methods>>")
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdDelMethods As New SqlClient.SqlCommand("SELECT strDelMethodCode FROM tblDeliveryMethods ORDER BY strDelMethodCode", mSystemVariables.cn)
            Using rstDelMethods As SqlClient.SqlDataReader = cmdDelMethods.ExecuteReader
                Do While rstDelMethods.Read
                    If IsDBNull(rstDelMethods(0)) = False Then
                        cboDelMethods.Items.Add(CStr(rstDelMethods(0)))
                    End If
                Loop
                rstDelMethods.Close()
            End Using
        Catch
            cboDelMethods.Items.Clear()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads bitAPToMDaP from tblCoOpts into blnAPToMDap. Errors are swallowed and an empty table
    ''' leaves the field as it was; the connection is closed on every path.
    ''' </summary>
    Private Sub SetAPToMDaP()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdTemp As New SqlClient.SqlCommand("SELECT bitAPToMDaP FROM tblCoOpts", mSystemVariables.cn)
            Using rstTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                If rstTemp.HasRows Then
                    rstTemp.Read()
                    blnAPToMDap = CBool(rstTemp(0))
                End If
                rstTemp.Close()
            End Using
        Catch
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try

        End Try
    End Sub

    ''' <summary>
    ''' Returns the machine name mapped in tblFormsPTBL for the current user and the ticket's
    ''' location, or strDefaultPrinter when the ticket spans several locations or no mapping row
    ''' exists. Example: lines at A and A give one distinct location A; lines at A and B show a
    ''' warning and return the default. A swallowed database error returns strComputerName as set so
    ''' far.
    ''' </summary>
    Private Function GetPTbLPrinterName(ByVal strDocNumber As String, ByVal strDefaultPrinter As String) As Object
        'gets the printer name to which the pick ticket must be auto printed by referening tblFormsPN
        Dim strLocation As String = ""
        Dim strComputerName As String = ""
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdLookup As New SqlClient.SqlCommand("SELECT DISTINCT strLocation FROM tblPickTicketsDT WHERE strPkTkDocID = @SQDocNumber", mSystemVariables.cn)
            Dim intCtr As Integer = 0
            cmdLookup.Parameters.AddWithValue("@SQDocNumber", strDocNumber)
            Using rstLookup As SqlClient.SqlDataReader = cmdLookup.ExecuteReader
                Do While rstLookup.Read
                    intCtr += 1
                    If intCtr > 1 Then
                        MessageBox.Show("This Pick Ticket originated from a sales order referencing multiple locations. Since the Pick Ticket Splitting was not active at the time; the Pick Ticket will be printed to one location.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Returning inside Using still disposes the reader and runs the Finally,
                        ' so the connection is closed on this path too.
                        Return strDefaultPrinter
                    End If
                    strLocation = CStr(rstLookup(0))
                Loop
                rstLookup.Close()
            End Using
            Dim cmdSerial As New SqlClient.SqlCommand("SELECT strMachine FROM tblFormsPTBL WHERE strUser = @SQUserName" & _
                " And strLocation = @SQLocation And bitUseDefault = '0'", mSystemVariables.cn)
            cmdSerial.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmdSerial.Parameters.AddWithValue("@SQLocation", strLocation)
            Using rstSerial As SqlClient.SqlDataReader = cmdSerial.ExecuteReader
                If rstSerial.HasRows Then
                    rstSerial.Read()
                    strComputerName = CStr(rstSerial(0))
                Else
                    Return strDefaultPrinter
                End If
                rstSerial.Close()
            End Using
        Catch
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
        Return strComputerName
    End Function

    ''' <summary>
    ''' Copies each checked item into a tblBatch row: the document ID plus sub-items 1 to 5 (journal
    ''' date, required date, user, customer, reference) as displayed text. Errors are rethrown to
    ''' Print's Catch.
    ''' </summary>
    Private Function uFillDataBatchList() As dsPrintBatches
        Try
            Dim dsDataBatch As New dsPrintBatches
            For Each itmTemp As ListViewItem In lvwPrintBatch.CheckedItems
                Dim nRow As DataRow = dsDataBatch.tblBatch.Rows.Add()
                nRow.Item(0) = itmTemp.Text
                For intCtr As Integer = 1 To 5
                    nRow.Item(intCtr) = itmTemp.SubItems(intCtr).Text
                Next
            Next
            Return dsDataBatch
        Catch er As Exception
            Throw er
        End Try
    End Function

#End Region 'PRIVATE FUNCTION HANDLERS*********************************************************************

End Class
End Namespace
