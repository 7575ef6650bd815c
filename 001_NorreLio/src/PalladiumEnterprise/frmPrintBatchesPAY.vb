' Lists purchase-side documents (invoices, purchase orders or requisitions) whose journal date
' falls in a chosen range, so the user can batch-print them or mark them as printed. RefreshForm
' builds a query for the selected document type, can narrow it to unprinted rows and to one
' vendor, and fills the list view. The combo boxes, the refresh button and the vendor picker all
' lead to RefreshForm. Two flags make RefreshForm return early: blnFormLoad while the form is
' loading, and blnSuspendRefresh while a print run is in progress. Printing drives a hidden
' purchase form for each checked row and can then print a summary report built from those rows.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Public Class frmPrintBatchesPAY

    ''' <summary>
    ''' True only while the Load handler sets up controls, so that setting cboStatus.SelectedIndex,
    ''' which raises SelectedIndexChanged, does not run a query before the form is ready.
    ''' </summary>
    Private blnFormLoad As Boolean = False
    ''' <summary>
    ''' True for the whole print run, so any RefreshForm call made meanwhile returns early and does
    ''' not clear the CheckedItems the print loops are walking.
    ''' </summary>
    Private blnSuspendRefresh As Boolean = False

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        Call clCommon.BackToHome(Me)

    End Sub

    Private Sub frmPrintBatches_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any exception in this setup block is swallowed, and Finally always clears blnFormLoad so
        ' later refreshes are allowed.
        Try
            'suspend refresh
            blnFormLoad = True
            'make the company name show
            tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
            ColumnHeader7.Text = mSystemVariables.PL_NameVendors
            lblVendFilter.Text = mSystemVariables.PL_NameVendors & ":"

            'get the session date
            dtpStart.Value = Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            dtpEnd.Value = Settings.mSysVariables.dteSessionDate
            dtpEnd.MaxDate = Settings.mSysVariables.dteCurrentYearEnds

            'set others
            cboStatus.SelectedIndex = 0

        Catch
            'just ignore
        Finally
            'activate the refresh now...
            blnFormLoad = False
        End Try

        ' Set after blnFormLoad is cleared, so when this changes the index the
        ' SelectedIndexChanged handler runs the first RefreshForm and fills the list.
        cboDocType.SelectedIndex = 0

        'font size correct here for screen resolution setting on windows
        Dim xPixelsPerInch As Integer
        Dim yPixelsPerInch As Integer
        Using g As Graphics = CreateGraphics()
            xPixelsPerInch = g.DpiX
            yPixelsPerInch = g.DpiY
        End Using
        ' Resizes fonts only when horizontal DPI is strictly between 100 and 125. For example, 120
        ' DPI (125% scaling) qualifies, but 96 and 144 do not. FontResize receives an empty list
        ' of control names.
        If xPixelsPerInch > 100 And xPixelsPerInch < 125 Then
            Dim ctls As New List(Of String)
            Dim fr As New FontResize
            fr.ChangeFontSize(Me, ctls)
        End If

    End Sub

    Private Sub cboDocType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDocType.SelectedIndexChanged

        Call RefreshForm()

    End Sub

    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStatus.SelectedIndexChanged

        Call RefreshForm()

    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click

        ' Only this button checks the date order. Combo and vendor changes refresh without it, and
        ' a reversed range then matches no rows, because SQL BETWEEN with start after end is
        ' always false.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Call RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the database on each call. Its state comes from the document type,
    ''' status, vendor text and the two dates.
    ''' </summary>
    Sub RefreshForm()

        'SUSPEND RECURSION
        If blnFormLoad Then Exit Sub
        If blnSuspendRefresh Then Exit Sub

        Try

            ' Uses the shared connection cn, opening it if needed. The Finally block closes it
            ' again.
            If Not cn.State = ConnectionState.Open Then cn.Open()
            lvwPrintBatch.BeginUpdate()
            lvwPrintBatch.Items.Clear()

            Dim cm As New SqlCommand
            cm.Connection = cn
            Dim strSQ As String = ""

            'Set the command text for the respective doc type
            Select Case cboDocType.SelectedIndex
                ' All three queries return seven columns in the same order, so the reader loop
                ' below can index them the same way. Orders and requisitions return an empty
                ' literal in place of the vendor invoice number.
                Case 0 'Invoices
                    strSQ = "SELECT strInvPDocID, dteJournalDate, dteRequired, strUserName, " &
                                                                               "strVendName, strVendInvNo, decTotal " &
                                                                               "FROM tblInvoiceDocP " &
                                                                               "WHERE (bitHistoryTrans = 0) " &
                                                                                  "AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                Case 1 'Purchase Orders
                    strSQ = "SELECT strOrdPDocID, dteJournalDate, dteRequired, strUserName, " &
                                                                            "strVendName, '', decTotal " &
                                                                            "FROM tblOrderDocP " &
                                                                            "WHERE (bitCleared = 0) " &
                                                                               "AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " &
                                                                               "AND intDocType = 1"
                Case 2 'Requisitions
                    strSQ = "SELECT strOrdPDocID, dteJournalDate, dteRequired, strUserName, " &
                                                                            "strVendName, '', decTotal " &
                                                                            "FROM tblOrderDocP " &
                                                                            "WHERE (bitCleared = 0) " &
                                                                               "AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) " &
                                                                               "AND intDocType = 2"
            End Select

            ' Status index 0 keeps only rows with bitPrinted = 0. Any other index shows printed
            ' and unprinted rows together.
            If cboStatus.SelectedIndex = 0 Then strSQ = strSQ & " AND (bitPrinted = 0)"

            ' The vendor filter is an exact equality match on strVendName against whatever text
            ' txtVendName holds. An empty box adds no filter.
            If Len(txtVendName.Text) > 0 Then
                strSQ = strSQ & " AND (strVendName = @SQVend)"
                cm.Parameters.AddWithValue("@SQVend", txtVendName.Text)
            End If

            ' Filter clauses are appended as SQL text, while every value is passed as a parameter.
            cm.CommandText = strSQ
            cm.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cm.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

            Using rs As SqlDataReader = cm.ExecuteReader
                Do While rs.Read

                    Dim li As ListViewItem
                    ' Column 0 becomes the item text and is the key used later for updates and
                    ' printing. A NULL in any column makes CStr, CDate or CDec throw, which goes
                    ' to the Catch below. A total of 1234.5 displays as "1,234.50".
                    li = lvwPrintBatch.Items.Add(CStr(rs.Item(0)))
                    li.SubItems.Add(Format(CDate(rs.Item(1)), "SHORT DATE"))
                    li.SubItems.Add(Format(CDate(rs.Item(2)), "SHORT DATE"))
                    For i = 3 To 5
                        li.SubItems.Add(CStr(rs.Item(i)))
                    Next
                    li.SubItems.Add(Format(CDec(rs.Item(6)), "#,##0.00"))

                Loop
                rs.Close()
            End Using

        Catch ex As Exception

            ' Clears any rows added before the failure, so the list is never left partly filled.
            lvwPrintBatch.Items.Clear()
            ErrorDialog.Show(ex, Me, False)

        Finally

            lvwPrintBatch.EndUpdate()

            Try
                ' A failure while closing is ignored, so it cannot hide the original error.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click

        Try
            For Each li As ListViewItem In lvwPrintBatch.Items
                li.Checked = True
            Next
        Catch
        End Try

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub
        ' The default button is No, so pressing Enter does not mark anything.
        If MessageBox.Show("Do you wish to set all selected documents as printed?", _
                    Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim MyTrans As SqlTransaction = Nothing
        Try
            If Not cn.State = ConnectionState.Open Then cn.Open()
            ' All updates share one transaction, so either every checked document is marked
            ' printed or, after a rollback, none is.
            MyTrans = cn.BeginTransaction

            ' Index 0 updates the invoice table. Any other index updates the order table, which
            ' holds both purchase orders and requisitions. Each row is keyed by the document ID in
            ' the item text.
            If cboDocType.SelectedIndex = 0 Then 'invoices

                For Each gItem As ListViewItem In lvwPrintBatch.CheckedItems
                    Dim cm As New SqlCommand("UPDATE tblInvoiceDocP " &
                                             "SET bitPrinted = 1 " &
                                             "WHERE strInvPDocID = @SQDocID", cn, MyTrans)
                    cm.Parameters.AddWithValue("@SQDocID", gItem.Text)
                    cm.ExecuteNonQuery()
                Next

            Else

                For Each gItem As ListViewItem In lvwPrintBatch.CheckedItems
                    Dim cm As New SqlCommand("UPDATE tblOrderDocP " &
                                             "SET bitPrinted = 1 " &
                                             "WHERE strOrdPDocID = @SQDocID", cn, MyTrans)
                    cm.Parameters.AddWithValue("@SQDocID", gItem.Text)
                    cm.ExecuteNonQuery()
                Next

            End If

            ' After commit, MainForm.RefreshAllForms is called, and this form also refreshes
            ' itself only in VPN mode.
            MyTrans.Commit()

            'Update all forms...
            MainForm.RefreshAllForms()
            'also refresh this form if in VPN mode. VPN mode is single-user.
            If Settings.mSysVariables.PL_VPNModeOn Then Call RefreshForm()

        Catch ex As Exception
            Try
                If Not MyTrans Is Nothing Then MyTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        If lvwPrintBatch.Items.Count = 0 Then Exit Sub
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        Dim vblOptOne As DialogResult
        Dim blnDoPrint As Boolean
        ' Yes or No only decides whether the batch list report is printed after the documents.
        ' Cancel leaves before anything prints.
        vblOptOne = System.Windows.Forms.MessageBox.Show("Include Batch List Report?",
                    Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If vblOptOne = DialogResult.Cancel Then Exit Sub
        If vblOptOne = DialogResult.Yes Then
            blnDoPrint = True
        ElseIf vblOptOne = DialogResult.No Then
            blnDoPrint = False
        End If

        Try

            blnSuspendRefresh = True

            Select Case cboDocType.SelectedIndex

                Case 0 'invoices

                    For Each cItem As ListViewItem In lvwPrintBatch.CheckedItems
                        ' Each checked invoice gets its own frmPurchases. Show followed by Hide
                        ' runs the form's load handling without leaving it visible, and DoEvents
                        ' processes pending messages before the document is loaded. The form is
                        ' then printed through its menu item with messages suppressed and closed,
                        ' one document at a time in list order.
                        Dim lf As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice, False)
                        lf.Show()
                        lf.Hide()
                        Windows.Forms.Application.DoEvents()
                        lf.LoadPI(cItem.Text)
                        lf.blnSupressPrintEmailMessages = True
                        lf.mnuFilePrint.PerformClick()
                        lf.Close()
                    Next

                Case Else 'Purchase Orders and Requisitions

                    For Each cItem As ListViewItem In lvwPrintBatch.CheckedItems
                        Dim lf As frmPurchases
                        Select Case cboDocType.SelectedIndex
                            Case 1
                                lf = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder, False)
                            Case 2
                                lf = New frmPurchases(frmPurchases.PurchaseType.Requisition, False)
                            Case Else
                                ' Only indexes 1 and 2 are handled. Any other index throws, which
                                ' ends the loop and reaches the error dialog below, leaving
                                ' earlier documents already printed.
                                Throw New ArgumentException("Invalid document type.")
                        End Select
                        lf.Show()
                        lf.Hide()
                        Windows.Forms.Application.DoEvents()
                        lf.LoadDocument(cItem.Text)
                        lf.blnSupressPrintEmailMessages = True
                        lf.mnuFilePrint.PerformClick()
                        lf.Close()
                    Next

            End Select

            If blnDoPrint Then

                Dim crBat As New crPrintBatches, dBat As dsPrintBatches
                ' Built from the checked rows as they are displayed, not reread from the database.
                dBat = uFillData()

                'quit if no rows
                If dBat.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Palladium.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                crBat.SetDataSource(dBat)
                Dim pv As New CrystalDecisions.Shared.ParameterValues
                pv.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
                ' The report's CoName parameter must be set before printing. It is filled with the
                ' current company name.
                crBat.ParameterFields("CoName").CurrentValues = pv

                ' Prints one collated copy. Passing 0 for both the start and end page prints all
                ' pages.
                crBat.PrintToPrinter(1, True, 0, 0)

                Try
                    ' Closing the report and forcing a collection releases its resources. Errors
                    ' here are ignored so they cannot mask a completed print.
                    If Not crBat Is Nothing Then crBat.Close()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

            End If

        Catch exA As Exception
            ErrorDialog.Show(exA, Me, False)
        Finally
            ' Runs whether printing succeeded or not: refresh is re-enabled, other forms are
            ' refreshed, and this form refreshes only in VPN mode.
            blnSuspendRefresh = False
            MainForm.RefreshAllForms()
            'also refresh this form if in VPN mode. VPN mode is single-user.
            If Settings.mSysVariables.PL_VPNModeOn Then Call RefreshForm()
        End Try

    End Sub

    ''' <summary>
    ''' Adds one tblBatch row per checked item. Column 0 takes the document ID, and columns 1 to 5
    ''' take the first five subitems as displayed text (both dates, user, vendor, vendor invoice
    ''' number). The total in subitem 6 is not copied.
    ''' </summary>
    Private Function uFillData() As dsPrintBatches

        Try

            Dim dAdapt As dsPrintBatches = New dsPrintBatches
            Dim rw As DataRow

            For Each xItem As ListViewItem In lvwPrintBatch.CheckedItems
                rw = dAdapt.tblBatch.Rows.Add()
                rw(0) = xItem.Text
                For i As Integer = 1 To 5
                    rw(i) = xItem.SubItems(i).Text
                Next
            Next

            Return dAdapt

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Sub btnVendFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendFilter.Click

        ' If the picker is not confirmed with OK, the current vendor filter is kept and no refresh
        ' happens. On OK, the picked value replaces the filter text and the list is rebuilt.
        Dim frmNV As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
        If frmNV.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        txtVendName.Text = frmNV.strVendNumberPicked
        Call RefreshForm()

    End Sub

End Class
End Namespace
