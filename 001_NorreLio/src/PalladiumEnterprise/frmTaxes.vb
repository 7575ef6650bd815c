' Lists tax authority definitions and tax codes from SQL Server in two list views, and lets the
' user add or delete entries on either tab. Every handler opens the shared connection `cn` if it
' is not already open and closes it in a `Finally`. `RefreshForm` reloads both lists from the
' database after each change and closes `cn` itself. Callers must therefore finish their database
' work, including any commit, before calling it. New entries come from modal dialogs, and the
' handlers read their controls directly. When a save fails, the dialog reopens with the user's
' entries still in place.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Public Class frmTaxes
    Public Sub New()
        InitializeComponent()
        ' The edit button is wired here instead of by a `Handles` clause, so adding `Handles
        ' btnEdit.Click` to the handler as well would make one click run it twice.
        AddHandler btnEdit.Click, AddressOf btnEdit_Click
    End Sub
    Private Sub frmTaxes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Headers and tooltips use the configured vendor and customer names, so they follow
        ' whatever the system calls those parties.
        ColumnHeader7.Text = mSystemVariables.PL_NameVendors & " Default"
        ColumnHeader8.Text = mSystemVariables.PL_NameCustomer & " Default"
        btnVendorDefault.ToolTipText = "Set All " & mSystemVariables.PL_NameVendors & "s to Default Tax Code"
        btnCustomerDefault.ToolTipText = "Set All " & mSystemVariables.PL_NameCustomer & "s to Default Tax Code"
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds both lists from the database and keeps the selection at the same row index, not the
    ''' same record, so after a delete the neighbouring row is selected. Errors are shown here and
    ''' not passed on, so callers continue after calling it even if the reload failed.
    ''' </summary>
    Private Sub RefreshForm()
        'Save position.
        Dim iDef As Integer = -1
        Dim iCode As Integer = -1

        If lvwDefinition.SelectedItems.Count > 0 Then
            iDef = lvwDefinition.SelectedItems(0).Index
        End If

        If lvwCodes.SelectedItems.Count > 0 Then
            iCode = lvwCodes.SelectedItems(0).Index
        End If

        Try

            lvwDefinition.Items.Clear()
            lvwCodes.Items.Clear()

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdGet As New SqlCommand("SELECT * FROM tblTaxDef ORDER BY strTaxName", cn)
            Dim itm As ListViewItem
            Using rdr As SqlDataReader = cmdGet.ExecuteReader()
                While rdr.Read()
                    ' Columns are read by position: name, then the purchase account and the sales
                    ' account, in the order `btnNew_Click` inserts them.
                    itm = lvwDefinition.Items.Add(CStr(rdr(0)))
                    itm.SubItems.Add(CStr(rdr(1)))
                    itm.SubItems.Add(CStr(rdr(2)))
                End While
                rdr.Close()
            End Using
            ' A second pass runs after the reader is closed, because the one connection cannot run
            ' these lookups while the reader is still open.
            For Each itm In lvwDefinition.Items
                Dim cmdGetAcct As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                cmdGetAcct.Parameters.AddWithValue("@SQGLNumber", CStr(itm.SubItems(1).Text))

                ' `ExecuteScalar` gives `Nothing` when no account matches, and `CStr` turns that
                ' into an empty string, so an unknown account "2100" shows as "2100 - ".
                Dim acctName As String = CStr(cmdGetAcct.ExecuteScalar())
                itm.SubItems(1).Text &= " - " & acctName
                ' The command is reused for the sales account, so the purchase value is cleared
                ' first to avoid adding the same parameter name twice.
                cmdGetAcct.Parameters.Clear()
                cmdGetAcct.Parameters.AddWithValue("@SQGLNumber", CStr(itm.SubItems(2).Text))
                acctName = CStr(cmdGetAcct.ExecuteScalar())
                itm.SubItems(2).Text &= " - " & acctName
            Next

            Dim cmdGetCodes As New SqlCommand("SELECT * FROM tblTaxCodes ORDER BY strTaxCode", cn)
            Using rdr1 As SqlDataReader = cmdGetCodes.ExecuteReader()
                While rdr1.Read()
                    Dim itm1 As ListViewItem = lvwCodes.Items.Add(CStr(rdr1(0)))
                    itm1.SubItems.Add(CStr(rdr1(1)))

                    ' The stored integer is the combo index saved by `btnNew_Click`, so the combo
                    ' order must match this enum. A value outside these three cases adds no cell,
                    ' and the flag cells after it land one column to the left.
                    Select Case CType(rdr1(2), modTxFunctions.PL_TaxCodeJournalAllowedIn)
                        Case modTxFunctions.PL_TaxCodeJournalAllowedIn.All
                            itm1.SubItems.Add("All Journals")
                        Case modTxFunctions.PL_TaxCodeJournalAllowedIn.Purchases
                            itm1.SubItems.Add("Purchases Journals")
                        Case modTxFunctions.PL_TaxCodeJournalAllowedIn.Sales
                            itm1.SubItems.Add("Sales Journals")
                    End Select

                    ' Columns 3 to 6 are bit flags shown as "Yes" or "-". Which column each flag
                    ' lands in depends on the table's column order, since `SELECT *` is used.
                    If CBool(rdr1(3)) Then
                        itm1.SubItems.Add("Yes")
                    Else
                        itm1.SubItems.Add("-")
                    End If

                    If CBool(rdr1(4)) Then
                        itm1.SubItems.Add("Yes")
                    Else
                        itm1.SubItems.Add("-")
                    End If

                    If CBool(rdr1(5)) Then
                        itm1.SubItems.Add("Yes")
                    Else
                        itm1.SubItems.Add("-")
                    End If

                    If CBool(rdr1(6)) Then
                        itm1.SubItems.Add("Yes")
                    Else
                        itm1.SubItems.Add("-")
                    End If
                End While
                rdr1.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Closing is wrapped so that a failure to close cannot hide the error already
                ' shown, or escape from the `Finally`.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Restore position.
        Try
            ' The saved index is clamped to the new last row: with 5 rows and row 4 selected,
            ' deleting one leaves 4 rows, so index 4 becomes 3.
            If iDef <> -1 AndAlso lvwDefinition.Items.Count > 0 Then
            If iDef > lvwDefinition.Items.Count - 1 Then iDef = lvwDefinition.Items.Count - 1
            lvwDefinition.Items(iDef).Selected = True
            ' Scrolling to the end first and then back to the row leaves the selected row near the
            ' top of the view, not at the bottom edge.
            lvwDefinition.EnsureVisible(lvwDefinition.Items.Count - 1)
            lvwDefinition.EnsureVisible(iDef)
            End If

            ' `Exit Try` skips only the code list and still goes through the outer `Try` block's
            ' end; any selection error is ignored.
            If iCode = -1 Then Exit Try
            If lvwCodes.Items.Count = 0 Then Exit Try
            If iCode > lvwCodes.Items.Count - 1 Then iCode = lvwCodes.Items.Count - 1
            lvwCodes.Items(iCode).Selected = True
            lvwCodes.EnsureVisible(lvwCodes.Items.Count - 1)
            lvwCodes.EnsureVisible(iCode)
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Adds a definition or a code, depending on which tab is showing. The `While True` loop
    ''' reopens the same dialog after an error, so the user can correct the input. Only cancelling
    ''' the dialog or a successful save leaves the loop.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click

        If tabTaxes.SelectedTab Is tpgDefinition Then
            Dim frmNew As New frmTaxDef
            While True
100:            If frmNew.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The insert gives no column list, so the values must follow the table's
                    ' column order: name, purchase account, sales account, update time.
                    Dim cmdInsert As New SqlCommand("INSERT INTO tblTaxDef VALUES (@SQName,@SQPurch,@SQSales,GetDate())", cn)
                    With frmNew
                        cmdInsert.Parameters.AddWithValue("@SQName", CStr(.txtTaxName.Text))
                        ' Account numbers are taken from the dialog's text through
                        ' `GetAccountNumber`, not stored as typed.
                        cmdInsert.Parameters.AddWithValue("@SQPurch", mSysFunctions.GetAccountNumber(.txtAcctNumber.Text))
                        cmdInsert.Parameters.AddWithValue("@SQSales", mSysFunctions.GetAccountNumber(.txtAcctNumberSales.Text))
                    End With
                    cmdInsert.ExecuteNonQuery()
                    ' `RefreshForm` closes `cn`, so the `Finally` below finds it already closed
                    ' and skips the close.
                    Call RefreshForm()
                    Exit Sub
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End While
        ElseIf tabTaxes.SelectedTab Is tpgCodes Then
            Dim frmNew As New frmTaxCode
            ' Index 0 is the first allowed-journal choice, stored as the integer that
            ' `RefreshForm` maps back through `PL_TaxCodeJournalAllowedIn`.
            frmNew.cboAllowedIn.SelectedIndex = 0
            While True
101:            If frmNew.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                ' Declared outside the `Try` so the `Catch` can roll back a transaction that began
                ' before the failure.
                Dim tscInsert As SqlTransaction = Nothing

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' The default-flag resets, the code row and its authority rows all go through
                    ' this one transaction, so a failure anywhere leaves none of them saved.
                    tscInsert = cn.BeginTransaction()

                    With frmNew
                        ' Checking a default box first clears that flag on every existing code, so
                        ' after the commit only the new code holds it.
                        If .chkCustomers.Checked Then
                            Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCustomers = 0", cn, tscInsert)
                            cmd.ExecuteNonQuery()
                        End If

                        If .chkVendors.Checked Then
                            Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefVendors = 0", cn, tscInsert)
                            cmd.ExecuteNonQuery()
                        End If

                        If .chkPayments.Checked Then
                            Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBPayments = 0", cn, tscInsert)
                            cmd.ExecuteNonQuery()
                        End If

                        If .chkReceipts.Checked Then
                            Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBReceipts = 0", cn, tscInsert)
                            cmd.ExecuteNonQuery()
                        End If

                        Dim cmdInsert As New SqlCommand("INSERT INTO tblTaxCodes " & _
                                                        "(strTaxCode,strDescription,intAllowedJournals,bitDefVendors,bitDefCustomers,bitDefCBPayments,bitDefCBReceipts,dteRowUpdated) " & _
                                                        "VALUES (@SQstrTaxCode,@SQstrDescription,@SQintAllowedJournals,@SQbitDefVendors,@SQbitDefCustomers,@SQbitDefCBPayments,@SQbitDefCBReceipts, GetDate())", cn, tscInsert)
                        cmdInsert.Parameters.AddWithValue("@SQstrTaxCode", CStr(.txtCode.Text))
                        cmdInsert.Parameters.AddWithValue("@SQstrDescription", CStr(.txtDesc.Text))
                        ' The combo's index is stored as is, so its item order must follow the
                        ' `PL_TaxCodeJournalAllowedIn` values.
                        cmdInsert.Parameters.AddWithValue("@SQintAllowedJournals", .cboAllowedIn.SelectedIndex)
                        cmdInsert.Parameters.AddWithValue("@SQbitDefVendors", .chkVendors.Checked)
                        cmdInsert.Parameters.AddWithValue("@SQbitDefCustomers", .chkCustomers.Checked)
                        cmdInsert.Parameters.AddWithValue("@SQbitDefCBPayments", .chkPayments.Checked)
                        cmdInsert.Parameters.AddWithValue("@SQbitDefCBReceipts", .chkReceipts.Checked)
                        cmdInsert.ExecuteNonQuery()

                        ' One row per tax authority listed in the dialog, all keyed by the new
                        ' code's text.
                        For Each itm As ListViewItem In .lvwTaxInCode.Items
                            Dim cmdInsertExt As New SqlCommand("INSERT INTO tblTaxCodeExt VALUES (@SQstrTaxCode,@SQstrTaxName,@SQintStatus,@SQdecRate,@SQbitIncluded,@SQbitRefundable,GetDate())", cn, tscInsert)
                            cmdInsertExt.Parameters.AddWithValue("@SQstrTaxCode", CStr(.txtCode.Text))
                            cmdInsertExt.Parameters.AddWithValue("@SQstrTaxName", CStr(itm.Text))

                            ' The status is matched on the exact displayed text. Any other text
                            ' adds no `@SQintStatus` parameter, so SQL Server rejects the insert
                            ' and the transaction rolls back.
                            Select Case itm.SubItems(1).Text
                                Case "Taxable"
                                    cmdInsertExt.Parameters.AddWithValue("@SQintStatus", modTxFunctions.PL_TaxStatus.Taxable)
                                Case "Exempt"
                                    cmdInsertExt.Parameters.AddWithValue("@SQintStatus", modTxFunctions.PL_TaxStatus.Exempt)
                                Case "Non-Taxable"
                                    cmdInsertExt.Parameters.AddWithValue("@SQintStatus", modTxFunctions.PL_TaxStatus.NonTaxable)
                            End Select

                            ' `CDec` parses the rate with the current culture; text that is not a
                            ' number throws, and that rolls back the whole save.
                            cmdInsertExt.Parameters.AddWithValue("@SQdecRate", CDec(itm.SubItems(2).Text))
                            ' The match ignores case, and any text other than "Yes" counts as
                            ' false.
                            If StrComp(itm.SubItems(3).Text, "Yes", vbTextCompare) = 0 Then
                                cmdInsertExt.Parameters.AddWithValue("@SQbitIncluded", True)
                            Else
                                cmdInsertExt.Parameters.AddWithValue("@SQbitIncluded", False)
                            End If
                            If StrComp(itm.SubItems(4).Text, "Yes", vbTextCompare) = 0 Then
                                cmdInsertExt.Parameters.AddWithValue("@SQbitRefundable", True)
                            Else
                                cmdInsertExt.Parameters.AddWithValue("@SQbitRefundable", False)
                            End If
                            cmdInsertExt.ExecuteNonQuery()
                        Next
                    End With
                    ' The commit must come before `RefreshForm`, because `RefreshForm` closes the
                    ' connection the transaction runs on.
                    tscInsert.Commit()
                    Call RefreshForm()
                    Exit Sub
                Catch ex As Exception
                    Try
                        ' A rollback can itself fail, for example when the connection has already
                        ' dropped. It is wrapped so the original error is still shown.
                        If tscInsert IsNot Nothing Then tscInsert.Rollback()
                    Catch
                    End Try
                    mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End While
        End If
    End Sub
    ''' <summary>
    ''' Double-click or Enter on a row acts like the edit button.
    ''' </summary>
    Private Sub lvwDefinition_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDefinition.ItemActivate
        btnEdit.PerformClick()
    End Sub
    Private Sub lvwCodes_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCodes.ItemActivate
        btnEdit.PerformClick()
    End Sub
    Private Sub lvwDefinition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwDefinition.KeyDown
        ' The Delete key acts only when the delete button is enabled, which keeps the keyboard
        ' within the same permission as the toolbar.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwDefinition.SelectedItems.Count = 0 Then Exit Sub
            ' Any answer other than No goes ahead with the delete.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                btnDelete.PerformClick()
            End If
        End If
    End Sub
    Private Sub lvwCodes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCodes.KeyDown
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwCodes.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                btnDelete.PerformClick()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected row on the current tab. A tax authority is kept while any tax code
    ''' still lists it in `tblTaxCodeExt`.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tabTaxes.SelectedTab Is tpgDefinition Then
            If lvwDefinition.SelectedItems.Count = 0 Then Exit Sub
            Dim cmdDelete As New SqlCommand("DELETE FROM tblTaxDef WHERE strTaxName = @SQTaxName", cn)
            ' This finds codes whose authority rows name this authority; a single match is enough
            ' to block the delete.
            Dim cmdCheckReferenced As New SqlCommand("SELECT * FROM tblTaxCodes WHERE strTaxCode IN (SELECT strTaxCode FROM tblTaxCodeExt WHERE strTaxName = @SQTaxName)", cn)

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                cmdCheckReferenced.Parameters.AddWithValue("@SQTaxName", CStr(lvwDefinition.SelectedItems(0).Text))
                Using reader As SqlDataReader = cmdCheckReferenced.ExecuteReader
                    If reader.HasRows Then
                        ' Thrown inside the `Try` on purpose, so the block's own `Catch` shows it
                        ' as a normal error dialog, and the delete below never runs.
                        Throw New InvalidUserOperationException("Tax Authorities cannot be removed while referenced in Tax Codes")
                    End If
                    reader.Close()
                End Using

                cmdDelete.Parameters.AddWithValue("@SQTaxName", CStr(lvwDefinition.SelectedItems(0).Text))
                cmdDelete.ExecuteNonQuery()

                ' A failed delete skips this refresh, so the list and its selection stay as they
                ' were.
                Call RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        ElseIf tabTaxes.SelectedTab Is tpgCodes Then
            If lvwCodes.SelectedItems.Count = 0 Then Exit Sub
            ' Only the `tblTaxCodes` row is deleted by this statement, keyed on the code text in
            ' the first column.
            Dim cmdDelete As New SqlCommand("DELETE FROM tblTaxCodes WHERE strTaxCode = @SQTaxName", cn)

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                cmdDelete.Parameters.AddWithValue("@SQTaxName", CStr(lvwCodes.SelectedItems(0).Text))
                cmdDelete.ExecuteNonQuery()

                Call RefreshForm()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' The dialog's result is not checked, so every open form is refreshed even if the user
        ' cancels.
        Dim frmNew As New frmTaxesUpdate
        frmNew.ShowDialog(Me)

        'Update forms.
        mSystemVariables.MainForm.RefreshAllForms()
    End Sub
End Class
End Namespace
