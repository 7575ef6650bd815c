' Lets the user pick one inventory document number from a list filtered by document type, date
' range and search text. The constructor stores the type, the starting range and the conversion
' flag. Load copies the range into dtpStart and dtpEnd, titles the form and runs RefreshForm,
' which the Refresh button and every change of the search box run again. RefreshForm builds one
' SELECT per type, each shaped as five columns (number, date, location, comment, amount), so one
' reader loop fills lvwDocs for every type. Selecting a row copies its first column into
' strPickedDocNumber, and OK closes with DialogResult.OK only while a row is selected.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Picks an inventory document (adjustment, stock count, requisition, transfer, transfer order,
''' repacking, assembly or production job) dated within the range; the callers read
''' strPickedDocNumber and keep the range from dtpStart and dtpEnd. The lists follow the callers'
''' own Previous/Next navigation: stock counts apart from adjustments, and only uncleared internal
''' requisitions, transfer orders and production jobs.
''' </summary>
Friend Class frmInvDocPicker
    ''' <summary>
    ''' Load shows the member name as the caption, so StockCount gives "StockCount Documents".
    ''' BranchTransfer, BinTransfer and BranchTransferReceipt share one query in RefreshForm.
    ''' </summary>
    Friend Enum DocTypeToFind
        Adjustments = 0
        StockCount = 1
        InternalRequisition = 2
        IssueRequisition = 3
        BranchTransferOrder = 4
        BranchTransfer = 5
        BinTransfer = 6
        BranchTransferReceipt = 7
        Repacking = 8
        Assembly = 9
        ProductionSchedule = 10
    End Enum

    ''' <summary>
    ''' Fixed for the form's lifetime; RefreshForm picks its query by this value.
    ''' </summary>
    Private DocToFind As DocTypeToFind
    ''' <summary>
    ''' These only seed dtpStart and dtpEnd at Load; every query after that reads the pickers, not
    ''' these fields.
    ''' </summary>
    Private dtePickerStartDate, dtePickerEndDate As Date
    ''' <summary>
    ''' Only narrows the transfer query, to documents not yet cleared.
    ''' </summary>
    Private blnIsConversion As Boolean
    ''' <summary>
    ''' Kept in step with the list's selection by lvwDocs_SelectedIndexChanged; Cancel leaves it as
    ''' it is.
    ''' </summary>
    Friend strPickedDocNumber As String = ""

    ''' <summary>The two middle flags are accepted as the callers pass them; the code shows no use for them.</summary>
    Public Sub New(ByVal ToFind As DocTypeToFind, ByVal dteStartDate As Date, ByVal dteEndDate As Date, ByVal blnFlag1 As Boolean, ByVal blnFlag2 As Boolean, ByVal IsConversion As Boolean)
        InitializeComponent()
        Me.DocToFind = ToFind
        Me.dtePickerStartDate = dteStartDate
        Me.dtePickerEndDate = dteEndDate
        Me.blnIsConversion = IsConversion
    End Sub

    Private Sub frmInvDocPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The pickers are set before RefreshForm runs, so the first query uses the caller's range.
        dtpStart.Value = Me.dtePickerStartDate
        dtpEnd.Value = Me.dtePickerEndDate
        Me.Text = [Enum].GetName(GetType(DocTypeToFind), DocToFind) & " Documents"
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no row selected no number was picked, so the dialog stays open.
        If Me.lvwDocs.SelectedItems.Count = 0 Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' Only the Refresh button checks the order. A search typed while start is after end still
        ' runs the query, and a BETWEEN whose lower bound is above its upper bound returns no
        ' rows.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            RefreshForm()
        End If
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSearch.TextChanged
        ' Runs the query again on every keystroke, using the pickers' current range.
        RefreshForm()
    End Sub

    Private Sub lvwDocs_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocs.ItemActivate
        ' A double-click or Enter on a row goes through the same selection check as the OK button.
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub lvwDocs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocs.SelectedIndexChanged
        If Me.lvwDocs.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Me.strPickedDocNumber = ""
        Else
            ' Column 0 holds the document number, or strProdNumber for production jobs.
            Me.strPickedDocNumber = Me.lvwDocs.SelectedItems.Item(0).Text
            Me.OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>Lists the documents of the type in the date range whose number, location or comment holds the search text.</summary>
    Private Sub RefreshForm()
        Dim strSQL As String = ""
        Try
            ' cn is a shared connection. It is opened here if needed and closed in Finally, so
            ' each refresh stands on its own.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is paired with EndUpdate in Finally, so a failed query never leaves the
            ' list frozen.
            Me.lvwDocs.BeginUpdate()
            Me.lvwDocs.Items.Clear()
            Select Case Me.DocToFind
                Case DocTypeToFind.Adjustments
                    ' Adjustments and stock counts share tblInvAdjDoc. ISNULL puts rows whose flag
                    ' is null among the adjustments.
                    strSQL = "SELECT strAdjDocID, dteJournalDate, strLocName, strComment, decTotal FROM tblInvAdjDoc WHERE ISNULL(bitStockCount,0) <> 1"
                Case DocTypeToFind.StockCount
                    strSQL = "SELECT strAdjDocID, dteJournalDate, strLocName, strComment, decTotal FROM tblInvAdjDoc WHERE bitStockCount = 1"
                Case DocTypeToFind.InternalRequisition
                    strSQL = "SELECT strInvIntReqDocID, dteJournalDate, strLocName, strComment, decTotal FROM tblInvIntReqDoc WHERE bitCleared = 0"
                Case DocTypeToFind.IssueRequisition
                    ' WHERE 1 = 1 lets the date and search filters below be appended with " AND
                    ' ..." to every branch alike.
                    strSQL = "SELECT strInvIssReqDocID, dteJournalDate, strLocName, strComment, decTotal FROM tblInvIssReqDoc WHERE 1 = 1"
                Case DocTypeToFind.BranchTransferOrder
                    strSQL = "SELECT strInvTrfOrdDocID, dteJournalDate, strLocName + ' > ' + strToLocName, strComment, decTotal FROM tblInvTrfOrdDoc WHERE bitCleared = 0"
                Case DocTypeToFind.BranchTransfer, DocTypeToFind.BinTransfer, DocTypeToFind.BranchTransferReceipt
                    ' ISNULL on both names keeps a missing side from turning the whole "From > To"
                    ' text into null.
                    strSQL = "SELECT strTrfDocID, dteJournalDate, ISNULL(strLocName,'') + ' > ' + ISNULL(strToLocName,''), strComment, decTotal FROM tblInvTrfDoc WHERE 1 = 1"
                    ' Converting a transfer into a receipt takes only those not received yet.
                    If blnIsConversion Then strSQL &= " AND ISNULL(bitCleared,0) = 0"
                Case DocTypeToFind.Repacking
                    ' Repacking and assembly have no location, so an empty string keeps the
                    ' five-column shape; assembly shows 0 as its amount.
                    strSQL = "SELECT strRepackDocID, dteJournalDate, '', strComment, decTotalCostRepackaged FROM tblInvRepackDoc WHERE 1 = 1"
                Case DocTypeToFind.Assembly
                    strSQL = "SELECT strAsmDocID, dteJournalDate, '', strComment, 0 FROM tblInvAsmDoc WHERE 1 = 1"
                Case DocTypeToFind.ProductionSchedule
                    ' Production jobs put the part number in the location column, leave the
                    ' comment empty, show the required quantity as the amount and are dated by
                    ' dteStartDate.
                    strSQL = "SELECT strProdNumber, dteStartDate, strPartNumber, '', decReqQty FROM tblProductionSchedule WHERE bitCleared = 0"
            End Select
            ' Takes the first selected column as the number column. "SELECT " is 7 characters, so
            ' for "SELECT strAdjDocID, ..." the first comma is at index 18 and Substring(7, 11)
            ' gives strAdjDocID. Every branch therefore has to keep a plain column name first.
            Dim strDocCol As String = strSQL.Substring(7, strSQL.IndexOf(","c) - 7)
            Dim strDateCol As String = If(DocToFind = DocTypeToFind.ProductionSchedule, "dteStartDate", "dteJournalDate")
            ' Appended after each branch's own WHERE, so the date filter applies to every type.
            strSQL &= " AND " & strDateCol & " BETWEEN @SQStart AND @SQEnd"
            Dim cmd As New SqlClient.SqlCommand("", cn)
            If Len(Me.txtSearch.Text) > 0 Then
                ' The search matches only the number column, as a contains-match: typing A1 sends
                ' "%A1%".
                strSQL &= " AND " & strDocCol & " LIKE @SQSearch"
                cmd.Parameters.AddWithValue("@SQSearch", "%" & Me.txtSearch.Text & "%")
            End If
            cmd.CommandText = strSQL & " ORDER BY " & strDocCol
            ' Midnight for the start and 23:59:59 for the end make the range whole days at both
            ' ends. The values are sent as text for SQL Server to convert to the column's date
            ' type.
            cmd.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value.ToString("yyyy-MM-dd 00:00:00"))
            cmd.Parameters.AddWithValue("@SQEnd", Me.dtpEnd.Value.ToString("yyyy-MM-dd 23:59:59"))
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' Column 0 is cast without a null check; the other four columns show null as
                    ' empty text.
                    Dim itm As ListViewItem = Me.lvwDocs.Items.Add(CStr(dr.Item(0)))
                    itm.SubItems.Add(If(IsDBNull(dr.Item(1)), "", CDate(dr.Item(1)).ToShortDateString))
                    itm.SubItems.Add(If(IsDBNull(dr.Item(2)), "", CStr(dr.Item(2))))
                    itm.SubItems.Add(If(IsDBNull(dr.Item(3)), "", CStr(dr.Item(3))))
                    ' Amounts use thousands separators and two decimals, so 1234.5 shows as
                    ' "1,234.50".
                    itm.SubItems.Add(If(IsDBNull(dr.Item(4)), "", Format(CDec(dr.Item(4)), "#,##0.00")))
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwDocs.EndUpdate()
            ' Items.Clear dropped any selection, so after a refresh OK is normally disabled until
            ' a row is picked again.
            Me.OK_Button.Enabled = Me.lvwDocs.SelectedItems.Count > 0
            Try
                ' Errors while closing are swallowed so they don't hide the query's own error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub
End Class
End Namespace
