' Handles entry and editing of part rows in the purchase reorder grid dgDetails. When the user
' leaves the part-number cell with Enter or Tab, the key handler commits the edit and runs
' ButtonRemove_Click. That method uses CheckItemValid's database lookup to decide whether to fill
' the row through AddItemGrid, blank the row, or call Items, passing the typed part number through
' the shared field strAutoSearch. Edits to quantity, price or discount trigger CalculateAmount.
' The focused-column handler keeps the order columns locked until the row has a part number, and
' the Delete key removes rows while always leaving one row to type into.
Imports DevExpress.Xpf.Grid
Imports PalServices
Imports System.Data.SqlClient
Imports System.Data.Common
Imports DevExpress.Xpf.Editors.ExpressionEditor
Imports System.Linq.Expressions
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.Entities
Imports Palladium.DataAccess
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings
Imports DevExpress.Xpf
Imports System.Windows.Threading
Imports DevExpress.Data.Filtering
Imports System.Windows
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    ''' <summary>
    ''' Reconciles the focused row with the part number typed into it. It never reads sender or e,
    ''' which is why the key handler can call it with Nothing for both.
    ''' </summary>
    Private Sub ButtonRemove_Click(sender As Object, e As RoutedEventArgs)
        Try
            ' strAutoSearch keeps the typed part number after this method returns, so AddItemGrid
            ' and Items work from the same text that was validated here.
            Dim strPartNumber = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber")).ToString()
            strAutoSearch = strPartNumber

            Dim strDescription = dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strDescription")).ToString()
            ' An empty description means the row has not yet been filled from the database. A
            ' known part is added through AddItemGrid. A blank or unknown part goes to Items()
            ' with strAutoSearch still holding whatever was typed.
            If strDescription Is Nothing Or strDescription.Length = 0 Then
                If Len(strAutoSearch) > 0 Then
                    If CheckItemValid(strAutoSearch) = True Then
                        AddItemGrid(strAutoSearch)
                    Else
                        Items()
                    End If

                Else
                    Items()
                End If
            Else
                ' The row was filled earlier but its part number has since been cleared. Every
                ' column is blanked and intType is reset to 0, and Items() is not called on this
                ' path.
                If strAutoSearch.Length = 0 Then
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strDescription"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("RequiredQty"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("BuyRatio"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("PurchaseQty"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strStockUnit"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decOrderLeadTime"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("MinimumLevel"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decOnHand"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("SalesOrder"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("PurchaseOrder"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("ToOrder"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("ToOrderBuy"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMinimumOrderQuantity"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("VendPrice"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("VendDisc"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("TaxCode"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("TaxRate"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAmount"), "")
                    dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("intType"), 0)

                Else
                    ' The part number in a filled row was changed to one the lookup rejects. The
                    ' row is blanked first, then Items() runs with strAutoSearch holding the
                    ' rejected text.
                    If CheckItemValid(strAutoSearch) = False Then

                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strDescription"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strVendName"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("RequiredQty"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("BuyRatio"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("PurchaseQty"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strStockUnit"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decOrderLeadTime"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("MinimumLevel"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decOnHand"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("SalesOrder"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("PurchaseOrder"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("ToOrder"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("ToOrderBuy"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decMinimumOrderQuantity"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("VendPrice"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("VendDisc"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("TaxCode"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("TaxRate"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("decAmount"), "")
                        dgDetails.SetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("intType"), 0)

                        Items()

                    Else

                        ' For a filled row whose part number is still valid, strAutoSearch is
                        ' cleared before Items() runs, so Items sees an empty search rather than
                        ' the row's part number.
                        strAutoSearch = ""
                        Items()
                    End If

                End If
            End If
        Catch ex As Exception
            ' Any exception is shown in an ErrorDialog centred on screen, owned by a new Windows
            ' Forms form. The handler then returns normally instead of rethrowing.
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
        End Try
    End Sub
    ''' <summary>
    ''' Check item is valid
    ''' </summary>
    Private Function CheckItemValid(p1 As String) As Boolean
        ' Returns True only when the query yields at least one row. None of the selected columns
        ' are read, so only the WHERE clause decides validity. Opens the shared connection cn if
        ' it is not already open and leaves it open afterwards.
        Dim strSQLQuery As String

        If cn.State <> ConnectionState.Open Then cn.Open()
        ' ToOrder is the shortfall: supply (on hand plus on order) minus demand (reorder quantity
        ' plus allocated plus manufacturing), negated. For example, on hand 10, on order 5,
        ' reorder 20, allocated 8 and manufacturing 2 gives (15 − 30) × −1 = 15; a surplus makes
        ' it negative. RequiredQty multiplies by decEconomicOrderQty and then divides by it again,
        ' so with decBuyToStock 3 and EOQ 10 it is 10 × 15 / 3 / 10 = 5. ToOrderBuy multiplies
        ' that back by decBuyToStock, giving 15. A zero or NULL EOQ makes the divisor NULL, so
        ' ISNULL turns both values into 0.
        strSQLQuery = "SELECT " &
                        "INV.strPartNumber " &
                        ",INV.strDesc strDescription " &
                        ",(SELECT tblVendors.strVendName " &
                            "FROM tblInvVend " &
                            "INNER JOIN tblVendors " &
                                "ON tblInvVend.strVendName = tblVendors.strVendName " &
                            "WHERE strPartNumber = INV.strPartNumber " &
                            "AND bitPreferred = 1 " &
                        ") AS strVendName " &
                        ",Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - " &
                                                                            "(intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / decBuyToStock / ( SELECT CASE WHEN " &
                                                                                                                                                                     "decEconomicOrderQty = 0 " &
                                                                                                                                                                     "THEN NULL " &
                                                                                                                                                                     "ELSE decEconomicOrderQty " &
                                                                                                                                                                     "END " &
                                                                                                                                                                     "), 0) RequiredQty " &
                        ",INV.strStockUnit " &
                        ",decOrderLeadTime " &
                        ",( CASE " &
                                    "WHEN (inv.decMinimumLevel) > 0 " &
                                    "THEN inv.decMinimumLevel " &
                                    "ELSE (intReorderQty) " &
                                    "END " &
                        ") AS MinimumLevel " &
                        ",INV.decSumOnHand decOnHand " &
                        ",INV.decSumAlloc SalesOrder " &
                        ",INV.decSumOnOrder PurchaseOrder " &
                        ",((INV.decSumOnHand + INV.decSumOnOrder) - (INV.intReorderQty + " &
                        "INV.decSumAlloc + INV.decSumManuf)) * - 1 ToOrder " &
                        ",Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder) - (intReorderQty + decSumAlloc + decSumManuf)) " &
                                                               "* - 1))) / decBuyToStock / ( SELECT CASE WHEN " &
                                                                                                         "decEconomicOrderQty = 0 " &
                                                                                                         "THEN NULL " &
                                                                                                         "ELSE decEconomicOrderQty " &
                                                                                                         "END " &
                            ") * decBuyToStock, 0) ToOrderBuy " &
                        ",INV.decMinimumOrderQuantity " &
                        ",ISNULL((SELECT CASE WHEN (decPrice)>0 then decPrice else tblInv.decLastPPUnit  END " &
                                    " FROM tblInvVend " &
                                    " inner join tblInv on tblInv.strPartNumber=tblInvVend.strPartNumber " &
                                    " where tblInv.strPartNumber =Inv.strPartNumber and tblInvVend.bitPreferred=1),0) AS VendPrice  " &
                        ",ISNULL(( SELECT decDiscPerc FROM tblInvVend WHERE strPartNumber = INV.strPartNumber AND bitPreferred = 1 ),0) AS VendDisc " &
                        ", ( " &
                              "SELECT tblVendors.strTaxCode " &
                                " FROM tblInvVend " &
                                "INNER JOIN tblVendors " &
                                    "ON tblInvVend.strVendName = tblVendors.strVendName " &
                                "WHERE strPartNumber = INV.strPartNumber " &
                                "AND bitPreferred = 1 " &
                         ") " &
                         "AS TaxCode " &
                        ",0 TaxRate,0 decAmount, NULL TaxObject, INV.decBuyToStock BuyRatio,INV.intReorderQty ReorderQty ,0 PurchaseQty " &
                        "FROM tblInv INV " &
                        "INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber " &
                        "WHERE " &
                              " tblInvExt.strLocName=(case WHEN INV.intType=1 then @strLocName else 'DEFAULT' END ) AND INV.strPartNumber  =@strPartNumber  AND INV.bitInactive = 0 AND Inv.bitOtherCmp = 0 " &
                        "GROUP BY Inv.strPartNumber " &
                        ",Inv.strDesc " &
                        ",Inv.strStockUnit " &
                        ",inv.decMinimumLevel " &
                        ",INV.decSumOnHand " &
                        ",INV.intReorderQty " &
                        ",decOrderLeadTime " &
                        ",INV.decSumOnOrder " &
                        ",INV.intReorderQty " &
                        ",INV.decSumAlloc " &
                        ",INV.decBuyToStock " &
                        ",Inv.decEconomicOrderQty " &
                        ",INV.decMinimumOrderQuantity" &
                        ",INV.strPartNumber" &
                        ", INV.decSumManuf " &
                        "ORDER BY INV.strPartNumber"

        ' The WHERE clause accepts only parts with bitInactive = 0 and bitOtherCmp = 0. A part
        ' with intType 1 must have a tblInvExt row at the location selected in cmbLocation1; every
        ' other type is checked against the 'DEFAULT' location instead.
        Dim command As New SqlCommand(strSQLQuery, cn)
        command.Parameters.AddWithValue("@strPartNumber", p1)
        ' SelectedValue is passed as it stands, so the outcome for type 1 parts depends on which
        ' location is currently chosen in the combo box.
        command.Parameters.AddWithValue("@strLocName", cmbLocation1.SelectedValue)
        ' HasRows is tested without reading any row. Returning from inside the Using block still
        ' disposes the reader, so cn is free for the next command.
        Using reader As SqlDataReader = command.ExecuteReader

            If reader.HasRows Then
                Return True
            Else
                Return False
            End If
        End Using
    End Function

    ''' <summary>
    ''' Recalculates the row amount after the quantity, price or discount cell changes. Other
    ''' editable columns are committed but not recalculated here.
    ''' </summary>
    Private Sub tableView1_CellValueChanged(sender As Object, e As CellValueChangedEventArgs) Handles tableView1.CellValueChanged
        Try
            ' Edits on the row whose handle is -2147483647 are ignored entirely. The handle is
            ' compared as text, not as a number.
            If e.RowHandle.ToString() <> "-2147483647" Then
                ' The filter checks the focused column, but the recalculation below checks
                ' e.Column. CommitEditing pushes the editor's value into the row before
                ' CalculateAmount reads it.
                If tableView1.FocusedColumn.FieldName = "PurchaseQty" Or tableView1.FocusedColumn.FieldName = "VendPrice" Or tableView1.FocusedColumn.FieldName = "VendDisc" Or tableView1.FocusedColumn.FieldName = "strVendName" Or tableView1.FocusedColumn.FieldName = "TaxCode" Or tableView1.FocusedColumn.FieldName = "TaxRate" Then
                    tableView1.CommitEditing()
                    ' Three separate checks call CalculateAmount for PurchaseQty, VendPrice and
                    ' VendDisc. A TaxCode or TaxRate change is committed without any recalculation
                    ' in this handler.
                    If e.Column Is dgDetails.Columns("PurchaseQty") Then
                        CalculateAmount()
                    End If
                    If e.Column Is dgDetails.Columns("VendPrice") Then
                        CalculateAmount()
                    End If
                    If e.Column Is dgDetails.Columns("VendDisc") Then
                        CalculateAmount()
                    End If
                    ' A change in strVendName is only marked handled, so no recalculation follows
                    ' a vendor change.
                    If e.Column Is dgDetails.Columns("strVendName") Then
                        e.Handled = True
                    End If

                End If
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)

        End Try
    End Sub

    ''' <summary>
    ''' AllowEditing is a column setting, so it applies to every row until the next focus change.
    ''' That is why it is re-evaluated on each move. The order columns become read-only while the
    ''' focused row has no part number, forcing a part to be entered first, and the part-number
    ''' column is always re-enabled.
    ''' </summary>
    Private Sub tableView1_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs)
        Try
            If dgDetails.VisibleRowCount > 0 Then
                If tableView1.FocusedColumn.FieldName = "PurchaseQty" Or tableView1.FocusedColumn.FieldName = "VendPrice" Or tableView1.FocusedColumn.FieldName = "VendDisc" Or tableView1.FocusedColumn.FieldName = "strVendName" Or tableView1.FocusedColumn.FieldName = "TaxCode" Or tableView1.FocusedColumn.FieldName = "TaxRate" Then
                    ' If the part-number cell is empty or whitespace, the order columns are locked
                    ' for this row.
                    If String.IsNullOrWhiteSpace(dgDetails.GetCellValue(tableView1.FocusedRowHandle, dgDetails.Columns("strPartNumber")).ToString()) Then
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.False
                    Else
                        tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
                    End If
                ElseIf tableView1.FocusedColumn.FieldName = "strPartNumber" Then
                    tableView1.FocusedColumn.AllowEditing = DevExpress.Utils.DefaultBoolean.True
                End If
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is subscribed to CellValueChanging but takes no action, so edits proceed
    ''' unchanged.
    ''' </summary>
    Private Sub tableView1_CellValueChanging(sender As Object, e As CellValueChangedEventArgs) Handles tableView1.CellValueChanging

    End Sub


    ''' <summary>
    ''' Handles Delete, Enter and Tab before the grid's editor sees them, and suppresses typing in
    ''' the vendor and tax columns.
    ''' </summary>
    Private Sub tableView1_PreviewKeyDown(sender As Object, e As System.Windows.Input.KeyEventArgs)
        Try
            If tableView1.FocusedColumn.FieldName = "strPartNumber" Or tableView1.FocusedColumn.FieldName = "PurchaseQty" Or tableView1.FocusedColumn.FieldName = "VendPrice" Or tableView1.FocusedColumn.FieldName = "VendDisc" Or tableView1.FocusedColumn.FieldName = "strVendName" Or tableView1.FocusedColumn.FieldName = "TaxCode" Or tableView1.FocusedColumn.FieldName = "TaxRate" Then
                If e.Key = Key.Delete Then
                    ' When the last visible row is deleted, AddNewRow immediately supplies a fresh
                    ' empty row, so there is always a row to type a part number into.
                    If dgDetails.VisibleRowCount = 1 Then
                        tableView1.DeleteRow(tableView1.FocusedRowHandle)
                        tableView1.AddNewRow()
                    Else
                        tableView1.DeleteRow(tableView1.FocusedRowHandle)
                        ' With other rows remaining, the row is deleted and the layout is
                        ' refreshed.
                        tableView1.UpdateLayout()

                    End If
                End If
            End If

            ' Enter or Tab in any column other than strPartNumber exits here, so those keys are
            ' never swallowed by the handled checks below. In the part-number column, the edit is
            ' committed first so that ButtonRemove_Click reads the newly typed value.
            If e.Key = Key.Enter Or e.Key = Key.Tab Then
                If Not tableView1.FocusedColumn.FieldName = "strPartNumber" Then
                    Return
                End If
                If e.Key = Key.Tab Or e.Key = Key.Enter Then
                    tableView1.CommitEditing()
                    ButtonRemove_Click(Nothing, Nothing)
                End If
            End If
            ' Every other key pressed in the vendor or tax columns is marked handled, so typing
            ' never reaches their editors. Delete has already been acted on above, before this
            ' check runs.
            If dgDetails.CurrentColumn Is dgDetails.Columns("strVendName") Then
                e.Handled = True
            End If
            If dgDetails.CurrentColumn Is dgDetails.Columns("TaxCode") Then
                e.Handled = True
            End If
            If dgDetails.CurrentColumn Is dgDetails.Columns("TaxRate") Then
                e.Handled = True
            End If
        Catch ex As Exception
            ' As in the other handlers, exceptions are shown in the error dialog rather than
            ' propagated to WPF.
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New System.Windows.Forms.Form, False)
        End Try
    End Sub

End Class
End Namespace
