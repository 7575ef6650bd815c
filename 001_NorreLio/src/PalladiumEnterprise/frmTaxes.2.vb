' Loads the tax authority or tax code picked on the current tab into its edit dialog, shows the
' dialog, then writes the changes back and reloads the form. The shared connection cn is opened
' and closed around each step, so it is closed while the dialog is open. An authority is updated
' with a single statement. A code goes through SaveTaxCode, which replaces its row and lines in
' one transaction.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Tax

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmTaxes
    ''' <summary>
    ''' Edits the selected tax authority (its accounts) or tax code (description, journals, defaults
    ''' and taxes) in the same dialogs New uses; the name or code itself stays as it is.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only these two tabs are handled; on any other tab the button does nothing.
        If tabTaxes.SelectedTab Is tpgDefinition Then
            If lvwDefinition.SelectedItems.Count = 0 Then Exit Sub
            Dim strName As String = lvwDefinition.SelectedItems(0).Text
            Dim frmEdit As New frmTaxDef
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The LEFT JOINs still return the authority when an account is empty or missing
                ' from tblAccounts; its description then comes back as DBNull and shows blank.
                Dim cmdGet As New SqlCommand("SELECT D.intPurchAcct, D.intSalesAcct, P.strDesc, S.strDesc FROM tblTaxDef D LEFT JOIN tblAccounts P ON P.intGLNumber = D.intPurchAcct LEFT JOIN tblAccounts S ON S.intGLNumber = D.intSalesAcct WHERE D.strTaxName = @SQTaxName", cn)
                cmdGet.Parameters.AddWithValue("@SQTaxName", strName)
                Using rdr As SqlDataReader = cmdGet.ExecuteReader()
                    ' If the name is no longer in the table, no dialog is shown; Finally still
                    ' closes the connection.
                    If Not rdr.Read() Then Exit Sub
                    frmEdit.txtAcctNumber.Text = CStr(If(IsDBNull(rdr(0)), "", rdr(0)))
                    frmEdit.txtAcctNumberSales.Text = CStr(If(IsDBNull(rdr(1)), "", rdr(1)))
                    frmEdit.txtAcctDesc.Text = CStr(If(IsDBNull(rdr(2)), "", rdr(2)))
                    frmEdit.txtAcctDescSales.Text = CStr(If(IsDBNull(rdr(3)), "", rdr(3)))
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End Try
            ' The name is the WHERE key of the later UPDATE, so it is filled in after loading and
            ' locked against renaming.
            frmEdit.txtTaxName.Text = strName
            frmEdit.txtTaxName.ReadOnly = True
            If frmEdit.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Only the two accounts and the system date change; GetDate() stamps the server's
                ' clock.
                Dim cmdUpdate As New SqlCommand("UPDATE tblTaxDef SET intPurchAcct = @SQPurch, intSalesAcct = @SQSales, dteSystemDate = GetDate() WHERE strTaxName = @SQTaxName", cn)
                cmdUpdate.Parameters.AddWithValue("@SQPurch", mSysFunctions.GetAccountNumber(frmEdit.txtAcctNumber.Text))
                cmdUpdate.Parameters.AddWithValue("@SQSales", mSysFunctions.GetAccountNumber(frmEdit.txtAcctNumberSales.Text))
                cmdUpdate.Parameters.AddWithValue("@SQTaxName", strName)
                cmdUpdate.ExecuteNonQuery()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End Try
            ' Runs whether or not the update succeeded, so the list shows what the table now
            ' holds.
            RefreshForm()
        ElseIf tabTaxes.SelectedTab Is tpgCodes Then
            If lvwCodes.SelectedItems.Count = 0 Then Exit Sub
            Dim strCode As String = lvwCodes.SelectedItems(0).Text
            Dim frmEdit As New frmTaxCode
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdGet As New SqlCommand("SELECT strDescription, intAllowedJournals, bitDefVendors, bitDefCustomers, bitDefCBPayments, bitDefCBReceipts FROM tblTaxCodes WHERE strTaxCode = @SQstrTaxCode", cn)
                cmdGet.Parameters.AddWithValue("@SQstrTaxCode", strCode)
                Using rdr As SqlDataReader = cmdGet.ExecuteReader()
                    If Not rdr.Read() Then Exit Sub
                    frmEdit.txtDesc.Text = CStr(If(IsDBNull(rdr(0)), "", rdr(0)))
                    ' The journals value is stored as the combo index, and SaveTaxCode writes
                    ' SelectedIndex back, so the combo's item order must match the stored numbers;
                    ' NULL selects the first item.
                    frmEdit.cboAllowedIn.SelectedIndex = If(IsDBNull(rdr(1)), 0, CInt(rdr(1)))
                    ' A NULL default flag loads as unchecked.
                    frmEdit.chkVendors.Checked = Not IsDBNull(rdr(2)) AndAlso CBool(rdr(2))
                    frmEdit.chkCustomers.Checked = Not IsDBNull(rdr(3)) AndAlso CBool(rdr(3))
                    frmEdit.chkPayments.Checked = Not IsDBNull(rdr(4)) AndAlso CBool(rdr(4))
                    frmEdit.chkReceipts.Checked = Not IsDBNull(rdr(5)) AndAlso CBool(rdr(5))
                End Using
                ' The first reader is disposed by its Using before this one opens on the same
                ' connection.
                Dim cmdLines As New SqlCommand("SELECT strTaxName, intStatus, decRate, bitIncluded, bitRefundable FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode ORDER BY strTaxName", cn)
                cmdLines.Parameters.AddWithValue("@SQstrTaxCode", strCode)
                Using rdr As SqlDataReader = cmdLines.ExecuteReader()
                    While rdr.Read()
                        Dim itm As ListViewItem = frmEdit.lvwTaxInCode.Items.Add(CStr(rdr(0)))
                        ' Mapped to the same texts frmTaxCode adds, which SaveTaxCode maps back:
                        ' stored Exempt shows "Exempt" and saves as Exempt, while any value not
                        ' listed shows "Taxable" and saves as Taxable.
                        Select Case CType(rdr(1), modTxFunctions.PL_TaxStatus)
                            Case modTxFunctions.PL_TaxStatus.Exempt : itm.SubItems.Add("Exempt")
                            Case modTxFunctions.PL_TaxStatus.NonTaxable : itm.SubItems.Add("Non-Taxable")
                            Case Else : itm.SubItems.Add("Taxable")
                        End Select
                        ' Same CStr(CDec(...)) text cmdAdd writes, so SaveTaxCode can CDec it
                        ' back.
                        itm.SubItems.Add(CStr(CDec(rdr(2))))
                        ' These bits have no DBNull check; a NULL makes CBool throw, the error is
                        ' shown and the dialog does not open.
                        itm.SubItems.Add(If(CBool(rdr(3)), "Yes", "No"))
                        itm.SubItems.Add(If(CBool(rdr(4)), "Yes", "No"))
                    End While
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me, False)
                Exit Sub
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End Try
            ' As with the authority name, the code is the key of the save and cannot be changed.
            frmEdit.txtCode.Text = strCode
            frmEdit.txtCode.ReadOnly = True
            If frmEdit.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            SaveTaxCode(frmEdit)
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Writes an edited tax code in one transaction: a default it now carries is first cleared
    ''' from every code (as New does), then the code's row and its tax lines are replaced.
    ''' </summary>
    Friend Sub SaveTaxCode(ByVal frmEdit As frmTaxCode)
        ' Stays Nothing until the transaction starts, so the Catch knows whether there is anything
        ' to roll back.
        Dim tscUpdate As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tscUpdate = cn.BeginTransaction()
            With frmEdit
                ' Each checked default is cleared from every code, this one included, before the
                ' UPDATE below sets it on this code, so each default sits on at most one code. For
                ' example, if code A is the customer default and B is saved with Customers
                ' checked, A loses the flag and B gets it. An unchecked box leaves other codes
                ' alone.
                If .chkCustomers.Checked Then Call New SqlCommand("UPDATE tblTaxCodes SET bitDefCustomers = 0", cn, tscUpdate).ExecuteNonQuery()
                If .chkVendors.Checked Then Call New SqlCommand("UPDATE tblTaxCodes SET bitDefVendors = 0", cn, tscUpdate).ExecuteNonQuery()
                If .chkPayments.Checked Then Call New SqlCommand("UPDATE tblTaxCodes SET bitDefCBPayments = 0", cn, tscUpdate).ExecuteNonQuery()
                If .chkReceipts.Checked Then Call New SqlCommand("UPDATE tblTaxCodes SET bitDefCBReceipts = 0", cn, tscUpdate).ExecuteNonQuery()
                Dim cmdUpdate As New SqlCommand("UPDATE tblTaxCodes SET strDescription = @SQstrDescription, intAllowedJournals = @SQintAllowedJournals, bitDefVendors = @SQbitDefVendors, bitDefCustomers = @SQbitDefCustomers, " &
                                                "bitDefCBPayments = @SQbitDefCBPayments, bitDefCBReceipts = @SQbitDefCBReceipts, dteRowUpdated = GetDate() WHERE strTaxCode = @SQstrTaxCode", cn, tscUpdate)
                cmdUpdate.Parameters.AddWithValue("@SQstrDescription", .txtDesc.Text)
                ' Mirrors the load: the index is the stored journals value.
                cmdUpdate.Parameters.AddWithValue("@SQintAllowedJournals", .cboAllowedIn.SelectedIndex)
                cmdUpdate.Parameters.AddWithValue("@SQbitDefVendors", .chkVendors.Checked)
                cmdUpdate.Parameters.AddWithValue("@SQbitDefCustomers", .chkCustomers.Checked)
                cmdUpdate.Parameters.AddWithValue("@SQbitDefCBPayments", .chkPayments.Checked)
                cmdUpdate.Parameters.AddWithValue("@SQbitDefCBReceipts", .chkReceipts.Checked)
                cmdUpdate.Parameters.AddWithValue("@SQstrTaxCode", .txtCode.Text)
                cmdUpdate.ExecuteNonQuery()
                ' The lines are replaced wholesale: lines removed in the dialog are deleted and
                ' the rest are inserted again. cmdAdd replaces a line of the same tax name, so
                ' each name is inserted once.
                Dim cmdDelete As New SqlCommand("DELETE FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn, tscUpdate)
                cmdDelete.Parameters.AddWithValue("@SQstrTaxCode", .txtCode.Text)
                cmdDelete.ExecuteNonQuery()
                For Each itm As ListViewItem In .lvwTaxInCode.Items
                    Dim cmdInsertExt As New SqlCommand("INSERT INTO tblTaxCodeExt (strTaxCode, strTaxName, intStatus, decRate, bitIncluded, bitRefundable, dteRowUpdated) VALUES (@SQstrTaxCode, @SQstrTaxName, @SQintStatus, @SQdecRate, @SQbitIncluded, @SQbitRefundable, GetDate())", cn, tscUpdate)
                    cmdInsertExt.Parameters.AddWithValue("@SQstrTaxCode", .txtCode.Text)
                    cmdInsertExt.Parameters.AddWithValue("@SQstrTaxName", itm.Text)
                    ' The status text is turned back into the enum; any other text is saved as
                    ' Taxable.
                    Select Case itm.SubItems(1).Text
                        Case "Exempt" : cmdInsertExt.Parameters.AddWithValue("@SQintStatus", modTxFunctions.PL_TaxStatus.Exempt)
                        Case "Non-Taxable" : cmdInsertExt.Parameters.AddWithValue("@SQintStatus", modTxFunctions.PL_TaxStatus.NonTaxable)
                        Case Else : cmdInsertExt.Parameters.AddWithValue("@SQintStatus", modTxFunctions.PL_TaxStatus.Taxable)
                    End Select
                    ' Parses the rate as displayed, so it relies on the same culture that
                    ' formatted it.
                    cmdInsertExt.Parameters.AddWithValue("@SQdecRate", CDec(itm.SubItems(2).Text))
                    ' A case-insensitive compare against "Yes" gives the bit; anything else saves
                    ' as false.
                    cmdInsertExt.Parameters.AddWithValue("@SQbitIncluded", StrComp(itm.SubItems(3).Text, "Yes", vbTextCompare) = 0)
                    cmdInsertExt.Parameters.AddWithValue("@SQbitRefundable", StrComp(itm.SubItems(4).Text, "Yes", vbTextCompare) = 0)
                    cmdInsertExt.ExecuteNonQuery()
                Next
            End With
            ' Commits only after every statement has run; any failure rolls everything back,
            ' including the defaults cleared from other codes.
            tscUpdate.Commit()
        Catch ex As Exception
            Try
                ' A failed rollback is ignored so that the original exception is the one shown.
                If tscUpdate IsNot Nothing Then tscUpdate.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' The connection is closed whether the transaction committed or rolled back.
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub
End Class
End Namespace
