' Part of a document picker dialog that lets the user find and tick sales documents of one kind,
' chosen by invToFind, and hands the choice back to the caller. On load it opens the shared
' connection, fills the location and department filters, shows the filter controls and grid
' columns for that kind, sizes the form and columns, and restores the saved date range. Changing
' any of the four filter combos or pressing Refresh reloads the grid through RefreshForm. OK reads
' the tick column of flxPicker, sets strPickedDocNumber or blnMultipleSelection, and closes with
' OK or Cancel, while Cancel always closes with Cancel.
Imports System.Data.SqlClient
Imports Palladium.BusinessService
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing
Imports C1.C1Excel
Imports NorreLio.Palladium.Common.Settings
Imports C1.Framework
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Collections.Generic
Imports C1.Win.Olap
Imports NorreLio.Palladium.Views
Imports System.Web
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by the caller after OK. This form sets it when exactly one row is checked.
    ''' </summary>

    Private Sub frmSalesDocPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The data-access object is created first, from the current connection string, before
            ' anything else in Load can fail.
            dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            ' blnFormLoading stays True until the Finally block, and every SelectedIndex set below
            ' raises cbo_SelectedIndexChanged while it is True.
            blnFormLoading = True
            If invToFind = TypeToFind.QuotesAndSalesOrders Then
                If flxPicker.Visible Then
                    Dim blnSetExpandEnabled As Boolean = False
                    ' Row 0 is the header row, so the scan for a ticked checkbox in column 0
                    ' starts at row 1; the expand button is enabled only if the grid is visible
                    ' and at least one row is ticked.
                    For r As Integer = 1 To flxPicker.Rows.Count - 1
                        If CBool(flxPicker.Item(r, 0)) Then
                            blnSetExpandEnabled = True
                            Exit For
                        End If
                    Next
                    If blnSetExpandEnabled Then
                        btnExpandCollapse.Enabled = True
                    Else
                        btnExpandCollapse.Enabled = False
                    End If
                End If

                btnExpandCollapse.Visible = True
                btnExpandCollapse.Text = "Detail Selection"

                ' The text was set on the line above, so this branch runs on every load in this
                ' mode: the summary grid is shown and the detail panel and detail grid are hidden.
                If btnExpandCollapse.Text = "Detail Selection" Then
                    flxPicker.Visible = True
                    Panel1.Visible = False
                    flxSalesDoc.Visible = False
                End If
            Else
                btnExpandCollapse.Visible = False
            End If

            ' The shared connection is opened only if it is not already open, and the Finally
            ' block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Each location row carries how many security rows it has, plus the current user's own
            ' security row if one exists; ISNULL turns a missing match from the LEFT JOIN into an
            ' empty string.
            Dim sqlLocCmd As New SqlCommand("SELECT tblInvLoc.strLocName, ISNULL((SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName),0), " & _
                "ISNULL(tblInvLocSec.strUserName,'') FROM tblInvLoc LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName AND tblInvLocSec.strUserName = @SQUserName WHERE tblInvLoc.intType = 0 ORDER BY tblInvLoc.strLocName", cn)

            cboLocation.Items.Add("<<ALL Locations>>")

            sqlLocCmd.Parameters.AddWithValue("@SQUserName", mSystemVariables.PL_oCurrentUser.UserName)
            Using dtrReader As SqlDataReader = sqlLocCmd.ExecuteReader
                While dtrReader.Read
                    ' A location with no security rows is open to everyone, and a restricted one
                    ' is listed only when the current user matched. For example, count 2 with user
                    ' '' means the location is skipped, while count 2 with a matching user means
                    ' it is added.
                    If CType(dtrReader.Item(1), Integer) = 0 Or (CType(dtrReader.Item(1), Integer) > 0 And CType(dtrReader.Item(2), String) <> "") Then
                        cboLocation.Items.Add(CType(dtrReader.Item(0), String))
                    End If
                End While
                dtrReader.Close()
            End Using

            'Populate Department Combobox
            cboDepartment.Items.Add("<<ALL Departments>>")
            ' With departments off, the department combo is hidden but keeps its single ALL entry,
            ' so index 0 is still selected at the end of Load.
            If mSystemVariables.PL_DepartmentsEnabled = True Then
                Dim sqlCmd As New SqlCommand("SELECT intDept, strDesc FROM tblDepartments", cn)
                Using dtrDept As SqlDataReader = sqlCmd.ExecuteReader
                    While dtrDept.Read
                        ' Each entry joins the department number and description with a space, for
                        ' example 3 and "Sales" give "3 Sales".
                        cboDepartment.Items.Add(CType(dtrDept.Item(0), String) & " " & CType(dtrDept.Item(1), String))
                    End While
                    dtrDept.Close()
                End Using
            Else
                cboDepartment.Visible = False
            End If

            ' The show-open/all combo starts hidden and empty, and only the branches below that
            ' fill it make it visible again.
            lblShowQuotes.Visible = False
            tssShowQuotes.Visible = False
            cboShowQuotes.Visible = False
            cboShowQuotes.Items.Clear()

            ' Column 2's header takes the configured customer label, and column 5 is hidden unless
            ' a pick-ticket mode shows it again below.
            flxPicker.Item(0, 2) = mSystemVariables.PL_NameCustomer
            flxPicker.Cols(5).Visible = False

            ToolStripLabel2.Text = mSystemVariables.PL_NameCustomer & ":"

            ' Advanced search is offered only for invoices, sales orders, quotes, the quote system
            ' and contract bill invoices, and never while converting.
            btnAdvancedSearch.Visible = (invToFind = TypeToFind.Invoices Or invToFind = TypeToFind.SalesOrders Or invToFind = TypeToFind.Quotes Or invToFind = TypeToFind.QuoteSystem Or invToFind = TypeToFind.ContractBillInvoice) And Not blnIsConverting

            If invToFind = TypeToFind.Quotes Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True
                Dim arItems() As String = {"Open Quotes Only", "All Quotes"}
                cboShowQuotes.Items.AddRange(arItems)
                ' While converting, the open/all list is still filled and set to index 0, but the
                ' user cannot see or change it.
                If Not blnIsConverting Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If
                cboShowQuotes.SelectedIndex = 0
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
            ElseIf invToFind = TypeToFind.SalesOrders Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True
                Dim arItems() As String = {"Open Orders Only", "All Orders"}
                cboShowQuotes.Items.AddRange(arItems)
                If Not blnIsConverting Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If
                cboShowQuotes.SelectedIndex = 0
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
            ElseIf invToFind = TypeToFind.Invoices Or invToFind = TypeToFind.CreditNotes Or invToFind = TypeToFind.ApplyToCreditNote Then
                If invToFind = TypeToFind.CreditNotes Then
                    chkOrigInvoices.Visible = True
                End If
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
            ElseIf invToFind = TypeToFind.QuotesAndSalesOrders Then
                tssBookmarks.Visible = True
                btnBookmarks.Visible = True
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
            ElseIf invToFind = TypeToFind.QuoteSystem Then
                ' The quote system marks the picker as freehand and shows the open/all combo even
                ' while converting; blnIsFreehandQuote later selects the freehand column layout.
                blnIsFreehandQuote = True
                Dim arItems() As String = {"Open Quotes Only", "All Quotes"}
                cboShowQuotes.Items.AddRange(arItems)
                lblShowQuotes.Visible = True
                tssShowQuotes.Visible = True
                cboShowQuotes.Visible = True
                cboShowQuotes.SelectedIndex = 0
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
            ElseIf invToFind = TypeToFind.CreditRequests Then
                chkOrigInvoices.Visible = True
                ' Credit requests get three filter choices, so index 0 means open requests only.
                Dim arItems() As String = {"Open Credit Requests Only", "Closed Credit Requests Only", "All Credit Requests"}
                cboShowQuotes.Items.AddRange(arItems)
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
                If Not blnIsConverting Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If
                cboShowQuotes.SelectedIndex = 0
            ElseIf invToFind = TypeToFind.PickTicketsNew Then
                tssFilter.Visible = True
                lblFilter.Visible = True
                cboLocation.Visible = True
                tssLocDept.Visible = True
                cboDepartment.Visible = True
                ' FindStringExact returns -1 when the saved pick location or department is not in
                ' the list, and the checks at the end of Load then fall back to the ALL entry at
                ' index 0.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(mSysVariables.PL_UserSettings.StockPickLoc)
                cboDepartment.SelectedIndex = cboDepartment.FindStringExact(mSysVariables.PL_UserSettings.StockPickDept)

                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False

                flxPicker.Cols(5).Visible = True
            ElseIf invToFind = TypeToFind.PickTicketsPicked Then
                flxPicker.Cols(5).Visible = True
            ElseIf invToFind = TypeToFind.Containers Then
                tssDeliveryRoute.Visible = True
                lblDeliveryRoute.Visible = True
                txtDeliveryRoute.Visible = True
                btnDeliveryRouteLookup.Visible = True
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
            ElseIf invToFind = TypeToFind.DeliveryAdvice Then
                Dim arItems() As String = {"Open Delivery Advices Only", "All Delivery Advices"}
                cboShowQuotes.Items.AddRange(arItems)
                flxSalesDoc.Cols(13).Visible = False
                flxSalesDoc.Cols(14).Visible = False
                flxPicker.Cols(17).Visible = False
                flxPicker.Cols(18).Visible = False
                If Not blnIsConverting Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If
                ' The delivery advice captions are longer than the quote ones, so the combo is
                ' widened to 170 pixels while keeping its height.
                cboShowQuotes.Size = New System.Drawing.Size(170, cboShowQuotes.Size.Height)
                cboShowQuotes.SelectedIndex = 0
            ElseIf invToFind = TypeToFind.InternalIssues Then
                Dim arItems() As String = {"Open Delivery Advices Only", "All Delivery Advices"}
                cboShowQuotes.Items.AddRange(arItems)
                If Not blnIsConverting Then
                    lblShowQuotes.Visible = True
                    tssShowQuotes.Visible = True
                    cboShowQuotes.Visible = True
                End If
                cboShowQuotes.Size = New System.Drawing.Size(170, cboShowQuotes.Size.Height)
                cboShowQuotes.SelectedIndex = 0
                ' Internal issues is the only mode that shows detail columns 13 and 14 and picker
                ' columns 17 and 18; it also hides picker columns 6, 9, 10 and 11.
                flxSalesDoc.Cols(13).Visible = True
                flxSalesDoc.Cols(14).Visible = True
                flxPicker.Cols(17).Visible = True
                flxPicker.Cols(18).Visible = True

                flxPicker.Cols(6).Visible = False
                flxPicker.Cols(9).Visible = False
                flxPicker.Cols(10).Visible = False
                flxPicker.Cols(11).Visible = False
            End If

            ' Picker columns 12 and 13 stay visible only for delivery advices or quotes-and-orders
            ' with multiple selection allowed; every other case hides them.
            If invToFind <> TypeToFind.DeliveryAdvice And invToFind <> TypeToFind.QuotesAndSalesOrders Then
                flxPicker.Cols(12).Visible = False
                flxPicker.Cols(13).Visible = False
            ElseIf Not blnAllowMultiple Then
                flxPicker.Cols(12).Visible = False
                flxPicker.Cols(13).Visible = False
            End If

            ' Form width depends on the mode. New pick tickets get 984; multiple selection with
            ' blnSPLineLevel gets 1124 or 984; multiple selection without it gets 1220 or 1080;
            ' single selection gets 910 for picked tickets or 850 otherwise; freehand quotes get
            ' 1008.
            If Not blnIsFreehandQuote Then
                flxPicker.Cols(15).Visible = False
                flxPicker.Cols(16).Visible = False

                If invToFind = TypeToFind.PickTicketsNew Then
                    Me.Size = New System.Drawing.Size(984, Me.Size.Height)

                    flxPicker.Cols(9).Visible = False
                    flxPicker.Cols(10).Visible = False
                    flxPicker.Cols(11).Visible = False
                    flxPicker.Cols(14).Visible = False
                Else
                    flxPicker.Cols(7).Visible = False
                    If blnAllowMultiple Then
                        If blnSPLineLevel Then
                            flxPicker.Cols(10).Visible = False
                            If invToFind = TypeToFind.DeliveryAdvice Or invToFind = TypeToFind.QuotesAndSalesOrders Then
                                Me.Size = New System.Drawing.Size(1124, Me.Size.Height)
                            Else
                                Me.Size = New System.Drawing.Size(984, Me.Size.Height)
                            End If
                        ElseIf invToFind = TypeToFind.DeliveryAdvice Or invToFind = TypeToFind.QuotesAndSalesOrders Then
                            Me.Size = New System.Drawing.Size(1220, Me.Size.Height)
                        Else
                            Me.Size = New System.Drawing.Size(1080, Me.Size.Height)
                        End If
                    Else
                        flxPicker.Cols(8).Visible = False
                        flxPicker.Cols(9).Visible = False
                        flxPicker.Cols(10).Visible = False
                        flxPicker.Cols(11).Visible = False
                        If invToFind = TypeToFind.PickTicketsPicked Then
                            Me.Size = New System.Drawing.Size(910, Me.Size.Height)
                        Else
                            Me.Size = New System.Drawing.Size(850, Me.Size.Height)
                        End If
                    End If
                    ' Shipments and containers also drop column 14, after the width has already
                    ' been chosen above.
                    If invToFind = TypeToFind.Shipments Or invToFind = TypeToFind.Containers Then
                        flxPicker.Cols(14).Visible = False
                    End If
                End If
            Else
                flxPicker.Cols(7).Visible = False
                flxPicker.Cols(8).Visible = False
                flxPicker.Cols(9).Visible = False
                flxPicker.Cols(10).Visible = False
                flxPicker.Cols(11).Visible = False
                Me.Size = New System.Drawing.Size(1008, Me.Size.Height)
            End If
            ' Column 0, the tick column, is counted apart from the rest, because its visibility
            ' decides how much grid width is reserved before the space is shared out.
            Dim blnTableStyle As Boolean = False
            Dim lngCount As Long = 0
            For i As Integer = 0 To flxPicker.Cols.Count - 1
                If i = 0 Then
                    If flxPicker.Cols(i).Visible = True Then blnTableStyle = True
                Else
                    If flxPicker.Cols(i).Visible = True Then lngCount = lngCount + 1
                End If
            Next

            ' The width goes to every column, hidden ones included. For example, a 900-wide grid
            ' with the tick column visible and 9 other visible columns gives (900-45)/9 = 95 each,
            ' and column 0 is then set to 30.
            For Each col As C1.Win.C1FlexGrid.Column In flxPicker.Cols
                If blnTableStyle = True Then
                    col.Width = CInt((flxPicker.Width - 45) / lngCount)
                Else
                    col.Width = CInt((flxPicker.Width - 15) / lngCount)
                End If
            Next

            If blnTableStyle = True Then flxPicker.Cols(0).Width = 30

            ' The date pickers are restored from the stored start and end dates; these can leave
            ' start after end, which only the Refresh button checks.
            dtpStart.Value = dtePickerStartDate
            dtpEnd.Value = dtePickerEndDate

            ' Column 0 is switched to match blnAllowMultiple only after the widths are computed,
            ' so the width split above used its earlier visibility.
            flxPicker.Cols(0).Visible = blnAllowMultiple

            ' Any combo still unselected, such as after a failed FindStringExact, falls back to
            ' its ALL entry at index 0.
            If cboLocation.SelectedIndex = -1 Then cboLocation.SelectedIndex = 0
            If cboDepartment.SelectedIndex = -1 Then cboDepartment.SelectedIndex = 0
        Catch ex As Exception
            ' Any load error is shown through the shared error dialog, and the form stays open
            ' with whatever had been set up before the error.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            blnFormLoading = False
            Try
                ' Errors while closing the connection are ignored, so a failed close cannot hide
                ' the original exception or stop the rest of Load.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Sort index 3 is set after blnFormLoading is cleared and outside the Try, so the refresh
        ' it triggers is not routed to the error dialog.
        cboSort.SelectedIndex = 3
        txtSearch.TextBox.Select()
        Me.CenterToScreen()
        Dim iDpi As Integer
        Dim iDpiy As Integer
        Using grfx As Graphics = Me.CreateGraphics
            ' Get window resolution
            iDpi = CInt(grfx.DpiX)
            iDpiy = CInt(grfx.DpiY)
        End Using

        ' Fonts are resized only when the horizontal DPI is strictly between 100 and 125. For
        ' example, 120 triggers the resize, but 96 or 144 do not.
        If iDpi > 100 And iDpi < 125 Then
            Dim lstControlLst As New List(Of String)
            Dim objFontResize As New FontResize
            objFontResize.ChangeFontSize(Me, lstControlLst)
        End If
    End Sub
    ''' <summary>
    ''' One handler serves the sort, open/all, location and department combos, so any selection
    ''' change reloads the grid.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged, cboShowQuotes.SelectedIndexChanged, _
    cboLocation.SelectedIndexChanged, cboDepartment.SelectedIndexChanged

        RefreshForm(False)
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' The date order is checked only here; combo changes reload the grid without this check.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        RefreshForm(False)
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim blnSelected As Boolean = False
        Dim iCheckCount As Integer
        Dim lngSelectCount As Long = 0
        Dim strCheckDocNumber As String = ""
        Dim strDONumber As New List(Of String)

        ' The loop records the document number in column 4 of each ticked row, keeping the last
        ' one in strCheckDocNumber and listing those for which IsSalesOrderAsLayBy returns True.
        For iCheckCount = 1 To flxPicker.Rows.Count - 1
            If CBool(flxPicker.Item(iCheckCount, 0)) Then
                blnSelected = True
                strCheckDocNumber = CStr(flxPicker.Item(iCheckCount, 4))
                If IsSalesOrderAsLayBy(CStr(flxPicker.Item(iCheckCount, 4))) Then
                    strDONumber.Add(CStr(flxPicker.Item(iCheckCount, 4)))
                End If
                lngSelectCount += 1
            End If
        Next iCheckCount

        ' A single-selection picker with nothing ticked cancels; otherwise the ticked document is
        ' handed back below (the single-selection branch takes a lone tick).
        If Not blnAllowMultiple AndAlso Not blnSelected Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
        Else
            If blnAllowMultiple Then
                ' Ticking more than one document when any of them is flagged by
                ' IsSalesOrderAsLayBy shows the flagged numbers joined by commas, for example
                ' "SO1,SO4", and leaves the dialog open.
                If lngSelectCount > 1 Then
                    If strDONumber.Count > 0 Then
                        Dim strDocNum As String = String.Join(",", strDONumber.ToArray())
                        MessageBox.Show("You cannot convert multiple documents which are generated under 'Allow Receipt Processing to Sales Orders' option. These Document Number's receipts are generated: " & strDocNum, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                ElseIf lngSelectCount = 1 Then
                    strPickedDocNumber = strCheckDocNumber
                End If
            Else
                If lngSelectCount = 1 Then
                    strPickedDocNumber = strCheckDocNumber
                ElseIf lngSelectCount > 1 Then
                    blnMultipleSelection = False
                End If
            End If
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel always closes with Cancel, whatever is ticked.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
