' Shows the lines of one imported bank statement from tblBankManagerImports in the grid gcPreview
' and lets the user correct, split, delete and re-map them. LoadGrid bulk-writes the imported
' DataTable. SetItemSourcesFromID stores the import key in lngImportID and rebinds the grid; the
' deletes, splits, updates and reloads all key on that value, so it must run first. Cell edits
' pass from TableView_HiddenEditor through FlxAfterEdit to the account and tax lookups before the
' row is written back. Handlers open the shared connection cn on demand, group multi-statement
' changes in one transaction, and close cn afterwards.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise
Imports System.Windows
Imports System.Windows.Input
Imports Palladium.DAL
Imports System.ComponentModel
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Tax
Imports System.Windows.Controls

Namespace NorreLio.PalladiumEnterprise
    ''' <summary>
    ''' Serves as the content of the WinForms form frmBankManagerStatementPreview. Error dialogs and
    ''' pickers use that form as owner, and btnOK and btnCancel set its DialogResult.
    ''' </summary>
    Public Class ucBankManagerStatementPreview
        ''' <summary>
        ''' Created anew with the current connection string on each SetItemSourcesFromID call; only
        ''' that method uses it here.
        ''' </summary>
        Dim dalPreview As Global.Palladium.DAL.DAL
        Dim lstDocTypes As New List(Of String)
        Dim lstAccTypes As New List(Of String)
        ''' <summary>
        ''' Key of the import being previewed. It is zero until SetItemSourcesFromID sets it, and it
        ''' scopes every delete, split, update and reload in this class.
        ''' </summary>
        Dim lngImportID As Long = 0

        Private Sub New_Executed(sender As Object, e As Windows.Input.ExecutedRoutedEventArgs)

        End Sub
        Private Sub Open_Executed(sender As Object, e As Windows.Input.ExecutedRoutedEventArgs)

        End Sub
        ''' <summary>
        ''' Appends every row of dtImportedTable to tblBankManagerImports with SqlBulkCopy over its
        ''' own connection. The source table must contain every source column named in the mappings,
        ''' including the constant columns BlankString, NULL and Zero, or WriteToServer throws.
        ''' isCustomLayout decides whether account type, customer, vendor, GL number and tax code
        ''' come from the file or from those constant columns. The grid is not refreshed here;
        ''' SetItemSourcesFromID does that.
        ''' </summary>
        Public Sub LoadGrid(dtImportedTable As DataTable, isCustomLayout As Boolean)
            'This sub is the WPF Version
            Using connection As SqlConnection = New SqlConnection(Settings.mSysVariables.PL_CurrentConnectionString)
                If connection.State <> ConnectionState.Open Then connection.Open()
                ' The Using blocks dispose the bulk copy and its connection even when
                ' WriteToServer throws.
                Using bulkCopy As SqlBulkCopy = New SqlBulkCopy(connection)
                    '"lngImportedID" is SQL column, "lngBMINumber" is csv column
                    bulkCopy.ColumnMappings.Add("lngBMINumber", "lngImportedID")
                    bulkCopy.ColumnMappings.Add("User", "strUserName")
                    bulkCopy.ColumnMappings.Add("ID", "lngId")
                    bulkCopy.ColumnMappings.Add("Date", "dteDate")
                    bulkCopy.ColumnMappings.Add("Name", "strStatementDescription")
                    bulkCopy.ColumnMappings.Add("DocType", "strDocumentType")
                    ' Custom layouts carry their own account and tax columns. The standard layout
                    ' fills them from blank or null filler columns, so one NULL source column
                    ' feeds three destinations.
                    If isCustomLayout Then
                        bulkCopy.ColumnMappings.Add("AccType", "strAccountType")
                        bulkCopy.ColumnMappings.Add("Customer", "strCustName")
                        bulkCopy.ColumnMappings.Add("Vendor", "strVendName")
                        bulkCopy.ColumnMappings.Add("GLNumber", "intGLNumber")
                        bulkCopy.ColumnMappings.Add("TaxCode", "strTaxCode")
                    Else
                        bulkCopy.ColumnMappings.Add("BlankString", "strAccountType")
                        bulkCopy.ColumnMappings.Add("NULL", "strCustName")
                        bulkCopy.ColumnMappings.Add("NULL", "strVendName")
                        bulkCopy.ColumnMappings.Add("NULL", "intGLNumber")
                        bulkCopy.ColumnMappings.Add("BlankString", "strTaxCode")
                    End If


                    ' These destinations are filled the same way for both layouts. lngGroupId
                    ' starts at zero, the same value a split writes when grouping is off.
                    bulkCopy.ColumnMappings.Add("BlankString", "strComment")
                    bulkCopy.ColumnMappings.Add("Amount", "decAmount")
                    bulkCopy.ColumnMappings.Add("BlankString", "strMappingName")
                    bulkCopy.ColumnMappings.Add("Zero", "lngGroupId")
                    bulkCopy.ColumnMappings.Add("YodleeReference", "YodleeReference")
                    bulkCopy.ColumnMappings.Add("Reference", "strReference")
                    bulkCopy.DestinationTableName = "tblBankManagerImports"
                    ' The timeout is in seconds, so one WriteToServer call may run for up to
                    ' fifteen minutes before it fails.
                    bulkCopy.BulkCopyTimeout = 900

                    bulkCopy.WriteToServer(dtImportedTable)
                End Using
            End Using
            If cn.State <> ConnectionState.Closed Then cn.Close()

        End Sub
        ''' <summary>
        ''' Reloads the grid for one import. It keeps the key for the later handlers, fetches the
        ''' rows through the prBMPreview_Select procedure with the customer and vendor type names,
        ''' and binds the returned BindingList to gcPreview. Each handler that changes rows in SQL
        ''' calls this afterwards, so grid contents are replaced by what the table holds.
        ''' </summary>
        Public Sub SetItemSourcesFromID(lngID As Long)
            lngImportID = lngID
            dalPreview = New Global.Palladium.DAL.DAL(Settings.mSysVariables.PL_CurrentConnectionString)
            Dim blDet As New BindingList(Of BMSetup)
            blDet = dalPreview.BMSetup_Select(lngID, "prBMPreview_Select", PL_NameCustomer, PL_NameVendors)
            gcPreview.ItemsSource = blDet
        End Sub

        ''' <summary>
        ''' Returns strIfNull when strValue is DBNull and strValue otherwise. For example,
        ''' NR(DBNull.Value, "-") gives "-" and NR("ABC") gives "ABC". Parameters and result are
        ''' late bound, and any exception leaves the empty-string default.
        ''' </summary>
        Function NR(ByVal strValue, Optional ByVal strIfNull = "")
            Dim Ret = ""
            Try
                Ret = IIf(IsDBNull(strValue), strIfNull, strValue)
            Catch
            End Try
            Return Ret
        End Function

        Private Sub PART_Editor_DefaultButtonClick(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            MsgBox("Part Button Clicked!")
        End Sub
        ''' <summary>
        ''' Runs after a cell editor closes. It reads the edited cell as text; a Nothing or
        ''' non-convertible value leaves the text empty. Only the TaxCode and AccountName columns
        ''' are validated or resolved, and other columns pass through untouched. The lookups write
        ''' to the focused row, so Row must be the focused row's handle, as TableView_HiddenEditor
        ''' supplies.
        ''' </summary>
        Friend Function FlxAfterEdit(Col As String, Row As Integer) As Boolean
            Dim strValue As String = ""
#Disable Warning BC42016 ' Conversion from 'Object' to 'String' may be null.
            Try
                If Not IsNothing(gcPreview.GetCellValue(Row, Col)) Then
                    strValue = gcPreview.GetCellValue(Row, Col)
                End If

            Catch ex As Exception
            End Try
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' may be null.
            ' The field name is lower-cased before matching, so "TaxCode" and "taxcode" both
            ' match.
            Select Case Col.ToLower

                Case "taxcode"

                    ' Non-empty text is checked against the tax codes and passed as the code to
                    ' accept without a picker. Empty text just clears the cell.
                    If strValue <> "" Then
                        TaxCodeButtonClick(False, strValue)

                    Else
                        gcPreview.SetFocusedRowCellValue("TaxCode", "")
                    End If

                Case "accountname"
                    ' Typed text drives a database lookup. Clearing the name also clears its
                    ' description, so the two cells stay consistent.
                    If strValue <> "" Then
                        AccountNameButtonClick(False)

                    Else
                        gcPreview.SetFocusedRowCellValue("AccountName", "")
                        gcPreview.SetFocusedRowCellValue("AccountDescription", "")
                    End If
            End Select

        End Function

        Private Sub TableView_OnShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs)
        End Sub

        ''' <summary>
        ''' Deletes every selected grid row from tblBankManagerImports in one transaction, matching
        ''' on the import key and the row's ID. The rows leave the bound list only after Commit, so
        ''' a failure part-way rolls back and leaves both the database and the grid unchanged.
        ''' </summary>
        Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            Dim bmRow As BMSetup = gcPreview.CurrentItem
            Dim BD As BindingList(Of BMSetup) = gcPreview.ItemsSource
            Dim lstDeleted As New List(Of BMSetup)


            Dim strDeleteCommand As String
            Dim sqlTrans As System.Data.SqlClient.SqlTransaction = Nothing

            If cn.State <> ConnectionState.Open Then cn.Open()

            'Run delete code
            Try
                sqlTrans = cn.BeginTransaction
                strDeleteCommand = "DELETE FROM [tblBankManagerImports] WHERE [lngImportedID] = @SQlngImportedID  AND [lngId] =  @SQlngId"
                Dim sqlComDelete As New SqlCommand(strDeleteCommand, cn, sqlTrans)
                ' Row handles are walked from last to first. Each handle is resolved to its
                ' BMSetup before its delete runs, and the same command is reused with fresh
                ' parameters.
                For Each item In gcPreview.GetSelectedRowHandles.Reverse
                    Dim row As BMSetup = gcPreview.GetRow(item)

                    sqlComDelete.Parameters.Clear()
                    sqlComDelete.Parameters.AddWithValue("@SQlngImportedID", lngImportID)
                    sqlComDelete.Parameters.AddWithValue("@SQlngId", row.ID)
                    sqlComDelete.ExecuteNonQuery()
                    lstDeleted.Add(row)

                Next
                sqlTrans.Commit()
                For Each delRow As BMSetup In lstDeleted
                    BD.Remove(delRow)
                Next

            Catch ex As Exception
                ' Rollback undoes any deletes this loop already ran.
                sqlTrans.Rollback()
                mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
            Finally
                Try
                    ' Errors while closing are swallowed so they never replace the outcome above.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try

            Try
                ' The row that was current when the menu opened is removed again only if it was
                ' among those deleted. Removing an item that is no longer in the list has no
                ' effect.
                If lstDeleted.Contains(bmRow) Then BD.Remove(bmRow)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Opens the mapping editor prefilled from the focused row and reloads the grid when the
        ''' dialog returns OK.
        ''' </summary>
        Private Sub mnuEditMappings_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            Try
                ' ToString on a Nothing cell throws. The inner Try covers only MappingName, and
                ' Convert.ToString turns a Nothing comment, type, account or tax code into an
                ' empty string.
                Dim strMapText As String = gcPreview.GetFocusedRowCellValue("StatementDescription").ToString
                Try
                    ' A non-empty MappingName wins over the description. With MappingName "Rent"
                    ' the text becomes "Rent"; with "" it stays the statement description.
                    strMapText = IIf(gcPreview.GetFocusedRowCellValue("MappingName").ToString.Length = 0, strMapText, gcPreview.GetFocusedRowCellValue("MappingName").ToString)
                Catch
                End Try
                Dim strComment As String = Convert.ToString(gcPreview.GetFocusedRowCellValue("Comment"))
                Dim strAccType As String = Convert.ToString(gcPreview.GetFocusedRowCellValue("AccountType"))
                Dim strDocType As String = Convert.ToString(gcPreview.GetFocusedRowCellValue("DocumentType"))
                Dim strAccName As String = Convert.ToString(gcPreview.GetFocusedRowCellValue("AccountName"))
                Dim strTaxCode As String = Convert.ToString(gcPreview.GetFocusedRowCellValue("TaxCode"))
                ' New mappings start at priority 1.
                Dim pPriority As Integer = 1


                ' Load(True) runs before any field is set, and blnIsLoading stays True for the
                ' whole prefill until it is reset at the end.
                frmBankManagerMapping.UcBankManagerMapping1.blnIsLoading = True
                frmBankManagerMapping.UcBankManagerMapping1.Load(True)
                frmBankManagerMapping.UcBankManagerMapping1.txtMappingName.Text = strMapText
                frmBankManagerMapping.UcBankManagerMapping1.txtComment.Text = strComment
                frmBankManagerMapping.UcBankManagerMapping1.cboAccountTypes.SelectedItem = (strAccType)
                frmBankManagerMapping.UcBankManagerMapping1.cboDocumentTypes.SelectedItem = (strDocType)
                frmBankManagerMapping.UcBankManagerMapping1.txtAccountName.Text = strAccName
                ' Descriptions are cleared first, and the lookups below refill them only when an
                ' account name or tax code is present.
                frmBankManagerMapping.UcBankManagerMapping1.txtAccountDesc.Text = ""
                If strAccName <> "" Then frmBankManagerMapping.UcBankManagerMapping1.AccountNameButtonClick(False)
                frmBankManagerMapping.UcBankManagerMapping1.txtTaxDesc.Text = ""
                frmBankManagerMapping.UcBankManagerMapping1.txtTaxCode.Text = strTaxCode
                If strTaxCode <> "" Then frmBankManagerMapping.UcBankManagerMapping1.TaxCodeButtonClick(False)
                frmBankManagerMapping.UcBankManagerMapping1.txtPriority.Text = pPriority
                frmBankManagerMapping.UcBankManagerMapping1.blnIsLoading = False


                ' Only an OK result reloads the grid from the import.
                If frmBankManagerMapping.ShowDialog = DialogResult.OK Then
                    SetItemSourcesFromID(lngImportID)

                End If

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
            End Try

        End Sub

        ''' <summary>
        ''' Opens the mapping list and reloads the grid after it closes, whatever the dialog result.
        ''' </summary>
        Private Sub mnuMappings_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            frmBankManagerMappings.ShowDialog()
            SetItemSourcesFromID(lngImportID)
        End Sub

        ''' <summary>
        ''' Replaces the current row with the lines entered in the split dialog. In one transaction
        ''' it deletes the original row and inserts one row per usable split line, keeping the
        ''' original date and statement description. It then reloads the grid whether or not the
        ''' transaction committed.
        ''' </summary>
        Private Sub mnuSplit_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            If frmBankManagerSplit.ShowDialog = DialogResult.OK Then
                'Split transactions code start
                Dim bmiItem As BMSetup
                Dim sqlTrans As System.Data.SqlClient.SqlTransaction = Nothing


                If cn.State <> ConnectionState.Open Then cn.Open()

                Try
                    sqlTrans = cn.BeginTransaction
                    Dim intID As Integer = 0
                    Dim dteCurrentDate As DateTime = Date.Now
                    Dim dteDate As Date = dteCurrentDate.Date
                    Dim strStatementDescription As String = ""
                    Dim lngGroupId As Integer = 0
                    bmiItem = gcPreview.CurrentItem
                    Dim bmList As BindingList(Of BMSetup) = gcPreview.ItemsSource
                    dteDate = (bmiItem.Date)
                    strStatementDescription = bmiItem.StatementDescription

                    ' The highest ID is read before the original row is removed, so new IDs
                    ' continue after it. With IDs 1 to 5 and row 3 split into two lines, the new
                    ' rows get IDs 6 and 7 and ID 3 disappears.
                    Dim bmiNewItem As BMSetup = (From item In bmList
                                                 Order By item.ID Descending
                                                 Select item).First
                    intID = bmiNewItem.ID

                    Dim strDeleteCommand As String

                    strDeleteCommand = "DELETE FROM [tblBankManagerImports] WHERE lngId = @SQlngID and lngImportedID = @SQlngImportedID "
                    Dim sqlComDelete As New System.Data.SqlClient.SqlCommand(strDeleteCommand, cn, sqlTrans)

                    sqlComDelete.Parameters.AddWithValue("@SQlngImportedID", lngImportID)
                    sqlComDelete.Parameters.AddWithValue("@SQlngId", bmiItem.ID)

                    sqlComDelete.ExecuteNonQuery()
                    ' The original row leaves the bound list at once. If the transaction later
                    ' rolls back, the reload at the end brings it back.
                    bmList.Remove(bmiItem)

                    ' With grouping on, all lines of this split share one new group number, one
                    ' above the highest left in the list; a highest of 4 gives 5. An empty list
                    ' makes First throw, so the group starts at 1. With grouping off every new row
                    ' gets group 0.
                    If frmBankManagerSplit.UcBankManagerSplit1.chkGroupTransactions.IsChecked = True Then
                        Try
                            lngGroupId = (From item In bmList
                                          Order By item.GroupId Descending
                                          Select item).First.GroupId + 1

                        Catch
                            lngGroupId = 1
                        End Try
                    End If

                    Dim NewBM As BindingList(Of BMSetup) = frmBankManagerSplit.UcBankManagerSplit1.gcSplitting.ItemsSource

                    For Each item In NewBM
                        ' Lines without an account name, or with a zero amount, are skipped and
                        ' use up no ID.
                        If (Not IsNothing(item.AccountName)) AndAlso item.AccountName.Length <> 0 AndAlso item.Amount <> 0 Then
                            intID = intID + 1
                            item.ID = intID
                            ' The amount's sign sets the document type: 120 becomes a Receipt and
                            ' -120 a Payment. Zero never reaches this point.
                            If item.Amount > 0 Then
                                item.DocumentType = "Receipt"
                            Else
                                item.DocumentType = "Payment"
                            End If

                            ' Total mirrors Amount on the split item.
                            item.Total = item.Amount


                            strDeleteCommand = "INSERT INTO [tblBankManagerImports] ([lngImportedID] ,[strUserName] ,[lngId] ,[dteDate] ,[strStatementDescription] ,[strDocumentType] ,[strAccountType] ,[strCustName] ,[strVendName] ,[intGLNumber] ,[strComment] ,[strTaxCode] ,[decAmount] ,[strMappingName] ,[lngGroupId]) VALUES (@SQlngImportedID ,@SQstrUserName ,@SQlngId ,@SQdteDate ,@SQstrStatementDescription ,@SQstrDocumentType ,@SQstrAccountType ,@SQstrCustName ,@SQstrVendName ,@SQintGLNumber ,@SQstrComment ,@SQstrTaxCode ,@SQdecAmount ,@SQstrMappingName ,@SQlngGroupId) "

                            Dim sqlComInsert As New System.Data.SqlClient.SqlCommand(strDeleteCommand, cn, sqlTrans)

                            sqlComInsert.Parameters.AddWithValue("@SQlngImportedID", lngImportID)
                            sqlComInsert.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                            sqlComInsert.Parameters.AddWithValue("@SQlngId", item.ID)
                            sqlComInsert.Parameters.AddWithValue("@SQdteDate", dteDate)
                            sqlComInsert.Parameters.AddWithValue("@SQstrStatementDescription", strStatementDescription)
                            sqlComInsert.Parameters.AddWithValue("@SQstrDocumentType", item.DocumentType)
                            sqlComInsert.Parameters.AddWithValue("@SQstrAccountType", item.AccountType)

                            ' The account name goes into exactly one of the customer, vendor or GL
                            ' columns, chosen by account type; General Ledger and Bank Transfer
                            ' both use the GL column. Any other type adds none of these three
                            ' parameters, so ExecuteNonQuery fails and the whole split rolls back.
                            Select Case (item.AccountType)
                                Case PL_NameCustomer
                                    sqlComInsert.Parameters.AddWithValue("@SQstrCustName", item.AccountName)
                                    sqlComInsert.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                                    sqlComInsert.Parameters.AddWithValue("@SQintGLNumber", DBNull.Value)

                                Case PL_NameVendors
                                    sqlComInsert.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                                    sqlComInsert.Parameters.AddWithValue("@SQstrVendName", item.AccountName)
                                    sqlComInsert.Parameters.AddWithValue("@SQintGLNumber", DBNull.Value)

                                Case "General Ledger"
                                    sqlComInsert.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                                    sqlComInsert.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                                    sqlComInsert.Parameters.AddWithValue("@SQintGLNumber", item.AccountName)

                                Case "Bank Transfer"
                                    sqlComInsert.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                                    sqlComInsert.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                                    sqlComInsert.Parameters.AddWithValue("@SQintGLNumber", item.AccountName)
                            End Select
                            If IsNothing(item.Comment) Then
                                sqlComInsert.Parameters.AddWithValue("@SQstrComment", "")
                            Else
                                sqlComInsert.Parameters.AddWithValue("@SQstrComment", item.Comment)
                            End If
                            ' Split rows start with no tax code and no mapping name.
                            sqlComInsert.Parameters.AddWithValue("@SQstrTaxCode", "")
                            sqlComInsert.Parameters.AddWithValue("@SQdecAmount", item.Amount)
                            sqlComInsert.Parameters.AddWithValue("@SQstrMappingName", "")

                            sqlComInsert.Parameters.AddWithValue("@SQlngGroupId", lngGroupId)
                            sqlComInsert.ExecuteNonQuery()
                        End If
                    Next

                    sqlTrans.Commit()

                Catch ex As Exception
                    ' The check covers a failure before BeginTransaction returned, when sqlTrans
                    ' is still Nothing.
                    If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
                    mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
                End Try
                ' Runs after either a commit or a rollback, so the grid shows what the table
                ' holds.
                SetItemSourcesFromID(lngImportID)
                'Split transactions code end

            End If
            ' Runs even when the split dialog was cancelled. It closes cn and the bank chooser
            ' form and swallows any error from either.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()

                frmBankManagerChooseBank.Close()
            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Saves the current row after any cell editor closes. FlxAfterEdit runs first, so the
        ''' account and tax lookups have already rewritten the row before its values are read. The
        ''' UPDATE then rewrites every editable column of that row inside a transaction.
        ''' </summary>
        Private Sub TableView_HiddenEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs)
            FlxAfterEdit(e.Column.FieldName, e.RowHandle)
            Dim sqlTrans As System.Data.SqlClient.SqlTransaction = Nothing

            Try
                Dim bmiItem As BMSetup = gcPreview.CurrentItem
                ' With no current item there is nothing to save, and this exit comes before cn is
                ' opened.
                If IsNothing(bmiItem) Then Exit Sub
                If cn.State <> ConnectionState.Open Then cn.Open()
                sqlTrans = cn.BeginTransaction
                Dim strUpdateCommand As String = "UPDATE [tblBankManagerImports]  SET [strUserName] = @SQstrUserName ,[dteDate] = @SQdteDate ,[strStatementDescription] = @SQstrStatementDescription ,[strDocumentType] = @SQstrDocumentType ,[strAccountType] = @SQstrAccountType ,[strCustName] = @SQstrCustName ,[strVendName] = @SQstrVendName ,[intGLNumber] = @SQintGLNumber ,[strComment] = @SQstrComment ,[strTaxCode] = @SQstrTaxCode ,[decAmount] = @SQdecAmount ,[strMappingName] = @SQstrMappingName ,[lngGroupId] = @SQlngGroupId WHERE [lngImportedID] = @SQlngImportedID  AND [lngId] = @SQlngId "
                Dim sqlCommandUpdate As New System.Data.SqlClient.SqlCommand(strUpdateCommand, cn, sqlTrans)

                sqlCommandUpdate.Parameters.AddWithValue("@SQlngImportedID", lngImportID)
                sqlCommandUpdate.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                sqlCommandUpdate.Parameters.AddWithValue("@SQlngId", bmiItem.ID)
                sqlCommandUpdate.Parameters.AddWithValue("@SQdteDate", bmiItem.Date)
                ' An empty or Nothing description is stored as an empty string.
                sqlCommandUpdate.Parameters.AddWithValue("@SQstrStatementDescription", IIf(String.IsNullOrEmpty(bmiItem.StatementDescription), "", bmiItem.StatementDescription))
                sqlCommandUpdate.Parameters.AddWithValue("@SQstrDocumentType", bmiItem.DocumentType)
                ' An account type that is only whitespace is stored as an empty string.
                sqlCommandUpdate.Parameters.AddWithValue("@SQstrAccountType", IIf(bmiItem.AccountType.Trim.Length > 0, bmiItem.AccountType, ""))
                ' As in the split insert, the account name lands in the customer, vendor or GL
                ' column by type. A blank name becomes NULL, and an unknown type writes NULL to
                ' all three.
                Select Case (bmiItem.AccountType)
                    Case PL_NameCustomer
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrCustName", IIf(bmiItem.AccountName.Trim.Length > 0, bmiItem.AccountName, DBNull.Value))
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQintGLNumber", DBNull.Value)
                    Case PL_NameVendors
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrVendName", IIf(bmiItem.AccountName.Trim.Length > 0, bmiItem.AccountName, DBNull.Value))
                        sqlCommandUpdate.Parameters.AddWithValue("@SQintGLNumber", DBNull.Value)
                    Case "General Ledger"
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQintGLNumber", IIf(bmiItem.AccountName.Trim.Length > 0, bmiItem.AccountName, DBNull.Value))

                    Case "Bank Transfer"
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQintGLNumber", IIf(bmiItem.AccountName.Trim.Length > 0, bmiItem.AccountName, DBNull.Value))

                    Case Else
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrCustName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQstrVendName", DBNull.Value)
                        sqlCommandUpdate.Parameters.AddWithValue("@SQintGLNumber", DBNull.Value)

                End Select

                sqlCommandUpdate.Parameters.AddWithValue("@SQstrComment", IIf(String.IsNullOrEmpty(bmiItem.Comment), "", bmiItem.Comment))
                sqlCommandUpdate.Parameters.AddWithValue("@SQstrTaxCode", bmiItem.TaxCode)
                ' decAmount is written from Total, not Amount.
                sqlCommandUpdate.Parameters.AddWithValue("@SQdecAmount", bmiItem.Total)
                ' Any edit clears the row's mapping name in the table.
                sqlCommandUpdate.Parameters.AddWithValue("@SQstrMappingName", "")
                sqlCommandUpdate.Parameters.AddWithValue("@SQlngGroupId", bmiItem.GroupId)

                sqlCommandUpdate.ExecuteNonQuery()
                sqlTrans.Commit()
            Catch ex As Exception
                sqlTrans.Rollback()
                mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
            End Try
            ' As in the split handler, cn and the bank chooser form are closed after the save
            ' attempt and errors are ignored.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()

                frmBankManagerChooseBank.Close()
            Catch ex As Exception

            End Try
        End Sub

        Private Sub TableView_ValidateRow(sender As Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs)
        End Sub
        ''' <summary>
        ''' Resolves the focused row's account name for its account type. From an edit
        ''' (blnFromButtonClick False) the typed text is looked up, and a match fills the name and
        ''' description without a dialog. From the button, or when nothing matches or the GL text
        ''' cannot be parsed, the matching picker opens instead. Errors, including a missing account
        ''' type, close cn and show the error dialog. Grid updates are batched between
        ''' BeginDataUpdate and EndDataUpdate.
        ''' </summary>
        Sub AccountNameButtonClick(Optional blnFromButtonClick As Boolean = False)

            gcPreview.BeginDataUpdate()
            Dim intDeptNum As Integer = 0
#Disable Warning BC42016 ' Conversion from 'String' to 'Integer' may be null.
            Dim intGLNumber As Integer
#Enable Warning BC42016 ' Conversion from 'String' to 'Integer' may be null.
            Dim strGLNum As String = ""

            Try
                If gcPreview.GetFocusedRowCellDisplayText("AccountType") = "" Then Throw New Settings.InvalidUserOperationException("Please select an account type to continue!")
                Dim strCustomer As String = gcPreview.GetFocusedRowCellDisplayText("AccountName")

                If blnFromButtonClick = True Then
                    ' A button click drops the typed text, so the pickers open with an empty
                    ' search.
                    strCustomer = ""
                End If
                ' The old name is cleared up front. If the lookup finds nothing and the picker is
                ' cancelled, the cell stays empty.
                gcPreview.SetFocusedRowCellValue("AccountName", "")

                Dim sqlQuery As String = ""
                Dim dteDate As Date = Date.Now()

                Try
                    ' The row's date chooses between this year's and last year's account tables
                    ' below. Text that does not convert falls back to today.
                    dteDate = gcPreview.GetFocusedRowCellDisplayText("Date")
                Catch ex As Exception
                    Try
                        dteDate = Date.Now().Date
                    Catch ex0 As Exception
                    End Try
                End Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim sqlTextCommand As New SqlCommand
                Select Case gcPreview.GetFocusedRowCellDisplayText("AccountType")
                    Case PL_NameCustomer
                        ' Customers and vendors match on either their code or their description,
                        ' and the first row read is used.
                        sqlQuery = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName = @strText OR strCustDesc = @strText"
                        sqlTextCommand.Parameters.AddWithValue("@strText", strCustomer)

                    Case PL_NameVendors
                        sqlQuery = "SELECT strVendName, strVendDesc FROM tblVendors WHERE strVendName = @strText OR strVendDesc = @strText"
                        sqlTextCommand.Parameters.AddWithValue("@strText", strCustomer)

                    Case "General Ledger"
#Disable Warning BC42016 ' Conversion from 'String' to 'Integer' may be null.

                        Try
                            ' The typed text is parsed into an account number; when it contains a
                            ' dash, only the part before the dash is kept as the integer. The
                            ' department number is read only when departments are enabled. Any
                            ' failure here skips the query and jumps to the picker.
                            strGLNum = Settings.mSysFunctions.GetAccountNumber(strCustomer)
                            If strGLNum.Contains("-") Then
                                intGLNumber = strGLNum.Split("-")(0)
                            Else
                                intGLNumber = strGLNum
                            End If
                            If PL_DepartmentsEnabled = True Then
                                intDeptNum = Settings.mSysFunctions.GetDepartmentNumber(strCustomer)
                            Else

                            End If
                        Catch ex As Exception
                            GoTo GetCodeManually
                        End Try
#Enable Warning BC42016 ' Conversion from 'String' to 'Integer' may be null.
                        ' Dates before dteCurrentYearBegan query tblAccountsLY instead of
                        ' tblAccounts. When linked journal entries are not allowed, the query also
                        ' leaves out linked accounts and asset-set accounts; otherwise it leaves
                        ' out a single account class.
                        If dteDate < Settings.mSysVariables.dteCurrentYearBegan Then
                            If frmBankManager.UcBankManager1.blnAllowLinkedJE = False Then
                                sqlQuery = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                            Else
                                sqlQuery = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                            End If
                        Else
                            If frmBankManager.UcBankManager1.blnAllowLinkedJE = False Then
                                sqlQuery = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                            Else
                                sqlQuery = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                            End If
                        End If
                        sqlTextCommand.Parameters.AddWithValue("@strText", strGLNum)

                        ' The account must be in the home currency or in the currency chosen on
                        ' the bank manager. Without multicurrency, both parameters carry the home
                        ' currency.
                        sqlTextCommand.Parameters.AddWithValue("@SQHomeCurrency", PL_HomeCurrencyCode)
                        If PL_MulticurrencyEnabled = True Then
#Disable Warning BC42016 ' Conversion from 'Object?' to 'String' may be null.
                            sqlTextCommand.Parameters.AddWithValue("@SQForeignCurrency", frmBankManager.UcBankManager1.cboCurrency.Text)
#Enable Warning BC42016 ' Conversion from 'Object?' to 'String' may be null.
                        Else
                            sqlTextCommand.Parameters.AddWithValue("@SQForeignCurrency", PL_HomeCurrencyCode)
                        End If





                    Case "Bank Transfer"

                        Try
                            strGLNum = Settings.mSysFunctions.GetAccountNumber(strCustomer)
                            If strGLNum.Contains("-") Then
                                intGLNumber = strGLNum.Split("-")(0)
                            Else
                                intGLNumber = strGLNum
                            End If
                            If PL_DepartmentsEnabled = True Then
                                intDeptNum = Settings.mSysFunctions.GetDepartmentNumber(strCustomer)
                            Else

                            End If
                        Catch ex1 As Exception
                            GoTo GetCodeManually
                        End Try
                        ' Bank transfers query only the current-year table, with no date switch
                        ' and no currency filter.
                        sqlQuery = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc FROM tblAccounts LEFT OUTER JOIN tblInv ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAP = 0 AND tblAccounts.bitLinkAR = 0 AND tblAccounts.bitLinkDeposit = 0 AND tblAccounts.bitLinkPrePay = 0 AND tblAccounts.bitInventory = 0 AND (tblAccounts.intGroupCode = 1 OR tblAccounts.intGroupCode = 2) AND (tblAccounts.intAccClass = 1 OR tblAccounts.intAccClass = 2 OR tblAccounts.intAccClass = 11 OR tblAccounts.intAccClass = 12) AND (tblAccounts.bitInactive = 0) AND (tblAccounts.intGLNumber = @strText) " & _
                " ORDER BY intGLNumber "
                        sqlTextCommand.Parameters.AddWithValue("@strText", strGLNum)


                End Select

                ' An account type other than the four above leaves the query empty, so
                ' ExecuteReader throws and the error dialog shows.
                sqlTextCommand.CommandText = sqlQuery
                sqlTextCommand.Connection = cn

                Dim drCustomerInfo As SqlDataReader = sqlTextCommand.ExecuteReader
                ' A found row is used only for edits. Button clicks fall through to the picker.
                If drCustomerInfo.HasRows = True And blnFromButtonClick = False Then
                    Dim sqlTextCommandAccCustomer As SqlCommand
                    drCustomerInfo.Read()
                    ' Customers and vendors take their code and description straight from the
                    ' reader.
                    If gcPreview.GetFocusedRowCellDisplayText("AccountType") = PL_NameCustomer Or gcPreview.GetFocusedRowCellDisplayText("AccountType") = PL_NameVendors Then
                        gcPreview.SetFocusedRowCellValue("AccountName", drCustomerInfo.GetString(0))
                        gcPreview.SetFocusedRowCellValue("AccountDescription", drCustomerInfo.GetString(1))

                    Else
                        ' GL and bank-transfer accounts get "/department" appended when a
                        ' department number was parsed. Account 4000 with department 2 becomes
                        ' "4000/2"; with department 0 it stays "4000".
                        gcPreview.SetFocusedRowCellValue("AccountName", drCustomerInfo.GetString(0) & IIf(intDeptNum = 0, "", "/" & intDeptNum))
                        gcPreview.SetFocusedRowCellValue("AccountDescription", drCustomerInfo.GetString(1))
                        ' The reader is closed before the department count runs, because a
                        ' connection without multiple active result sets allows only one open
                        ' reader.
                        If drCustomerInfo.IsClosed = False Then
                            drCustomerInfo.Close()
                        End If
                        If intDeptNum <> 0 Then
                            sqlTextCommandAccCustomer = New SqlCommand
                            sqlTextCommandAccCustomer.Connection = cn
                            ' The department must exist for the account in the same year's table
                            ' chosen by date. If it does not, the cell keeps only the parsed
                            ' account number and the thrown message goes to the error dialog.
                            If dteDate < Settings.mSysVariables.dteCurrentYearBegan Then
                                sqlTextCommandAccCustomer.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAccount AND intDept = @SQDept"

                            Else
                                sqlTextCommandAccCustomer.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAccount AND intDept = @SQDept"

                            End If
                            sqlTextCommandAccCustomer.Parameters.AddWithValue("@SQAccount", strGLNum)
                            sqlTextCommandAccCustomer.Parameters.AddWithValue("@SQDept", intDeptNum)

                            If CInt(sqlTextCommandAccCustomer.ExecuteScalar) < 1 Then
                                gcPreview.SetFocusedRowCellValue("AccountName", strGLNum)
                                Throw New Settings.InvalidUserOperationException("Department number not found.")
                            End If
                        End If
                    End If
                    If drCustomerInfo.IsClosed = False Then
                        drCustomerInfo.Close()
                    End If
                Else
                    If drCustomerInfo.IsClosed = False Then
                        drCustomerInfo.Close()
                    End If
' Reached by falling through when no row matched or the button was clicked, and by GoTo when
' account parsing failed. Both cells are cleared before any picker opens.
GetCodeManually:
                    gcPreview.SetFocusedRowCellValue("AccountName", "")
                    gcPreview.SetFocusedRowCellValue("AccountDescription", "")
                    Select Case gcPreview.GetFocusedRowCellDisplayText("AccountType")
                        Case PL_NameCustomer
                            ' The customer and vendor pickers open with the typed text as their
                            ' search. Their picked code and name fill the row only on OK.
                            Dim frmCustomer As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
                            frmCustomer.txtSearch.Text = strCustomer
                            If frmCustomer.ShowDialog(frmBankManagerStatementPreview) = DialogResult.OK Then
                                gcPreview.SetFocusedRowCellValue("AccountName", frmCustomer.strCustNumberPicked)
                                gcPreview.SetFocusedRowCellValue("AccountDescription", frmCustomer.strCustNamePicked)
                            End If
                        Case PL_NameVendors
                            Dim frmVendor As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
                            frmVendor.txtSearch.Text = strCustomer

                            If frmVendor.ShowDialog(frmBankManagerStatementPreview) = DialogResult.OK Then
                                gcPreview.SetFocusedRowCellValue("AccountName", frmVendor.strVendNumberPicked)
                                gcPreview.SetFocusedRowCellValue("AccountDescription", frmVendor.strVendNamePicked)
                            End If
                        Case "General Ledger"
                            Dim frmAccPicker As frmAccountPicker
                            ' The GL picker follows the same last-year rule for its second
                            ' argument as the query follows for its table. Its account set follows
                            ' blnAllowLinkedJE, and it is filtered to the bank manager's currency
                            ' with the typed text as the search.
                            If dteDate < Settings.mSysVariables.dteCurrentYearBegan Then

                                If frmBankManager.UcBankManager1.blnAllowLinkedJE = False Then
                                    frmAccPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, True, True, frmBankManager.UcBankManager1.cboCurrency.Text, strCustomer, Settings.mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
                                Else
                                    frmAccPicker = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, True, True, frmBankManager.UcBankManager1.cboCurrency.Text, strCustomer, Settings.mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
                                End If
                            Else
                                Dim frmAccPickerNew As frmAccountPicker
                                If frmBankManager.UcBankManager1.blnAllowLinkedJE = False Then
                                    frmAccPickerNew = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, False, True, frmBankManager.UcBankManager1.cboCurrency.Text, strCustomer, Settings.mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
                                Else
                                    frmAccPickerNew = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, False, True, frmBankManager.UcBankManager1.cboCurrency.Text, strCustomer, Settings.mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)
                                End If
                                frmAccPicker = frmAccPickerNew
                            End If


                            If frmAccPicker.ShowDialog(frmBankManagerStatementPreview) = DialogResult.OK Then
                                ' The picked account string, including any department, becomes the
                                ' account name.
                                gcPreview.SetFocusedRowCellValue("AccountName", frmAccPicker.strPickedAcctDeptString)
                                gcPreview.SetFocusedRowCellValue("AccountDescription", frmAccPicker.strPickedAccountDesc)

                            End If
                        Case "Bank Transfer"
                            ' Bank transfers open the picker across all currencies with an empty
                            ' search, whatever text was typed.
                            Dim frmAccPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "All Currencies", "", Settings.mEnums.PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)


                            If frmAccPicker.ShowDialog(frmBankManagerStatementPreview) = DialogResult.OK Then
                                gcPreview.SetFocusedRowCellValue("AccountName", frmAccPicker.strPickedAcctDeptString)
                                gcPreview.SetFocusedRowCellValue("AccountDescription", frmAccPicker.strPickedAccountDesc)

                            End If


                    End Select
                End If

                If cn.State <> ConnectionState.Closed Then cn.Close()


            Catch ex As Exception
                ' Closing here too keeps cn closed when a lookup or the department check throws.
                If cn.State <> ConnectionState.Closed Then cn.Close()
                mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
            End Try
            ' Moving the current column to index 6 and then to index 4 before focusing leaves the
            ' grid's focus on column index 4 after the lookup.
            gcPreview.CurrentColumn = gcPreview.Columns(6)
            gcPreview.CurrentColumn = gcPreview.Columns(4)
            gcPreview.CurrentColumn.Focus()

            ' Pairs with BeginDataUpdate at the top. It is reached on both the success and the
            ' error path, because the catch above handles every exception.
            gcPreview.EndDataUpdate()
        End Sub
        ''' <summary>
        ''' Validates or picks a tax code for the focused row. Only General Ledger rows keep tax
        ''' codes; any other account type clears the cell. Receipts use customer tax codes and
        ''' payments use supplier codes. Only codes that are valid and either tax-included or
        ''' zero-rate are accepted or offered. strValue is the typed code to accept silently when it
        ''' appears in the offered list.
        ''' </summary>
        Sub TaxCodeButtonClick(Optional blnFromButtonClick As Boolean = False, Optional strValue As String = "")


            If gcPreview.GetFocusedRowCellDisplayText("AccountType") = "General Ledger" Then

                ' A missing document type throws out of this method, and nothing here catches it.
                If gcPreview.GetFocusedRowCellDisplayText("DocumentType") = "" Then Throw New Settings.InvalidUserOperationException("Please select a document type to continue!")

                ' The current cell text, whether a code or a description, is compared with each
                ' code below.
                Dim strTaxCode As String = gcPreview.GetFocusedRowCellDisplayText("TaxCode")
                Dim blnSelected As Boolean = False

                Dim TaxEx As New clTaxExemptions
                Dim cTaxCM As New clTaxCodes(PL_TaxType.Supplier, cn)
                Dim cTaxCL As New clTaxCodes(PL_TaxType.Customer, cn)
' Restart point. A rejected typed code jumps back here with blnFromButtonClick set, so a fresh
' picker is built and the match branch is never taken again, which limits the restart to one pass.
A:
                Dim frmCodePicker As New frmTaxCodePicker

                Select Case gcPreview.GetFocusedRowCellDisplayText("DocumentType")

                    Case "Receipt"
                        For i As Integer = 0 To cTaxCL.Count - 1
                            ' A typed match by code or description is accepted only from an edit.
                            ' When the code passes the check, the cell keeps its current text.
                            If (strTaxCode = cTaxCL.Code(i).Code Or strTaxCode = cTaxCL.Code(i).Description) And blnFromButtonClick = False Then
                                blnSelected = True
                                Dim TaxLineC As New clTaxLine(cTaxCL, TaxEx)
                                TaxLineC.InputTaxCode = cTaxCL.Code(i).Code
                                If TaxLineC.LineNotValid = False AndAlso (TaxLineC.ReturnTaxIncluded = True Or TaxLineC.ReturnTotalRate = 0) Then
                                Else

                                    ' A typed code that fails the check is cleared, and the scan
                                    ' restarts to build the picker list instead.
                                    gcPreview.SetFocusedRowCellValue("TaxCode", "")
                                    blnSelected = False

                                    blnFromButtonClick = True
                                    GoTo A
                                End If

                            Else
                                Dim TaxLineC As New clTaxLine(cTaxCL, TaxEx)
                                TaxLineC.InputTaxCode = cTaxCL.Code(i).Code

                                ' Each code that is valid and either tax-included or zero-rate is
                                ' listed in the picker; the others are left out.
                                If TaxLineC.LineNotValid = True Then
                                ElseIf TaxLineC.ReturnTaxIncluded = True Or TaxLineC.ReturnTotalRate = 0 Then
                                    frmCodePicker.lvwTaxCode.Items.Add(cTaxCL.Code(i).Code).SubItems.Add(cTaxCL.Code(i).Description)
                                Else
                                End If


                            End If

                        Next

                    Case "Payment"
                        ' Payments repeat the receipt logic over the supplier codes.
                        For i As Integer = 0 To cTaxCM.Count - 1
                            If (strTaxCode = cTaxCM.Code(i).Code Or strTaxCode = cTaxCM.Code(i).Description) And blnFromButtonClick = False Then
                                blnSelected = True
                                Dim TaxLineC As New clTaxLine(cTaxCM, TaxEx)
                                TaxLineC.InputTaxCode = cTaxCM.Code(i).Code
                                If TaxLineC.LineNotValid = False AndAlso (TaxLineC.ReturnTaxIncluded = True Or TaxLineC.ReturnTotalRate = 0) Then
                                Else
                                    gcPreview.SetFocusedRowCellValue("TaxCode", "")
                                    blnSelected = False
                                    blnFromButtonClick = True
                                    GoTo A
                                End If
                            Else
                                Dim TaxLine As New clTaxLine(cTaxCM, TaxEx)
                                TaxLine.InputTaxCode = cTaxCM.Code(i).Code
                                If TaxLine.LineNotValid = True Then
                                ElseIf TaxLine.ReturnTaxIncluded = True Or TaxLine.ReturnTotalRate = 0 Then
                                    frmCodePicker.lvwTaxCode.Items.Add(cTaxCM.Code(i).Code).SubItems.Add(cTaxCM.Code(i).Description)
                                Else
                                End If
                            End If

                        Next


                End Select

                ' When no typed match was accepted, strValue is searched for among the listed
                ' codes by code text. With strValue "EX1" and a listed "EX1", the cell is set
                ' without a dialog. Otherwise the picker opens: OK stores the selected code and
                ' Cancel clears the cell.
                If blnSelected = False Then
                    Dim blnFound As Boolean = False
                    For Each item As System.Windows.Forms.ListViewItem In frmCodePicker.lvwTaxCode.Items
                        If item.Text = strValue Then
                            blnFound = True
                            gcPreview.SetFocusedRowCellValue("TaxCode", item.Text)
                            Exit For
                        End If
                    Next
                    If Not blnFound Then
                        If frmCodePicker.ShowDialog(frmBankManagerStatementPreview) = DialogResult.OK Then
                            gcPreview.SetFocusedRowCellValue("TaxCode", frmCodePicker.lvwTaxCode.SelectedItems(0).Text)
                        Else
                            gcPreview.SetFocusedRowCellValue("TaxCode", "")

                        End If
                    End If
                Else


                End If


            Else
                ' Rows that are not General Ledger never carry a tax code.
                gcPreview.SetFocusedRowCellValue("TaxCode", "")
            End If


        End Sub
        ''' <summary>
        ''' Passing True means no typed match is accepted, so the code comes from the offered list
        ''' or the picker.
        ''' </summary>
        Private Sub btnTaxCode_DefaultButtonClick(sender As Object, e As RoutedEventArgs)
            TaxCodeButtonClick(True)

        End Sub
        ''' <summary>
        ''' Passing True skips the typed-text lookup and goes straight to the account picker.
        ''' </summary>
        Private Sub btnAccountName_DefaultButtonClick(sender As Object, e As RoutedEventArgs)
            AccountNameButtonClick(True)
        End Sub

        Private Sub txtTaxCode_LostFocus(sender As Object, e As RoutedEventArgs)
        End Sub

        Private Sub txtAccountName_LostFocus(sender As Object, e As RoutedEventArgs)

        End Sub

        Private Sub btnAccountName_LostFocus(sender As Object, e As RoutedEventArgs)
            MsgBox("Account Button Click")

        End Sub

        Private Sub btnTaxCode_LostFocus(sender As Object, e As RoutedEventArgs)
            MsgBox("Account Button Click")

        End Sub

        Private Sub btnOK_Click(sender As Object, e As RoutedEventArgs)
            ' Setting DialogResult on a form shown modally closes it and returns OK to its caller.
            frmBankManagerStatementPreview.DialogResult = System.Windows.Forms.DialogResult.OK
        End Sub

        Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs)
            frmBankManagerStatementPreview.DialogResult = Windows.Forms.DialogResult.Cancel
        End Sub

        ''' <summary>
        ''' Removes the receipt lines of this import in one transaction and then reloads the grid.
        ''' The row with ID 0 is kept: if it is a receipt, it is first retyped as a payment so the
        ''' delete skips it. For example, rows (0, Receipt), (3, Receipt) and (4, Payment) end as
        ''' (0, Payment) and (4, Payment). For this reason the UPDATE must run before the DELETE.
        ''' </summary>
        Private Sub mnuDeleteReceipts_Click(sender As Object, e As RoutedEventArgs)
            Dim sqlTrans As System.Data.SqlClient.SqlTransaction = Nothing
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Start Transaction

            Try
                sqlTrans = cn.BeginTransaction

                Dim sqlComInsertWithout As New SqlCommand("UPDATE tblBankManagerImports SET strDocumentType = 'Payment' " & _
                      "WHERE (lngImportedId =  @SQlngId) AND (lngID = 0) AND (strDocumentType = 'Receipt')", cn, sqlTrans)
                sqlComInsertWithout.Parameters.AddWithValue("@SQlngId", lngImportID)
                sqlComInsertWithout.ExecuteNonQuery()

                Dim strDeleteCommand As String
                'Delete existing records for statement
                strDeleteCommand = "DELETE FROM [tblBankManagerImports] WHERE [strDocumentType] = 'Receipt' AND [lngImportedId] =  @SQlngId"
                Dim sqlComDelete As New SqlCommand(strDeleteCommand, cn, sqlTrans)

                sqlComDelete.Parameters.AddWithValue("@SQlngId", lngImportID)
                sqlComDelete.ExecuteNonQuery()

                sqlTrans.Commit()
            Catch ex As Exception
                sqlTrans.Rollback()
                mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
            ' Runs after either a commit or a rollback, so the grid shows what the table now
            ' holds.
            SetItemSourcesFromID(lngImportID)
        End Sub

        ''' <summary>
        ''' Mirrors mnuDeleteReceipts for payments. A payment with ID 0 is first retyped as a
        ''' receipt, then every payment of the import is deleted inside the same transaction, and
        ''' the grid reloads.
        ''' </summary>
        Private Sub mnuDeletePayments_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            Dim sqlTrans As System.Data.SqlClient.SqlTransaction = Nothing
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Start Transaction

            Try
                sqlTrans = cn.BeginTransaction

                Dim sqlComInsertWithout As New SqlCommand("UPDATE tblBankManagerImports SET strDocumentType = 'Receipt' " & _
                     "WHERE (lngImportedId =  @SQlngId) AND (lngID = 0) AND (strDocumentType = 'Payment')", cn, sqlTrans)
                sqlComInsertWithout.Parameters.AddWithValue("@SQlngId", lngImportID)

                sqlComInsertWithout.ExecuteNonQuery()

                Dim strDeleteCommand As String
                'Delete existing records for statement
                strDeleteCommand = "DELETE FROM [tblBankManagerImports] WHERE [strDocumentType] = 'Payment' AND [lngImportedId] =  @SQlngId "
                Dim sqlComDelete As New SqlCommand(strDeleteCommand, cn, sqlTrans)
                sqlComDelete.Parameters.AddWithValue("@SQlngId", lngImportID)
                sqlComDelete.ExecuteNonQuery()

                sqlTrans.Commit()
            Catch ex As Exception
                sqlTrans.Rollback()
                mSystemVariables.ErrorDialog.Show(ex, frmBankManagerStatementPreview, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
            SetItemSourcesFromID(lngImportID)
        End Sub
    End Class
End Namespace
