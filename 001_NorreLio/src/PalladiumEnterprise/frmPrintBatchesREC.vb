' Lists open documents of one kind (invoices, two order types from tblOrderDoc, or queued
' documents from tblOrderDocQ) for a date range, optionally only unprinted ones and only one
' customer. The user ticks rows and can then either mark them printed in one transaction or print
' each one plus an optional batch summary report. RefreshForm is the single loader, and every
' filter change calls it. Two flags switch it off during form load and during batch printing. Each
' operation opens the shared connection cn if needed and closes it afterwards, and both actions
' end by refreshing all forms through the main form.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmPrintBatchesREC
    ''' <summary>
    ''' Set while Load assigns initial control values, so that setting cboStatus.SelectedIndex,
    ''' which fires its change handler, does not query the database before the form is ready.
    ''' </summary>
    Private blnFormLoad As Boolean = False
    ''' <summary>
    ''' Set during batch printing so that any RefreshForm call in that time returns at once, leaving
    ''' lvwPrintBatch.CheckedItems unchanged while the print loops walk it.
    ''' </summary>
    Private blnSuspendRefresh As Boolean = False

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        BackToHome(Me)
    End Sub

    Private Sub frmPrintBatches_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnFormLoad = True

            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            ColumnHeader7.Text = mSystemVariables.PL_NameCustomer
            lblCustFilter.Text = mSystemVariables.PL_NameCustomer & ":"

            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpEnd.Value = mSysVariables.dteSessionDate
            dtpEnd.MaxDate = mSysVariables.dteCurrentYearEnds

            cboStatus.SelectedIndex = 0

        Catch ex As Exception
        Finally
            blnFormLoad = False
        End Try

        ' This runs after blnFormLoad is reset, so when the index actually changes, the change
        ' handler performs the form's first load.
        cboDocType.SelectedIndex = 0

        Dim LiDPIx As Integer
        Dim LiDPIy As Integer

        using LoGraphics as System.Drawing.Graphics = Me.CreateGraphics
            LiDPIx = CInt(LoGraphics.DpiX)
            LiDPIy = CInt(LoGraphics.DpiY)
        End Using

        ' Only DPI values strictly between 100 and 125 resize the fonts: 120 DPI (125% scaling)
        ' qualifies, while 96 and 144 do not.
        If 100 < LiDPIx And 125 > LiDPIx Then
            Dim SomeStringsToIgnore as New List(Of string)
            Dim FR as New FontResize
            FontResize.ChangeFontSize(Me, SomeStringsToIgnore)
        End If

    End Sub

    Private Sub cboDocType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDocType.SelectedIndexChanged
        Me.RefreshForm()
    End Sub

    Private Sub cboStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStatus.SelectedIndexChanged
        Me.RefreshForm()
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Only the button checks the date order; the combo handlers and the customer picker call
        ' RefreshForm directly.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.RefreshForm()
        End If
    End Sub

    Public Sub RefreshForm()

        ' Both guards must be clear; otherwise the call does nothing and the list keeps its
        ' current rows.
        If Not blnFormLoad Then
            If Not blnSuspendRefresh Then

                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' Paired with EndUpdate in Finally, so painting resumes even when the query
                    ' fails.
                    lvwPrintBatch.BeginUpdate()
                    lvwPrintBatch.Items.Clear()

                    Dim cmStack As New SqlCommand
                    Dim strSQL As String

                    cmStack.Connection = cn
                    strSQL = ""

                    ' All four queries return the same seven columns in the same order (document
                    ' id, journal date, required date, user, customer, reference, total), so the
                    ' reader loop below can map them by ordinal whatever the document type.
                    Select Case cboDocType.SelectedIndex
                        Case 0
                            strSQL = "SELECT strInvDocID, dteJournalDate, dteRequired, " & _
                                     "strUserName, strCustName, strReference, decTotal " & _
                                     "FROM tblInvoiceDoc " & _
                                      "WHERE (bitHistoryTrans = 0) AND " & _
                                       "(dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                        Case 1
                            strSQL = "SELECT strOrdDocID, dteJournalDate, dteRequired, " & _
                                    "strUserName, strCustName, strReference, decTotal " & _
                                    "FROM tblOrderDoc " & _
                                     "WHERE (bitCleared = 0) AND " & _
                                     "(dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                     "intDocType = 1"
                        Case 2
                            strSQL = "SELECT strOrdDocID, dteJournalDate, dteRequired, " & _
                                      "strUserName, strCustName, strReference, decTotal " & _
                                      "FROM tblOrderDoc " & _
                                       "WHERE (bitCleared = 0) AND " & _
                                       "(dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " & _
                                       "intDocType = 2"
                        Case 3
                            ' Only this query turns a null customer name into empty text, which
                            ' gives CStr a string at column 4.
                            strSQL = "SELECT strOrdDocID, dteJournalDate, dteRequired, " & _
                                      "strUserName, ISNULL(strCustName,''), strReference, decTotal " & _
                                      "FROM tblOrderDocQ " & _
                                       "WHERE (bitCleared = 0) AND " & _
                                       "(dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    End Select

                    ' Index 0 shows only unprinted documents; any other index adds no printed
                    ' filter. The text is appended because every query above ends inside its WHERE
                    ' clause.
                    If cboStatus.SelectedIndex = 0 Then
                        strSQL &= " AND (bitPrinted = 0)"
                    End If

                    ' Exact match on the customer name column, with the text taken from
                    ' txtCustName, which the customer picker fills.
                    If Len(txtCustName.Text) > 0 Then
                        strSQL &= " AND (strCustName = @SQCust)"
                        cmStack.Parameters.AddWithValue("@SQCust", txtCustName.Text)
                    End If

                    cmStack.CommandText = strSQL

                    ' SqlClient binds parameters by name, so adding them after the optional
                    ' @SQCust parameter does not matter.
                    cmStack.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmStack.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

                    Using dtrGen As SqlDataReader = cmStack.ExecuteReader()
                        Do While dtrGen.Read
                            Dim itmData As ListViewItem = lvwPrintBatch.Items.Add(CStr(dtrGen.Item(0)))
                            ' Both dates are shown in the machine's short date format, and
                            ' uFillData later copies that text as is.
                            itmData.SubItems.Add(Format(CDate(dtrGen.Item(1)), "SHORT DATE"))
                            itmData.SubItems.Add(Format(CDate(dtrGen.Item(2)), "SHORT DATE"))
                            For lngLoop As Integer = 3 To 5
                                itmData.SubItems.Add(CStr(dtrGen.Item(lngLoop)))
                            Next
                            ' The total is shown with separators and two decimals, e.g. 1234.5
                            ' becomes "1,234.50".
                            itmData.SubItems.Add(Format(CDec(dtrGen.Item(6)), "#,##0.00"))
                        Loop
                        dtrGen.Close()
                    End Using

                Catch Ex As Exception
                    ' Clearing on error means no part-filled list is left for the user to tick.
                    lvwPrintBatch.Items.Clear()
                    Call mSystemVariables.ErrorDialog.Show(Ex, Me, False)
                Finally
                    lvwPrintBatch.EndUpdate()
                    Try
                        ' ConnectionState.Closed is 0, so any other state counts as True here and
                        ' the connection is closed.
                        If cn.State Then cn.Close()
                    Catch
                    End Try
                End Try

            End If
        End If

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            For Each itmData As ListViewItem In lvwPrintBatch.Items
                itmData.Checked = True
            Next
        Catch
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' With nothing ticked the handler returns quietly. The question defaults to No.
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub
        Dim Result As DialogResult = MessageBox.Show("Do you wish to set all selected documents as printed?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If Result = Windows.Forms.DialogResult.No Then Exit Sub

        Dim tranDataBase As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' One transaction covers every ticked document, so either all of them are marked
            ' printed or, after the rollback below, none are.
            tranDataBase = cn.BeginTransaction()

            Select Case cboDocType.SelectedIndex
                Case 0
                    ' The item text is the document id from column 0 of the query, and it is the
                    ' key for the update.
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        Dim cmUpdate As New SqlCommand("UPDATE tblInvoiceDoc SET bitPrinted = 1 WHERE strInvDocID = @SQDocID", cn, tranDataBase)
                        cmUpdate.Parameters.AddWithValue("@SQDocID", itmDoc.Text)
                        cmUpdate.ExecuteNonQuery()
                    Next
                Case 1, 2
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        Dim cmUpdate As New SqlCommand("UPDATE tblOrderDoc SET bitPrinted = 1 WHERE strOrdDocID = @SQDocID", cn, tranDataBase)
                        cmUpdate.Parameters.AddWithValue("@SQDocID", itmDoc.Text)
                        cmUpdate.ExecuteNonQuery()
                    Next
                ' Covers index 3, the tblOrderDocQ list.
                Case Else
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        Dim cmUpdate As New SqlCommand("UPDATE tblOrderDocQ SET bitPrinted = 1 WHERE strOrdDocID = @SQDocID", cn, tranDataBase)
                        cmUpdate.Parameters.AddWithValue("@SQDocID", itmDoc.Text)
                        cmUpdate.ExecuteNonQuery()
                    Next
            End Select
            tranDataBase.Commit()

            ' Runs only after a successful commit. In VPN mode this form also reloads itself
            ' explicitly.
            mSystemVariables.MainForm.RefreshAllForms()

            If mSysVariables.PL_VPNModeOn Then
                RefreshForm()
            End If

        Catch ex As Exception
            Try
                ' The failure may happen before BeginTransaction, for example when opening the
                ' connection fails, so the transaction can still be Nothing.
                If tranDataBase IsNot Nothing Then
                    tranDataBase.Rollback()
                End If
            Catch
            End Try
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim blnIncludeSummaryReport As Boolean
        ' Both checks must pass: the list must have rows and at least one of them must be ticked.
        If lvwPrintBatch.Items.Count = 0 Then Exit Sub
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        ' Cancel stops before anything prints; Yes or No only decides whether the summary report
        ' follows the documents.
        Dim Result As DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If Result = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If Result = Windows.Forms.DialogResult.Yes Then blnIncludeSummaryReport = True
        If Result = Windows.Forms.DialogResult.No Then blnIncludeSummaryReport = False


        Try
            ' Reset in Finally, so refreshes resume even if printing throws.
            blnSuspendRefresh = True

            Select Case cboDocType.SelectedIndex
                Case 0
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        ' For each document a sales form is created, then shown and hidden so that
                        ' its load logic runs without the form staying visible. DoEvents handles
                        ' pending messages before the document is loaded, its print and email
                        ' messages are suppressed, its print menu is triggered and the form is
                        ' closed.
                        Dim frmTemp As New frmSales(frmSales.SalesType.Invoice, False, False, False, "", "")
                        frmTemp.Show()
                        frmTemp.Hide()
                        Application.DoEvents()
                        frmTemp.LoadInv(itmDoc.Text)
                        frmTemp.blnSupressPrintEmailMessages = True
                        frmTemp.mnuFilePrint.PerformClick()
                        frmTemp.Close()
                    Next
                Case 1
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        Dim frmTemp As New frmSales(frmSales.SalesType.SalesOrder, False, False, False, "", "")
                        frmTemp.Show()
                        frmTemp.Hide()
                        Application.DoEvents()
                        frmTemp.LoadDocument(itmDoc.Text)
                        frmTemp.blnSupressPrintEmailMessages = True
                        frmTemp.mnuFilePrint.PerformClick()
                        frmTemp.Close()
                    Next
                Case 2
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        Dim frmTemp As New frmSales(frmSales.SalesType.Quote, False, False, False, "", "")
                        frmTemp.Show()
                        frmTemp.Hide()
                        Application.DoEvents()
                        frmTemp.LoadDocument(itmDoc.Text)
                        frmTemp.blnSupressPrintEmailMessages = True
                        frmTemp.mnuFilePrint.PerformClick()
                        frmTemp.Close()
                    Next
                Case 3
                    For Each itmDoc As ListViewItem In lvwPrintBatch.CheckedItems
                        ' This branch uses frmSalesQuote and sets no message suppression flag
                        ' before printing.
                        Dim frmTemp As New frmSalesQuote()
                        frmTemp.Show()
                        frmTemp.Hide()
                        Application.DoEvents()
                        frmTemp.LoadDocument(itmDoc.Text)
                        frmTemp.mnuFilePrint.PerformClick()
                        frmTemp.Close()
                    Next
            End Select

            ' The summary is built from the same ticked rows, read from the list rather than from
            ' the database.
            If blnIncludeSummaryReport Then
                Dim rptAB_CR As New crPrintBatches
                Dim dsData As dsPrintBatches = uFillData()
                ' The exception goes to the Catch below and is shown through the error dialog;
                ' documents already printed stay printed.
                If dsData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                rptAB_CR.SetDataSource(dsData)

                Dim crValues As New CrystalDecisions.Shared.ParameterValues()
                crValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                rptAB_CR.ParameterFields("CoName").CurrentValues = crValues

                ' One copy, collated; the page range 0 to 0 means all pages.
                rptAB_CR.PrintToPrinter(1, True, 0, 0)

                Try
                    If rptAB_CR IsNot Nothing Then rptAB_CR.Close()
                    ' Called after Close so that the report's resources are released before the
                    ' handler returns.
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                Catch
                End Try
            End If
        Catch ex As Exception
            Call mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            blnSuspendRefresh = False
            ' Runs whether printing succeeded or not, after the suspend flag is cleared, so the
            ' reload is not ignored.
            mSystemVariables.MainForm.RefreshAllForms()
            If mSysVariables.PL_VPNModeOn Then
                RefreshForm()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Copies each ticked row's text into a new tblBatch row: column 0 gets the document id, and
    ''' columns 1 to 5 get the two formatted dates, the user, the customer and the reference. The
    ''' formatted total in sub-item 6 is not copied.
    ''' </summary>
    Private Function uFillData() As dsPrintBatches
        Try
            Dim dsReturn As New dsPrintBatches()

            For Each lviItemData As ListViewItem In lvwPrintBatch.CheckedItems
                ' Rows.Add with no values adds a row with default values straight to the table;
                ' the loop then fills it in place.
                Dim dtrReport As DataRow = dsReturn.tblBatch.Rows.Add()
                dtrReport.Item(0) = lviItemData.Text
                For lngLoop As Integer = 1 To 5
                    dtrReport.Item(lngLoop) = lviItemData.SubItems(lngLoop).Text
                Next
            Next

            uFillData = dsReturn
        Catch Ex As Exception
            Throw Ex
        End Try
    End Function

    Private Sub btnCustFilter_Click(sender As System.Object, e As System.EventArgs) Handles btnCustFilter.Click
        ' The filter changes only when the picker returns OK; the picked customer number goes into
        ' txtCustName, and RefreshForm then reloads with it as the exact customer match.
        Dim frmCustomerPicker As New frmCustomerPickerNew(True, "", False, "", "", DateTime.MinValue, False, Nothing)
        If frmCustomerPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtCustName.Text = frmCustomerPicker.strCustNumberPicked
            RefreshForm()
        End If
    End Sub

End Class
End Namespace
