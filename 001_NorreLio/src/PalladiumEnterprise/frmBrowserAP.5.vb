' Handles the vendor browser form's user actions. It exports the tab grids and the trend chart to
' an Excel file and opens it, resets the date range when the time frame changes, shows a column
' menu on the grouped grids, and opens the matching document form when a grid row is
' double-clicked. While the export runs, the export handler sets fgContacts.Tag to "Export", and
' the contacts owner-draw handler reads that tag so it skips cell button images. Each double-click
' handler reads the current row's document and Transaction cells, checks a permission flag on
' PL_oCurrentUser, and picks a form based on the transaction text.
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports Excel = Microsoft.Office.Interop.Excel
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents so the Handles clauses below can bind to their events.
    ''' </summary>
    Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
    Friend WithEvents tcVendorBrowser As System.Windows.Forms.TabControl
    Friend WithEvents tpVendorInfo As System.Windows.Forms.TabPage
    Friend WithEvents fgVendorInfo As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpAccountAge As System.Windows.Forms.TabPage
    Friend WithEvents fgAgeAnalisis As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpQuotes As System.Windows.Forms.TabPage
    Friend WithEvents tpOrders As System.Windows.Forms.TabPage
    Friend WithEvents tpTransactions As System.Windows.Forms.TabPage
    Friend WithEvents fgTransactions As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpPurchases As System.Windows.Forms.TabPage
    Friend WithEvents tpTrends As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The trends chart; on export it is rendered as an image into the first cell of a sheet named
    ''' after the trends tab.
    ''' </summary>
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents fgcQuotes As FlexGroupControl
    Friend WithEvents fgcOrders As FlexGroupControl
    Friend WithEvents fgcPurchases As FlexGroupControl
    ''' <summary>
    ''' Workbook object used only to add the chart sheet, because the chart has no SaveExcel of its
    ''' own.
    ''' </summary>
    Friend WithEvents C1XLBook1 As C1.C1Excel.C1XLBook
    Friend WithEvents mnuColumns As ContextMenuStrip
    Friend WithEvents tpNotes As TabPage
    Friend WithEvents tpContacts As TabPage
    Friend WithEvents fgNotes As C1FlexGrid
    Friend WithEvents pnlDateCriteria As Panel
    Friend WithEvents dtpFrom As DateTimePicker
    Friend WithEvents dtpTo As DateTimePicker
    Friend WithEvents cboTimeFrame As ComboBox
    Friend WithEvents fgContacts As C1FlexGrid
    Friend WithEvents tpItemPricing As TabPage
    Friend WithEvents fgItemPricing As C1FlexGrid


    ''' <summary>
    ''' Writes one sheet per exported grid into a file in the Internet cache folder, then opens that
    ''' file in a new visible Excel instance through COM interop. An empty vendor number shows an
    ''' error and returns before any file work is done.
    ''' </summary>
    Private Sub tsExport_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsExport.Click

        Try
            ' Throwing into its own Catch sends the message through ErrorDialog, so the user sees
            ' the same dialog as for other errors.
            If Len(txtVendNumber.Text) = 0 Then Throw New InvalidUserOperationException("Please select a " & PL_NameVendors & " to continue.")
        Catch Exc As Exception
            ErrorDialog.Show(Exc, Me, False)
            Return
        End Try

        'Create a File
        Dim strFileName As String
        Dim intCount As Integer = 0
        ' The loop finds a usable file name. VendInfoPreview.xls is tried first, and if deleting
        ' it raises an IOException (for example, it is still open in Excel), the next pass tries
        ' VendInfoPreview1.xls, then VendInfoPreview2.xls, and so on. Only IOException is caught,
        ' so any other error leaves the handler.
        strFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfoPreview.xls"
        Do
            Try
                If intCount > 0 Then strFileName = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\VendInfoPreview" & intCount & ".xls"
                If File.Exists(strFileName) Then
                    File.Delete(strFileName)
                End If
                Exit Do
            Catch ex As IOException
                intCount += 1
            End Try
        Loop

        ' Set before any SaveExcel call so that fgContacts_OwnerDrawCell stops assigning button
        ' images while the grid is written out.
        fgContacts.Tag = "Export"
        ' Yes exports every tab, No exports only the selected tab, and Cancel writes nothing and
        ' skips opening Excel. The old file has already been deleted by this point.
        Dim intResults As DialogResult = MessageBox.Show("Would you like to Export all the tabs (Yes) or only the current tab (No)?", "Export", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If intResults = DialogResult.Yes Then
            ' RefreshData(True) runs only on the all-tabs path; the single-tab path saves whatever
            ' the grid currently shows.
            RefreshData(True)
            ' Every call writes to the same file under a different sheet name. Each sheet name is
            ' the tab's caption, found through IndexOf, and IncludeFixedCells keeps the header
            ' rows and columns.
            fgVendorInfo.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)).Text, FileFlags.IncludeFixedCells)
            fgContacts.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpContacts)).Text, FileFlags.IncludeFixedCells)
            fgItemPricing.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpItemPricing)).Text, FileFlags.IncludeFixedCells)
            fgAgeAnalisis.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpAccountAge)).Text, FileFlags.IncludeFixedCells)
            fgcQuotes.Grid.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpQuotes)).Text, FileFlags.IncludeFixedCells)
            fgcOrders.Grid.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpOrders)).Text, FileFlags.IncludeFixedCells)
            fgTransactions.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTransactions)).Text, FileFlags.IncludeFixedCells)
            fgcPurchases.Grid.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpPurchases)).Text, FileFlags.IncludeFixedCells)
            ' The chart image takes the chart's current on-screen size.
            Dim Size As Size
            Size.Height = C1Chart1.Height
            Size.Width = C1Chart1.Width
            ' The file written so far is loaded into C1XLBook1, the trends sheet is added, and the
            ' file is saved back. The notes grid is saved after this, so its sheet is written
            ' last.
            C1XLBook1.Load(strFileName)
            C1XLBook1.Sheets.Add(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text)
            C1XLBook1.Sheets(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text).Item(0, 0).Value = C1Chart1.GetImage(Size)
            C1XLBook1.Save(strFileName)
            fgNotes.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpNotes)).Text, FileFlags.IncludeFixedCells)
        ElseIf intResults = DialogResult.No Then
            ' SelectedIndex is compared with each tab's current index, so the case order does not
            ' depend on tab order. If no case matches, no sheet is written, but Excel is still
            ' asked to open the file.
            Select Case tcVendorBrowser.SelectedIndex
                Case tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)
                    fgVendorInfo.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpVendorInfo)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpContacts)
                    fgContacts.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpContacts)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpItemPricing)
                    fgItemPricing.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpItemPricing)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpAccountAge)
                    fgAgeAnalisis.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpAccountAge)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpQuotes)
                    fgcQuotes.Grid.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpQuotes)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpOrders)
                    fgcOrders.Grid.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpOrders)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpTransactions)
                    fgTransactions.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTransactions)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpPurchases)
                    fgcPurchases.Grid.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpPurchases)).Text, FileFlags.IncludeFixedCells)
                Case tcVendorBrowser.TabPages.IndexOf(tpTrends)
                    Dim Size As Size
                    Size.Height = C1Chart1.Height
                    Size.Width = C1Chart1.Width
                    ' Clearing the workbook first means the file holds only the trends sheet, with
                    ' no sheets left over from an earlier export.
                    C1XLBook1.Sheets.Clear()
                    C1XLBook1.Sheets.Add(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text)
                    C1XLBook1.Sheets(tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpTrends)).Text).Item(0, 0).Value = C1Chart1.GetImage(Size)
                    C1XLBook1.Save(strFileName)
                Case tcVendorBrowser.TabPages.IndexOf(tpNotes)
                    fgNotes.SaveExcel(strFileName, tcVendorBrowser.TabPages(tcVendorBrowser.TabPages.IndexOf(tpNotes)).Text, FileFlags.IncludeFixedCells)
            End Select
        End If

        ' Resets the tag so on-screen drawing of the contacts grid shows its icons again.
        fgContacts.Tag = Nothing

        If intResults <> DialogResult.Cancel Then

            Try

                ' Any failure here, including Excel not being available or the file not existing,
                ' is shown only as a plain message box.
                Dim objApp As New Excel.Application
                Dim objBk As Excel.Workbook = objApp.Workbooks.Open(strFileName)

                objApp.Visible = True
                objBk.Activate()

            Catch ex As Exception

                MessageBox.Show(ex.Message.ToString)

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Maps the six time-frame choices to the from/to pickers. The date panel is disabled first and
    ''' is enabled again only for Custom.
    ''' </summary>
    Private Sub cboTimeFrame_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTimeFrame.SelectedIndexChanged
        Try
            pnlDateCriteria.Enabled = False

            Dim dteToday As Date
            ' The reference day is the later of the machine date and the session date, so a
            ' session date ahead of the clock moves every range's end date forward.
            If Date.Today < mSysVariables.dteSessionDate Then
                dteToday = mSysVariables.dteSessionDate
            Else
                dteToday = Date.Today
            End If

            If cboTimeFrame.SelectedIndex = 0 Then 'Today Only
                dtpFrom.Value = dteToday
                dtpTo.Value = dteToday
            End If
            If cboTimeFrame.SelectedIndex = 1 Then 'Last 7 days
                ' Subtracting seven days spans eight calendar days including both ends; a
                ' reference day on the 10th gives the 3rd through the 10th.
                dtpFrom.Value = dteToday.AddDays(-7)
                dtpTo.Value = dteToday
            End If
            If cboTimeFrame.SelectedIndex = 2 Then 'Current Month
                ' The range runs from the first of the reference day's month; a reference day on
                ' the 10th gives the 1st through the 10th.
                dtpFrom.Value = New Date(dteToday.Year, dteToday.Month, 1)
                dtpTo.Value = dteToday
            End If
            If cboTimeFrame.SelectedIndex = 3 Then 'This Year
                dtpFrom.Value = mSysVariables.dteCurrentYearBegan
                dtpTo.Value = dteToday
            End If
            If cboTimeFrame.SelectedIndex = 4 Then 'Last Year
                ' Last year uses the stored start and end dates only and ignores the reference
                ' day.
                dtpFrom.Value = mSysVariables.dteLYStarted
                dtpTo.Value = mSysVariables.dteLYEnded
            End If
            If cboTimeFrame.SelectedIndex = 5 Then 'Custom
                ' Custom only seeds the pickers and enables the panel; this handler does not
                ' refresh data for it.
                dtpFrom.Value = mSysVariables.dteCurrentYearBegan
                dtpTo.Value = dteToday
                pnlDateCriteria.Enabled = True
            End If
            ' Refreshes are skipped while blnFormLoading is set. An index outside 0 to 5, such as
            ' -1 when the selection is cleared, leaves the pickers unchanged but still triggers
            ' the refresh.
            If cboTimeFrame.SelectedIndex <> 5 And Not blnFormLoading Then
                RefreshQuoteInfo()
                RefreshTransactions()
                RefreshPurchases()
                RefreshTrends()
                ResizeFlexGrids()
            End If
        Catch Exc As Exception
            ErrorDialog.Show(Exc, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' On a right-click, rebuilds the context menu with one checkable item per named column of the
    ''' clicked grid, each item checked to match the column's visibility.
    ''' </summary>
    Private Sub grid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgcQuotes.MouseClick, fgcOrders.MouseClick, fgcPurchases.MouseClick

        If e.Button = MouseButtons.Right Then

            ' The menu is rebuilt on every right-click, so it always reflects the grid that was
            ' just clicked.
            mnuColumns.Items.Clear()
            ' The cast expects sender to be a C1FlexGrid; any other type raises
            ' InvalidCastException.
            Dim oViewGrid As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)

            For Each col As Column In oViewGrid.Cols
                ' Columns with an empty Name are left out of the menu.
                If col.Name.Length > 0 Then
                    Dim mnuItem As New ToolStripMenuItem(col.Name)
                    mnuItem.CheckOnClick = True
                    mnuItem.Checked = col.Visible
                    ' For example, a column named Amount becomes the menu item mnuAmount.
                    mnuItem.Name = String.Format("mnu{0}", col.Name)
                    ' The Tag carries the owning grid so that mnuItemClick knows which grid's
                    ' column to change.
                    mnuItem.Tag = oViewGrid
                    AddHandler mnuItem.Click, AddressOf mnuItemClick
                    mnuColumns.Items.Add(mnuItem)
                End If
            Next

            ' The menu opens at the click point, relative to the grid.
            mnuColumns.Show(oViewGrid, e.Location)

        End If

    End Sub

    ''' <summary>
    ''' Opens a quote row as a purchase requisition. Only rows whose Transaction text is "Quotes"
    ''' open, and only for users with APPurchaseRequisitions. A row with an empty Document cell does
    ''' nothing. Any exception, such as a missing column, ends the handler without a message.
    ''' </summary>
    Private Sub fgcQuotes_Grid_DoubleClick(sender As Object, e As EventArgs) Handles fgcQuotes.DoubleClick
        Try

            Dim strQDocNumber As String = fgcQuotes.Grid.GetDataDisplay(fgcQuotes.Grid.Row, fgcQuotes.Grid.Cols("Document").Index)
            Dim strQTransaction As String = fgcQuotes.Grid.GetDataDisplay(fgcQuotes.Grid.Row, fgcQuotes.Grid.Cols("Transaction").Index)

            If Len(strQDocNumber) = 0 Then Return

            If strQTransaction = "Quotes" Then
                If PL_oCurrentUser.APPurchaseRequisitions = False Then Return
                ' The form is shown before LoadDocument is called on it.
                Dim frmPurchReq As New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                frmPurchReq.Show()
                frmPurchReq.LoadDocument(strQDocNumber)
            End If

        Catch Exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the age-analysis row's document. For invoices and debit notes, tblInvoiceDocP is
    ''' checked first: if no row is found or bitHistoryTrans is true, an error is shown and nothing
    ''' opens. After that check, a user with neither APPurchaseInvoices nor IsAdmin is blocked for
    ''' every transaction type, payments and journals included.
    ''' </summary>
    Private Sub fgAgeAnalisis_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles fgAgeAnalisis.MouseDoubleClick

        Try
            Dim strArDocNumber As String = fgAgeAnalisis.GetDataDisplay(fgAgeAnalisis.Row, fgAgeAnalisis.Cols("Invoice").Index)
            Dim strArTransaction As String = fgAgeAnalisis.GetDataDisplay(fgAgeAnalisis.Row, fgAgeAnalisis.Cols("Transaction").Index)

            If Len(strArDocNumber) = 0 Then Return

            If strArTransaction = "Purchase Invoice" OrElse strArTransaction = "Debit Note" Then
                Try
                    ' The shared connection cn is opened only if it is not already open; the
                    ' Finally block closes it whenever its state converts to True, which means any
                    ' state other than Closed.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cmdChk As New SqlClient.SqlCommand("SELECT bitHistoryTrans FROM tblInvoiceDocP WHERE strInvPDocID = @SQInvDocNumber", cn)
                    ' The invoice number is passed as a parameter and not concatenated into the
                    ' SQL.
                    cmdChk.Parameters.AddWithValue("@SQInvDocNumber", strArDocNumber)
                    Using drChk As SqlClient.SqlDataReader = cmdChk.ExecuteReader()
                        ' A Throw inside the Using block goes to the Catch below, which shows the
                        ' message and returns.
                        If drChk.HasRows = False Then Throw New NoDataFoundException("Document was not found.")
                        drChk.Read()
                        ' CBool raises an exception on a DBNull value, which also lands in the
                        ' Catch.
                        If CBool(drChk(0)) = True Then Throw New InvalidUserOperationException("The transaction you are trying to view occurred as a historical (opening balance) transaction. These transactions cannot be opened or viewed. Please consult your prior accounting system to evaluate these item(s).")
                        drChk.Close()
                    End Using

                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    Return
                Finally
                    Try
                        If cn.State Then cn.Close()
                    Catch
                    End Try
                End Try
            End If

            ' Blocks only when both flags are false; an admin without APPurchaseInvoices passes
            ' here but is still stopped by the invoice branch below.
            If Not PL_oCurrentUser.APPurchaseInvoices And Not PL_oCurrentUser.IsAdmin Then
                Try : Throw New UserPrivilegeException("Your current security rights do not include the purchase invoice module.") : Catch Exc As Exception : ErrorDialog.Show(Exc, Me, False) : End Try
                Return
            End If

            ' The three payment-type rows open the payment form using the row's lngVendPayID cell;
            ' if that cell does not parse as a Long, nothing opens.
            If strArTransaction = "Payment" OrElse strArTransaction = "Prepayment" OrElse strArTransaction = "Applied" Then
                If Not PL_oCurrentUser.APPayments Then Return
                Dim lngVPParentID As Long
                If Long.TryParse(fgAgeAnalisis.GetDataDisplay(fgAgeAnalisis.Row, fgAgeAnalisis.Cols("lngVendPayID").Index), lngVPParentID) Then
                    Dim frmPayment As New frmPayments
                    frmPayment.Show()
                    frmPayment.LoadPY(lngVPParentID, "")
                End If
            ElseIf strArTransaction = "Purchase Invoice" OrElse strArTransaction = "Debit Note" Then
                If Not PL_oCurrentUser.APPurchaseInvoices Then Return
                Dim frmPurch As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                frmPurch.Show()
                frmPurch.LoadPI(strArDocNumber)
            ElseIf strArTransaction = "Journal" Then
                If Not PL_oCurrentUser.GLJourEnt Then Return
                Dim frmJournal As New frmJournalEntry
                frmJournal.Show()
                frmJournal.LoadDocument(strArDocNumber)
            End If

        Catch Exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Any non-empty Document cell opens as a purchase order for users with APPurchaseOrders; the
    ''' Transaction cell is not read.
    ''' </summary>
    Private Sub fgcOrders_Grid_DoubleClick(sender As Object, e As EventArgs) Handles fgcOrders.DoubleClick
        Try

            Dim strQDocNumber As String = fgcOrders.Grid.GetDataDisplay(fgcOrders.Grid.Row, fgcOrders.Grid.Cols("Document").Index)

            If Len(strQDocNumber) = 0 Then Return

            If Not PL_oCurrentUser.APPurchaseOrders Then Return
            Dim frmRT As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
            frmRT.Show()
            frmRT.LoadDocument(strQDocNumber)

        Catch Exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Any non-empty Document cell opens through LoadPI as a purchase invoice for users with
    ''' APPurchaseInvoices.
    ''' </summary>
    Private Sub fgcPurchases_Grid_DoubleClick(sender As Object, e As EventArgs) Handles fgcPurchases.DoubleClick
        Try

            Dim strQDocNumber As String = fgcPurchases.Grid.GetDataDisplay(fgcPurchases.Grid.Row, fgcPurchases.Grid.Cols("Document").Index)

            If Len(strQDocNumber) = 0 Then Return

            If Not PL_oCurrentUser.APPurchaseInvoices Then Return
            Dim frmPI As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
            frmPI.Show()
            frmPI.LoadPI(strQDocNumber)

        Catch Exc As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Routes the same way as the age-analysis handler, but without the history-transaction check
    ''' or the admin gate, and "Applied" rows are not handled.
    ''' </summary>
    Private Sub fgTransactions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgTransactions.DoubleClick

        Try
            Dim strArDocNumber As String = fgTransactions.GetDataDisplay(fgTransactions.Row, fgTransactions.Cols("Document").Index)
            Dim strArTransaction As String = fgTransactions.GetDataDisplay(fgTransactions.Row, fgTransactions.Cols("Transaction").Index)

            If Len(strArDocNumber) = 0 Then Return

            If strArTransaction = "Payment" OrElse strArTransaction = "Prepayment" Then
                If Not PL_oCurrentUser.APPayments Then Return
                Dim lngVPParentID As Long
                If Long.TryParse(fgTransactions.GetDataDisplay(fgTransactions.Row, fgTransactions.Cols("lngVendPayID").Index), lngVPParentID) Then
                    Dim frmPayment As New frmPayments
                    frmPayment.Show()
                    frmPayment.LoadPY(lngVPParentID, "")
                End If
            ElseIf strArTransaction = "Purchase Invoice" OrElse strArTransaction = "Debit Note" Then
                If Not PL_oCurrentUser.APPurchaseInvoices Then Return
                Dim frmPurch As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                frmPurch.Show()
                frmPurch.LoadPI(strArDocNumber)
            ElseIf strArTransaction = "Journal" Then
                If Not PL_oCurrentUser.GLJourEnt Then Return
                Dim frmJournal As New frmJournalEntry
                frmJournal.Show()
                frmJournal.LoadDocument(strArDocNumber)
            End If

        Catch Exc As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Sets the grid's button image to match the column being drawn: Email for column 3 and the
    ''' facebook, linkedin and skype images for columns 8, 9 and 10. For any other column, img stays
    ''' Nothing, which clears the image. Because CellButtonImage is grid-wide, it is reassigned on
    ''' every cell draw.
    ''' </summary>
    Private Sub fgContacts_OwnerDrawCell(ByVal sender As Object, ByVal e As OwnerDrawCellEventArgs) Handles fgContacts.OwnerDrawCell
        Dim img As Image
        ' Tag is an Object, so when it is Nothing the comparison is treated as not equal to
        ' "Export", and the icons are drawn.
        If (fgContacts.Tag = "Export") = False Then
            If e.Col = 3 Then
                img = My.Resources.ResourceManager.GetObject("Email")
            ElseIf e.Col = 8 Then
                img = My.Resources.ResourceManager.GetObject("facebook")
            ElseIf e.Col = 9 Then
                img = My.Resources.ResourceManager.GetObject("linkedin")
            ElseIf e.Col = 10 Then
                img = My.Resources.ResourceManager.GetObject("skype")
            End If
            CType(sender, C1FlexGrid).CellButtonImage = img
        End If
    End Sub
End Class
End Namespace
