' Builds and shows an inventory stock movement report, filtered by customer, by four item segments
' and by a date range. A setup dialog collects the filters, and RefreshForm turns them into one
' parameterised SQL query. It reads the rows into a typed dataset, keeping a running quantity per
' part, and loads that into the on-screen report. The same data also feeds a second copy of the
' report that is used only for Excel output. The setup dialog is kept in a field, so a redo
' reopens it with its earlier choices, and a cancel or a failure with nothing shown closes the
' form.
Imports System.Data.SqlClient
Imports Palladium.DAL
Imports Palladium.Views
Imports NorreLio.Palladium.Common.Settings
Imports System.Runtime.InteropServices
Imports NorreLio.Palladium.Common.Email
Imports GrapeCity.ActiveReports.SectionReportModel
'------------------------------------------------------------------------
Namespace NorreLio.PalladiumEnterprise
Public Class frmRptInvSegMovement
    ''' <summary>
    ''' Setup dialog from the last OK. It is reused on redo so the earlier selections stay, and
    ''' RefreshForm relies on it being set.
    ''' </summary>
    Private OptionsForm As frmRptInvSegMovementSetup
    ''' <summary>
    ''' Report object currently loaded in Viewer1. It is replaced on each successful refresh.
    ''' </summary>
    Private aReport As arInvSegMovement
    ''' <summary>
    ''' Set True only after a report has loaded, and never set back to False here. It is passed to
    ''' the setup dialog as blnIsRedo.
    ''' </summary>
    Private blnRedo As Boolean = False 'used to track if the user is able to redo the report

    ' For converting Report to Excel
    Private reportPageCount As Integer = 0

    ''' <summary>
    ''' Drops the report reference, disposes the viewer and forces a collection so the report's
    ''' resources are released when the form closes. Any exception is swallowed so closing is never
    ''' blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            If Not aReport Is Nothing Then
                aReport = Nothing
            End If

            Me.Viewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimised, then raises it above this report window.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        'make sure the window is not minimized
        If MainForm.WindowState = FormWindowState.Minimized Then

            MainForm.WindowState = FormWindowState.Normal

        End If

        'bring the main form to the front
        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one when there is one. A newly created dialog is
    ''' only kept in the field once the user presses OK, so cancelling the first dialog leaves
    ''' OptionsForm as Nothing.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        ' This local shadows the field on purpose, so a cancelled new dialog never replaces the
        ' accepted one.
        Dim OptionsForm As frmRptInvSegMovementSetup
        If Me.OptionsForm Is Nothing Then
            OptionsForm = New frmRptInvSegMovementSetup()
        Else
            OptionsForm = Me.OptionsForm
        End If

        OptionsForm.blnIsRedo = blnRedo 'assign is redo value
        ' On OK the old report is released and the report is rebuilt from the dialog's current
        ' selections.
        If OptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try
                If Not aReport Is Nothing Then
                    aReport = Nothing
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            'Assign the options form
            Me.OptionsForm = OptionsForm

            RefreshForm()

        ElseIf Me.OptionsForm Is Nothing Or Me.Viewer1.Document.Pages.Count = 0 Then

            ' On cancel the form closes if no options were ever accepted or the viewer shows no
            ' pages. Otherwise the report already on screen stays.
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Recolours the viewer's toolstrips and then builds the first report. Styling errors are
    ''' ignored so the report still loads.
    ''' </summary>
    Private Sub frmRptInvSegMovement_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            For Each ctl As Control In Viewer1.Controls

                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If

            Next

        Catch
        End Try

        ' On first load OptionsForm is Nothing, so this call opens the setup dialog through
        ' btnRedo.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Runs the query for the current dialog selections, fills the dataset, prepares the export
    ''' copy and loads the viewer. With no options yet it opens the dialog instead; an OK there
    ''' calls back into this method.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' Open database connection if not open
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Running total state: total holds the sum for the part in itemnum, which is reset
            ' whenever the part number changes.
            Dim dsMovementSeg As New dsInvSegMovement
            Dim total As Decimal = 0
            Dim itemnum As String = ""
            Dim strSQLDT As String
            Dim blnCustFilter As Boolean = False

            'Reset report object
            aReport = New arInvSegMovement

            'Create command
            Dim cmdDT As New SqlCommand

            'Assign command connection
            cmdDT.CommandTimeout = mSystemVariables.PL_ReportTimeout
            ' Columns are read by position below: 0 part, 1 quantity, 2 module, 3 journal date, 4
            ' old on hand, 5 new on hand, 6 customer description, 7 source.
            cmdDT.Connection = cn

            'Run sql
            strSQLDT = "SELECT tblInvTrackingDT.strPartNumber, tblInvTrackingDT.decQty, tblInvTracking.intModule, tblInvTracking.dteJournalDate, tblInvTrackingDT.decOnHand, tblInvTrackingDT.decNewOnHand, ISNULL(tblCustomers.strCustDesc, ''), tblInvTracking.strSource AS OderbyCol FROM tblInvTracking INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID INNER JOIN tblInv ON tblInv.strPartNumber = tblInvTrackingDT.strPartNumber LEFT JOIN tblCustomers ON tblCustomers.strCustName = tblInvTracking.strComment AND tblInvTracking.intModule IN (2, 8)"

            ' The customer conditions below are appended straight after "intModule IN (2, 8)", so
            ' they extend the LEFT JOIN's ON clause. A customer that fails them gets no match, and
            ' when a customer filter applies the WHERE clause drops the movement rows whose comment
            ' names such a customer. Rows whose comment names no customer are kept.
            With OptionsForm

                'Check if the customer selected is all
                If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                    ' Turns on the extra WHERE test that removes rows tied to customers the filter
                    ' rejected.
                    blnCustFilter = True

                    'Specific Customer selected
                    strSQLDT += " AND tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers WHERE (tblCustomers.strCustName IN (SELECT Replace(Value,'@;@',',') FROM fnSplitStringAsTable(@SQCustName, ','))))"

                    ' Category permission test: a category with no security rows is open to
                    ' everyone, and a category that has rows needs one for the current user. It is
                    ' skipped in BPTools mode.
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        'Make sure that the user has permission to all these customers 
                        strSQLDT += " AND tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"

                        cmdDT.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    End If

                    ' Collects the selected customer names to send as one comma-joined parameter.
                    Dim lstSelectedCustName As New List(Of String)

                    For Each item As ListViewItem In .lvwNames.SelectedItems

                        ' Example: "Smith, Ltd" is sent as "Smith@;@ Ltd", so the split on commas
                        ' keeps it as one value.
                        lstSelectedCustName.Add(item.Text.Replace(",", "@;@"))

                    Next

                    ' Names are joined with commas and split again by fnSplitStringAsTable. A comma
                    ' inside a name is sent as "@;@" and restored after the split.
                    cmdDT.Parameters.AddWithValue("@SQCustName", String.Join(",", lstSelectedCustName.ToArray))

                Else

                    ' All customers selected: inactive customers are excluded unless chkInactive
                    ' is ticked. The IN subquery opened here is closed after the permission part.
                    If (.chkInactive.Checked = False) Then
                        strSQLDT += " AND tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers WHERE (bitInactive = 0)"
                    Else
                        strSQLDT += " AND tblCustomers.strCustName IN (SELECT strCustName FROM tblCustomers"
                    End If

                    ' In BPTools mode no permission test is added and blnCustFilter stays False,
                    ' so the customer condition only decides whether a description is joined, and
                    ' no row is dropped.
                    If mSystemVariables.MainForm.blnBPToolsMode = False Then
                        blnCustFilter = True
                        If (.chkInactive.Checked = False) Then
                            ' The inactive branch already has a WHERE, so the permission test is
                            ' joined with AND. Otherwise it starts the subquery's WHERE.
                            strSQLDT += " AND"
                        Else
                            strSQLDT += " WHERE"
                        End If

                        'Make sure that the user has permission to all these customers 
                        strSQLDT += " tblCustomers.strCustCategory IN (SELECT tblCustomerCat.strCustCategory FROM tblCustomerCat LEFT JOIN tblCustomerCatSec ON tblCustomerCat.strCustCategory = tblCustomerCatSec.strCustCategory WHERE ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) = 0 OR (ISNULL((SELECT COUNT(tblCustomerCatSec.strCustCategory) FROM tblCustomerCatSec WHERE tblCustomerCatSec.strCustCategory = tblCustomerCat.strCustCategory), 0) > 0 AND tblCustomerCatSec.strUserName = @SQUserName))"

                        cmdDT.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)

                    End If


                    ' Closes the IN subquery opened by either branch above, whether or not the
                    ' permission test was added.
                    strSQLDT += ")"

                End If

                'Check to see if all segment 1 is entered
                If .lvwSegment1.Items.Count <> .lvwSegment1.SelectedItems.Count Then
                    'Not all selected get only those selected
                    Dim lstSelectedItemNumSegment1 As New List(Of String)

                    ' Gathers the selected segment 1 values for the split-string parameter.
                    For Each item As ListViewItem In .lvwSegment1.SelectedItems

                        lstSelectedItemNumSegment1.Add(item.Text)

                    Next

                    ' If some values exist but none is selected, no join is added, so segment 1
                    ' and the item type are not filtered here.
                    If lstSelectedItemNumSegment1.ToArray.Length > 0 Then

                        ' A second inner join to the item under alias T1 drops movement lines
                        ' whose item's segment 1 is not in the list.
                        strSQLDT += " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv WHERE (T1.strItemSegment1 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment1, ','))))"


                        ' Item type rule, repeated in every segment join: buyout keeps only type
                        ' 11, all items adds no test, and any other choice excludes type 11.
                        If OptionsForm.optBuyoutItems.Checked Then
                            strSQLDT += " AND T1.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            strSQLDT += " AND T1.intType <> 11"
                        End If

                        ' Only added when the join above uses it, so the parameter count always
                        ' matches the SQL text.
                        cmdDT.Parameters.AddWithValue("@SQItemSegment1", String.Join(",", lstSelectedItemNumSegment1.ToArray))

                    End If
                Else
                    ' All values selected: the join still limits segment 1 to values carried by
                    ' some active item, unless chkInactiveSeg1 is ticked. Example: if value X is
                    ' on one active and one inactive item, movements of the inactive item are kept
                    ' too, because X passes the test.
                    If .chkInactiveSeg1.Checked = False Then
                        strSQLDT += " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv WHERE (bitInactive = 0))"
                    Else
                        strSQLDT += " INNER JOIN tblInv T1 ON tblInvTrackingDT.strPartNumber = T1.strPartNumber AND T1.strItemSegment1 IN (SELECT strItemSegment1 FROM tblInv)"
                    End If

                    ' The type rule still applies when every segment value is selected.
                    If OptionsForm.optBuyoutItems.Checked Then
                        strSQLDT += " AND T1.intType = 11"
                    ElseIf OptionsForm.optAllItems.Checked = False Then
                        strSQLDT += " AND T1.intType <> 11"
                    End If
                End If

                'Check to see if all segment 2 is entered
                If .lvwSegment2.Items.Count <> .lvwSegment2.SelectedItems.Count Then
                    'Not all selected get only those selected
                    Dim lstSelectedItemNumSegment2 As New List(Of String)

                    ' Segment 2 follows the same rules as segment 1, using alias T2 and its own
                    ' parameter.
                    For Each item As ListViewItem In .lvwSegment2.SelectedItems

                        lstSelectedItemNumSegment2.Add(item.Text)

                    Next

                    If lstSelectedItemNumSegment2.ToArray.Length > 0 Then

                        ' Filters on strItemSegment2 of the joined item T2.
                        strSQLDT += " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv WHERE (T2.strItemSegment2 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment2, ','))))"

                        If OptionsForm.optBuyoutItems.Checked Then
                            strSQLDT += " AND T2.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            strSQLDT += " AND T2.intType <> 11"
                        End If

                        cmdDT.Parameters.AddWithValue("@SQItemSegment2", String.Join(",", lstSelectedItemNumSegment2.ToArray))

                    End If
                Else
                    ' All segment 2 values selected: limited to values on active items unless
                    ' chkInactiveSeg2 is ticked.
                    If .chkInactiveSeg2.Checked = False Then
                        strSQLDT += " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv WHERE (bitInactive = 0))"
                    Else
                        strSQLDT += " INNER JOIN tblInv T2 ON tblInvTrackingDT.strPartNumber = T2.strPartNumber AND T2.strItemSegment2 IN (SELECT strItemSegment2 FROM tblInv)"
                    End If

                    If OptionsForm.optBuyoutItems.Checked Then
                        strSQLDT += " AND T2.intType = 11"
                    ElseIf OptionsForm.optAllItems.Checked = False Then
                        strSQLDT += " AND T2.intType <> 11"
                    End If
                End If

                'Check to see if all segment 3 is entered
                If .lvwSegment3.Items.Count <> .lvwSegment3.SelectedItems.Count Then
                    'Not all selected get only those selected
                    Dim lstSelectedItemNumSegment3 As New List(Of String)

                    ' Segment 3 repeats the pattern with alias T3.
                    For Each item As ListViewItem In .lvwSegment3.SelectedItems

                        lstSelectedItemNumSegment3.Add(item.Text)

                    Next

                    If lstSelectedItemNumSegment3.ToArray.Length > 0 Then

                        ' Filters on strItemSegment3 of the joined item T3.
                        strSQLDT += " INNER JOIN tblInv T3 on tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv WHERE (T3.strItemSegment3 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment3, ','))))"

                        If OptionsForm.optBuyoutItems.Checked Then
                            strSQLDT += " AND T3.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            strSQLDT += " AND T3.intType <> 11"
                        End If

                        cmdDT.Parameters.AddWithValue("@SQItemSegment3", String.Join(",", lstSelectedItemNumSegment3.ToArray))

                    End If
                Else
                    ' All segment 3 values selected: limited to values on active items unless
                    ' chkInactiveSeg3 is ticked.
                    If .chkInactiveSeg3.Checked = False Then
                        strSQLDT += " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv WHERE (bitInactive = 0))"
                    Else
                        strSQLDT += " INNER JOIN tblInv T3 ON tblInvTrackingDT.strPartNumber = T3.strPartNumber AND T3.strItemSegment3 IN (SELECT strItemSegment3 FROM tblInv)"
                    End If

                    If OptionsForm.optBuyoutItems.Checked Then
                        strSQLDT += " AND T3.intType = 11"
                    ElseIf OptionsForm.optAllItems.Checked = False Then
                        strSQLDT += " AND T3.intType <> 11"
                    End If
                End If

                'Check to see if all segment 4 is entered
                If .lvwSegment4.Items.Count <> .lvwSegment4.SelectedItems.Count Then
                    'Not all selected get only those selected
                    Dim lstSelectedItemNumSegment4 As New List(Of String)

                    ' Segment 4 repeats the pattern with alias T4.
                    For Each item As ListViewItem In .lvwSegment4.SelectedItems
                        lstSelectedItemNumSegment4.Add(item.Text)
                    Next

                    If lstSelectedItemNumSegment4.ToArray.Length > 0 Then

                        ' Filters on strItemSegment4 of the joined item T4.
                        strSQLDT += " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv WHERE (T4.strItemSegment4 IN (SELECT * FROM fnSplitStringAsTable(@SQItemSegment4, ','))))"

                        If OptionsForm.optBuyoutItems.Checked Then
                            strSQLDT += " AND T4.intType = 11"
                        ElseIf OptionsForm.optAllItems.Checked = False Then
                            strSQLDT += " AND T4.intType <> 11"
                        End If

                        cmdDT.Parameters.AddWithValue("@SQItemSegment4", String.Join(",", lstSelectedItemNumSegment4.ToArray))
                    End If
                Else
                    ' All segment 4 values selected: limited to values on active items unless
                    ' chkInactiveSeg4 is ticked.
                    If .chkInactiveSeg4.Checked = False Then
                        strSQLDT += " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv WHERE (bitInactive = 0))"
                    Else
                        strSQLDT += " INNER JOIN tblInv T4 ON tblInvTrackingDT.strPartNumber = T4.strPartNumber AND T4.strItemSegment4 IN (SELECT strItemSegment4 FROM tblInv)"
                    End If

                    If OptionsForm.optBuyoutItems.Checked Then
                        strSQLDT += " AND T4.intType = 11"
                    ElseIf OptionsForm.optAllItems.Checked = False Then
                        strSQLDT += " AND T4.intType <> 11"
                    End If
                End If

            End With

            ' BETWEEN includes both ends. Only items with bitItemNumConvUsed set are reported, and
            ' this is tested on the base tblInv join.
            strSQLDT += " WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND tblInv.bitItemNumConvUsed = 1"
            ' Keeps a row if it is not a customer movement, its customer passed the join
            ' conditions, or its comment matches no customer at all.
            If blnCustFilter Then strSQLDT += " AND (tblInvTracking.intModule NOT IN (2, 8) OR tblCustomers.strCustName IS NOT NULL OR NOT EXISTS (SELECT 1 FROM tblCustomers C WHERE C.strCustName = tblInvTracking.strComment))"
            ' Ordering by part number is required: the running total below restarts only when the
            ' part number changes, so unsorted rows would split one part's total.
            strSQLDT += " ORDER BY  tblInvTrackingDT.strPartNumber"
            'Get data
            cmdDT.CommandText = strSQLDT
            'Add search dates
            cmdDT.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            ' DateTimePicker.Value carries a time of day as well as the date, and that is passed
            ' into the range bounds.
            cmdDT.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            ' Execute query
            Using dr As SqlDataReader = cmdDT.ExecuteReader()
                ' Loop through the rows
                While dr.Read()
                    'Update Datatable
                    Dim NewRow As DataRow = dsMovementSeg.tblInvSegMovement.Rows.Add()
                    'Assign row values
                    'Part Number
                    NewRow(0) = CStr(dr(0))
                    'Check if the part number is unchanged
                    If itemnum = "" Or String.Equals(itemnum, CStr(dr(0))) Then
                        'Adding Amount
                        total = total + CDec(dr(1))
                        ' Running total per part. Example: rows A 5, A -2, B 3 give totals 5, 3,
                        ' 3. The first row takes this branch because itemnum is empty and total
                        ' starts at 0.
                        NewRow(3) = total
                        ' Remembers the part number so the next row can tell whether it belongs to
                        ' the same part.
                        itemnum = CStr(dr(0))
                    Else
                        'Restarting amount
                        itemnum = CStr(dr(0))
                        ' A new part number starts the total from this row's quantity alone.
                        NewRow(3) = CDec(dr(1))
                        ' Keeps the running sum in step with the value just written for the new
                        ' part.
                        total = CDec(dr(1))
                    End If
                    'Stock Movement
                    NewRow(2) = CDec(dr(1))
                    'Check if customer
                    If CInt(dr(2)) = 2 Or CInt(dr(2)) = 8 Then
                        'Stock Movement
                        NewRow(4) = CDec(dr(1))
                        ' Modules 2 and 8 are treated as customer movements: the quantity goes to
                        ' column 4 along with the customer description. All other modules put it
                        ' in column 1 with an empty description. Column 2 always holds the
                        ' quantity.
                        NewRow(5) = CStr(dr(6))
                    Else
                        'Stock Movement
                        NewRow(1) = CDec(dr(1))
                        ' A non-customer row carries an empty customer column rather than a
                        ' missing value.
                        NewRow(5) = String.Empty
                    End If
                    'Journal Date
                    NewRow(7) = CDate(dr(3))
                    'On-Hand
                    NewRow(6) = CDec(dr(5))
                    'Order By Column
                    NewRow(8) = CStr(dr(7))

                End While
                ' Ends the reader before the dataset is checked and used.
                dr.Close()
            End Using
            'Check data
            If dsMovementSeg.tblInvSegMovement.Rows.Count = 0 Then
                'Throw blank report error
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Load data for export feature
            LoadReportToExport(dsMovementSeg)

            'Merge into report
            aReport.DsInvSegMovement1.Merge(dsMovementSeg)
            'Pass Parameters
            aReport.CoName.Value = mSysVariables.PL_CurrentCompanyName
            ' The same header values are given to the export copy in LoadReportToExport.
            aReport.ReportFooter.Value = mSystemVariables.PL_ReportFooter
            ' The report header shows the date range taken from the setup dialog.
            aReport.StartDate.Value = OptionsForm.dtpStart.Value
            aReport.FinishDate.Value = OptionsForm.dtpFinish.Value

            ' The viewer document is what the PDF and Word exports and the empty-page check in
            ' btnRedo_Click use.
            Me.Viewer1.LoadDocument(aReport)
            ' From now on the setup dialog is opened as a redo.
            blnRedo = True

        Catch ex As Exception

            ' Any failure, including an empty result, is shown and then the setup dialog reopens.
            ' If it is cancelled with no pages loaded, the form closes.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Reopens the setup dialog so the user can change the filters after the error.
            Me.btnRedo.PerformClick()

        Finally

            Try
                ' The shared connection is closed whatever the outcome, and errors on close are
                ' ignored.
                If cn.State Then cn.Close()
            Catch : End Try

        End Try 'MAIN TRY CATCH STATMENT

    End Sub 'REFRESH FORM

    ''' <summary>
    ''' Emails the on-screen report as PDF. The True flag is what separates emailing from export
    ''' only.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click

        ' Export and Email
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Excel output uses aReportExport, the copy with word wrap and a trimmed header, not the
    ''' viewer document.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click

        ' Export and Email
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, True, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Emails the on-screen report as a Word file.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click

        ' Export and Email
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, True, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Saves the on-screen report as PDF without sending email.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click

        ' Export Only
        clExportReports.arSectionExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Excel export also uses the separate export copy.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click

        ' Export Only
        clExportReports.arSectionExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), aReportExport.Document, False, Nothing, "", False, "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Saves the on-screen report as a Word file without sending email.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click

        ' Export Only
        clExportReports.arSectionExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Viewer1.Document, False, Nothing, "", "", False, clExportReports.EnumPasswordType.None)

    End Sub

    ''' <summary>
    ''' Centres the form once the designer controls exist.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        ' Center Screen
        Me.CenterToScreen()

    End Sub

    ' For converting Report to Excel
    Public aReportExport As arInvSegMovement

    ''' <summary>
    ''' Builds and runs a second report from the same dataset for Excel output, with every text box
    ''' and label set to wrap. Header sections are hidden through the PageStart handler.
    ''' </summary>
    Public Sub LoadReportToExport(ByVal dataSet As DataSet)

        ' Must be reset before Run, because RemovePageHeader uses this count to tell the first
        ' page from later ones.
        reportPageCount = 0

        ' Load Report Object
        aReportExport = New arInvSegMovement

        ' Pass values to report
        aReportExport.DsInvSegMovement1.Merge(dataSet)

        With aReportExport

            .CoName.Value = mSysVariables.PL_CurrentCompanyName
            .ReportFooter.Value = mSystemVariables.PL_ReportFooter
            .StartDate.Value = OptionsForm.dtpStart.Value
            .FinishDate.Value = OptionsForm.dtpFinish.Value

        End With

        ' Holders for each matching control so its WrapMode can be set.
        Dim tbxName As New TextBox
        Dim lblName As New Label

        ' Loop Through all the controls in the report
        For i As Integer = 0 To aReportExport.Sections.Count - 1

            ' Type names are compared exactly, so only controls whose runtime type is named
            ' TextBox or Label are changed.
            For c As Integer = 0 To aReportExport.Sections(i).Controls.Count - 1

                ' Text Box
                If aReportExport.Sections(i).Controls(c).GetType().Name = "TextBox" Then

                    ' Sets wrapping on the report's text boxes in each section.
                    tbxName = aReportExport.Sections(i).Controls(c)

                    ' Wrap any texboxes if they have more than one line
                    tbxName.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap

                End If

                ' Label Box
                If aReportExport.Sections(i).Controls(c).GetType().Name = "Label" Then

                    ' Sets wrapping on the report's labels in each section.
                    lblName = aReportExport.Sections(i).Controls(c)

                    ' Wrap any labels if they have more than one line
                    lblName.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap

                End If

            Next c


        Next i


        ' Remove page header after first page
        AddHandler aReportExport.PageStart, AddressOf RemovePageHeader

        ' Start Report
        aReportExport.Run()

    End Sub

    ''' <summary>
    ''' Runs at the start of each page of the export copy. It hides the second section from page 2
    ''' onward, and on every page hides the fifth section and the ReportInfo1 control. The sender is
    ''' expected to be the arInvSegMovement being run.
    ''' </summary>
    Public Sub RemovePageHeader(sender As Object, e As EventArgs)

        ' Count Pages
        reportPageCount = reportPageCount + 1

        ' Remove page header after first page
        If reportPageCount > 1 Then

            ' On page 1 the second section stays visible; only its ReportInfo1 control is hidden
            ' below.
            TryCast(sender, arInvSegMovement).Sections("Section2").Visible = False

        End If

        ' Remove report title in export
        TryCast(sender, arInvSegMovement).Sections("Section5").Visible = False

        ' Remove on-hand info label
        TryCast(sender, arInvSegMovement).Sections("Section2").Controls("ReportInfo1").Visible = False

    End Sub
End Class
End Namespace
