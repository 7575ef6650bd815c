' Reloads one account from SQL Server into the account form, keyed by the number in the masked
' account box. The main tblAccounts row is read first and fixes every later step: its group code
' picks the option button and whether six tab pages are removed, and its flags pick whether
' reconciliation, budget and department data are fetched. Group codes 1 and 2 also load optional
' fields, history and user access, and every account gets its attached file list. All queries
' share the form's cn connection, which is opened once and always closed in the Finally block.
' Opening balances are written only after the connection closes, and only if no exception was
' raised.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount

    Inherits System.Windows.Forms.Form

#Region " Declarations "

#End Region

#Region " Functions "

    ''' <summary>
    ''' Refills the controls from the database. Any failure (missing account, an earnings account,
    ''' bad data) goes to ErrorDialog and leaves the form partly filled, with the opening balances
    ''' not updated.
    ''' </summary>
    Friend Sub RefreshFormAfterEditSegmentCodes()
        ' Nothing happens until the mask is fully entered, so a partial account number never
        ' reaches the queries.
        If mskAccountNumber.MaskCompleted = True Then
            Dim strGLNumber As String
            ' This text is the parameter for every account query below, so all of them read the
            ' same account.
            strGLNumber = mskAccountNumber.Text
            Dim iGroupCode As Integer
            Dim iAccType As Integer
            Dim iAccClass As Integer
            Dim blnInactive As Boolean
            Dim blnRecon As Boolean
            Dim decOpenBalSF As Decimal
            Dim decOpenBalF As Decimal
            Try
                ' Opened once here and shared by every command in the method. The Finally block
                ' closes it whether or not loading succeeds.
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                '
                Dim cmd As New SqlCommand("SELECT intGroupCode, intAccType, intAccClass, bitInactive, decOpenBalance, bitRecon, bitBudget, bitLinkREarnings, bitLinkCEarnings, bitIsLinkedAccount, bitInventory, bitAllowCenters, intCheqNumber, strCurrency, decOpenBalanceF, bitUsed, bitUsedLY FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                ' The reader below uses column positions, so dr(0) to dr(16) must stay in the
                ' order of this SELECT list. Adding or reordering a column shifts every index
                ' after it.
                cmd.Parameters.AddWithValue("@SQGLNumber", strGLNumber)
                '
                Dim blnBudget As Boolean
                ' Set from the linked-account and inventory flags. Later it locks the asset and
                ' liability class combos.
                Dim blnAllowInv As Boolean
                Dim strCurrency As String
                Dim blnUsed As Boolean
                ' An empty result raises AccountNotFoundException, which the outer Catch reports
                ' before any control has been touched.
                Using dr As SqlDataReader = cmd.ExecuteReader
                    If dr.HasRows = False Then
                        Throw New AccountNotFoundException(strGLNumber)
                    Else
                        dr.Read()
                        ' Positions follow the SELECT: dr(4) is decOpenBalance, which becomes the
                        ' home opening balance, and dr(14) is decOpenBalanceF, the foreign one.
                        iGroupCode = dr(0)
                        iAccType = dr(1)
                        iAccClass = dr(2)
                        blnInactive = dr(3)
                        decOpenBalSF = dr(4)
                        blnRecon = dr(5)
                        blnBudget = dr(6)
                        ' If either earnings link flag is set, the whole load aborts with a
                        ' user-facing message. This happens before the profit-center box or the
                        ' cheque number change.
                        If CBool(dr(7)) Or CBool(dr(8)) Then
                            Throw New InvalidUserOperationException("Current Earnings and Retained Earnings are system accounts. No user options are allowed.")
                        End If
                        ' Example: bitIsLinkedAccount = 1 and bitInventory = 0 still gives
                        ' blnAllowInv = True, because either flag is enough.
                        If CBool(dr(9)) Or CBool(dr(10)) Then
                            blnAllowInv = True
                        Else
                            blnAllowInv = False
                        End If
                        chkAllowProfitCenters.Checked = dr(11)
                        ' blnLoadingForm is True only while the cheque number is assigned, so code
                        ' that reads the flag can tell this change apart from a user edit.
                        blnLoadingForm = True
                        ' NumericUpDown.Value throws if the stored number lies outside the
                        ' control's Minimum and Maximum. That error ends the load through the
                        ' outer Catch.
                        nudChequeNumber.Value = CInt(dr(12))
                        blnLoadingForm = False
                        ' Kept for selecting the matching entry once the currency combos have been
                        ' refilled.
                        strCurrency = dr(13)
                        decOpenBalF = dr(14)
                        ' True if either column is set. Later it locks the currency combo.
                        If CBool(dr(15)) Or CBool(dr(16)) Then blnUsed = True Else blnUsed = False
                        ' Closed explicitly because SqlClient allows only one open reader on a
                        ' connection without multiple active result sets, and the next command
                        ' reuses cn.
                        dr.Close()
                    End If
                End Using
                '
                ' Now load the Currency CBOs
                '
                cboCurrency.Items.Clear()
                ' Both combos are cleared so that calling this again does not duplicate entries.
                cboCurrencyCodes.Items.Clear()
                Dim cmdCur As New SqlCommand("SELECT strCurrency, strCurrName FROM tblCurrency ORDER BY strCurrName", cn)
                Using drCur As SqlDataReader = cmdCur.ExecuteReader
                    Do While drCur.Read = True
                        cboCurrency.Items.Add(CStr(drCur(1)))
                        ' Names and codes are added in the same order, so index i in
                        ' cboCurrencyCodes matches index i in cboCurrency. The index found for the
                        ' stored code selects the name. Example: if the code sits at index 2,
                        ' cboCurrency shows the name at index 2. A code not in the list returns
                        ' -1, which leaves nothing selected.
                        cboCurrencyCodes.Items.Add(CStr(drCur(0)))
                    Loop
                    drCur.Close()
                End Using
                '
                cboCurrency.SelectedIndex = cboCurrencyCodes.FindStringExact(strCurrency)
                '
                If iGroupCode = 4 Then
                    ' Group codes 4, 5 and 3 only check their option button and remove the same
                    ' six tab pages. None of the class, reconciliation, budget or department
                    ' loading below runs for them.
                    optGroupHead.Checked = True
                    TabControl1.TabPages.Remove(tpgHistorical)
                    TabControl1.TabPages.Remove(tpgDepartments)
                    TabControl1.TabPages.Remove(tpgOptionalFields)
                    TabControl1.TabPages.Remove(tpgReconciliation)
                    TabControl1.TabPages.Remove(tpgSecurity)
                    TabControl1.TabPages.Remove(tpgFiles)
                ElseIf iGroupCode = 5 Then
                    ' Same handling as group code 4 apart from the option button.
                    optGroupTotal.Checked = True
                    TabControl1.TabPages.Remove(tpgHistorical)
                    TabControl1.TabPages.Remove(tpgDepartments)
                    TabControl1.TabPages.Remove(tpgOptionalFields)
                    TabControl1.TabPages.Remove(tpgReconciliation)
                    TabControl1.TabPages.Remove(tpgSecurity)
                    TabControl1.TabPages.Remove(tpgFiles)
                ElseIf iGroupCode = 3 Then
                    ' Same handling as group code 4 apart from the option button.
                    optSubTotal.Checked = True
                    TabControl1.TabPages.Remove(tpgHistorical)
                    TabControl1.TabPages.Remove(tpgDepartments)
                    TabControl1.TabPages.Remove(tpgOptionalFields)
                    TabControl1.TabPages.Remove(tpgReconciliation)
                    TabControl1.TabPages.Remove(tpgSecurity)
                    TabControl1.TabPages.Remove(tpgFiles)
                ElseIf iGroupCode = 2 Then
                    ' Group code 2 locks the account number and the build buttons, and disables
                    ' the other group options, so the account cannot change shape here. Its body
                    ' mirrors the group code 1 branch, so a change in one needs the same change in
                    ' the other.
                    chkInactive.Checked = blnInactive
                    optSubTotal.Enabled = False
                    optGroupHead.Enabled = False
                    optGroupTotal.Enabled = False
                    optSubAcct.Checked = True
                    nudAcctNumber.ReadOnly = True
                    cmdBuild.Enabled = False
                    cmdSegmentAccNoBuild.Enabled = False
                    ' With Increment at 0 the up/down arrows cannot change the value, on top of
                    ' ReadOnly blocking typing.
                    nudAcctNumber.Increment = 0
                    ' Each account type brings its own class combo to the front and removes an
                    ' offset to get the list index. Example: type 2 with class 12 selects
                    ' cboClassLiab index 2, and type 5 with class 36 selects cboClassExp index 2.
                    ' A type outside 1 to 5 leaves every class combo as it was.
                    Select Case iAccType
                        Case 1
                            cboClassAsset.BringToFront()
                            cboClassAsset.SelectedIndex = iAccClass
                            ' Asset and liability classes are locked when the account is linked or
                            ' an inventory account. The other types are left enabled here.
                            cboClassAsset.Enabled = Not blnAllowInv
                        Case 2
                            cboClassLiab.BringToFront()
                            cboClassLiab.SelectedIndex = iAccClass - 10
                            cboClassLiab.Enabled = Not blnAllowInv
                        Case 3
                            cboClassEquit.BringToFront()
                            cboClassEquit.SelectedIndex = iAccClass - 21
                            cboClassEquit.Enabled = True
                        Case 4
                            cboClassRev.BringToFront()
                            cboClassRev.SelectedIndex = iAccClass - 29
                            cboClassRev.Enabled = True
                        Case 5
                            cboClassExp.BringToFront()
                            cboClassExp.SelectedIndex = iAccClass - 34
                            cboClassExp.Enabled = True
                    End Select
                    ' The reconciliation flag is kept only if a tblBankRecAccts row exists.
                    ' Without one, the checkbox and local flag are reset to False.
                    If blnRecon = True Then
                        Dim cmdRec As New SqlCommand("SELECT * FROM tblBankRecAccts WHERE intGLNumber = @SQNumber", cn)
                        cmdRec.Parameters.AddWithValue("@SQNumber", strGLNumber)
                        Using drRec As SqlDataReader = cmdRec.ExecuteReader
                            If drRec.HasRows = False Then
                                chkRecon.Checked = False
                                blnRecon = False
                                drRec.Close()
                            Else
                                drRec.Read()
                                ' Columns 1 and 2 of the row are read by position as two related
                                ' account numbers. Each is then shown with its description.
                                Dim strAcct1 As String = drRec(1)
                                Dim strAcct2 As String = drRec(2)
                                ' Closed before cmdRec2 runs, because both use cn.
                                drRec.Close()
                                Dim cmdRec2 As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                                cmdRec2.Parameters.AddWithValue("@SQNumber", strAcct1)
                                txtAcct1.Text = strAcct1
                                ' ExecuteScalar returns the first column of the first row, so each
                                ' text box gets that account's strDesc.
                                txtDesc1.Text = cmdRec2.ExecuteScalar
                                ' Parameters are cleared so the same command can be run again with
                                ' the second account number under the same parameter name.
                                cmdRec2.Parameters.Clear()
                                cmdRec2.Parameters.AddWithValue("@SQNumber", strAcct2)
                                txtAcct2.Text = strAcct2
                                txtDesc2.Text = cmdRec2.ExecuteScalar
                                cmdRec2.Parameters.Clear()
                            End If
                        End Using
                        chkRecon.Checked = blnRecon
                    End If
                    ' Same pattern as reconciliation: the budget flag survives only if
                    ' tblAcctBudgets has a row for the account.
                    If blnBudget = True Then
                        Dim cmdBud As New SqlCommand("SELECT * FROM tblAcctBudgets WHERE intGLNumber = @SQNumber", cn)
                        cmdBud.Parameters.AddWithValue("@SQNumber", strGLNumber)
                        Using drBud As SqlDataReader = cmdBud.ExecuteReader
                            If drBud.HasRows = False Then
                                chkBudget.Checked = False
                                blnBudget = False
                                drBud.Close()
                            Else
                                drBud.Read()
                                blnLoadingForm = True
                                ' Columns 1 to 12 go to the twelve budget boxes in order, while
                                ' blnLoadingForm is raised. A value outside a box's range throws
                                ' and ends the load.
                                nudBudget1.Value = drBud(1)
                                nudBudget2.Value = drBud(2)
                                nudBudget3.Value = drBud(3)
                                nudBudget4.Value = drBud(4)
                                nudBudget5.Value = drBud(5)
                                nudBudget6.Value = drBud(6)
                                nudBudget7.Value = drBud(7)
                                nudBudget8.Value = drBud(8)
                                nudBudget9.Value = drBud(9)
                                nudBudget10.Value = drBud(10)
                                nudBudget11.Value = drBud(11)
                                nudBudget12.Value = drBud(12)
                                blnLoadingForm = False
                                drBud.Close()
                            End If
                        End Using
                        chkBudget.Checked = blnBudget
                    End If
                    ' When departments are off, the Departments tab is removed instead of being
                    ' filled.
                    If PL_DepartmentsEnabled = True Then
                        lvwDepartments.Items.Clear()
                        ' The correlated subquery counts this account's tblAccountsDEPT links for
                        ' each department. Every department appears once, whether linked or not.
                        Dim cmdDept As New SqlCommand("SELECT intDept, strDesc, (SELECT COUNT(intGLNumber) FROM tblAccountsDEPT WHERE (intGLNumber = @SQGLNumber) AND (intDept = MASTERTABLE.intDept)) FROM tblDepartments AS MASTERTABLE ORDER BY MASTERTABLE.intDept", cn)
                        cmdDept.Parameters.AddWithValue("@SQGLNumber", strGLNumber)
                        Using drDept As SqlDataReader = cmdDept.ExecuteReader
                            Do While drDept.Read = True
                                Dim oItem As ListViewItem = lvwDepartments.Items.Add(CStr(drDept(0)))
                                oItem.SubItems.Add(CStr(drDept(1)))
                                ' Example: a department with one link row for this account gets a
                                ' count of 1 and is checked, and one with 0 stays unchecked.
                                If CInt(drDept(2)) > 0 Then
                                    oItem.Checked = True
                                End If
                            Loop
                            drDept.Close()
                        End Using
                    Else
                        TabControl1.TabPages.Remove(tpgDepartments)
                    End If
                ElseIf iGroupCode = 1 Then
                    ' Group code 1 repeats the group code 2 loading, except that optFull is
                    ' checked instead of optSubAcct.
                    chkInactive.Checked = blnInactive
                    optSubTotal.Enabled = False
                    optGroupHead.Enabled = False
                    optGroupTotal.Enabled = False
                    optFull.Checked = True
                    nudAcctNumber.ReadOnly = True
                    cmdBuild.Enabled = False
                    cmdSegmentAccNoBuild.Enabled = False
                    nudAcctNumber.Increment = 0
                    Select Case iAccType
                        Case 1
                            cboClassAsset.BringToFront()
                            cboClassAsset.SelectedIndex = iAccClass
                            cboClassAsset.Enabled = Not blnAllowInv
                        Case 2
                            cboClassLiab.BringToFront()
                            cboClassLiab.SelectedIndex = iAccClass - 10
                            cboClassLiab.Enabled = Not blnAllowInv
                        Case 3
                            cboClassEquit.BringToFront()
                            cboClassEquit.SelectedIndex = iAccClass - 21
                            cboClassEquit.Enabled = True
                        Case 4
                            cboClassRev.BringToFront()
                            cboClassRev.SelectedIndex = iAccClass - 29
                            cboClassRev.Enabled = True
                        Case 5
                            cboClassExp.BringToFront()
                            cboClassExp.SelectedIndex = iAccClass - 34
                            cboClassExp.Enabled = True
                    End Select
                    If blnRecon = True Then
                        Dim cmdRec As New SqlCommand("SELECT * FROM tblBankRecAccts WHERE intGLNumber = @SQNumber", cn)
                        cmdRec.Parameters.AddWithValue("@SQNumber", strGLNumber)
                        Using drRec As SqlDataReader = cmdRec.ExecuteReader
                            If drRec.HasRows = False Then
                                chkRecon.Checked = False
                                blnRecon = False
                                drRec.Close()
                            Else
                                drRec.Read()
                                Dim strAcct1 As String = drRec(1)
                                Dim strAcct2 As String = drRec(2)
                                drRec.Close()
                                Dim cmdRec2 As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                                cmdRec2.Parameters.AddWithValue("@SQNumber", strAcct1)
                                txtAcct1.Text = strAcct1
                                txtDesc1.Text = cmdRec2.ExecuteScalar
                                cmdRec2.Parameters.Clear()
                                cmdRec2.Parameters.AddWithValue("@SQNumber", strAcct2)
                                txtAcct2.Text = strAcct2
                                txtDesc2.Text = cmdRec2.ExecuteScalar
                                cmdRec2.Parameters.Clear()
                            End If
                        End Using
                        chkRecon.Checked = blnRecon
                    End If
                    If blnBudget = True Then
                        ' Reopens cn if it is not open before the budget query. Otherwise the same
                        ' budget loading as group code 2.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim cmdBud As New SqlCommand("SELECT * FROM tblAcctBudgets WHERE intGLNumber = @SQNumber", cn)
                        cmdBud.Parameters.AddWithValue("@SQNumber", strGLNumber)
                        Using drBud As SqlDataReader = cmdBud.ExecuteReader
                            If drBud.HasRows = False Then
                                chkBudget.Checked = False
                                blnBudget = False
                                drBud.Close()
                            Else
                                drBud.Read()
                                blnLoadingForm = True
                                nudBudget1.Value = drBud(1)
                                nudBudget2.Value = drBud(2)
                                nudBudget3.Value = drBud(3)
                                nudBudget4.Value = drBud(4)
                                nudBudget5.Value = drBud(5)
                                nudBudget6.Value = drBud(6)
                                nudBudget7.Value = drBud(7)
                                nudBudget8.Value = drBud(8)
                                nudBudget9.Value = drBud(9)
                                nudBudget10.Value = drBud(10)
                                nudBudget11.Value = drBud(11)
                                nudBudget12.Value = drBud(12)
                                blnLoadingForm = False
                                drBud.Close()
                            End If
                        End Using
                        chkBudget.Checked = blnBudget
                    End If
                    If PL_DepartmentsEnabled = True Then
                        lvwDepartments.Items.Clear()
                        Dim cmdDept As New SqlCommand("SELECT intDept, strDesc, (SELECT COUNT(intGLNumber) FROM tblAccountsDEPT WHERE (intGLNumber = @SQGLNumber) AND (intDept = MASTERTABLE.intDept)) FROM tblDepartments AS MASTERTABLE ORDER BY MASTERTABLE.intDept", cn)
                        cmdDept.Parameters.AddWithValue("@SQGLNumber", strGLNumber)
                        Using drDept As SqlDataReader = cmdDept.ExecuteReader
                            Do While drDept.Read = True
                                Dim oItem As ListViewItem = lvwDepartments.Items.Add(CStr(drDept(0)))
                                oItem.SubItems.Add(CStr(drDept(1)))
                                If CInt(drDept(2)) > 0 Then
                                    oItem.Checked = True
                                End If
                            Loop
                            drDept.Close()
                        End Using
                    Else
                        TabControl1.TabPages.Remove(tpgDepartments)
                    End If
                End If
                '
                ' Disable the curency if used
                '
                If blnUsed = True Then
                    ' An account whose bitUsed or bitUsedLY is set keeps its currency fixed.
                    cboCurrency.Enabled = False
                    ' StrComp with CompareMethod.Text ignores case. Any currency other than the
                    ' home currency also locks all five class combos.
                    If StrComp(cboCurrency.Text, PL_HomeCurrencyName, CompareMethod.Text) <> 0 Then
                        cboClassAsset.Enabled = False
                        cboClassLiab.Enabled = False
                        cboClassEquit.Enabled = False
                        cboClassRev.Enabled = False
                        cboClassExp.Enabled = False
                    End If
                End If
                '
                'Optional Fields
                '
                If iGroupCode = 2 Or iGroupCode = 1 Then
                    ' Fetched only for group codes 1 and 2, as are history and security. For the
                    ' other codes these tabs were removed above.
                    Dim cmdOF As New SqlCommand("SELECT strField1, strField2, strField3, strField4, strField5, strField6 FROM tblAccounts WHERE (intGLNumber = @SQGLNumber)", cn)
                    cmdOF.Parameters.AddWithValue("@SQGLNumber", strGLNumber)
                    Using drOF As SqlDataReader = cmdOF.ExecuteReader
                        ' If more than one row came back, the last row read would fill the six
                        ' fields.
                        Do While drOF.Read = True
                            txtField1.Text = drOF(0)
                            txtField2.Text = drOF(1)
                            txtField3.Text = drOF(2)
                            txtField4.Text = drOF(3)
                            txtField5.Text = drOF(4)
                            txtField6.Text = drOF(5)
                        Loop
                        drOF.Close()
                    End Using
                    'Historical Balances 
                    lvwHistory.Items.Clear()
                    ' Each history row joins the fiscal year from tblAcctHist to the account's
                    ' stored description and balances, ordered by fiscal year.
                    Dim cmdHist As New SqlCommand("SELECT tblAcctHist.intFiscalYr, tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.decOpenBalance, tblAccountsHist.decBalance FROM tblAcctHist INNER JOIN tblAccountsHist ON tblAcctHist.uidYearID = tblAccountsHist.uidYearID WHERE (tblAccountsHist.intGLNumber = @SQAcctNo) ORDER BY tblAcctHist.intFiscalYr", cn)
                    cmdHist.Parameters.AddWithValue("@SQAcctNo", strGLNumber)
                    Using drHist As SqlDataReader = cmdHist.ExecuteReader
                        Do While drHist.Read = True
                            Dim oItem As ListViewItem = lvwHistory.Items.Add(CStr(drHist(0)))
                            oItem.SubItems.Add(CStr(drHist(1)))
                            oItem.SubItems.Add(CStr(drHist(2)))
                            ' Balances are formatted with thousands separators and two decimals.
                            ' Example: 1234.5 shows as "1,234.50".
                            oItem.SubItems.Add(Format(CType(drHist(3), Decimal), "#,##0.00"))
                            oItem.SubItems.Add(Format(CType(drHist(4), Decimal), "#,##0.00"))
                        Loop
                        drHist.Close()
                    End Using
                    'Security
                    lstAllowed.Items.Clear()
                    ' Users listed in tblAccountsSec for this account fill the allowed list.
                    Dim cmdAllowed As New SqlCommand("SELECT strUserName FROM tblAccountsSec WHERE intGLNumber = @SQAcctNumber", cn)
                    cmdAllowed.Parameters.AddWithValue("@SQAcctNumber", strGLNumber)
                    Using drAllowed As SqlDataReader = cmdAllowed.ExecuteReader
                        Do While drAllowed.Read = True
                            lstAllowed.Items.Add(CStr(drAllowed(0)))
                        Loop
                        drAllowed.Close()
                    End Using
                    ' Security shows as enabled exactly when at least one user is allowed.
                    If lstAllowed.Items.Count > 0 Then
                        chkEnableSecurity.Checked = True
                    Else
                        chkEnableSecurity.Checked = False
                    End If
                    lstNoAccess.Items.Clear()
                    ' Every tblUsers name not in this account's allowed set goes to the no-access
                    ' list, so each user appears in at most one of the two lists.
                    Dim cmdNAllowed As New SqlCommand("SELECT strUserName FROM tblUsers WHERE strUserName NOT IN (SELECT strUserName FROM tblAccountsSec WHERE intGLNumber = @SQAcctNumber)", cn)
                    cmdNAllowed.Parameters.AddWithValue("@SQAcctNumber", strGLNumber)
                    Using drNAllowed As SqlDataReader = cmdNAllowed.ExecuteReader
                        Do While drNAllowed.Read = True
                            lstNoAccess.Items.Add(CStr(drNAllowed(0)))
                        Loop
                        drNAllowed.Close()
                    End Using
                End If
                '
                'Now Load File List
                oFileList = New List(Of clFile)
                ' oFileList is replaced with a new list on every call, for all group codes.
                ' Columns 0 to 7 of tblAccountF are read by position into clFile fields.
                Dim cmdFileList As New SqlCommand("SELECT * FROM tblAccountF WHERE intGLNumber = @SQintGLNumber", cn)
                cmdFileList.Parameters.AddWithValue("@SQintGLNumber", strGLNumber)
                Using drFile As SqlDataReader = cmdFileList.ExecuteReader
                    Do While drFile.Read = True
                        Dim oFile As New clFile
                        oFile.intGLNumber = drFile(0)
                        oFile.strFileName = drFile(1)
                        oFile.dteModified = drFile(2)
                        oFile.strType = drFile(3)
                        oFile.intSize = drFile(4)
                        oFile.strUserName = drFile(5)
                        ' bitEnc is assigned the column converted to a string.
                        oFile.bitEnc = CStr(drFile(6))
                        oFile.imgFile = drFile(7)
                        oFileList.Add(oFile)
                    Loop
                End Using
            Catch ex As Exception
                ' Both the custom exceptions raised above and database or conversion errors end up
                ' here.
                ErrorDialog.Show(ex, Me, False)
                ' Exit Sub skips the opening balance step below. The Finally block still runs and
                ' closes the connection.
                Exit Sub
            Finally
                ' The inner Try keeps an error while closing from replacing the outcome of the
                ' load.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            '
            ' Load the Opening Balances
            '
            nudOpenBalanceHome.Value = decOpenBalSF
            ' Opening balances are set only after a successful load. A value outside the control's
            ' range throws here, outside the handled block.
            nudOpenBalanceF.Value = decOpenBalF
            ' Whatever the branches above set, all five class combos end disabled.
            cboClassAsset.Enabled = False
            cboClassLiab.Enabled = False
            cboClassEquit.Enabled = False
            cboClassRev.Enabled = False
            cboClassExp.Enabled = False
        End If

    End Sub 'Refresh form after the edit Segment account stuff


#End Region


End Class
End Namespace
