' Loads a saved reorder document into the purchase-reorder window and lets the user move between
' documents and edit its grid rows. LoadDocument reads the header row and the detail lines from
' SQL Server and binds the lines to the DevExpress grid. It then disables the header and location
' controls while leaving the grid editable. The Previous and Next handlers find the neighbouring
' uncleared document number, clear the form and call LoadDocument. The grid menu handlers delete
' or insert rows in the bound DataTable and then point the form's ItemsSource at that table again.
' Every database step uses the form's shared connection cn, opening it when it is closed and
' closing it in a Finally block.
Imports DevExpress.Xpf.Bars
Imports DevExpress.Xpf.Grid
Imports System.Data.SqlClient
Imports System.Printing
Imports ActiveReports.Interop
Imports NorreLio.Palladium.Common.Message
Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    ''' <summary>
    ''' Fills the form in two steps: the header query sets the text fields and the location, then
    ''' the detail query fills a typed DataTable that becomes the grid source. Any failure inside
    ''' the Try shows the error dialog and calls ClearForm(True). The connection open just below
    ''' sits outside the Try, so an exception there reaches the caller instead of the dialog.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)

        If cn.State <> System.Data.ConnectionState.Open Then cn.Open()

        Try

            ' The columns are declared before loading so each has a fixed type. DataTable.Load
            ' matches reader columns by name, so a column the query does not return, such as
            ' intType, stays DBNull on every loaded row.
            Dim dtb As New DataTable
            dtb.Columns.Add("strPartNumber", GetType(String))
            dtb.Columns.Add("strDescription", GetType(String))
            dtb.Columns.Add("strVendName", GetType(String))
            dtb.Columns.Add("RequiredQty", GetType(Decimal))
            dtb.Columns.Add("strStockUnit", GetType(String))
            dtb.Columns.Add("decOrderLeadTime", GetType(Decimal))
            dtb.Columns.Add("MinimumLevel", GetType(Decimal))
            dtb.Columns.Add("decOnHand", GetType(Decimal))
            dtb.Columns.Add("SalesOrder", GetType(Decimal))
            dtb.Columns.Add("PurchaseOrder", GetType(Decimal))
            dtb.Columns.Add("ToOrder", GetType(Decimal))
            dtb.Columns.Add("ToOrderBuy", GetType(Decimal))
            dtb.Columns.Add("decMinimumOrderQuantity", GetType(Decimal))
            dtb.Columns.Add("VendPrice", GetType(Decimal))
            dtb.Columns.Add("VendDisc", GetType(Decimal))
            dtb.Columns.Add("TaxCode", GetType(String))
            dtb.Columns.Add("TaxRate", GetType(Decimal))
            dtb.Columns.Add("decAmount", GetType(Decimal))
            ' Holds clTaxLine objects. The detail query selects NULL for TaxObject, so each loaded
            ' row starts with no tax object.
            dtb.Columns.Add("TaxObject", GetType(NorreLio.Palladium.Common.Tax.clTaxLine))
            dtb.Columns.Add("BuyRatio", GetType(Decimal))
            dtb.Columns.Add("ReorderQty", GetType(Decimal))
            dtb.Columns.Add("PurchaseQty", GetType(Decimal))
            dtb.Columns.Add("intType", GetType(System.Int32))
            dtb.Columns.Add("ProcessJobDocID", GetType(String))
            dtb.Columns.Add("PJDocItemLineNo", GetType(Int32))


            Dim oHeaderCommand As New SqlClient.SqlCommand

            Dim strHeaderSelectCmd As String
            ' The join is used only to get strLocation from the detail lines, and DISTINCT folds
            ' the repeated header row into one per location. A document with no detail lines
            ' returns no row. If lines have different locations, only the first row read is used.
            strHeaderSelectCmd = "select distinct tblReOrderDoc .*,tblReOrderDocDT.strLocation  from tblReOrderDoc inner join tblReOrderDocDT on tblReOrderDocDT.strOrdDocID=tblReOrderDoc.strOrdDocID  where tblReOrderDoc.strOrdDocID=@strOrdDocID"


            If cn.State <> System.Data.ConnectionState.Open Then cn.Open()
            oHeaderCommand.Connection = cn

            oHeaderCommand.Parameters.AddWithValue("@strOrdDocID", DocNumber)
            oHeaderCommand.CommandText = strHeaderSelectCmd

            Dim strLocation = ""
            Using chdr As SqlDataReader = oHeaderCommand.ExecuteReader
                ' The result of Read is not checked. With no matching row, the field access below
                ' throws and the Catch clears the form.
                chdr.Read()
                strLocation = chdr("strLocation")
                dteDate.Text = CDate(chdr("dteJournalDate"))
                dteRequired.Text = CDate(chdr("dteRequired"))
                txtReference.Text = chdr("strReference")
                txtLocationDetails.Text = chdr("strShipTo")
                txtAdditionalInfo.Text = chdr("strAddInfo")
                blnFromProcessJob = chdr("bitFromProcessJob")
                ' DocNumberPJ is assigned only when the column holds a non-empty value; otherwise
                ' this method leaves it as it was.
                If Not String.IsNullOrEmpty(chdr("strProcessJobDocID").ToString) Then DocNumberPJ = chdr("strProcessJobDocID")
                txtNote.Text = chdr("strNotes")
                chdr.Close()
            End Using
            ' Load the Company Location 
            cmbCompanyLocation.SelectedIndex = -1 
            ' The combo is selected by the location text taken from the header query. Both combos
            ' are disabled further down, so the loaded location cannot be changed here.
            cmbLocation1.SelectedItem = strLocation

            Dim strDSelectCmd As String



            ' RequiredQty takes shortfall = ceiling(-((onHand + onOrder) - (reorder + alloc +
            ' manuf))), multiplies it by EOQ, then divides by decBuyToStock and by EOQ. For
            ' example, onHand 10, onOrder 5, reorder 20, alloc 8, manuf 2 and EOQ 6 give a
            ' shortfall of 15, and 6 × 15 / 3 / 6 = 5. A zero EOQ becomes a NULL divisor, so the
            ' result is NULL and ISNULL turns it into 0. ToOrderBuy multiplies the same value by
            ' decBuyToStock again, giving 15.
            strDSelectCmd = " SELECT tblReOrderDocDT.strPartNumber" & _
                            " ,INV.strDesc strDescription" & _
                            " ,tblReOrderDocDT.strVendorName AS strVendName" & _
                            " ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder)" & _
                            " -(intReorderQty + decSumAlloc + decSumManuf)) * - 1))) " & _
                            "/ INV.decBuyToStock / ( SELECT CASE WHEN decEconomicOrderQty = 0" & _
                            " THEN NULL ELSE decEconomicOrderQty END), 0) RequiredQty" & _
                            " ,INV.strStockUnit" & _
                            " ,INV.decOrderLeadTime" & _
                            " ,( CASE" & _
                            " WHEN (inv.decMinimumLevel) > 0" & _
                            " THEN inv.decMinimumLevel" & _
                            " ELSE (intReorderQty) END ) AS MinimumLevel" & _
                            " ,INV.decSumOnHand decOnHand" & _
                            " ,INV.decSumAlloc SalesOrder" & _
                            " ,INV.decSumOnOrder PurchaseOrder" & _
                            " ,tblReOrderDocDT.decBuyToStock AS ToOrder" & _
                            " ,Isnull(Isnull(decEconomicOrderQty, 0) * ceiling(((((decSumOnHand + decSumOnOrder)" & _
                            " - (intReorderQty + decSumAlloc + decSumManuf)) * - 1))) / INV.decBuyToStock / ( SELECT CASE" & _
                            " WHEN decEconomicOrderQty = 0 THEN NULL ELSE decEconomicOrderQty END ) * INV.decBuyToStock, 0) ToOrderBuy" & _
                            " ,INV.decMinimumOrderQuantity" & _
                            " ,tblReOrderDocDT.decPrice AS VendPrice" & _
                            " ,tblReOrderDocDT.decDiscountPer AS VendDisc" & _
                            " ,tblReOrderDocDT.strLineTaxCode TaxCode" & _
                            " ,tblReOrderDocDT.decLineTaxAmount TaxRate" & _
                            " ,tblReOrderDocDT.decLineTotalCost decAmount" & _
                            " ,NULL TaxObject" & _
                            " ,INV.decBuyToStock BuyRatio" & _
                            " ,INV.intReorderQty ReorderQty" & _
                            " ,tblReOrderDocDT.decPurchaseQty PurchaseQty" & _
                            " ,tblReOrderDocDT.intPJDocItemLineNo as PJDocItemLineNo, tblReOrderDocDT.strProcessJobDocID as ProcessJobDocID" & _
                            " FROM tblInv INV" & _
                            " INNER JOIN tblReOrderDocDT ON tblReOrderDocDT.strPartNumber = INV.strPartNumber AND tblReOrderDocDT.strOrdDocID = @strOrdDocID" & _
                            " INNER JOIN tblInvExt ON INV.strPartNumber = tblInvExt.strPartNumber" & _
                            " WHERE tblInvExt.strLocName = tblReOrderDocDT.strLocation AND INV.bitInactive = 0 AND Inv.bitOtherCmp = 0" & _
                            " GROUP BY tblReOrderDocDT.strPartNumber" & _
                            " ,Inv.strDesc" & _
                            " ,INV.strStockUnit" & _
                            " ,inv.decMinimumLevel" & _
                            " ,INV.decSumOnHand" & _
                            " ,INV.intReorderQty" & _
                            " ,INV.decOrderLeadTime" & _
                            " ,INV.decSumOnOrder" & _
                            " ,INV.intReorderQty" & _
                            " ,INV.decSumAlloc" & _
                            " ,tblReOrderDocDT.decBuyToStock" & _
                            " ,Inv.decEconomicOrderQty" & _
                            " ,INV.decMinimumOrderQuantity" & _
                            " ,tblReOrderDocDT.strLineTaxCode" & _
                            " ,tblReOrderDocDT.decLineTaxAmount" & _
                            " ,tblReOrderDocDT.decLineTotalCost" & _
                            " ,tblReOrderDocDT.strVendorName" & _
                            " ,INV.decBuyToStock" & _
                            " ,tblReOrderDocDT.decToOrderStockUnit" & _
                            " ,tblReOrderDocDT.decPrice" & _
                            " ,tblReOrderDocDT.decDiscountPer" & _
                            " ,tblReOrderDocDT.strLineTaxCode" & _
                            " ,tblReOrderDocDT.decLineTaxAmount" & _
                            " ,tblReOrderDocDT.decLineTotalCost" & _
                            " ,tblReOrderDocDT.decPurchaseQty" & _
                            " ,INV.decSumManuf ,tblReOrderDocDT.intPJDocItemLineNo,tblReOrderDocDT.strProcessJobDocID" & _
                            " ORDER BY tblReOrderDocDT.strPartNumber "


            If cn.State <> System.Data.ConnectionState.Open Then cn.Open()

            Dim oDCommand As New SqlClient.SqlCommand

            oDCommand.Connection = cn

            oDCommand.Parameters.AddWithValue("@strOrdDocID", DocNumber)
            oDCommand.CommandText = strDSelectCmd

            Using chdr As SqlDataReader = oDCommand.ExecuteReader

                ' Rows go into the predefined schema, so each value takes the declared column
                ' type.
                dtb.Load(chdr)
                chdr.Close()
            End Using
            ' The grid and the form's ItemsSource property share this one DataTable, so later grid
            ' edits change the same rows.
            dgDetails.ItemsSource = dtb
            ItemsSource = dtb
            
            ' Recording is turned off for a loaded document, while tableView1 stays editable so
            ' the lines can still be changed.
            btnRecord.IsEnabled = False 

            mnuFileRecord.IsEnabled = False 
            Me.dgDetails.Columns.Item("strVendName").ReadOnly = True
            Me.txtDocNumber.Text = DocNumber
            tableView1.AllowEditing = True
            txtNote.IsReadOnly = True
            btnLoad.IsEnabled = False

            cmbCompanyLocation.IsEnabled = False
            cmbLocation1.IsEnabled = False
            txtLocationDetails.IsEnabled = False
            grpLocation.IsEnabled = False

            changeAttachFilelabel() 

        Catch ex As Exception
            ' A throwaway Windows Forms form serves as the dialog owner. ClearForm(True) then
            ' resets the window so it does not keep a half-filled document.
            Dim frmTemp As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frmTemp, False)
            Call ClearForm(True)
        Finally
            Try
                ' The inner Try discards errors from Close, so a failed close cannot hide the
                ' result of the load.
                If cn.State <> System.Data.ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub
    ''' <summary>
    ''' Takes the largest uncleared document ID that sorts below the current number. The comparison
    ''' is by string, so "RO10" counts as before "RO9".
    ''' </summary>
    Private Sub ToolStripButtonPrev_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuNavPreviousNumber.Click, ToolStripButtonPrev.Click
        'NAVIGATE TO PREVIOUS DOCUMENT

        Dim strOrderNumber As String
        Try
            If cn.State <> System.Data.ConnectionState.Open Then cn.Open()
            Dim cmdReKey As New SqlClient.SqlCommand("select MAX(strOrdDocID) from tblReOrderDoc where strOrdDocID<@SQDocNumber  AND bitCleared = 0 ", cn)
            cmdReKey.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' When nothing matches, MAX returns NULL and ExecuteScalar gives DBNull rather than
            ' Nothing. Converting that to String throws, and the Catch shows the same message. Other
            ' errors in this block are reported as errors.
            strOrderNumber = cmdReKey.ExecuteScalar

            If IsNothing(strOrderNumber) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' When ClearForm returns False, navigation stops and the current document stays on
            ' screen.
            If Not ClearForm(False) Then Exit Sub
            LoadDocument(strOrderNumber)
            ' These flags are set once LoadDocument returns. LoadDocument handles its own errors,
            ' so they are set even when that load failed and the form was cleared.
            blnPosted = True
            closeflag = True

        Catch ex As InvalidCastException
            ' This is the DBNull case from a query that found no document, so it is reported as
            ' the end of the list rather than as an error.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Dim frmTemp As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frmTemp, False)
        Finally
            Try
                If cn.State <> System.Data.ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Mirrors the Previous handler: it takes the smallest uncleared ID that sorts above the
    ''' current number, and an empty result again ends in the InvalidCastException branch.
    ''' </summary>
    Private Sub ToolStripButtonNext_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles mnuNavNextNumber.Click, ToolStripButtonNext.Click
        'NAVIGATE TO NEXT DOCUMENT

        Dim strOrderNumber As String

        Try
            If cn.State <> System.Data.ConnectionState.Open Then cn.Open()
            Dim cmdReKey As New SqlClient.SqlCommand("select MIN(strOrdDocID) from tblReOrderDoc where strOrdDocID>@SQDocNumber  AND bitCleared = 0 ", cn)
            cmdReKey.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            strOrderNumber = cmdReKey.ExecuteScalar
            If IsNothing(strOrderNumber) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Not ClearForm(False) Then Exit Sub
            LoadDocument(strOrderNumber)
            blnPosted = True
            closeflag = True
        Catch ex As InvalidCastException
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Dim frmTemp As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frmTemp, False)
        Finally
            Try
                If cn.State <> System.Data.ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#Region "dgDetails"

    ''' <summary>
    ''' When only one row is visible, it deletes the row under the context menu and then adds a new
    ''' blank row, so the grid always keeps an entry row. Otherwise it deletes the focused row.
    ''' </summary>
    Private Sub deleteRowItem_ItemClick_1(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        Try
            Dim info As GridCellMenuInfo = TryCast(tableView1.GridMenu.MenuInfo, GridCellMenuInfo)
            ' After either delete, the form's ItemsSource is pointed at the grid's table again so
            ' both keep the same rows.
            If Not info Is Nothing AndAlso Not info.Row Is Nothing Then
                If dgDetails.VisibleRowCount = 1 Then
                    tableView1.DeleteRow(info.Row.RowHandle.Value)
                    tableView1.AddNewRow()
                Else
                    tableView1.DeleteRow(tableView1.FocusedRowHandle)
                    tableView1.UpdateLayout()
                End If

                'reload itemsource
                ItemsSource = DirectCast(dgDetails.ItemsSource, System.Data.DataTable)
            End If
        Catch ex As Exception
            Dim frmTemp As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frmTemp, False)
        End Try
    End Sub
    ''' <summary>
    ''' Inserts a blank row just above the focused row, or appends it when no row is focused. With
    ''' the focus on row index 2, the new row takes index 2 and the old row moves to 3.
    ''' </summary>
    Private Sub insertRowItem_ItemClick(ByVal sender As Object, ByVal e As DevExpress.Xpf.Bars.ItemClickEventArgs)
        Try

            Dim dt As DataTable = dgDetails.ItemsSource
            Dim dr As DataRow = dt.NewRow()
            Dim focused As DataRowView = TryCast(dgDetails.GetRow(tableView1.FocusedRowHandle), DataRowView)
            dt.Rows.InsertAt(dr, If(focused Is Nothing, dt.Rows.Count, dt.Rows.IndexOf(focused.Row)))

            ' Setting the source to an empty string and then back makes the grid rebind, so the
            ' new row appears at its inserted position instead of only at the end.
            dgDetails.ItemsSource = ""
            dgDetails.ItemsSource = dt
            'reload itemsource
            ItemsSource = dt
        Catch ex As Exception
            Dim frmTemp As New Windows.Forms.Form
            ErrorDialog.StartPosition = Windows.Forms.FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, frmTemp, False)
        End Try
    End Sub
#End Region
End Class
End Namespace
