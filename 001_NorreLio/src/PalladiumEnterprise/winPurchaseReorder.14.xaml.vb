' Partial code-behind for a purchase reorder window built on a DevExpress grid (dgDetails with
' tableView1), a shared SqlConnection cn and WinForms dialogs. The Stats handlers take the vendor
' value from the focused row's strVendName cell and open document or credit dialogs for it. Each
' stats button is enabled from its text box's Tag, not from the text. GetWarehouseDetails needs a
' part in the focused row and a selected cmbLocation1 entry; it fills lblWHInfo with stock levels
' and fills the cost fields from the latest purchase invoice. ClearForm and the Closing handler
' ask before discarding rows, and the radio buttons switch between location and company views and
' empty the grid.
Imports System.Data
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.clCommon
Imports System.Windows
Imports DevExpress.Xpf.Grid
Imports NorreLio.PalladiumEnterprise.clSalesReportsViewModel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window


#Region "Stats"

    ''' <summary>
    ''' Gets the vendor from the focused row's strVendName cell. An empty value disables this button
    ''' instead of opening anything; otherwise frmPurchasesDocInfo is loaded with that vendor's
    ''' outstanding invoices and shown modally.
    ''' </summary>
    Private Sub btnStatsAccBalance_Click(sender As Object, e As RoutedEventArgs) Handles btnStatsAccBalance.Click

        Try

            ' ToString is called on the raw cell value, so a row without this cell throws here and
            ' the exception goes to the Catch below like any other failure.
            Dim strAAID As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName")).ToString

            If strAAID = "" Then
                btnStatsAccBalance.IsEnabled = False
            Else

                Dim newForm As New frmPurchasesDocInfo()
                newForm.LoadOutstandingInvoices(strAAID)
                newForm.ShowDialog()

            End If

        Catch ex As Exception
            ' Every handler in this file reports errors the same way: the dialog is centred and
            ' shown with a new Form as owner and False as its third argument.
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try

    End Sub

    ''' <summary>
    ''' The enabled state comes from the numeric count in Tag, not from Text. Tag must already hold
    ''' a value CDec accepts when non-empty text arrives, so code that fills this box should set Tag
    ''' before Text. For example, Tag 3D enables the button and Tag 0D disables it. Empty text
    ''' resets Tag to 0D.
    ''' </summary>
    Private Sub txtStatsOpenOrders_TextChanged(sender As Object, e As EventArgs) Handles txtStatsOpenOrders.TextChanged

        If txtStatsOpenOrders.Text = "" Then
            txtStatsOpenOrders.Tag = 0D
            btnStatsOpenOrders.IsEnabled = False
        Else
            Dim decCount As Decimal = 0
            decCount = CDec(txtStatsOpenOrders.Tag)
            btnStatsOpenOrders.IsEnabled = decCount <> 0
        End If

    End Sub

    ''' <summary>
    ''' Same vendor lookup as the account balance button, but an empty vendor simply returns and
    ''' leaves the button state alone.
    ''' </summary>
    Private Sub btnStatsOpenOrders_Click(sender As Object, e As EventArgs) Handles btnStatsOpenOrders.Click

        Try

            Dim strAAID As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName")).ToString

            If strAAID = "" Then Return

            Dim newForm As New frmPurchasesDocInfo()
            newForm.LoadOpenOrders(strAAID)
            newForm.ShowDialog()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the open orders handler: the count in Tag decides whether btnStatsOpenQuotes is
    ''' enabled, and empty text resets Tag to 0D.
    ''' </summary>
    Private Sub txtStatsOpenQuotes_TextChanged(sender As Object, e As EventArgs) Handles txtStatsOpenQuotes.TextChanged

        If txtStatsOpenQuotes.Text = "" Then
            txtStatsOpenQuotes.Tag = 0D
            btnStatsOpenQuotes.IsEnabled = False
        Else
            Dim decCount As Decimal = 0
            decCount = CDec(txtStatsOpenQuotes.Tag)
            btnStatsOpenQuotes.IsEnabled = decCount <> 0
        End If

    End Sub

    Private Sub btnStatsOpenQuotes_Click(sender As Object, e As EventArgs) Handles btnStatsOpenQuotes.Click

        Try

            Dim strAAID As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName")).ToString

            If strAAID = "" Then Return

            Dim newForm As New frmPurchasesDocInfo()
            newForm.LoadQuotes(strAAID)
            newForm.ShowDialog()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try

    End Sub

    ''' <summary>
    ''' "N/A" is treated like empty text, so a vendor without a credit figure gets Tag 0D and a
    ''' disabled button instead of reaching CDec.
    ''' </summary>
    Private Sub txtStatsCreditAvailable_TextChanged(sender As Object, e As EventArgs) Handles txtStatsCreditAvailable.TextChanged

        If txtStatsCreditAvailable.Text = "" Or txtStatsCreditAvailable.Text = "N/A" Then
            txtStatsCreditAvailable.Tag = 0D
            btnStatsCreditAvailable.IsEnabled = False
        Else
            Dim decCount As Decimal = 0
            decCount = CDec(txtStatsCreditAvailable.Tag)
            btnStatsCreditAvailable.IsEnabled = decCount <> 0
        End If
    End Sub

    ''' <summary>
    ''' Opens frmCreditInfo for the focused row's vendor and passes it the figures already shown in
    ''' the stats boxes rather than querying them again.
    ''' </summary>
    Private Sub btnStatsCreditAvailable_Click(sender As Object, e As EventArgs) Handles btnStatsCreditAvailable.Click

        Try

            Dim strAAID As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName")).ToString

            If strAAID = "" Then Return

            Dim newForm As New frmCreditInfo()
            ' Arguments are the AP module type, the vendor, zero formatted in strVendCurrencyCode,
            ' the balance, open orders and credit texts, False, and the current time.
            newForm.LoadCreditInfo(frmCreditInfo.ModuleType.AP, strAAID, oCurrencyFormat.FormatNumberToCurrency(0, strVendCurrencyCode), txtStatsAccBalance.Text, txtStatsOpenOrders.Text, txtStatsCreditAvailable.Text, False, Date.Now)
            newForm.ShowDialog()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Shows stock and cost figures for the focused part at the location chosen in cmbLocation1.
    ''' With no part or no selected location it returns at once, leaving lblWHInfo and the three
    ''' cost fields as they were.
    ''' </summary>
    Private Sub GetWarehouseDetails()

        Dim strPartNumber As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber")).ToString
        If (strPartNumber.Length < 1 OrElse cmbLocation1.SelectedIndex = -1) Then
            Return
        End If
        ' Records whether this method opened cn. If a caller already had it open, the Finally
        ' block leaves it open so the caller's work is not cut off.
        Dim blnCloseConnAtEnd As Boolean = True

        Try

            'Open connection.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            Else
                blnCloseConnAtEnd = False
            End If

            ' Columns are read by position: 0 location, 1 available, 2 on hand, 3 intType, 4 count
            ' of tblInvLocSec rows, 5 user name, 6 allocated, 7 on order, 8 manufacture. These are
            ' followed by the named Transfer Orders and GIT. Both named columns net uncleared
            ' movements for this part and location: outgoing quantities count as negative and
            ' incoming as positive. For example, 10 outgoing and 4 incoming give -6. Each inner
            ' ISNULL(SUM) yields one row, so the outer SUM has values to add. The LEFT JOIN to
            ' tblInvLocSec can return several rows, but only the first is read.
            Dim cmdExtQuery As New SqlCommand("SELECT " &
                                                    "tblInvExt.strLocName " &
                                                    ",tblInvExt.decAvail " &
                                                    ",tblInvExt.decOnHand " &
                                                    ",tblInvLoc.intType " &
                                                    ",ISNULL(( " &
                                                        "SELECT COUNT(tblInvLocSec.strLocName) " &
                                                        "FROM tblInvLocSec " &
                                                            "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) " &
                                                    ",ISNULL(tblInvLocSec.strUserName, '') " &
                                                    ",tblInvExt.decAlloc " &
                                                    ",tblInvExt.decOnOrder " &
                                                    ",tblInvExt.decManuf " &
                                                    ",( " &
                                                        "SELECT SUM(QTY) " &
                                                           "FROM( " &
                                                                        "SELECT " &
                                                                          "(ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY " &
                                                                      "FROM tblInvTrfOrdDoc DOC " &
                                                                      "INNER JOIN tblInvTrfOrdDocDT DT " &
                                                                          "ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " &
                                                                      "WHERE DOC.bitCleared = 0 " &
                                                                          "AND DOC.strLocName = @SQstrLocName " &
                                                                          "AND DT.strPartNumber = @SQstrPartNumber " &
                                                                  "UNION ALL " &
                                                                  "SELECT " &
                                                                          "ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY " &
                                                                      "FROM tblInvTrfOrdDoc DOC " &
                                                                      "INNER JOIN tblInvTrfOrdDocDT DT " &
                                                                          "ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID " &
                                                                      "WHERE DOC.bitCleared = 0 " &
                                                                          "AND DOC.strToLocName = @SQstrLocName " &
                                                                          "AND DT.strPartNumber = @SQstrPartNumber " &
                                                            ") AS Result1 " &
                                                     ") AS [Transfer Orders] " &
                                                    ",( " &
                                                    "SELECT SUM(QTY) " &
                                                        "FROM ( " &
                                                                "SELECT " &
                                                                    "(ISNULL(SUM(DT.decQty), 0) *-1) AS QTY " &
                                                                "FROM tblInvTrfDoc DOC " &
                                                                "INNER JOIN tblInvTrfDocDT DT " &
                                                                    "ON DOC.strTrfDocID = DT.strTrfDocID " &
                                                                "WHERE bitWarehouseTrf = 1 " &
                                                                    "AND bitCleared = 0 " &
                                                                    "AND strFromLoc = @SQstrLocName " &
                                                                    "AND DT.strPartNumber = @SQstrPartNumber " &
                                                                "UNION ALL " &
                                                                "SELECT " &
                                                                    "ISNULL(SUM(DT.decQty), 0) AS QTY " &
                                                                "FROM tblInvTrfDoc DOC " &
                                                                "INNER JOIN tblInvTrfDocDT DT " &
                                                                    "ON DOC.strTrfDocID = DT.strTrfDocID " &
                                                                "WHERE bitWarehouseTrf = 1 " &
                                                                    "AND bitCleared = 0 " &
                                                                    "AND strToLoc = @SQstrLocName " &
                                                                    "AND DT.strPartNumber = @SQstrPartNumber " &
                                                            ") AS Result2 " &
                                                 ") AS [GIT] " &
                                            "FROM tblInvExt " &
                                                    "INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName " &
                                                    "LEFT JOIN tblInvLocSec ON tblInvLoc.strLocName = tblInvLocSec.strLocName " &
                                            "WHERE tblInvExt.strPartNumber = @SQstrPartNumber " &
                                                    "AND tblInvExt.strLocName = @SQstrLocName", cn)
            ' Both parameters appear several times in the SQL text. The location is passed as the
            ' combo's SelectedValue object, not as a string.
            cmdExtQuery.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
            cmdExtQuery.Parameters.AddWithValue("@SQstrLocName", cmbLocation1.SelectedValue)

            'Retrieve warehouse stock levels from tblInvExt.
            Dim strLocType As String = String.Empty
            Dim decAvailQty As Decimal
            decAvailQty = 0
            Dim decOnHand As Decimal
            decOnHand = 0
            Dim decAlloc As Decimal
            decAlloc = 0
            Dim decOnOrder As Decimal
            decOnOrder = 0
            Dim decManuf As Decimal
            decManuf = 0
            Dim decTransfer As Decimal
            decTransfer = 0

            Dim decSumQtyOnTrfFrom As Decimal
            decSumQtyOnTrfFrom = 0

            Dim blnExtHasRows As Boolean = False

            Using rdrExt As SqlDataReader = cmdExtQuery.ExecuteReader
                With rdrExt
                    If .HasRows Then
                        .Read()
                        ' Read was just called on a reader that has rows, so this sets the flag to
                        ' True. Only this first row's values are used.
                        blnExtHasRows = .HasRows
                        ' These ordinals must match the SELECT list above; adding or moving a
                        ' column before decManuf shifts them.
                        decAvailQty = CDec(.Item(1))
                        decAlloc = CDec(.Item(6))
                        decOnHand = CDec(.Item(2))
                        decOnOrder = CDec(.Item(7))
                        decManuf = CDec(.Item(8))
                        decTransfer = CDec(.Item("Transfer Orders"))
                        decSumQtyOnTrfFrom = CDec(.Item("GIT"))


                        .Close()

                    Else
                        'No ext presence. No worries.
                    End If

                End With
            End Using

            ' A positive net transfer (more coming in) is taken off on-order, and a negative one
            ' is added to allocated. For example, on-order 20 with transfer 5 shows 15, and
            ' allocated 8 with transfer -3 shows 5. The raw transfer figure is still shown
            ' unchanged in the label.
            If blnExtHasRows Then
                If decTransfer > 0 Then
                    decOnOrder -= decTransfer
                End If
                If decTransfer < 0 Then
                    decAlloc += decTransfer
                End If

                ' Goods in transit below zero is shown as 0; positive values pass through. The
                ' label's format places argument {5} (manufacture) before {3} (on hand), so the
                ' text order differs from the argument order.
                If decSumQtyOnTrfFrom < 0 Then
                    decSumQtyOnTrfFrom = 0
                End If

                'Display stock levels.
                lblWHInfo.Content = String.Format("Warehouse: {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}", cmbLocation1.SelectedValue, decAvailQty, decAlloc, decOnHand, decOnOrder, decManuf, decTransfer, decSumQtyOnTrfFrom)
            Else
                ' With no tblInvExt row for this part and location, the label is emptied rather
                ' than left showing the previous part's stock.
                lblWHInfo.Content = String.Empty
            End If

            'set the deafult value to 0
            numLastInvioceCost.Value = 0
            ' All three cost fields are zeroed before the invoice query, so a failure in that
            ' query leaves zeros instead of the previous part's costs.
            numAverageCost.Value = 0
            numStandardCost.Value = 0

            'check if the item has been previously invoiced
            Dim strSQL As String = "SELECT TOP 1 " +
                                                   "inv.strPartNumber " +
                                                   ",decSumOnHand,decSumValue,decStandardCost " +
                                                   ",decPriceEaExc FROM tblInv inv " +
                                                       " LEFT JOIN tblInvoiceDocPDT dt " +
                                                       " ON dt.strPartNumber=inv.strPartNumber" +
                                                       " inner join tblInvoiceDocP as dp " +
                                                       "ON dt.strInvPDocID = dp.strInvPDocID " +
                                                       "WHERE inv.strPartNumber= @SQstrPartNumber and dp.strInvPDocID   NOT LIKE ('%CN%')" +
                                                       " ORDER BY dp.strInvPDocID DESC,Convert(DATE,dteJournalDate ) DESC"

            ' Takes one row for the part, skipping invoice IDs that contain "CN". Rows are sorted
            ' by invoice ID as text descending, then by journal date. Because dp is inner joined
            ' on dt's document ID, a part with no purchase invoice lines returns no row. Ordinals
            ' are 1 sum on hand, 2 sum value, 3 standard cost and 4 price each.
            Dim cmdInvoice As New SqlCommand(strSQL, cn)
            cmdInvoice.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)

            Using rdrInvoice As SqlDataReader = cmdInvoice.ExecuteReader
                With rdrInvoice
                    If .HasRows Then
                        'enquiry has been invoiced before
                        .Read()

                        'get last invoice cost
                        numLastInvioceCost.Value = CDec(.Item(4))

                        ' Average cost is sum value divided by sum on hand, rounded to 2 places
                        ' with Math.Round's default half-to-even rule. For example, 1234.50 / 100
                        ' = 12.345 gives 12.34. A zero on-hand sum is caught first to avoid
                        ' dividing by zero.
                        If CDec(.Item(1)) = 0 Then
                            numAverageCost.Value = 0
                        Else
                            'get average cost
                            numAverageCost.Value = Math.Round(CDec(.Item(2)) / CDec(.Item(1)), 2)
                        End If

                        'get standard cost
                        numStandardCost.Value = CDec(.Item(3))

                        'Calculate Cost Variance
                        CalculateCostVariance(tableView1.FocusedRowHandle, False)

                        ' CalculateCostVariance runs only in this branch, after all three costs
                        ' are set. The branch below for a never-invoiced part zeroes the costs
                        ' without calling it.
                        .Close()
                    Else
                        'enquiry has not been invoiced before
                        numLastInvioceCost.Value = 0
                        numAverageCost.Value = 0
                        numStandardCost.Value = 0
                    End If
                End With
            End Using

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        Finally
            'Close connection.
            Try
                ' The connection is closed only when it is not already closed and this method
                ' opened it. Errors from Close are swallowed so they cannot replace an earlier
                ' error.
                If cn.State <> ConnectionState.Closed And blnCloseConnAtEnd = True Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#Region "Open/Close Functions"

    ''' <summary>
    ''' Takes the part from the first column of the selected DataRowView, not from the strPartNumber
    ''' cell used elsewhere. If SelectedItem is not a DataRowView, drv is Nothing and the Catch
    ''' reports the failure.
    ''' </summary>
    Private Sub btnViewImages_Click(sender As Object, e As EventArgs) Handles btnViewImages.Click

        Try

            Dim drv As System.Data.DataRowView = TryCast((dgDetails.SelectedItem), System.Data.DataRowView)
            Dim strPart As String = drv.Row(0).ToString

            If Len(strPart) = 0 Then Exit Sub

            'Create new form object.
            Dim winShowImages As New frmInvImages

            ' Clears the navigator's collection before loading, so it holds only this part's
            ' images.
            winShowImages.imgNavigator.MultipleImageValue.Clear()

            'Open connection.
            If cn.State <> ConnectionState.Open Then
                ' Unlike GetWarehouseDetails, this handler does not track who opened cn; its
                ' Finally closes the connection even if it was open on entry.
                cn.Open()
            End If

            ' SELECT * is read by position: 0 image ID, 2 image bytes, 3 default flag. The column
            ' order of tblInvImg therefore matters. Default images come first because the sort is
            ' bitDefaultImage descending.
            Dim cmdImages As New SqlCommand("SELECT * FROM tblInvImg WHERE strPartNumber = @SQPart ORDER BY bitDefaultImage DESC", cn)
            cmdImages.Parameters.AddWithValue("@SQPart", strPart)

            Using rdrImages As SqlDataReader = cmdImages.ExecuteReader
                With rdrImages
                    While .Read
                        Dim item As New ImageDataDetail
                        item.ImageID = .Item(0)
                        'length returned from stream testing
                        Dim b(.GetBytes(2, 0, Nothing, 0, Integer.MaxValue) - 1) As Byte
                        .GetBytes(2, 0, b, 0, b.Length)
                        item.ImageByte = b
                        item.IsDefaultImage = .Item(3)
                        ' The temporary ID starts equal to the stored image ID.
                        item.TempImageID = item.ImageID

                        winShowImages.imgNavigator.MultipleImageValue.Add(item)
                    End While
                    .Close()
                End With
            End Using

            ' Both navigator flags are switched off before SetImages builds the display from the
            ' collection filled above.
            winShowImages.imgNavigator.IsShowDefaultImageCBox = False
            winShowImages.imgNavigator.IsShowOperation = False

            winShowImages.imgNavigator.SetImages()

            'Display form.
            winShowImages.ShowDialog()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        Finally
            'Close connection.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try


    End Sub

    ''' <summary>
    ''' The vendor and the part both come from the focused row. Only the part is required; an empty
    ''' vendor is passed on to frmBrowserInv as it is.
    ''' </summary>
    Private Sub btnInvEnquiries_Click(sender As Object, e As EventArgs) Handles btnInvEnquiries.Click

        Try

            Dim strAAID As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName")).ToString

            Dim strPartNumber As String = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber")).ToString

            If Len(strPartNumber) = 0 Then Exit Sub

            'Create new form object.
            Dim winBrowseEnquiries As New frmBrowserInv(strPartNumber, "", strAAID)

            'Display form.
            winBrowseEnquiries.ShowDialog()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try

    End Sub

    ''' <summary>
    ''' Like the images handler, this takes the part from column 0 of the selected DataRowView.
    ''' </summary>
    Private Sub btnPurchaseHistory_Click(sender As Object, e As EventArgs) Handles btnPurchaseHistory.Click

        Try

            Dim drv As System.Data.DataRowView = TryCast((dgDetails.SelectedItem), System.Data.DataRowView)
            Dim strPart As String = drv.Row(0).ToString

            If Len(strPart) = 0 Then Exit Sub


            'Display form.
            Dim newPurchaseHist As New frmPurchasesHistory(strPart)
            newPurchaseHist.ShowDialog()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try

    End Sub

    ''' <summary>
    ''' The result of ClearForm is ignored, so closeflag is reset to False even when the user
    ''' declines to discard.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As EventArgs) Handles mnuFileNew.Click, btnNew.Click
        Try
            ClearForm(False)
            closeflag = False
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Hands this window to BackToHome.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavHome.Click, btnHome.Click
        BackToHome(Me)
    End Sub

    ''' <summary>
    ''' Returns False only when the user declines to discard. Otherwise it refreshes the form,
    ''' resets the process job fields and returns True. The prompt appears only when closeflag,
    ''' blnPosted and ForceClear are all False and a checked row has a part and a decAmount above 0.
    ''' Loop indexes 0 to VisibleRowCount - 2 are passed as row handles, so 5 visible rows checks
    ''' handles 0 to 3. AndAlso ensures decAmount is converted only for rows with a part number.
    ''' </summary>
    Private Function ClearForm(ForceClear As Boolean) As Boolean

        If closeflag = False Then

            If blnPosted = False And ForceClear = False Then
                Dim TotalRows As Integer = dgDetails.VisibleRowCount
                For RowClear As Integer = 0 To TotalRows - 2
                    Dim strPartNo As String = dgDetails.GetCellValue(RowClear, dgDetails.Columns("strPartNumber")).ToString
                    If strPartNo <> "" AndAlso CDec(dgDetails.GetCellValue(RowClear, dgDetails.Columns("decAmount")).ToString) > 0 Then
                        'The user has edited the document - check first before clearing.
                        If Windows.Forms.MessageBox.Show("Are you sure you want to discard this transaction?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            'User doesn't want to discard.
                            Return False
                        Else
                            'User wants to discard.
                            Exit For
                        End If
                    End If

                Next

            End If

        End If
        ' RefreshForm runs on every path that reaches here, including ForceClear and
        ' already-posted documents.
        Me.RefreshForm()

        'Reset from process job varibales
        blnFromProcessJob = False
        DocNumberPJ = String.Empty

        Return True

    End Function

    ''' <summary>
    ''' Retrieves the default location for the specified vendor.
    ''' </summary>
    Private Sub RetrieveCustomerLocations()
        ' Empty vendor text exits without touching strVendorLocation. When the query returns no
        ' row, strVendorLocation keeps its earlier value; on an error it is set to "". The query
        ' looks up tblCustomerLoc by strCustName, using the vendor text.
        If Len(txtVendor.Text) = 0 Then Exit Sub
        Try
            'Open connection.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdLoc As New SqlCommand("SELECT top 1.strLocName FROM tblCustomerLoc WHERE strCustName = @SQCustID ORDER BY strLocName", cn)
            cmdLoc.Parameters.AddWithValue("@SQCustID", Me.txtVendor.Text)

            Using rdrLoc As SqlDataReader = cmdLoc.ExecuteReader
                With rdrLoc
                    While .Read
                        strVendorLocation = .Item(0)
                    End While
                    .Close()
                End With
            End Using

        Catch ex As Exception
            strVendorLocation = ""
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        Finally
            'Close connection.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Function OptionalFields(Optional blnMandatory As Boolean = False) As DialogResult

    End Function

    ''' <summary>
    ''' Preform checks before allowing user to close window.
    ''' </summary>
    ''' <remarks>Prompts user when there is an unsaved transaction on schedule to warn user of possible data loss.</remarks>
    Private Sub winPurchaseReorder_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' blnClose or closeflag skip the prompt by jumping to the Proceed label. Otherwise any
        ' visible grid row triggers the prompt, even one without an amount, unlike ClearForm.
        ' Answering No clears Tag and cancels the close.
        Try

            'Verify that user has intentionally closed the screen.
            If blnClose = True Then GoTo Proceed

            If closeflag = True Then GoTo Proceed

            'Check if document has grid rows.
            If dgDetails.VisibleRowCount > 0 Then
                'The user has edited the document - check first before clearing.
                If Windows.Forms.MessageBox.Show("Are you sure you want to discard this transaction?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    'User doesn't want to discard.
                    Tag = ""
                    ' Cancelling keeps the window open, and Exit Sub stops further handling.
                    e.Cancel = True
                    Exit Sub
                Else
                    'User wants to discard.
                    e.Cancel = False
                End If
            End If

' The label sits at the end of the Try, so the jumps above skip only the row check and still fall
' under the Catch.
Proceed:
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

#Region "Display Check"

    ''' <summary>
    ''' Keeps the combo's enabled state in step with the radio button on a click; the Checked and
    ''' Unchecked handlers below also set it.
    ''' </summary>
    Private Sub rdbLocation_Click(sender As Object, e As RoutedEventArgs) Handles rdbLocation.Click

        If rdbLocation.IsChecked = True Then

            cmbLocation1.IsEnabled = True

        Else

            cmbLocation1.IsEnabled = False

        End If

    End Sub

    ''' <summary>
    ''' Switching to the location view empties the grid by setting ItemsSource to an empty string.
    ''' The row buttons are disabled because there is no longer a selected row to act on.
    ''' </summary>
    Private Sub rdbLocation_Checked(sender As Object, e As RoutedEventArgs) Handles rdbLocation.Checked

        cmbLocation1.IsEnabled = True
        dgDetails.ItemsSource = ""

        btnPurchaseHistory.IsEnabled = False
        btnInvEnquiries.IsEnabled = False
        btnViewImages.IsEnabled = False

    End Sub

    Private Sub rdbLocation_Unchecked(sender As Object, e As RoutedEventArgs) Handles rdbLocation.Unchecked

        cmbLocation1.IsEnabled = False

    End Sub

    ''' <summary>
    ''' The company view locks the combo, selects its "DEFAULT" entry and empties the grid like the
    ''' location view, so results from one view never remain under the other.
    ''' </summary>
    Private Sub rdbCompany_Checked(sender As Object, e As RoutedEventArgs) Handles rdbCompany.Checked

        cmbLocation1.IsEnabled = False
        cmbLocation1.SelectedItem = "DEFAULT"
        dgDetails.ItemsSource = ""

        btnPurchaseHistory.IsEnabled = False
        btnInvEnquiries.IsEnabled = False
        btnViewImages.IsEnabled = False

    End Sub
#End Region


End Class
End Namespace
