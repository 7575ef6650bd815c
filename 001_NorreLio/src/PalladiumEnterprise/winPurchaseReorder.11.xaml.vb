' Handles part of the purchase reorder window: showing who recorded the document, switching grid
' cell editing on or off by whether the row has a part number, counting and managing attachments,
' and filtering the detail rows by vendor. Vendor filtering reads the grid's DataTable and
' Me.ItemsSource, passes them to a vendor-filter dialog, looks up each part's vendors in
' tblInvVend and tblVendors, and binds a rebuilt table back to the grid. The handlers share the
' connection cn and open it when needed. FlagAddRow is set while a row is added in code, so the
' focus handler skips its selection logic during that add.
Imports DevExpress.Xpf.Grid
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.ViewModels.AccountsPayable
Imports Palladium.Views.AccountsPayable
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class winPurchaseReorder
    Inherits System.Windows.Window

    Private Sub btnUserEntered_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnUserEntered.Click
        Try
            ' Reading user information needs a recorded document. The exception is thrown and
            ' caught here so the message goes through the same ErrorDialog as real failures, and
            ' Return stops before any query runs.
            If Not blnPosted Then
                Try
                    Throw New InvalidUserOperationException("Document must be recorded to read user information.")
                Catch ex As Exception
                    ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                    ErrorDialog.Show(ex, New Form, False)
                End Try
                Return
            End If

            ' Declared outside the query Try so it can be used after the connection is closed. It
            ' is assigned only when a row is read, because every failure path in the Catch returns
            ' first.
            Dim userEntered As frmUserEntered

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmTemp As New SqlCommand
                cmTemp.Connection = cn
                If TransactionType = PurchaseType.PurchaseInvoice Or
                    TransactionType = PurchaseType.PurchaseReturns Then
                    cmTemp.CommandText = "SELECT dteSystemDate,strUserName FROM tblReOrderDoc where strOrdDocID= @SQDocID"
                Else
                    cmTemp.CommandText = "SELECT dteSystemDate,strUserName FROM tblReOrderDoc where strOrdDocID = @SQDocID"
                End If

                cmTemp.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                Using rsRecTemp As SqlDataReader = cmTemp.ExecuteReader()
                    ' A missing document becomes a NoDataFoundException, so the Catch below
                    ' reports it instead of Read returning false.
                    If Not rsRecTemp.HasRows Then Throw New NoDataFoundException("User / Document not found.")
                    rsRecTemp.Read()
                    ' The ordinal indexes follow the SELECT column order: 0 is dteSystemDate and 1
                    ' is strUserName. Reordering the query columns would swap the name and the
                    ' date.
                    userEntered = New frmUserEntered(CStr(rsRecTemp(1)), CDate(rsRecTemp(0)))
                    rsRecTemp.Close()
                End Using

            Catch ex As Exception
                ErrorDialog.StartPosition = FormStartPosition.CenterScreen
                ErrorDialog.Show(ex, New Form, False)
                Return
            Finally
                Try
                    ' Runs whether or not the read succeeded. The empty Catch stops a failed close
                    ' from replacing the original error or skipping the dialog.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' Wraps this WPF window's handle in a WinForms NativeWindow so the WinForms dialog can
            ' take it as its owner. ReleaseHandle in the Finally detaches the wrapper without
            ' destroying the WPF window.
            Dim ownerWindow As New NativeWindow()
            ownerWindow.AssignHandle(New System.Windows.Interop.WindowInteropHelper(Me).Handle)
            Try
                userEntered.ShowDialog(ownerWindow)
            Finally
                ownerWindow.ReleaseHandle()
            End Try

        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub
    Private Sub tableView1_FocusedRowHandleChanged(sender As Object, e As FocusedRowHandleChangedEventArgs) Handles tableView1.FocusedRowHandleChanged
        Try
            ' FlagAddRow is true only while Image_MouseDown calls AddNewRow. That keeps the
            ' selection logic from running against the half-created row.
            If Not FlagAddRow Then
                dgDetails_SelectionChanged(sender, Nothing)
            End If
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub
    Private Sub tableView1_FocusedRowChanged(sender As Object, e As FocusedRowChangedEventArgs) Handles tableView1.FocusedRowChanged
        Try
            If dgDetails.VisibleRowCount > 0 Then
                ' Quantity, price, discount, vendor and tax columns are editable only when the
                ' focused row has a non-blank strPartNumber. The part number column itself is
                ' always made editable. For example, in a new empty row VendPrice is locked until
                ' a part number is entered. AllowEditing is set on the column, so the setting
                ' holds until focus moves again.
                If tableView1.FocusedColumn.FieldName = "PurchaseQty" Or
                    tableView1.FocusedColumn.FieldName = "VendPrice" Or
                    tableView1.FocusedColumn.FieldName = "VendDisc" Or
                    tableView1.FocusedColumn.FieldName = "strVendName" Or
                    tableView1.FocusedColumn.FieldName = "TaxCode" Or
                    tableView1.FocusedColumn.FieldName = "TaxRate" Then
                    If String.IsNullOrWhiteSpace((dgDetails.GetCellValue(
                                                 tableView1.FocusedRowHandle,
                                                 dgDetails.Columns("strPartNumber"))).ToString) Then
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
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub
    ''' <summary>
    ''' Asks the prGetDocumentCount stored procedure how many attachments belong to this document
    ''' number and shows the count in the label. For example, 3 shows "Attach Files (3)" and 0 shows
    ''' plain "Attach Files".
    ''' </summary>
    Private Function changeAttachFilelabel()
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim CountCommand As SqlCommand = New SqlCommand("prGetDocumentCount", cn)
        CountCommand.CommandType = CommandType.StoredProcedure
        CountCommand.Parameters.AddWithValue("strDocumentNumber", txtDocNumber.Text)
        Dim Count As Integer = 0
        Count = CountCommand.ExecuteScalar

        If Count = 0 Then
            lblAttchFile.Content = "Attach Files"
        Else
            lblAttchFile.Content = String.Format("Attach Files ({0})", Count)
        End If

    End Function
    ''' <summary>
    ''' The button and both menu items share this handler. The label is refreshed after the browser
    ''' closes so its count reflects any files added or removed there.
    ''' </summary>
    Private Sub btnAddAttache_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnAddAttache.Click, mnuAttachFile.Click, mnuViewAttachedItems.Click
        Try
            Dim Window As New frmFileBrowser() With {
                .TransactionType = frmFileBrowser.eTransactionTypes.APPurchaseReOrder,
                .TransactionID = txtDocNumber.Text
            }
            Window.ShowDialog()
            changeAttachFilelabel()
        Catch ex As Exception
            ErrorDialog.StartPosition = FormStartPosition.CenterScreen
            ErrorDialog.Show(ex, New Form, False)
        End Try
    End Sub

    Private Sub cmbLocation1_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbLocation1.SelectionChanged
        ' A new location empties the grid, so rows loaded for the previous location are not kept.
        dgDetails.ItemsSource = ""
    End Sub

    Private Sub Image_MouseDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Try
            ' If the grid holds no DataTable, for example after the location change sets it to "",
            ' this cast fails and the Catch at the end shows "Please Load Items".
            Dim TransactionsDetailsTable = CType(dgDetails.ItemsSource, DataTable)
            If TransactionsDetailsTable.Rows.Count > 0 Then

                ' Filtering goes ahead only when at least one grid row has a non-empty part
                ' number.
                If (TransactionsDetailsTable.Rows.OfType(Of DataRow)().Any(Function(x) x("strPartNumber") <> "")) Then
                    Dim ItemsSource As DataTable = Me.ItemsSource
                    ' Vendors is the comma-joined vendor names of the grid rows, with duplicates
                    ' kept. Parts is built from Me.ItemsSource, not from the grid table.
                    Dim Vendors As String = String.Join(",", TransactionsDetailsTable.Rows.OfType(Of DataRow)().[Select](Function(x) x("strVendName").ToString()))
                    Dim Parts As String = String.Join(",", ItemsSource.Rows.OfType(Of DataRow)().[Select](Function(x) x("strPartNumber").ToString()))

                    If String.IsNullOrWhiteSpace(Vendors) = False Then

                        ' Vendors already on the grid rows are both preselected and listed as
                        ' preferred. The non-preferred list comes from a per-part database lookup.
                        Dim filterVendorsViewModel As New PurchaseReorderFilterVendorsViewModel(Parts)
                        filterVendorsViewModel.DefaultSelectedVendors = Vendors
                        filterVendorsViewModel.PreferredVendors = Vendors
                        filterVendorsViewModel.NonPreferredVendors = Me.GetNonPreferredVendors()
                        Dim filterVendorsWindow As New PurchaseReorderFilterVendors(filterVendorsViewModel)

                        ' A False result from the dialog leaves the grid unchanged.
                        If Not filterVendorsWindow.ShowDialog() Then Return

                        ' This test uses the IsVendorSelected flag, but the matching in the passes
                        ' below only checks that a vendor name appears in VendorData.
                        If filterVendorsWindow._purchaseReorderFilterVendorsViewModel.VendorData.Where(Function(x) x.IsVendorSelected).Count() > 0 Then

                            ' Clone copies the schema only. The first pass keeps rows whose own
                            ' vendor appears in VendorData.
                            Dim DeletedCostAdjustedTable As DataTable = ItemsSource.Clone()
                            For Each row As DataRow In ItemsSource.Rows
                                If IsDBNull(row("strVendName")) = False Then
                                    If filterVendorsWindow._purchaseReorderFilterVendorsViewModel.VendorData.Any(Function(x) x.VendorName = row("strVendName")) Then
                                        DeletedCostAdjustedTable.Rows.Add(row.ItemArray)
                                    End If

                                End If
                            Next
                            ' The second pass runs one query per row to list every vendor of that
                            ' part. It adds the row if any of those vendors is in VendorData and
                            ' the part is not already in the table. For example, a row for part P
                            ' with vendor X is skipped by the first pass when VendorData holds
                            ' only Y, but it is added here if tblInvVend lists Y for P.
                            For Each row As DataRow In ItemsSource.Rows
                                Dim cmTemporary As New SqlCommand("SELECT tblVendors.strVendName, tblVendors.strVendDesc, strItemCode, strItemDesc, intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred, lngID FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = @SQPart ORDER BY tblInvVend.strVendName", cn)
                                cmTemporary.Parameters.AddWithValue("@SQPart", row("strPartNumber"))
                                Dim daTemp As New SqlDataAdapter(cmTemporary)
                                Dim dtTemp As New DataTable
                                daTemp.Fill(dtTemp)
                                daTemp.Dispose()
                                For Each rowNow As DataRow In dtTemp.Rows
                                    If filterVendorsWindow._purchaseReorderFilterVendorsViewModel.VendorData.Any(Function(x) x.VendorName = rowNow("strVendName")) Then
                                        If DeletedCostAdjustedTable.Rows.OfType(Of DataRow)().Any(Function(x) x("strPartNumber") = row("strPartNumber")) = False Then
                                            DeletedCostAdjustedTable.Rows.Add(row.ItemArray)
                                        End If
                                    End If

                                Next

                            Next
                            ' The third pass adds rows with a null or blank vendor, so the user
                            ' can still assign a vendor to them.
                            For Each row As DataRow In ItemsSource.Rows
                                If IsDBNull(row("strVendName")) _
                                    OrElse String.IsNullOrWhiteSpace(CType(row("strVendName"), String)) Then
                                    DeletedCostAdjustedTable.Rows.Add(row.ItemArray)
                                End If
                            Next

                            ' Setting the source to "" first makes the grid drop its old binding
                            ' before the new table is bound.
                            dgDetails.ItemsSource = ""
                            dgDetails.ItemsSource = DeletedCostAdjustedTable
                        Else
                            ' With no vendor selected, only rows whose vendor is DBNull are kept;
                            ' unlike the third pass above, blank strings are dropped. Then an
                            ' empty row is appended with FlagAddRow raised around the call.
                            Dim DeletedCostAdjustedTable As DataTable = ItemsSource.Clone()
                            For Each row As DataRow In ItemsSource.Rows
                                If IsDBNull(row("strVendName")) Then
                                    DeletedCostAdjustedTable.Rows.Add(row.ItemArray)
                                End If
                            Next
                            dgDetails.ItemsSource = ""
                            dgDetails.ItemsSource = DeletedCostAdjustedTable
                            FlagAddRow = True
                            tableView1.AddNewRow()
                            FlagAddRow = False
                        End If

                    Else

                        MessageBox.Show("Items Does Not Have a Item Vendor.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    End If
                Else
                    MessageBox.Show("Please Load Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                MessageBox.Show("Please Load Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        Catch ex As Exception
            ' Any exception in this handler, including the cast of a non-DataTable source, ends
            ' with this same warning.
            MessageBox.Show("Please Load Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' For each grid row, queries all vendors of that part and collects those whose bitPreferred is
    ''' false. Names repeat across parts: two parts sharing non-preferred vendor V give "V,V". An
    ''' empty grid table returns an empty string. Fill opens cn itself if it is closed and closes it
    ''' again afterwards.
    ''' </summary>
    Private Function GetNonPreferredVendors() As String
        Dim vendorNames As New List(Of String)
        Dim tmpDtls As DataTable = dgDetails.ItemsSource
        For Each drTmp As DataRow In tmpDtls.Rows
            Dim cmTemporary As New SqlCommand("SELECT tblVendors.strVendName, tblVendors.strVendDesc, strItemCode, strItemDesc, intWarrantyDays, decPrice, decLocalPrice, decDiscPerc, decLandedCostFactor, bitPreferred, lngID FROM tblInvVend INNER JOIN tblVendors ON tblInvVend.strVendName = tblVendors.strVendName WHERE strPartNumber = @SQPart ORDER BY tblInvVend.strVendName", cn)
            cmTemporary.Parameters.AddWithValue("@SQPart", drTmp("strPartNumber"))
            Dim daTemp As New SqlDataAdapter(cmTemporary)
            Dim dtTemp As New DataTable
            daTemp.Fill(dtTemp)
            daTemp.Dispose()
            For Each rowNow As DataRow In dtTemp.Rows
                If CType(rowNow("bitPreferred"), Boolean) = False Then
                    vendorNames.Add(CType(rowNow("strVendName"), String))
                End If
            Next
        Next

        Return String.Join(",", vendorNames)
    End Function
End Class
End Namespace
