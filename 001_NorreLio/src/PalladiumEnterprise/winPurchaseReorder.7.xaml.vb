' Drives the purchase reorder window: a DevExpress grid of reorder lines (dgDetails with
' tableView1), cost and vendor statistic panels that follow the selected line, and document header
' fields. Selecting a line opens the shared connection cn, then reads the part's last invoice,
' average and standard cost and its image count. It then calls RetrieveVendorSettings to fill
' terms, department, currency and balances from the vendor on that line, and finally
' GetWarehouseDetails. Loading the window reads company options, sets date limits and shows the
' next RO number, which New repeats. Every handler opens cn on demand and closes it in a Finally
' or trailing block.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Input
Imports DevExpress
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.Common.Settings.mSysVariables
Imports NorreLio.PalladiumEnterprise.mSystemVariables


Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits Window

#Region "VARIABLES"


#End Region

#Region "Processing New Record"


    ''' <summary>
    ''' Puts an empty string into each listed column of the new-item row, so a freshly started line
    ''' shows blanks instead of leftover values.
    ''' </summary>
    Private Sub TableView_InitNewRow(sender As Object, e As Xpf.Grid.InitNewRowEventArgs) Handles tableView1.InitNewRow
        dgDetails.SetCellValue(e.RowHandle, "strPartNumber", "")
        dgDetails.SetCellValue(e.RowHandle, "strDescription", "")
        dgDetails.SetCellValue(e.RowHandle, "strVendName", "")
        dgDetails.SetCellValue(e.RowHandle, "RequiredQty", "")
        dgDetails.SetCellValue(e.RowHandle, "BuyRatio", "")
        dgDetails.SetCellValue(e.RowHandle, "PurchaseQty", "")
        dgDetails.SetCellValue(e.RowHandle, "strStockUnit", "")
        dgDetails.SetCellValue(e.RowHandle, "decOrderLeadTime", "")
        dgDetails.SetCellValue(e.RowHandle, "MinimumLevel", "")
        dgDetails.SetCellValue(e.RowHandle, "decOnHand", "")
        dgDetails.SetCellValue(e.RowHandle, "SalesOrder", "")
        dgDetails.SetCellValue(e.RowHandle, "PurchaseOrder", "")
        dgDetails.SetCellValue(e.RowHandle, "ToOrder", "")
        dgDetails.SetCellValue(e.RowHandle, "ToOrderBuy", "")
        dgDetails.SetCellValue(e.RowHandle, "decMinimumOrderQuantity", "")
        dgDetails.SetCellValue(e.RowHandle, "VendPrice", "")
        dgDetails.SetCellValue(e.RowHandle, "VendDisc", "")
        dgDetails.SetCellValue(e.RowHandle, "TaxCode", "")
        dgDetails.SetCellValue(e.RowHandle, "TaxRate", "")
        dgDetails.SetCellValue(e.RowHandle, "decAmount", "")
        dgDetails.SetCellValue(e.RowHandle, "TaxObject", "")
    End Sub


    ''' <summary>
    ''' Cancels copy, cut and paste on whatever element this handler is attached to. Marking the
    ''' routed command handled in the preview phase stops it before the editor runs it.
    ''' </summary>
    Private Sub textBox_PreviewExecuted(sender As Object, e As Input.ExecutedRoutedEventArgs)
        If e.Command Is ApplicationCommands.Copy _
         OrElse e.Command Is ApplicationCommands.Cut _
         OrElse e.Command Is ApplicationCommands.Paste Then
            e.Handled = True
        End If
    End Sub

    Private Sub TableView_ValidateRow(sender As Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs)
        Dim nRow As Integer = e.RowHandle
    End Sub

    ''' <summary>
    ''' Replaces the grid's default message only when the failing row is the new-item row; other
    ''' rows keep the grid's own error text and caption.
    ''' </summary>
    Private Sub TableView_InvalidRowException(sender As Object, e As DevExpress.Xpf.Grid.InvalidRowExceptionEventArgs)
        If e.RowHandle = GridControl.NewItemRowHandle Then
            e.ErrorText = "Please enter the Inventory. "
            e.WindowCaption = "Input Error"
        End If
    End Sub

    ''' <summary>
    ''' Only on the new-item row: raises EditValueChanged with identical old and new values, then
    ''' reloads the editor from the cell. Any listeners therefore fire before the editor is resynced
    ''' with the stored cell value.
    ''' </summary>
    Private Sub TableView_ShownEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs)
        Try
            If tableView1.FocusedRowHandle = GridControl.NewItemRowHandle Then
                e.Editor.RaiseEvent(New Xpf.Editors.EditValueChangedEventArgs(e.Editor.EditValue, e.Editor.EditValue))
                e.Editor.EditValue = dgDetails.GetCellValue(e.RowHandle, e.Column)
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub TableView_ShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs)
        Try
            Dim nRow As Integer = e.RowHandle
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub


    Private Sub tableView1_CellValueChanged_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)

    End Sub

    Private Sub tableView1_CellValueChanging_1(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)
        Try

            Dim column As Xpf.Grid.GridColumn
            column = e.Column

            Dim cl As Xpf.Grid.GridColumn = dgDetails.Columns("strVendName")

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks any typed text that contains a character other than 0-9. For example "7" passes,
    ''' while "." or "-" is rejected, so only whole non-negative digits can be typed. Pasted text
    ''' does not pass through PreviewTextInput.
    ''' </summary>
    Private Sub txtContractPrice_PreviewTextInput(sender As Object, e As TextCompositionEventArgs)
        Try
            Dim regex As New System.Text.RegularExpressions.Regex("[^0-9]+")
            e.Handled = regex.IsMatch(e.Text)
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Public Function GetCell(ByVal row As Integer, ByVal column As Integer) As System.Windows.Controls.DataGridCell

        Return Nothing

    End Function

    Public Function GetRow(ByVal index As Integer) As System.Windows.Controls.DataGridRow

    End Function


    Private Sub dgDetails_SelectionChanged(sender As Object, e As DevExpress.Xpf.Grid.GridSelectionChangedEventArgs) Handles dgDetails.SelectionChanged
        Try


            Dim strCurrentVendor As String
            Dim strCurrentPartNumber As String

            ' The handles are compared by their string form. Focus on the new-item row disables
            ' the three lookup buttons and skips every query.
            If tableView1.FocusedRowHandle.ToString = GridControl.NewItemRowHandle.ToString Then
                btnInvEnquiries.IsEnabled = False
                btnPurchaseHistory.IsEnabled = False
                btnViewImages.IsEnabled = False
                Exit Sub
            End If

            If dgDetails.ItemsSource Is Nothing Then Exit Sub

            Dim styleBase As Style = dgDetails.Resources("RowHeaderSelected")

            ' Cleared here so that an empty selection on the next line leaves the warehouse label
            ' blank.
            lblWHInfo.Content = String.Empty

            If dgDetails.SelectedItems.Count = 0 Then Exit Sub
            Dim view = TryCast(dgDetails.SelectedItem, DataRowView)
            ' This is a first guess from column 0 of the selected row's data. When the image count
            ' at the end parses, it replaces this state.
            btnViewImages.IsEnabled = If(view.Row(0).ToString = "", False, True)

            ' The second operand is a Boolean and is never Nothing, so these two lines follow
            ' PL_oCurrentUser.InvBrowser alone. The part-number check further down sets both
            ' buttons again.
            btnInvEnquiries.IsEnabled = PL_oCurrentUser.InvBrowser And Not IsNothing(If(view.Row(0).ToString = "", False, True))
            btnPurchaseHistory.IsEnabled = PL_oCurrentUser.InvBrowser And Not IsNothing(If(view.Row(0).ToString = "", False, True))

            ' Both values come from the focused row handle, not from SelectedItem, and ToString
            ' turns a missing value into text.
            strCurrentVendor = (dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName"))).ToString
            strCurrentPartNumber = (dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber"))).ToString

            ' Opens cn only when needed. The Finally below closes it on every exit, including
            ' errors thrown by the called helpers.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Initialize
            numLastInvioceCost.Value = Math.Round(0, 4)
            numAverageCost.Value = Math.Round(0, 4)
            numStandardCost.Value = Math.Round(0, 4)

            Dim Sql As String
            ' Picks one invoice line for the part: the highest invoice document ID not containing
            ' "CN", with journal date as the tie-break. The inner join to tblInvoiceDocP drops
            ' parts with no invoice lines, so they reach the Else branch with zeros. Readers below
            ' rely on this column order, indexes 0 to 6.
            Sql = "SELECT TOP 1 inv.strPartNumber, decSumOnHand, decSumValue, decStandardCost, decPriceEaExc, decCostOnPO, bitUseLPPOnPO FROM tblInv inv " _
                + " LEFT JOIN tblInvoiceDocPDT dt " _
                + " ON dt.strPartNumber=inv.strPartNumber inner join tblInvoiceDocP as dp ON dt.strInvPDocID = dp.strInvPDocID WHERE inv.strPartNumber= @SQstrPartNumber and dp.strInvPDocID  " + " NOT LIKE ('%CN%') ORDER BY dp.strInvPDocID DESC,Convert(DATE,dteJournalDate ) DESC"

            Dim cmd As New SqlCommand(Sql, cn)
            cmd.Parameters.AddWithValue("@SQstrPartNumber", strCurrentPartNumber)


            Using rsRET As SqlDataReader = cmd.ExecuteReader
                If rsRET.HasRows Then
                    rsRET.Read()

                    'Get last invoice cost
                    If CBool(rsRET(6)) = False Then
                        ' When bitUseLPPOnPO (index 6) is false, the cost comes from decCostOnPO
                        ' (index 5). Otherwise it comes from decPriceEaExc (index 4).
                        numLastInvioceCost.Value = Math.Round(CDec(rsRET(5)), 4)
                    Else
                        numLastInvioceCost.Value = Math.Round(CDec(rsRET(4)), 4)
                    End If

                    'Get average cost
                    If CDec(rsRET(1)) = 0 Then
                        numAverageCost.Value = Math.Round(0, 4)
                    Else
                        ' Average cost is decSumValue / decSumOnHand rounded to 2 places, while
                        ' the other costs use 4. For example 250 / 8 gives 31.25. Zero on hand is
                        ' handled above to avoid division by zero.
                        numAverageCost.Value = Math.Round(CDec(rsRET(2)) / CDec(rsRET(1)), 2)
                    End If

                    'Standard cost
                    numStandardCost.Value = Math.Round(CDec(rsRET(3)), 4)


                    ' Runs only after the three cost fields are filled for this part. In the
                    ' no-history branch the variance fields are zeroed directly instead.
                    CalculateCostVariance(tableView1.FocusedRowHandle, False)

                    rsRET.Close()
                Else
                    ' No qualifying invoice line exists, so all cost and variance fields drop to
                    ' zero.
                    numLastInvioceCost.Value = Math.Round(0, 4)
                    numAverageCost.Value = Math.Round(0, 4)
                    numStandardCost.Value = Math.Round(0, 4)

                    numLastInvioceCostVar.Value = Math.Round(0, 4)
                    numAverageCostVar.Value = Math.Round(0, 4)
                    numStandardCostVar.Value = Math.Round(0, 4)


                End If
            End Using


            ' COUNT(*) returns 0 when there are no rows. If the result does not parse as an
            ' integer, btnViewImages keeps the state set from column 0 above.
            Dim cmd1 As New SqlCommand("SELECT ISNULL(COUNT(*), 0) FROM tblInvImg WHERE strPartNumber = @SQPart", cn)
            cmd1.Parameters.AddWithValue("@SQPart", strCurrentPartNumber)

            Dim result = cmd1.ExecuteScalar()
            Dim imageCount As Integer = 0

            If Integer.TryParse(result.ToString(), imageCount) Then
                btnViewImages.IsEnabled = imageCount > 0
            End If

            'Set buttons state
            If strCurrentPartNumber = "" Then
                btnInvEnquiries.IsEnabled = False
                btnPurchaseHistory.IsEnabled = False
            Else
                btnInvEnquiries.IsEnabled = PL_oCurrentUser.InvBrowser And Not IsNothing(strCurrentPartNumber)
                btnPurchaseHistory.IsEnabled = PL_oCurrentUser.InvBrowser And Not IsNothing(strCurrentPartNumber)
            End If

            ' RetrieveVendorSettings closes cn before returning normally, so GetWarehouseDetails
            ' starts with it closed. If it throws, the connection stays open until the Finally
            ' here.
            RetrieveVendorSettings(tableView1.FocusedRowHandle)
            GetWarehouseDetails()

        Catch ex As Exception

            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)

        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the vendor named in strVendName of the given row into the header controls and
    ''' statistic boxes. An empty vendor clears the four statistic boxes and returns before touching
    ''' the connection. blnAPAutoDefDocRef is a local set to False, so every block it guards runs.
    ''' Errors are rethrown to the caller.
    ''' </summary>
    Friend Sub RetrieveVendorSettings(ByVal rowNumber As Integer)

        Dim strVendorID As String
        Dim blnAPAutoDefDocRef As Boolean = False

        strVendorID = (dgDetails.GetCellValue(rowNumber, dgDetails.Columns("strVendName"))).ToString

        If Len(strVendorID) = 0 Then
            txtStatsOpenOrders.Text = ""
            txtStatsAccBalance.Text = ""
            txtStatsOpenQuotes.Text = ""
            txtStatsCreditAvailable.Text = ""
            Exit Sub
        End If

        Dim decBalance As Decimal = Nothing
        Dim decBalanceF As Decimal = Nothing
        Dim decOpenOrders As Decimal = Nothing
        Dim decOpenOrdersF As Decimal = Nothing
        Dim decOpenQuotes As Decimal = Nothing 'home currency quotes



        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Indexes used below: 0 terms, 1 department, 2 currency, 6 tender type, 8 to 11
            ' balances and open orders, 12 open quotes. The subquery sums uncleared type-2 order
            ' documents for this vendor in the vendor's currency, using decTotal or decTotalF by
            ' bitIsForeign. ISNULL yields 0 when there are none.
            Dim cmdSavings As New SqlCommand("SELECT strTerm, intDept, strCurrency, intDelMethod, strTaxCode, ISNULL(intExpAcct,0), strTenderType, decTradeDiscPerc, decBalDue, decBalDueF, decOpenOrders, decOpenOrdersF, ISNULL((SELECT CASE bitIsForeign WHEN 0 THEN SUM(decTotal) ELSE SUM(decTotalF) END FROM tblOrderDocP WHERE intDocType = 2 AND bitCleared = 0 AND strVendName = @SQVendID AND strCurrency = (SELECT strCurrency FROM tblVendors WHERE strVendName = @SQVendID) GROUP BY bitIsForeign), 0) AS decOpenQuotes FROM tblVendors WHERE tblVendors.strVendName = @SQVendID", cn)
            cmdSavings.Parameters.AddWithValue("@SQVendID", strVendorID)

            Using rsVendor As SqlDataReader = cmdSavings.ExecuteReader
                ' An unknown vendor raises an exception that the caller's Catch reports in the
                ' error dialog.
                If rsVendor.HasRows = False Then Throw New Exception(PL_NameVendors + " Not Found.")

                rsVendor.Read()

                'Default tender type
                strVendorDefaultTenderType = rsVendor(6)

                If blnAPAutoDefDocRef = False Then
                    'Terms
                    cboTerms.SelectedIndex = cboTerms.Items.IndexOf(rsVendor(0).ToString)
                    cboTerms.IsEnabled = True

                    'dept
                    If Not rsVendor.IsDBNull(1) And blnAPDefDept = False Then
                        ' Index 0 is the fallback entry. Every later item must begin with a
                        ' numeric department ID and a space, or CInt raises. If several items
                        ' match, the last one stays selected.
                        For l As Integer = 1 To cboDepartment.Items.Count - 1
                            If CInt(Split(cboDepartment.Items(l), " ")(0)) = CInt(rsVendor(1)) Then
                                cboDepartment.SelectedIndex = l
                            End If
                        Next
                    Else
                        ' Used when the vendor has no department or when blnAPDefDept is set. In
                        ' the second case the user default block further down may replace this
                        ' choice.
                        cboDepartment.SelectedIndex = 0
                    End If
                    cboDepartment.IsEnabled = PL_DepartmentsEnabled
                End If

                'Vendor currency
                If PL_MulticurrencyEnabled = False Then
                    ' With multicurrency off, the vendor's own currency is ignored and every
                    ' amount is shown in home currency.
                    strVendCurrencyCode = PL_HomeCurrencyCode
                Else
                    strVendCurrencyCode = rsVendor(2)
                End If

                ' Read in SELECT list order, indexes 8 to 12. They are copied before the reader
                ' closes, because the statistics code runs after the Using block.
                decBalance = rsVendor(8)
                decBalanceF = rsVendor(9)
                decOpenOrders = rsVendor(10)
                decOpenOrdersF = rsVendor(11)
                decOpenQuotes = rsVendor(12)

                rsVendor.Close()

            End Using

            'Default department
            If blnAPAutoDefDocRef = False And blnAPDefDept = True Then
                ' Parses items the same way as the vendor department loop. APDefaultDepartment
                ' must be numeric text for CInt, and when several items match, the last one wins.
                If PL_oCurrentUser.APDefaultDepartment.Length > 0 Then

                    For l As Integer = 1 To cboDepartment.Items.Count - 1
                        If CInt(Split(cboDepartment.Items(l), " ")(0)) = CInt(PL_oCurrentUser.APDefaultDepartment) Then
                            cboDepartment.SelectedIndex = l
                        End If
                    Next
                Else
                    cboDepartment.SelectedIndex = 0
                End If

            End If

            'Exchange rate loading
            If PL_MulticurrencyEnabled = True And blnAPAutoDefDocRef = False Then
                ' Runs after strVendCurrencyCode has been set from the vendor row above.
                LoadExchangeRate()
            End If

            'Load various vendor settings
            'Account balance
            If PL_oCurrentUser.APShowStatsOnDocs = True Then
                ' The foreign branch runs only when the vendor currency differs from home
                ' (case-insensitive) and multicurrency is on. Credit available is balance plus
                ' open orders, floored at zero. For example 1000 + 250 gives 1250, while -500 +
                ' 200 gives -300, shown as 0. Tag keeps the raw decimal and Text the formatted
                ' string.
                If StrComp(strVendCurrencyCode, PL_HomeCurrencyCode, CompareMethod.Text) <> 0 And PL_MulticurrencyEnabled = True Then
                    'Show only foreign
                    Dim decTempAvl As Decimal = decBalanceF + decOpenOrdersF
                    If decTempAvl < 0 Then decTempAvl = 0
                    txtStatsAccBalance.Tag = decBalanceF
                    txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decBalanceF), strVendCurrencyCode)
                    txtStatsOpenOrders.Tag = decOpenOrdersF
                    txtStatsOpenOrders.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decOpenOrdersF), strVendCurrencyCode)
                    txtStatsOpenQuotes.Tag = decOpenQuotes
                    txtStatsOpenQuotes.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decOpenQuotes), strVendCurrencyCode)
                    txtStatsCreditAvailable.Tag = decTempAvl
                    txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decTempAvl), strVendCurrencyCode)
                Else
                    'Show only home
                    Dim decTempAvl As Decimal = decBalance + decOpenOrders
                    If decTempAvl < 0 Then decTempAvl = 0
                    txtStatsAccBalance.Tag = decBalance
                    txtStatsAccBalance.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decBalance), PL_HomeCurrencyCode)
                    txtStatsOpenOrders.Tag = decOpenOrders
                    txtStatsOpenOrders.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decOpenOrders), PL_HomeCurrencyCode)
                    txtStatsOpenQuotes.Tag = decOpenQuotes
                    txtStatsOpenQuotes.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decOpenQuotes), PL_HomeCurrencyCode)
                    txtStatsCreditAvailable.Tag = decTempAvl
                    txtStatsCreditAvailable.Text = oCurrencyFormat.FormatNumberToCurrency(CDec(decTempAvl), PL_HomeCurrencyCode)

                End If
            End If

        Catch
            ' Rethrows unchanged, which skips the connection close below; the caller's Finally
            ' closes it instead.
            Throw
        End Try

        Try
            ' Any error while closing is swallowed so a successful load is not reported as failed.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        Catch
        End Try

    End Sub

    Private Sub btnInvEnquiries_Click(sender As Object, e As RoutedEventArgs) Handles btnInvEnquiries.Click

    End Sub

    ''' <summary>
    ''' If tblCoOpts returns several rows, the last one read wins. The options must be read before
    ''' the dates are set, because the required date is the session date plus intReqDays. For
    ''' example, 14 gives a date two weeks after the session date.
    ''' </summary>
    Private Sub Window_Loaded_1(sender As Object, e As RoutedEventArgs)

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Get Options
            Dim cmdOptions As New SqlCommand("SELECT intReqPay,intAPRefReq,bitIsVendAttchEmailPassword FROM tblCoOpts", cn)

            Using rsOptions As SqlDataReader = cmdOptions.ExecuteReader
                While rsOptions.Read
                    intReqDays = rsOptions(0)
                    ReferenceNumberRequired = rsOptions(1)
                    PL_IsVendAttchEmailPassword = rsOptions("bitIsVendAttchEmailPassword")
                End While
            End Using

            'Set Raise Date
            ResetDateCombo()
            ' ResetDateCombo first widens both controls to fixed literal bounds; the session
            ' limits are applied afterwards.
            dteDate.MinValue = dteEarliestAllowed
            dteDate.MaxValue = dteMaximumAllowed
            dteDate.Text = dteSessionDate

            dteRequired.MinValue = dteEarliestAllowed
            dteRequired.Text = DateAdd(DateInterval.Day, intReqDays, dteSessionDate)

            'Set the next transaction no
            GetNextDocNumber()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Shows the next reorder number without saving it, since the code only reads tblLastIDs. It
    ''' takes MAX(lngPRONumber) + 1, which is 1 on an empty table. It leaves cn open for the caller
    ''' to close.
    ''' </summary>
    Private Sub GetNextDocNumber()

        Dim strNewDocNumber As String = ""

        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdDocID As New SqlCommand("SELECT ISNULL(MAX(lngPRONumber), 0) + 1 FROM tblLastIDs", cn)

        Using rdDocID As SqlDataReader = cmdDocID.ExecuteReader
            rdDocID.Read()
            lngNextPRONumber = rdDocID(0)
            rdDocID.Close()
        End Using

        Dim strDocNumber As String = ""
        ' Left-pads to nine digits. For example 42 gets seven zeros and becomes "RO-000000042", or
        ' "RO-AB-000000042" with a user prefix "AB". A number of nine digits or more gets no
        ' padding.
        For j = 1 To (9 - Len(CStr(lngNextPRONumber)))
            strDocNumber = strDocNumber + "0"
        Next

        If Len(PL_oCurrentUser.PRONumber) > 0 Then
            strDocNumber = PL_oCurrentUser.PRONumber & "-" & strDocNumber
        End If

        strNewDocNumber = "RO" & "-" & strDocNumber & lngNextPRONumber
        txtDocNumber.Text = strNewDocNumber

    End Sub

    Private Sub ResetDateCombo()

        dteDate.MinValue = #1/1/1990#
        dteDate.MaxValue = #1/1/2030#
        dteRequired.MinValue = #1/1/1990#

    End Sub


    ''' <summary>
    ''' ClearForm's result is ignored here, unlike in the Find handler. GetNextDocNumber leaves cn
    ''' open, and the Finally closes it.
    ''' </summary>
    Private Sub btnNew_Click(sender As Object, e As RoutedEventArgs) Handles mnuFileNew.Click, btnNew.Click

        Try

            ClearForm(False)
            closeflag = False

            GetNextDocNumber()

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

    End Sub

    Private Sub ToolStripButtonFind_Click(sender As Object, e As RoutedEventArgs) Handles ToolStripButtonFind.Click, mnuFileOpen.Click
        Try

            ' A False result from ClearForm stops the open before the picker is shown.
            If ClearForm(False) = False Then Exit Sub

            Dim picker As New frmPurchasesReOrderPicker(dtePickerStartDate, dtePickerEndDate)
            ' The picker's date range is stored whether or not the user confirms, so the next open
            ' starts from the last range chosen.
            If picker.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                dtePickerStartDate = picker.dtpStart.Value
                dtePickerEndDate = picker.dtpEnd.Value
                Exit Sub
            Else
                dtePickerStartDate = picker.dtpStart.Value
                dtePickerEndDate = picker.dtpEnd.Value
            End If

            ' Only a confirmed pick reaches this load. Afterwards the document is flagged as
            ' posted and closeflag is set to True.
            LoadDocument(picker.strPickedDocNumber)

            blnPosted = True

            closeflag = True


        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
