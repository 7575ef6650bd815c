' Collects a sales cycle definition: a name, an invoice reference, a list of customers and a grid
' of billing items, and closes with OK only when all four are filled in. Customers come from a
' picker dialog with a case-insensitive duplicate check, and they can be removed by selection or
' pruned by looking up each one's inactive flag in the database. Item rows in flxSales are filled
' by typing a code that is resolved against the REGULAR price list, or through an inventory
' picker. FlxAfterEdit normalises each edited column, and ValidateGridAddNewIfNeeded adds a spare
' empty row once every row is complete. The shared connection cn is opened for each lookup and
' closed in Finally blocks.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesCycle

    ''' <summary>
    ''' Holds a typed item code that matched nothing, so the inventory picker opens already
    ''' searching for it; it is cleared as soon as the picker has taken it.
    ''' </summary>
    Private strAutoSearch As String

    Private Sub frmSalesCycle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Marks the form as closing so that FlxAfterEdit ignores any grid edit event raised from
        ' here on.
        Me.Tag = "Closing"
    End Sub

    Private Sub frmSalesCycle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Captions are built from the configurable customer term PL_NameCustomer, so the form
        ' follows whatever that setting holds.
        tpgCustomers.Text = PL_NameCustomer & "s"
        ColumnHeader2.Text = PL_NameCustomer & " Name"
        Label2.Text = "Tip: " & PL_NameCustomer & " Tax Code Drives Final Price"

        Dim DPIX As Integer
        Dim DPIY As Integer

        ' The form's own Graphics object gives the screen DPI used for the font decision below.
        Using NewGraphics As Graphics = Me.CreateGraphics
            DPIX = CInt(NewGraphics.DpiX)
            DPIY = CInt(NewGraphics.DpiY)
        End Using

        ' Fonts are resized only when the horizontal DPI lies strictly between 100 and 125, for
        ' example 120; 96 and 144 both fall outside the range. The exclusion list is empty, so no
        ' control is skipped.
        If 100 < DPIX And 125 > DPIX Then
            Dim exclusions As List(Of String) = New List(Of String)()
            Dim fr As FontResize = New FontResize
            FontResize.ChangeFontSize(Me, exclusions)
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Checks run in a fixed order and stop at the first failure, which moves focus to the
        ' field or tab at fault; the thrown exception is shown by ErrorDialog and the form stays
        ' open.
        Try
            If Len(Me.txtCycName.Text) = 0 Then
                Me.txtCycName.Focus()
                Throw New InvalidUserOperationException("Please enter a name.")
            End If
            If Len(Me.txtReference.Text) = 0 Then
                Me.txtReference.Focus()
                Throw New InvalidUserOperationException("Please enter a invoice reference.")
            End If
            If lvwCustomers.Items.Count = 0 Then
                TabControl1.SelectedTab = tpgCustomers 'bring their attention to the tab with no entries
                Throw New InvalidUserOperationException("Please select at least one " & PL_NameCustomer & ".")
            End If
            Dim blnFound As Boolean = False
            Dim intCounter As Integer
            ' Row 0 is the header, so the scan starts at row 1; a single row with a non-empty code
            ' is enough.
            For intCounter = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(intCounter, 1))) > 0 Then
                    blnFound = True
                    Exit For
                End If
            Next
            If blnFound = False Then
                TabControl1.SelectedTab = tpgItems
                Throw New InvalidUserOperationException("Please select at least one billing item.")
            End If
            ' Setting DialogResult to OK is the only way this form reports success to its caller.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Using frm As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim lintCounter As Integer
            Dim lstrNumber As String
            Dim lstrName As String
            Dim blnAlreadyExists As Boolean
            Try
                blnAlreadyExists = False
                lstrNumber = frm.strCustNumberPicked
                lstrName = frm.strCustNamePicked
                'Check if it is already added to list
                For lintCounter = 0 To lvwCustomers.Items.Count - 1
                    ' Text comparison ignores case, so "c001" counts as a duplicate of "C001" and
                    ' is silently not added.
                    If StrComp(lvwCustomers.Items(lintCounter).Text, lstrNumber, CompareMethod.Text) = 0 Then
                        blnAlreadyExists = True
                        Exit For
                    End If
                Next
                'Add the Customer
101:            If blnAlreadyExists = False Then
                    ' The item text holds the customer number and the first subitem holds the
                    ' name; the duplicate check above and the inactive check rely on that layout.
                    lvwCustomers.Items.Add(lstrNumber).SubItems.Add(lstrName)
                End If
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            End Try
        End If
        End Using
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lintSelectedIndex As Integer = -1
        ' Remembers the position of the first selected item so that, after removal, the selection
        ' can move to the item that now sits there.
        If lvwCustomers.SelectedItems.Count > 0 Then lintSelectedIndex = lvwCustomers.SelectedItems.Item(0).Index
        Try
            For Each eachItem As ListViewItem In lvwCustomers.SelectedItems
                lvwCustomers.Items.Remove(eachItem)
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
        Try
            If lintSelectedIndex = -1 Then Exit Sub
            If lvwCustomers.Items.Count = 0 Then Exit Sub
            ' Clamps the index when the removed items were at the end, e.g. removing index 4 from
            ' 5 items leaves 4 items and selects index 3.
            If lintSelectedIndex > lvwCustomers.Items.Count - 1 Then lintSelectedIndex = lvwCustomers.Items.Count - 1
            lvwCustomers.Items.Item(lintSelectedIndex).Selected = True
            ' Scrolling to the end first and then back to the selected item brings it into view
            ' from below.
            lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
            lvwCustomers.EnsureVisible(lintSelectedIndex)
        Catch
            'Ignore error
        End Try
    End Sub

    Private Sub btnRemoveInact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveInact.Click

        Dim strNumber As String
        Dim cmd As SqlClient.SqlCommand
        Dim blnResult As Boolean
        Dim intCounter As Integer

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            For Each eachItem As ListViewItem In lvwCustomers.Items
                strNumber = eachItem.Text
                cmd = New SqlClient.SqlCommand("SELECT bitInactive FROM tblCustomers " & _
                "WHERE strCustName = @SQCustName", cn)
                cmd.Parameters.AddWithValue("@SQCustName", strNumber)
                ' CBool turns a missing row, where ExecuteScalar returns Nothing, into False, so
                ' customers not found in the table are kept.
                blnResult = CBool(cmd.ExecuteScalar)
                If blnResult = True Then
                    lvwCustomers.Items.Remove(eachItem)
                    intCounter += 1
                End If
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Ignore error
            End Try
        End Try

        ' This runs after the Try block as well, so after an error it still reports the count
        ' removed before the failure.
        System.Windows.Forms.MessageBox.Show("Removed " & intCounter & " inactive " & PL_NameCustomer & "s.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Friend Sub ValidateGridAddNewIfNeeded()
        Dim lintCounter As Integer
        For lintCounter = 1 To flxSales.Rows.Count - 1
            ' A row is complete only when both its code and its quantity are non-empty; the scan
            ' stops at the first incomplete row.
            If Len(CStr(flxSales.Item(lintCounter, 1))) = 0 Or Len(CStr(flxSales(lintCounter, 3))) = 0 Then
                'Check if all the previous columns have data in them
                Exit For
            End If
        Next
        ' The counter equals Rows.Count only if the loop finished without stopping, e.g. 3 rows
        ' (header plus 2 complete rows) gives 3, so a fourth row is added.
        If lintCounter = flxSales.Rows.Count Then
            'Add new row
            flxSales.Rows.Count += 1
            flxSales.ShowCell(flxSales.Rows.Count - 1, 0)
        End If
    End Sub

    Private Sub flxSales_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterDeleteRow
        ' Deleting a row can leave every remaining row complete, which would otherwise leave no
        ' empty row for new input.
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub flxSales_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub
    ''' <summary>
    ''' Function that handles after edit cell input on the sales cycle grid.
    ''' </summary>
    ''' <returns>Always returns False.</returns>
    ''' <remarks>This function also updates the item code, description, quantity, and selling price amount.</remarks>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer) As Boolean
        ' Clearing the search text here means a code left over from an earlier failed lookup is
        ' never reused.
        strAutoSearch = ""
        If Me.Tag = "Closing" Then Exit Function
        Try
            If Col = 1 Then
                'Code entered
                Dim strInvNumber As String = CStr(flxSales(Row, 1))
                flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' An empty code leaves the row blank, and only the spare-row check runs.
                If Len(strInvNumber) = 0 Then
                    ValidateGridAddNewIfNeeded()
                    Exit Function
                End If
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cmd As New SqlClient.SqlCommand
                    cmd.Connection = cn
                    ' The entered text may be a part number or either barcode; type 5 items are
                    ' excluded, and the price comes from the REGULAR price list. With SingleRow
                    ' only the first match is used.
                    cmd.CommandText = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg, tblInvPrice.decSelling, tblInv.strPartNumber " & _
                  "FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                  "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode OR tblInv.strBarCode2 = @SQBarCode) " & _
                  "AND (tblInv.intType <> 5) AND (tblInvPrice.strPricelist = @SQPricelist)"
                    cmd.Parameters.AddWithValue("@SQPart", strInvNumber).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQBarCode", strInvNumber).SqlDbType = SqlDbType.NVarChar
                    cmd.Parameters.AddWithValue("@SQPricelist", "REGULAR").SqlDbType = SqlDbType.NVarChar
                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                        If rdr.HasRows Then
                            rdr.Read()
                            ' The part number from the database is written back, so a scanned
                            ' barcode is replaced by the real part number.
                            flxSales(Row, 1) = CStr(rdr(5))
                            strInvNumber = CStr(rdr(5))
                            flxSales(Row, 2) = CStr(rdr(0))
                            flxSales(Row, 3) = 1D
                            flxSales(Row, 4) = CDec(rdr(4))
                            rdr.Close()
                        Else
                            rdr.Close()
                            ' With no match the row is cleared and the picker opens, seeded
                            ' through strAutoSearch with the text the user typed.
                            Beep()
                            flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                            flxSales.Select(Row, 1, True)

                            Dim e As C1.Win.C1FlexGrid.RowColEventArgs
                            e = New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            strAutoSearch = strInvNumber
                            flxSales_CellButtonClick(Nothing, e)
                            Exit Function
                        End If
                    End Using
                Catch ex As Exception
                    ' On a database error the row is emptied so it never keeps a code without a
                    ' description and price.
                    flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    flxSales.Select(Row, 1, True)
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    Exit Function
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                        'Ignore error
                    End Try
                End Try
            End If
            If Col = 2 Then
                ' Descriptions are cut to their first 500 characters; Mid is 1-based.
                If Len(CStr(flxSales(Row, 2))) > 500 Then
                    flxSales(Row, 2) = Mid(CStr(flxSales(Row, 2)), 1, 500)
                End If
            End If
            If Col = 3 Then
                'Quantity
                If CDec(flxSales(Row, 3)) = 0 Then
                    flxSales(Row, 3) = 1D
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                ' Math.Round on Decimal rounds half to even, so 2.345 becomes 2.34 while 2.355
                ' becomes 2.36.
                flxSales(Row, 3) = Math.Round(CDec(flxSales(Row, 3)), 2)
            End If
            If Col = 4 Then
                'Price
                If CDec(flxSales(Row, 4)) < 0 Then
                    ' A negative price is made positive, e.g. -12.50 becomes 12.50.
                    flxSales(Row, 4) = CDec(flxSales(Row, 4)) * -1
                End If
            End If
        Catch ex As Exception
            ' Any failure in the column handling, such as CDec on non-numeric text, clears the
            ' whole row and returns the cursor to its code cell.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
            flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxSales.Select(Row, 1, True)
        End Try
        ' Runs after every successful edit so that a newly completed row produces the spare row.
        Me.flxSales.AutoSizeRows()
        ValidateGridAddNewIfNeeded()
    End Function

    Private Sub flxSales_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeEdit
        ' Edits on the header row are left alone.
        If e.Row = 0 Then Exit Sub
        'Do not handle clicking on the item number column of the row which is empty
        If e.Col = 1 Then Exit Sub
        ' Description, quantity and price stay locked until the row has an item code.
        If Len(CStr(flxSales(e.Row, 1))) = 0 Then e.Cancel = True
    End Sub

    Private Sub flxSales_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxSales.KeyDown
        Try
            ' Enter in the code column of a data row commits the edit and opens the inventory
            ' picker for that cell.
            If flxSales.Selection.c1 = 1 And flxSales.Selection.ContainsRow(0) = False Then
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True
                    flxSales.FinishEditing(True)
                    Dim args As C1.Win.C1FlexGrid.RowColEventArgs
                    args = New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Selection.r1, flxSales.Selection.c1)
                    flxSales_CellButtonClick(Nothing, args)
                End If
            End If
        Catch
            'Ignore errors.  Probably beeping selecting the wrong column
        End Try
    End Sub

    Private Sub flxSales_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.CellButtonClick
        Try
            If e.Col = 1 Then
                ' strAutoSearch is handed to the picker's constructor and then cleared, so the
                ' seeded search applies to one opening only.
                Using SelForm As New frmInvPickerNew(frmInvPickerNew.InvTypeFind.ItemService, "", strAutoSearch, False, "REGULAR", "", False, False, "", False, "")
                strAutoSearch = ""
                SelForm.ShowList = True
                ' Cancelling the picker leaves the row as it was.
                If SelForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                PopulateResultsToGrid(e.Row, e.Col, SelForm)
                End Using
            ElseIf e.Col = 4 Then
                'Price Selection
                If Len(CStr(flxSales(e.Row, 1))) = 0 Then Exit Sub
                Using SelForm As New frmSalesPrice

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cmd As SqlClient.SqlCommand

                    ' Lists every price list price for the part with its start and finish dates,
                    ' highest price first.
                    cmd = New SqlClient.SqlCommand("SELECT tblInvPrice.strPricelist ,decSelling ,tblPriceListsByDate.dteStartDate ,tblPriceListsByDate.dteFinishDate " & _
                      "FROM tblInvPrice INNER JOIN tblPriceListsByDate ON tblPriceListsByDate.uidPriceBasedID = tblInvPrice.uidPriceBasedID " & _
                      "WHERE (strPartNumber = @SQPart) ORDER BY decSelling DESC", cn)
                    cmd.Parameters.AddWithValue("@SQPart", CStr(flxSales(e.Row, 1)))
                    Using dtr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        Do While dtr.Read
                            Dim lvwitem As ListViewItem
                            lvwitem = SelForm.lvwPrices.Items.Add(CStr(dtr(0)))
                            ' Prices are shown with four decimals and a thousands separator, e.g.
                            ' 1234.5 as "1,234.5000"; that text is parsed back with CDec after the
                            ' choice is made.
                            lvwitem.SubItems.Add(Format(CDec(dtr(1)), "#,##0.0000"))
                            lvwitem.SubItems.Add(Convert.ToDateTime(dtr(2)).ToString("dd-MMM-yy") & " - " & Convert.ToDateTime(dtr(3)).ToString("dd-MMM-yy"))
                        Loop
                        dtr.Close()
                    End Using

                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                        'ignore
                    End Try
                End Try

                If SelForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' The first selected entry's price text becomes the cell value.
                flxSales(e.Row, 4) = CDec(SelForm.lvwPrices.SelectedItems.Item(0).SubItems(1).Text)
                ' Running the price column handling applies the sign rule and the spare-row check
                ' to the chosen price.
                FlxAfterEdit(4, e.Row)
                End Using
            End If
        Catch ex As Exception
            ' Any error while picking clears the row being worked on.
            flxSales.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxSales.Select(e.Row, 1, True)
        Finally
            ' Runs on every exit path, including the early Exit Sub statements, so the spare row
            ' is always checked.
            ValidateGridAddNewIfNeeded()
        End Try
    End Sub
    ''' <summary>
    ''' The first picked item fills the clicked row. When several items are picked, each later item
    ''' goes into the last row, which is the spare row that FlxAfterEdit adds once the previous row
    ''' is complete. For example, picking three items on row 2 of a 3-row grid fills rows 2, 3 and
    ''' 4.
    ''' </summary>
    Private Sub PopulateResultsToGrid(ByVal Row As Integer, ByVal Col As Integer, ByVal Form As frmInvPickerNew)
        strAutoSearch = ""
        flxSales.FinishEditing(True)
        Dim lngCount As Decimal = 1
        Dim SelectedItemCount As Integer = Form.SelectedItems.Count
        For Each theItem As frmInvPickerNew.SelectedItem In Form.SelectedItems
            Me.flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            Me.flxSales.Item(Row, Col) = theItem.ItemCode
            Me.flxSales.Item(Row, 2) = theItem.ItemDescription
            ' The code lookup overwrites the description set above and sets the quantity to 1 and
            ' the price, so the picker's quantity is applied only after it.
            FlxAfterEdit(Col, Row)
            lngCount = theItem.Quantity
            ' A picked quantity of zero becomes 1, matching the rule FlxAfterEdit applies to typed
            ' quantities.
            If lngCount = 0 Then lngCount = 1
            Me.flxSales.Item(Row, 3) = lngCount
            FlxAfterEdit(3, Row)
            If SelectedItemCount > 1 Then
                Row = Me.flxSales.Rows.Count - 1
            End If
        Next
    End Sub
End Class
End Namespace
