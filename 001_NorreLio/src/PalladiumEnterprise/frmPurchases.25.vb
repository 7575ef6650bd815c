' Shows stock and cost figures for the selected purchase line and keeps a budget grid in step with
' the purchase grid. GetWarehouseDetails takes the part from column 1 and the location from column
' 3 of a flxPurchases row. It fills lblWHInfo and the three cost boxes, then hands off to
' CalculateCostVariance. SetBudgetInfo keeps listPurchaseTargetBudgetCalculation aligned with
' flxPurchases, with list position row − 1 for grid row row, mirrors it into flxBudget and ends
' with ValidateBudgetGridForReason. All methods share mSystemVariables.cn: the first two open it
' only if it is closed and close it only if they opened it, while ShowCostVariance never opens it,
' so it must already be open.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows.Threading
Imports C1.Win.C1FlexGrid
Imports DevComponents.DotNetBar
Imports DevExpress.XtraRichEdit.Commands
Imports GrapeCity.ActiveReports
Imports NorreLio.Palladium
Imports NorreLio.Palladium.BusinessService
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Controls
Imports NorreLio.Palladium.DataAccess.Repository
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels
Imports NorreLio.PalladiumEnterprise

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Form Controls "
    Private Sub GetWarehouseDetails(intRow As Integer)
        ' Nothing happens for a row with an empty location cell, so the label and cost boxes keep
        ' whatever the previous row left in them.
        If flxPurchases(intRow, 3) IsNot Nothing AndAlso CStr(flxPurchases(intRow, 3)).Length <> 0 Then
            ' True means this method is responsible for closing the connection. It is cleared when
            ' a caller already had the connection open, so the caller's connection stays open.
            Dim ConnectionClosed As Boolean = True
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                Else
                    ConnectionClosed = False
                End If
                ' Returns the stock record for one part at one location, with quantities at
                ' ordinals 1 to 8. "Transfer Orders" nets uncleared transfer order quantities,
                ' counting those into the location as positive and those out of it as negative: 3
                ' in and 5 out gives −2. "GIT" nets uncleared warehouse transfers in the same way.
                ' The left join to the security table can repeat the row, but only the first row
                ' is read.
                Dim cmd As New SqlCommand("SELECT tblInvExt.strLocName ,tblInvExt.decAvail ,tblInvExt.decOnHand ,tblInvLoc.intType ,ISNULL(( " & _
                                          "SELECT COUNT(tblInvLocSec.strLocName) FROM tblInvLocSec (NOLOCK) " & _
                                          "WHERE tblInvLocSec.strLocName = tblInvLoc.strLocName), 0) ,ISNULL(tblInvLocSec.strUserName, '') ,tblInvExt.decAlloc ,tblInvExt.decOnOrder " & _
                                            ",tblInvExt.decManuf " & _
                                          ",( " & _
                                          "SELECT SUM(QTY) FROM( " & _
                                          "SELECT (ISNULL(SUM(DT.decQtyRemaining), 0) * -1) AS QTY FROM tblInvTrfOrdDoc (NOLOCK) DOC INNER JOIN tblInvTrfOrdDocDT (NOLOCK) DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          "UNION ALL " & _
                                          "SELECT ISNULL(SUM(DT.decQtyRemaining), 0) AS QTY FROM tblInvTrfOrdDoc (NOLOCK) DOC INNER JOIN tblInvTrfOrdDocDT (NOLOCK) DT ON DOC.strInvTrfOrdDocID = DT.strInvTrfOrdDocID WHERE DOC.bitCleared = 0 AND DOC.strToLocName = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          ") AS Result1 " & _
                                          ") AS [Transfer Orders] " & _
                                          ",( " & _
                                          "SELECT SUM(QTY) FROM ( " & _
                                          "SELECT (ISNULL(SUM(DT.decQty), 0) *-1) AS QTY FROM tblInvTrfDoc (NOLOCK) DOC INNER JOIN tblInvTrfDocDT (NOLOCK) DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strFromLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          "UNION ALL SELECT ISNULL(SUM(DT.decQty), 0) AS QTY FROM tblInvTrfDoc (NOLOCK) DOC INNER JOIN tblInvTrfDocDT (NOLOCK) DT ON DOC.strTrfDocID = DT.strTrfDocID WHERE bitWarehouseTrf = 1 AND bitCleared = 0 AND strToLoc = @SQstrLocName AND DT.strPartNumber = @SQstrPartNumber " & _
                                          ") AS Result2 " & _
                                          ") AS [GIT] " & _
                                          "FROM tblInvExt (NOLOCK) " & _
                                          "INNER JOIN tblInvLoc (NOLOCK) ON tblInvExt.strLocName = tblInvLoc.strLocName LEFT JOIN tblInvLocSec (NOLOCK) ON tblInvLoc.strLocName = tblInvLocSec.strLocName " & _
                                          "WHERE tblInvExt.strPartNumber = @SQstrPartNumber AND tblInvExt.strLocName = @SQstrLocName", mSystemVariables.cn)
                ' Both subqueries and the outer WHERE share these two parameters.
                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPurchases(intRow, 1)))
                cmd.Parameters.AddWithValue("@SQstrLocName", CStr(flxPurchases(intRow, 3)))
                Dim strWarehouseAvailable As String = String.Empty
                Dim AvailQty As Decimal = 0
                Dim OnHandQty As Decimal = 0
                Dim SalesOrderQty As Decimal = 0
                Dim PurchaseOrderQty As Decimal = 0
                Dim ManufactureOrderQty As Decimal = 0
                Dim TransferQty As Decimal = 0
                Dim GoodsInTransitQty As Decimal = 0
                Dim HasRows As Boolean = False
                ' Only the first row is used. HasRows stays False when the part has no stock
                ' record at this location, which clears the label below.
                Using reader As SqlDataReader = cmd.ExecuteReader
                    If reader.HasRows Then
                        reader.Read()
                        HasRows = reader.HasRows
                        ' The fields are read by ordinal: 1 available, 6 allocated (shown as sales
                        ' order), 2 on hand, 7 on order (shown as purchase order), 8 manufacture.
                        ' A NULL here would fail the conversion to Decimal, the outer Catch would
                        ' absorb it, and the label would be left as it was.
                        AvailQty = reader(1)
                        SalesOrderQty = reader(6)
                        OnHandQty = reader(2)
                        PurchaseOrderQty = reader(7)
                        ManufactureOrderQty = reader(8)
                        TransferQty = reader("Transfer Orders")
                        GoodsInTransitQty = reader("GIT")
                        reader.Close()
                    End If
                End Using

                If HasRows Then
                    ' A positive net transfer (more arriving than leaving) is taken off the
                    ' purchase order quantity, so 10 on order and a transfer of 3 shows 7. A
                    ' negative one is added to the sales order quantity, so 10 with a transfer of
                    ' −4 shows 6.
                    If TransferQty > 0 Then
                        PurchaseOrderQty -= TransferQty
                    End If
                    If TransferQty < 0 Then
                        SalesOrderQty += TransferQty
                    End If
                    ' More leaving than arriving in transit is shown as zero, not as a negative
                    ' figure.
                    If GoodsInTransitQty < 0 Then GoodsInTransitQty = 0
                    ' The placeholders are not in argument order: {5} is manufacture and {3} is on
                    ' hand. Keep the argument list as it is when rearranging the text.
                    lblWHInfo.Text = String.Format("Warehouse:  {0} - Available: {1:N2}  Sales Order: {2:N2}  Manufacture: {5:N2}  On Hand: {3:N2}  Purchase Order: {4:N2} Transfer Order: {6:N2} Goods In Transit: {7:N2}",
                                                   CStr(flxPurchases(intRow, 3)), AvailQty, SalesOrderQty, OnHandQty, PurchaseOrderQty, ManufactureOrderQty, TransferQty, GoodsInTransitQty)
                Else
                    lblWHInfo.Text = String.Empty
                End If
                ' The cost boxes are zeroed before the second query, so a part with no cost row,
                ' or a failure, leaves zeros instead of the previous line's costs.
                numLastInvioceCost.Value = 0D
                numAverageCost.Value = 0D
                numStandardCost.Value = 0D
                ' Picks the part's most recent purchase invoice line, excluding document IDs that
                ' contain "CN". Columns come back as 1 summed on hand, 2 summed value, 3 standard
                ' cost, 4 unit price excluding tax. Because of the inner join on the invoice
                ' header, a part with no purchase invoices returns no row and takes the Else
                ' branch.
                Dim strAvgCost As String = New String(CType("SELECT TOP 1 inv.strPartNumber ,decSumOnHand,decSumValue,decStandardCost ,decPriceEaExc FROM tblInv (NOLOCK) inv  LEFT JOIN tblInvoiceDocPDT (NOLOCK) dt  ON dt.strPartNumber=inv.strPartNumber inner join tblInvoiceDocP (NOLOCK) dp ON dt.strInvPDocID = dp.strInvPDocID WHERE inv.strPartNumber= @SQstrPartNumber and dp.strInvPDocID   NOT LIKE ('%CN%') ORDER BY dp.strInvPDocID DESC,Convert(DATE,dteJournalDate ) DESC", Char()))

                ' Runs on the same connection, which is still open because the first reader was
                ' disposed by its Using block.
                Dim cmd1 As New SqlCommand(strAvgCost, mSystemVariables.cn)
                cmd1.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPurchases(intRow, 1)))

                Using reader As SqlDataReader = cmd1.ExecuteReader
                    If reader.HasRows Then
                        reader.Read()
                        numLastInvioceCost.Value = CDec(reader(4))
                        ' Average cost is value divided by on hand, rounded to 2 places: 1250.00 /
                        ' 40 = 31.25. Zero on hand shows 0, so there is no division by zero.
                        If CDec(reader(1)) = 0 Then
                            numAverageCost.Value = 0
                        Else
                            numAverageCost.Value = Math.Round(CDec(reader(2)) / CDec(reader(1)), 2)
                        End If
                        numStandardCost.Value = CDec(reader(3))
                        ' Runs only when a cost row was found, after all three boxes hold the new
                        ' values, so the variance is computed from this part's costs.
                        CalculateCostVariance(intRow, False)
                        reader.Close()
                    Else
                        numLastInvioceCost.Value = 0D
                        numAverageCost.Value = 0D
                        numStandardCost.Value = 0D
                    End If
                End Using
            Catch ex As Exception
            Finally
                Try
                    ' The connection is closed only when this method opened it. Errors while
                    ' closing are swallowed so that the Finally cannot throw.
                    If mSystemVariables.cn.State <> ConnectionState.Closed And ConnectionClosed = True Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' One call does one job, picked by the first true flag in this order: Added, Deleted, Edited,
    ''' Leave or DateChanged, Load. index is a 1-based flxPurchases row, and its list entry sits at
    ''' index − 1.
    ''' </summary>
    Private Sub SetBudgetInfo(Optional IsAdded As Boolean = False, Optional IsDeleted As Boolean = False, Optional IsEdited As Boolean = False,
                              Optional index As Integer = 0, Optional IsFromLeave As Boolean = False, Optional IsFromLoad As Boolean = False, Optional IsFromDateChanged As Boolean = False)
        Dim ConnectionClosed As Boolean = False
        Try
            ' Budget figures apply only to requisitions and purchase orders; other document types
            ' return with no change.
            If (TransactionType = PurchaseType.Requisition Or TransactionType = PurchaseType.PurchaseOrder) Then 'chk po part
                ' Nothing is done with only the header row, or when the purchase grid is read-only
                ' unless the call comes from loading a document.
                If flxPurchases.Rows.Count <= 1 Or (flxPurchases.AllowEditing = False And Not IsFromLoad) Then Exit Sub
                ' Unlike GetWarehouseDetails, the flag starts False here and is set only when this
                ' method opens the connection. Recursive calls below therefore find the connection
                ' open and leave closing to the outermost call.
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                    ConnectionClosed = True
                Else
                    ConnectionClosed = False
                End If
                ' Company option: when budget tracking is off, the list, the budget grid and the
                ' message label are all left untouched.
                Dim cmdtrackBudget As SqlCommand = New SqlCommand("SELECT bitTrackBudgetsonPurchaseRequisitions FROM tblCoOpts", mSystemVariables.cn)
                Dim istrackBudget As Boolean = cmdtrackBudget.ExecuteScalar()
                If istrackBudget = True Then
                    ' The period is the first day of the document month, so a document date of 17
                    ' March gives 1 March.
                    Dim Period As Date = New Date(dtpDocDate.Value.Year, dtpDocDate.Value.Month, 1)
                    Dim info As Global.Palladium.DAL.InvPurchaseTargetBudgetInfo = Nothing
                    If IsAdded Then
                        ' An empty entry is inserted at index − 1, which shifts the later entries
                        ' down to match the row inserted in the purchase grid. LineNo of the later
                        ' entries is not renumbered.
                        info = New Global.Palladium.DAL.InvPurchaseTargetBudgetInfo With {.LineNo = index}
                        listPurchaseTargetBudgetCalculation.Insert(index - 1, info)
                    ElseIf IsDeleted And index <= listPurchaseTargetBudgetCalculation.Count Then

                        ' The list entry and the budget grid row are removed with the same index,
                        ' so they stay aligned with the purchase grid after a row deletion.
                        listPurchaseTargetBudgetCalculation.RemoveAt(index - 1)
                        flxBudget.Rows.Remove(index)
                    ElseIf IsEdited And index <= listPurchaseTargetBudgetCalculation.Count Then
                        ' Figures are fetched again only when the part number changed; an edit to
                        ' the amount alone is picked up when the grid is next rebuilt.
                        If Convert.ToString(flxPurchases(index, 1)) <> listPurchaseTargetBudgetCalculation(index - 1).PartNumber Then
                            listPurchaseTargetBudgetCalculation(index - 1).PartNumber = Convert.ToString(flxPurchases(index, 1))
                            ' A new part clears any earlier reason, so an over-budget line has to
                            ' be justified again.
                            listPurchaseTargetBudgetCalculation(index - 1).Reason = String.Empty
                            Dim OnDept As Int16
                            Dim cmdCapex As New SqlCommand("SELECT intCapexBudgetForDept FROM tblCoOpts", mSystemVariables.cn)
                            OnDept = CInt(cmdCapex.ExecuteScalar)
                            ' With per-department budgets turned on, selected index 0 counts as no
                            ' department. The message then exits, leaving the entry with the new
                            ' part number but its old figures.
                            If OnDept = 1 And cboDepartment.SelectedIndex = 0 Then
                                System.Windows.MessageBox.Show("Please Select Department Before Processing.")
                                Exit Sub
                            End If

                            ' With no per-department budgets, department −1 is passed. Any option
                            ' value other than 0 or 1 leaves info as Nothing, and the figures are
                            ' not updated.
                            If OnDept = 0 Then
                                info = dal.CalculatePurchaseTargetBudgetInfo_Select(Period, dtpDocDate.Value, mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds, Convert.ToString(Me.flxPurchases(index, 1)), Me.txtDocNumber.Text, "", -1)
                            ElseIf OnDept = 1 And cboDepartment.SelectedIndex <> 0 Then
                                ' The department code is the combo text up to the first space
                                ' and must convert to an integer. -1 is passed when budgets
                                ' are not kept by department.
                                info = dal.CalculatePurchaseTargetBudgetInfo_Select(Period, dtpDocDate.Value, mSysVariables.dteCurrentYearBegan, mSysVariables.dteCurrentYearEnds, Convert.ToString(Me.flxPurchases(index, 1)), Me.txtDocNumber.Text, "", CInt(Split(Me.cboDepartment.Text, " ")(0)))
                            End If
                            If info IsNot Nothing Then
                                ' Variance is budget minus (commitment plus the line amount in
                                ' column 14): 1000 − (600 + 250) = 150. A negative result means
                                ' the line is over budget.
                                info.PeriodVariance = info.PeriodBudget - (info.PeriodCommitment + Convert.ToDecimal(flxPurchases(index, 14)))
                                info.YearToDateVariance = info.YearToDateBudget - (info.YearToDateCommitment + Convert.ToDecimal(flxPurchases(index, 14)))
                                listPurchaseTargetBudgetCalculation(index - 1).PeriodBudget = info.PeriodBudget
                                listPurchaseTargetBudgetCalculation(index - 1).PeriodCommitment = info.PeriodCommitment

                                listPurchaseTargetBudgetCalculation(index - 1).PeriodVariance = info.PeriodVariance
                                listPurchaseTargetBudgetCalculation(index - 1).YearToDateBudget = info.YearToDateBudget
                                listPurchaseTargetBudgetCalculation(index - 1).YearToDateCommitment = info.YearToDateCommitment

                                listPurchaseTargetBudgetCalculation(index - 1).YearToDateVariance = info.YearToDateVariance
                            End If

                        End If
                    ElseIf IsFromLeave Or IsFromDateChanged Then

                        ' On leaving the budget grid, the text still in its editor is stored as
                        ' that row's reason before the grid is cleared and rebuilt.
                        If IsFromLeave And flxBudget.Editor IsNot Nothing And flxBudget.Row > 0 And listPurchaseTargetBudgetCalculation.Count >= flxBudget.Row Then
                            listPurchaseTargetBudgetCalculation(flxBudget.Row - 1).Reason = flxBudget.Editor.Text
                        End If

                        ' The budget grid is cut back to its header row and rebuilt from every
                        ' non-blank purchase row.
                        flxBudget.Rows.Count = 1
                        flxBudget.AllowEditing = True
                        ' A new date changes the period, so every entry is thrown away and fetched
                        ' again.
                        If IsFromDateChanged Then listPurchaseTargetBudgetCalculation = New List(Of Global.Palladium.DAL.InvPurchaseTargetBudgetInfo)
                        ' The purchase row number is used both as the budget grid row and as list
                        ' position row − 1.
                        For row = 1 To flxPurchases.Rows.Count - 1

                            If Not String.IsNullOrWhiteSpace(flxPurchases(row, 1)) Then
                                ' Missing entries are created by a recursive Added call and then
                                ' filled by an Edited call. Edited fetches figures because the new
                                ' entry has no part number yet.
                                If IsFromDateChanged Or row > listPurchaseTargetBudgetCalculation.Count Then
                                    SetBudgetInfo(True, , , row)
                                    SetBudgetInfo(, , True, row)
                                End If

                                flxBudget.Rows.Add(1)
                                flxBudget(row, 1) = Convert.ToString(flxPurchases(row, 1))
                                flxBudget(row, 2) = Convert.ToString(flxPurchases(row, 2))
                                flxBudget(row, 3) = Convert.ToString(flxPurchases(row, 14))
                                ' A reason still Nothing means figures were never fetched for the
                                ' entry; Edited sets it to an empty string once it has fetched
                                ' them.
                                If IsNothing(listPurchaseTargetBudgetCalculation(row - 1).Reason) Then SetBudgetInfo(, , True, row)
                                ' A year-to-date budget of zero or less marks the item as not
                                ' budgeted. Its commitments and variances are zeroed, and its row
                                ' is greyed and locked so that no reason can be typed.
                                If listPurchaseTargetBudgetCalculation(row - 1).YearToDateBudget <= 0 Then
                                    listPurchaseTargetBudgetCalculation(row - 1).PeriodCommitment = 0D.ToString
                                    listPurchaseTargetBudgetCalculation(row - 1).PeriodVariance = 0D.ToString
                                    listPurchaseTargetBudgetCalculation(row - 1).YearToDateCommitment = 0D.ToString
                                    listPurchaseTargetBudgetCalculation(row - 1).YearToDateVariance = 0D.ToString
                                    listPurchaseTargetBudgetCalculation(row - 1).Reason = "Item is not Budgeted."
                                    flxBudget.Rows(row).StyleNew.BackColor = Color.LightGray
                                    flxBudget.Rows(row).AllowEditing = False
                                End If
                                flxBudget(row, 4) = listPurchaseTargetBudgetCalculation(row - 1).PeriodBudget
                                flxBudget(row, 5) = listPurchaseTargetBudgetCalculation(row - 1).PeriodCommitment
                                ' Both variances are recalculated on every rebuild from the
                                ' current amount in column 14, so amount edits show up here.
                                listPurchaseTargetBudgetCalculation(row - 1).PeriodVariance = listPurchaseTargetBudgetCalculation(row - 1).PeriodBudget - (listPurchaseTargetBudgetCalculation(row - 1).PeriodCommitment + Convert.ToDecimal(flxPurchases(row, 14)))
                                flxBudget(row, 6) = listPurchaseTargetBudgetCalculation(row - 1).PeriodVariance

                                flxBudget(row, 7) = listPurchaseTargetBudgetCalculation(row - 1).YearToDateBudget
                                flxBudget(row, 8) = listPurchaseTargetBudgetCalculation(row - 1).YearToDateCommitment
                                listPurchaseTargetBudgetCalculation(row - 1).YearToDateVariance = listPurchaseTargetBudgetCalculation(row - 1).YearToDateBudget - (listPurchaseTargetBudgetCalculation(row - 1).YearToDateCommitment + Convert.ToDecimal(flxPurchases(row, 14)))
                                flxBudget(row, 9) = listPurchaseTargetBudgetCalculation(row - 1).YearToDateVariance
                                flxBudget(row, 10) = listPurchaseTargetBudgetCalculation(row - 1).Reason

                            End If
                        Next
                    ElseIf IsFromLoad Then

                        ' Loading replaces the list and the grid with the rows saved for the
                        ' document, in line order.
                        flxBudget.Rows.Count = 1
                        listPurchaseTargetBudgetCalculation = New List(Of Global.Palladium.DAL.InvPurchaseTargetBudgetInfo)
                        flxBudget.AllowEditing = flxPurchases.AllowEditing
                        Dim strDocInfo As String
                        ' A requisition uses its own number. Other types use
                        ' strConvertingDocNumber, and the query still filters on transaction type
                        ' 'PURQ'.
                        strDocInfo = If(TransactionType = PurchaseType.Requisition, txtDocNumber.Text, strConvertingDocNumber)

                        Dim cmd As New SqlCommand With {
                    .Connection = mSystemVariables.cn,
                    .CommandText = "SELECT * FROM tblInvPurchaseTargetBudgetInfo " &
                                   "WHERE strTransactionType = 'PURQ' AND strDocNumber = @strDocNumber " &
                                   "ORDER BY intLineNo"
                }
                        cmd.Parameters.AddWithValue("@strDocNumber", strDocInfo)
                        Dim cntr As Integer = 1
                        Using reader As SqlDataReader = cmd.ExecuteReader

                            While reader.Read
                                ' Rows.Add returns the new row, which the With block fills. The
                                ' saved values pass through strings and are converted back to the
                                ' property types on assignment.
                                With Me.flxBudget.Rows.Add
                                    info = New Global.Palladium.DAL.InvPurchaseTargetBudgetInfo
                                    info.PartNumber = Convert.ToString(reader("strPartNumber"))
                                    info.Description = Convert.ToString(reader("strDesc"))
                                    info.LineNo = Convert.ToString(reader("intLineNo"))
                                    info.Amount = Convert.ToString(reader("decAmount"))
                                    info.PeriodBudget = Convert.ToString(reader("decPeriodBudget"))
                                    info.PeriodCommitment = Convert.ToString(reader("decPeriodCommitment"))
                                    info.PeriodVariance = Convert.ToString(reader("decPeriodVariance"))
                                    info.YearToDateBudget = Convert.ToString(reader("decYearToDateBudget"))
                                    info.YearToDateCommitment = Convert.ToString(reader("decYearToDateCommitment"))
                                    info.YearToDateVariance = Convert.ToString(reader("decYearToDateVariance"))
                                    info.Reason = Convert.ToString(reader("strReasonCode"))
                                    ' The not-budgeted rule is applied again to saved rows,
                                    ' overriding their stored figures and reason.
                                    If info.YearToDateBudget <= 0 Then
                                        info.PeriodCommitment = 0
                                        info.PeriodVariance = 0
                                        info.YearToDateCommitment = 0
                                        info.YearToDateVariance = 0
                                        info.Reason = "Item is not Budgeted."
                                        .StyleNew.BackColor = Color.LightGray
                                        .AllowEditing = False
                                    End If
                                    .Item(1) = info.PartNumber
                                    .Item(2) = info.Description
                                    .Item(3) = info.Amount
                                    .Item(4) = info.PeriodBudget
                                    .Item(5) = info.PeriodCommitment
                                    .Item(6) = info.PeriodVariance
                                    .Item(7) = info.YearToDateBudget
                                    .Item(8) = info.YearToDateCommitment
                                    .Item(9) = info.YearToDateVariance
                                    .Item(10) = info.Reason
                                End With
                                listPurchaseTargetBudgetCalculation.Add(info)
                                cntr += 1
                            End While
                            reader.Close()
                        End Using
                    End If
                    ' Runs after every mode that got past the tracking check, including Added and
                    ' Deleted, so the warning label always reflects the current list.
                    ValidateBudgetGridForReason()
                End If
            End If
        Catch ex As Exception
        Finally
            Try
                ' The connection is closed only when this call opened it and the purchase grid has
                ' data rows.
                If mSystemVariables.cn.State <> ConnectionState.Closed And ConnectionClosed = True And flxPurchases.Rows.Count > 1 Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns False and shows the warning when a requisition with budgets enabled has any budgeted
    ''' line (year-to-date budget &gt; 0) whose period or year-to-date variance is negative and
    ''' whose reason is empty. For example, a period variance of −20 with an empty reason fails. If
    ''' an exception occurs, the message box shows it and the function returns False.
    ''' </summary>
    Private Function ValidateBudgetGridForReason() As Boolean
        Try
            Dim isPurchaseReq As Boolean = (TransactionType = PurchaseType.Requisition)
            Dim IsTTBEnable As Boolean = IsBudgetEnable()
            ' Each And evaluates both sides, so IsBudgetEnable is always called and the list is
            ' scanned only when the whole expression is checked.
            If isPurchaseReq And IsTTBEnable And listPurchaseTargetBudgetCalculation.Any(Function(x) (x.YearToDateBudget > 0 And (x.PeriodVariance < 0 Or x.YearToDateVariance < 0) And String.IsNullOrEmpty(x.Reason))) Then
                lblMessage.Visible = True
                lblMessage.Text = "* Item(s) Over Budget. Reason Required."
                Return False
            Else
                lblMessage.Visible = False
                lblMessage.Text = String.Empty
                Return True
            End If
        Catch ex As Exception
            System.Windows.MessageBox.Show(ex.ToString)
        End Try
    End Function

    ''' <summary>
    ''' Reads the cost variance options from tblCoOpts. It does not open the connection itself.
    ''' </summary>
    Private Sub ShowCostVariance()
        Dim cmd As New SqlCommand("SELECT bitPurchCostVar, bitWarnPurchOver, decWarnPurchOverPerc FROM tblCoOpts", mSystemVariables.cn)
        Using rdr As SqlDataReader = cmd.ExecuteReader()
            While rdr.Read
                ' The panel is shown and the warning settings are stored only when the first
                ' option is set. If it is not set, the panel is not hidden and B_IsWarn and
                ' Dec_WarnPercent keep their earlier values. The last row read takes effect.
                If rdr(0) Then
                    tlpCostVariance.Visible = True
                    B_IsWarn = rdr(1)
                    Dec_WarnPercent = rdr(2)
                End If
            End While
            rdr.Close()
        End Using
    End Sub

#End Region
End Class
End Namespace
