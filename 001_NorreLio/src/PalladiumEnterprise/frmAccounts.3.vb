' Runs the chart of accounts window, for the current year's chart or the previous year's. DoSearch
' rebuilds the list whenever the year, type, class, search text or Show Inactive option changes,
' and the account list drives the department panel below it. New and Edit open the account card.
' SaveAccount then writes the account and all its child rows in one transaction, and Delete
' removes the account across every related table in one transaction. All of these methods share
' the connection cn, which each one opens and closes again.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccounts
    Inherits System.Windows.Forms.Form

    ' The account class ids number on across the types: each type's first class id (tblAccountClass).
    Private Shared ReadOnly ClassOffsets() As Integer = {0, 0, 10, 21, 29, 34}
    ' tblAccountType's names, by type id (cboAccountType lists them singular).
    Private Shared ReadOnly AccountTypeNames() As String = {"", "Assets", "Liability", "Equity", "Revenue", "Expense"}

    Private Sub frmAccounts_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        cboAccountType.SelectedIndex = 0 ' lists its classes and searches
        If cboYear.SelectedIndex <> 0 Then cboYear.SelectedIndex = 0
    End Sub

    ''' <summary>Lists the accounts again (frmMain's RefreshAllForms calls it after a posting).</summary>
    Public Sub RefreshForm()
        DoSearch(txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Fills the chart: the accounts of the year chosen in cboYear whose number or description holds
    ''' strSearch, of the legend type and class chosen, inactive ones only while Show Inactive is on.
    ''' Sub accounts show their balance in the sub column, a subtotal the sum of the sub accounts
    ''' above it, a group total the sum of the group's accounts (credit types shown positive).
    ''' </summary>
    Private Sub DoSearch(ByVal strSearch As String)
        ' Index 1 of cboYear is the previous year. Every other index reads the current chart.
        Dim strTable As String = If(cboYear.SelectedIndex = 1, "tblAccountsLY", "tblAccounts")
        ' Keeps the selected row across the refresh. With nothing selected, the number saved last
        ' by btnNew_Click is selected instead, so a newly added account is highlighted after
        ' RefreshAllForms.
        Dim strSelected As String = If(lvwAccounts.SelectedItems.Count > 0, lvwAccounts.SelectedItems(0).Text, AccountNumberAdded)
        Dim intType As Integer = Math.Max(cboAccountType.SelectedIndex, 0)
        Dim intClass As Integer = -1
        ' Index 0 of cboAccountClass is "--All--", so 1 is subtracted before adding the type's
        ' first class id. For example, Liability (type 2) with the third class chosen (index 3)
        ' gives 10 + 3 - 1 = 12. While the class is -1, the query does not filter by class.
        If intType > 0 AndAlso cboAccountClass.SelectedIndex > 0 Then intClass = ClassOffsets(intType) + cboAccountClass.SelectedIndex - 1
        ' Running totals, reset by the rows in the Select below. They depend on the ORDER BY
        ' intGLNumber, which places sub accounts before their subtotal and a group's accounts
        ' between its heading and its total.
        Dim decSub As Decimal = 0
        Dim decGroup As Decimal = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()
            Dim cmd As New SqlCommand("SELECT intGLNumber, strDesc, intGroupCode, ISNULL(decBalance, 0), intAccType, intAccClass, ISNULL(bitInactive, 0), ISNULL(decBalanceF, 0), ISNULL(strCurrency, ''), ISNULL(bitBank, 0), " &
                                      "(SELECT COUNT(*) FROM tblAccountsSec S WHERE S.intGLNumber = A.intGLNumber) FROM " & strTable & " A " &
                                      "WHERE (intGLNumber LIKE @SQSearch OR strDesc LIKE @SQSearch) AND (@SQType = 0 OR intAccType = @SQType) AND (@SQClass < 0 OR intAccClass = @SQClass) " &
                                      "AND (@SQInactive = 1 OR ISNULL(bitInactive, 0) = 0) ORDER BY intGLNumber", cn)
            ' The text is trimmed and wrapped in wildcards, so an empty search becomes "%%" and
            ' matches every account number.
            cmd.Parameters.AddWithValue("@SQSearch", "%" & Trim(strSearch) & "%")
            ' A type of 0, a class of -1 and an inactive flag of 1 are the values that switch off
            ' each filter in the WHERE clause.
            cmd.Parameters.AddWithValue("@SQType", intType)
            cmd.Parameters.AddWithValue("@SQClass", intClass)
            cmd.Parameters.AddWithValue("@SQInactive", If(btnInactive.Checked, 1, 0))
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' A missing group code is treated as 1, a full account, which matches
                    ' GroupName's default.
                    Dim intGroup As Integer = If(IsDBNull(dr(2)), 1, CInt(dr(2)))
                    Dim intAccType As Integer = If(IsDBNull(dr(4)), 0, CInt(dr(4)))
                    Dim decBalance As Decimal = CDec(dr(3))
                    ' Liability, Equity and Revenue carry credit balances, which are stored
                    ' negative; they are flipped so they read positive, e.g. a stored -500.00
                    ' shows as 500.00.
                    If intAccType >= 2 AndAlso intAccType <= 4 Then decBalance = -decBalance
                    Dim li As ListViewItem = lvwAccounts.Items.Add(CStr(dr(0)))
                    li.SubItems.Add(If(IsDBNull(dr(1)), "", CStr(dr(1))))
                    li.SubItems.Add(GroupName(intGroup))
                    ' Example: heading (totals reset), full 200, sub 100, sub 50, subtotal shows
                    ' 150, total shows 350. Subtotal rows are not added to the group total,
                    ' because their sub accounts were already added.
                    Select Case intGroup
                        Case 2 ' sub account
                            li.SubItems.Add(Format(decBalance, "#,##0.00")) : li.SubItems.Add("")
                            decSub += decBalance : decGroup += decBalance
                        Case 3 ' subtotal
                            li.SubItems.Add("") : li.SubItems.Add(Format(decSub, "#,##0.00"))
                            decSub = 0
                        Case 4 ' group heading
                            li.SubItems.Add("") : li.SubItems.Add("")
                            decSub = 0 : decGroup = 0
                        Case 5 ' group total
                            li.SubItems.Add("") : li.SubItems.Add(Format(decGroup, "#,##0.00"))
                            decGroup = 0
                        Case Else ' full account
                            li.SubItems.Add("") : li.SubItems.Add(Format(decBalance, "#,##0.00"))
                            decGroup += decBalance
                    End Select
                    ' Hidden columns keep the raw type, group code, class and number for other
                    ' code to read without parsing the shown text.
                    li.SubItems.Add(CStr(intAccType))
                    li.SubItems.Add(CStr(intGroup))
                    li.SubItems.Add(If(IsDBNull(dr(5)), "", CStr(dr(5))))
                    li.SubItems.Add(CStr(dr(0)))
                    Dim strCurrency As String = CStr(dr(8))
                    ' A foreign balance is shown only when the account has a currency other than
                    ' the home one. The comparison ignores case.
                    li.SubItems.Add(If(Len(strCurrency) > 0 AndAlso StrComp(strCurrency, PL_HomeCurrencyCode, CompareMethod.Text) <> 0, Format(CDec(dr(7)), "#,##0.00") & " " & strCurrency, ""))
                    li.SubItems.Add(strCurrency)
                    ' The list's groups are taken in type order, so group 0 holds type 1. Rows
                    ' with a type outside 1 to 5 stay ungrouped.
                    If intAccType >= 1 AndAlso intAccType <= 5 Then li.Group = lvwAccounts.Groups(intAccType - 1)
                    ' ImageList1: 0 account, 2 bank, 4 and 5 the same with access restricted to some users.
                    li.ImageIndex = If(CBool(dr(9)), If(CInt(dr(10)) > 0, 5, 2), If(CInt(dr(10)) > 0, 4, 0))
                    ' Subtotals, headings and group totals (codes 3 to 5) show in bold.
                    If intGroup >= 3 Then li.Font = New Font(lvwAccounts.Font, FontStyle.Bold)
                    If CBool(dr(6)) Then li.ForeColor = Color.Gray
                    If li.Text = strSelected Then li.Selected = True : li.EnsureVisible()
                End While
            End Using
        Catch ex As Exception
            ' The rows read before the error stay in the list.
            ErrorDialog.Show(ex, Me, False)
        Finally
            lvwAccounts.EndUpdate()
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' The previous year's chart takes no new accounts or deletions, but can receive copies of
        ' current accounts.
        Dim blnCurrent As Boolean = cboYear.SelectedIndex <> 1
        btnNew.Enabled = blnCurrent
        btnDelete.Enabled = blnCurrent
        btnCopy.Visible = Not blnCurrent
        tslStatus.Text = lvwAccounts.Items.Count & " accounts"
    End Sub

    ''' <summary>
    ''' Maps codes 2 to 5 to their names with the card's letter. Any other code, 1 included, is a
    ''' full account.
    ''' </summary>
    Private Shared Function GroupName(ByVal intGroup As Integer) As String
        Select Case intGroup
            Case 2 : Return "Sub Account (A)"
            Case 3 : Return "Subtotal (S)"
            Case 4 : Return "Group Heading (H)"
            Case 5 : Return "Group Total (T)"
            Case Else : Return "Full Account (G)"
        End Select
    End Function

    Private Sub cboYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboYear.SelectedIndexChanged
        ' Skips the searches fired while the form is still being built, before its handle exists.
        If IsHandleCreated Then DoSearch(txtSearch.Text)
    End Sub

    ''' <summary>Lists the classes of the chosen legend type (tblAccountClass' labels) and searches again.</summary>
    Private Sub cboAccountType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAccountType.SelectedIndexChanged
        cboAccountClass.Items.Clear()
        cboAccountClass.Items.Add("--All--")
        If cboAccountType.SelectedIndex > 0 Then
            ' The data access object is created once and reused for later type changes.
            If dal Is Nothing Then dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            lstAccountClass = New List(Of String)
            For Each row As DataRow In dal.LoadListData.Rows
                ' Keeps the labels of the chosen type in row order. DoSearch turns a position in
                ' this list into a class id through ClassOffsets, so the rows must come in class
                ' id order.
                If CStr(row("strAcctType")) = AccountTypeNames(cboAccountType.SelectedIndex) Then lstAccountClass.Add(CStr(row("strCustomLabel")))
            Next
            cboAccountClass.Items.AddRange(lstAccountClass.ToArray())
        End If
        ' Clearing the items left no selection, so this change always fires
        ' cboAccountClass_SelectedIndexChanged, which runs the search for the new type.
        cboAccountClass.SelectedIndex = 0
    End Sub

    Private Sub cboAccountClass_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAccountClass.SelectedIndexChanged
        If IsHandleCreated Then DoSearch(txtSearch.Text)
    End Sub

    ''' <summary>
    ''' Show Inactive is handled here too, because DoSearch reads btnInactive.Checked.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click, btnInactive.Click
        DoSearch(txtSearch.Text)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then DoSearch(txtSearch.Text)
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        clCommon.BackToHome(Me)
    End Sub

    Private Sub lvwAccounts_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvwAccounts.DoubleClick
        ' Runs btnEdit_Click, so a double-click follows the same rules as the Edit button.
        btnEdit.PerformClick()
    End Sub

    ''' <summary>Shows the selected account's balance in each department.</summary>
    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwAccounts.SelectedIndexChanged
        lvwDepartments.Items.Clear()
        ' With departments switched off or no account selected, the department panel stays empty.
        If lvwAccounts.SelectedItems.Count = 0 OrElse Not PL_DepartmentsEnabled Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The inner join lists only departments that have a balance row for this account in
            ' the chosen year.
            Dim cmd As New SqlCommand("SELECT D.intDept, D.strDesc, ISNULL(A.decBalance, 0), ISNULL(A.decBalanceF, 0) FROM " & If(cboYear.SelectedIndex = 1, "tblAccountsDeptLY", "tblAccountsDept") & " A INNER JOIN tblDepartments D ON D.intDept = A.intDept WHERE A.intGLNumber = @SQGLNumber ORDER BY D.intDept", cn)
            cmd.Parameters.AddWithValue("@SQGLNumber", lvwAccounts.SelectedItems(0).Text)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    Dim li As ListViewItem = lvwDepartments.Items.Add(CStr(dr(0)))
                    li.SubItems.Add(CStr(dr(1)))
                    li.SubItems.Add(Format(CDec(dr(2)), "#,##0.00"))
                    ' The foreign balance is left blank when it is zero.
                    li.SubItems.Add(If(CDec(dr(3)) = 0, "", Format(CDec(dr(3)), "#,##0.00")))
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Adds accounts: the account card opens empty; OK saves it, Add Another saves it and opens the
    ''' card again. AccountNumberAdded holds the last number saved (clWPFOptions.OpenAccountAdd
    ''' reads it).
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew.Click
        ' Cleared so that a cancelled first card does not trigger a refresh below.
        AccountNumberAdded = ""
        Dim dlgResult As DialogResult
        Do
            Using frm As New frmAccount
                frm.blnIsNew = True
                ' An empty file list lets SaveAccount write any attachments added on the card.
                frm.oFileList = New List(Of clFile)
                Try
                    ' If the lists cannot be filled, the card is not shown at all.
                    FillCurrencies(frm, PL_HomeCurrencyCode)
                    FillUsers(frm, "")
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                End Try
                frm.optFull.Checked = True
                dlgResult = frm.ShowDialog(Me)
                ' Retry is the card's Add Another button. Any result other than OK or Retry ends
                ' the loop without saving.
                If dlgResult <> DialogResult.OK AndAlso dlgResult <> DialogResult.Retry Then Exit Do
                ' A failed save has already shown its error and rolled back. The loop stops, and
                ' numbers saved earlier stay recorded.
                If Not SaveAccount(frm, True) Then Exit Do
                AccountNumberAdded = frm.mskAccountNumber.Text
            End Using
        Loop While dlgResult = DialogResult.Retry
        ' Other forms are refreshed only when at least one account was saved.
        If Len(AccountNumberAdded) > 0 Then
            MainForm.RefreshAllForms()
            ' In VPN mode this list is also refreshed directly.
            If mSysVariables.PL_VPNModeOn Then RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Copies to the previous year's chart (tblAccountsLY) the current accounts it lacks, with their
    ''' descriptions, types, classes and options and no balances (shown with the previous year).
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCopy.Click
        ' The balance columns are left out of the column list, so the copies start without
        ' balances.
        Const strColumns As String = "intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitInactive, bitBank, bitRecon, strField1, strField2, strField3, strField4, strField5, strField6, bitAllowCenters, intCheqNumber, strCurrency"
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' NOT EXISTS skips numbers already in tblAccountsLY, so running this again copies only
            ' the accounts still missing. ExecuteNonQuery returns how many were inserted.
            Dim intCopied As Integer = New SqlCommand("INSERT INTO tblAccountsLY (" & strColumns & ") SELECT " & strColumns & " FROM tblAccounts A WHERE NOT EXISTS (SELECT 1 FROM tblAccountsLY L WHERE L.intGLNumber = A.intGLNumber)", cn).ExecuteNonQuery()
            tslStatus.Text = intCopied & " accounts copied to the previous year"
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        ' Runs even after an error, showing the previous year's chart as it now stands.
        DoSearch(txtSearch.Text)
    End Sub

    ''' <summary>Sets which users may post to a range of accounts at once (ucGlobalAccountSecurityEnable, hosted in a dialog).</summary>
    Private Sub btnGlobalSecurity_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGlobalSecurity.Click
        Try
            Using frm As New Form With {.Text = btnGlobalSecurity.Text, .ClientSize = New Size(760, 520), .StartPosition = FormStartPosition.CenterParent, .ShowInTaskbar = False}
                ' The security editor is a WPF control, hosted through ElementHost inside a plain
                ' dialog.
                frm.Controls.Add(New Integration.ElementHost With {.Dock = DockStyle.Fill, .Child = New ucGlobalAccountSecurityEnable})
                ' The list is refreshed only when the dialog returns OK.
                If frm.ShowDialog(Me) = DialogResult.OK Then RefreshForm()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected account on the card (or, for the previous year, its opening balance) and
    ''' saves the changes. Headings, totals and subtotals are edited the same way; the earnings
    ''' accounts are refused by the card.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEdit.Click
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        Dim strAccount As String = lvwAccounts.SelectedItems(0).Text
        ' For the previous year only the opening balance is edited, not the card.
        If cboYear.SelectedIndex = 1 Then
            EditOpenLYBalance(strAccount)
            Exit Sub
        End If
        Using frm As New frmAccount
            frm.blnIsNew = False
            ' The number cannot change, because SaveAccount's UPDATE finds the row by it.
            frm.mskAccountNumber.Enabled = False
            ' Pre-filled from the list before the card loads.
            frm.txtDesc.Text = lvwAccounts.SelectedItems(0).SubItems(clhDesc.Index).Text
            ' The number goes in after the card's own Load, which puts the company's account-number
            ' format in the mask (setting a mask clears the text); the card then loads the account.
            AddHandler frm.Load,
                Sub()
                    frm.mskAccountNumber.Text = strAccount
                    frm.RefreshFormAfterEditSegmentCodes()
                    If frm.oFileList Is Nothing Then ' the card refused the account
                        frm.DialogResult = DialogResult.Cancel
                        frm.Close()
                        Exit Sub
                    End If
                    ' Opening balances are locked on edit. SaveAccount posts one only for a new
                    ' account.
                    frm.nudOpenBalanceHome.Enabled = False
                    frm.nudOpenBalanceF.Enabled = False
                    Try
                        ' Passing the account number puts the users who already have access into
                        ' the allowed list.
                        FillUsers(frm, strAccount)
                    Catch ex As Exception
                        ErrorDialog.Show(ex, Me, False)
                        ' If the users cannot be loaded, the card closes as cancelled, so nothing
                        ' is saved.
                        frm.DialogResult = DialogResult.Cancel
                        frm.Close()
                    End Try
                End Sub
            ' A cancelled or refused card ends here without saving or refreshing.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If Not SaveAccount(frm, False) Then Exit Sub
        End Using
        MainForm.RefreshAllForms()
        If mSysVariables.PL_VPNModeOn Then RefreshForm()
    End Sub

    ''' <summary>Deletes the selected account when nothing has been posted to it and it is no linked account.</summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        Dim strAccount As String = lvwAccounts.SelectedItems(0).Text
        ' Only an explicit Yes continues.
        If MessageBox.Show("Delete account " & strAccount & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The check and all the deletes share one transaction, so the account is either
            ' removed everywhere or left untouched.
            tr = cn.BeginTransaction
            ' The usage flags are ORed bitwise into one value. A used, linked, earnings or
            ' inventory account is refused, and so is one with any balance or opening balance.
            Dim cmd As New SqlCommand("SELECT ISNULL(bitUsed, 0) | ISNULL(bitUsedLY, 0) | ISNULL(bitIsLinkedAccount, 0) | ISNULL(bitLinkREarnings, 0) | ISNULL(bitLinkCEarnings, 0) | ISNULL(bitInventory, 0), ISNULL(decBalance, 0), ISNULL(decOpenBalance, 0) FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn, tr)
            cmd.Parameters.AddWithValue("@SQGLNumber", strAccount)
            Using dr As SqlDataReader = cmd.ExecuteReader
                ' A number that is no longer in the chart raises an error, which rolls the
                ' transaction back.
                If Not dr.Read Then Throw New AccountNotFoundException(strAccount)
                If CBool(dr(0)) OrElse CDec(dr(1)) <> 0 OrElse CDec(dr(2)) <> 0 Then Throw New InvalidUserOperationException("Account " & strAccount & " is in use and cannot be deleted. Make it inactive instead.")
            End Using
            ' Removes the number from both years' charts and from every table that holds rows for
            ' it.
            For Each strTable As String In {"tblAccounts", "tblAccountsLY", "tblBankRecAccts", "tblAcctBudgets", "tblAccountsSec", "tblAccountsDept", "tblAccountF"}
                Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE intGLNumber = @SQGLNumber", cn, tr)
                cmdDel.Parameters.AddWithValue("@SQGLNumber", strAccount)
                cmdDel.ExecuteNonQuery()
            Next
            tr.Commit()
        Catch ex As Exception
            ' Errors raised by the rollback itself are ignored, so the dialog shows the original
            ' error.
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' Leaves before the refresh when nothing was deleted.
            Exit Sub
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
        MainForm.RefreshAllForms()
        If mSysVariables.PL_VPNModeOn Then RefreshForm()
    End Sub

    ''' <summary>Fills the card's currency lists from tblCurrency and selects strCurrency.</summary>
    Private Sub FillCurrencies(ByVal frm As frmAccount, ByVal strCurrency As String)
        ' The two lists are filled in step, so a name's index in cboCurrency is the index of its
        ' code in cboCurrencyCodes.
        frm.cboCurrency.Items.Clear()
        frm.cboCurrencyCodes.Items.Clear()
        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            Using dr As SqlDataReader = New SqlCommand("SELECT strCurrency, strCurrName FROM tblCurrency ORDER BY strCurrName", cn).ExecuteReader
                While dr.Read
                    frm.cboCurrency.Items.Add(CStr(dr(1)))
                    frm.cboCurrencyCodes.Items.Add(CStr(dr(0)))
                End While
            End Using
        Finally
            cn.Close()
        End Try
        ' The code's index selects the matching name. An unknown code gives -1 and no selection,
        ' and SaveAccount then falls back to the home currency.
        frm.cboCurrency.SelectedIndex = frm.cboCurrencyCodes.FindStringExact(strCurrency)
    End Sub

    ''' <summary>Fills the card's security lists: the users allowed on the account and the others.</summary>
    Private Sub FillUsers(ByVal frm As frmAccount, ByVal strAccount As String)
        frm.lstAllowed.Items.Clear()
        frm.lstNoAccess.Items.Clear()
        If cn.State <> ConnectionState.Open Then cn.Open()
        Try
            ' Each user comes with a count of their security rows for this account. A new account
            ' passes an empty number, so every user lands in the no-access list.
            Dim cmd As New SqlCommand("SELECT strUserName, (SELECT COUNT(*) FROM tblAccountsSec S WHERE S.intGLNumber = @SQGLNumber AND S.strUserName = U.strUserName) FROM tblUsers U ORDER BY strUserName", cn)
            cmd.Parameters.AddWithValue("@SQGLNumber", strAccount)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' A user with one or more rows is allowed.
                    If CInt(dr(1)) > 0 Then frm.lstAllowed.Items.Add(CStr(dr(0))) Else frm.lstNoAccess.Items.Add(CStr(dr(0)))
                End While
            End Using
        Finally
            cn.Close()
        End Try
        ' Security is ticked only when the account already had allowed users.
        frm.chkEnableSecurity.Checked = frm.lstAllowed.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Saves the card in one transaction: the account row (type from the account legend, class from
    ''' the type's class list), its reconciliation accounts, budget, allowed users, departments and
    ''' files, and for a new account its opening balance through clGLOpenBal.
    ''' </summary>
    Private Function SaveAccount(ByVal frm As frmAccount, ByVal blnNew As Boolean) As Boolean
        Dim strAccount As String = frm.mskAccountNumber.Text
        Dim tr As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tr = cn.BeginTransaction
            ' The legend is read inside the same transaction as the writes.
            Dim objLegend As New clAcctLegend(True, tr)
            Dim intAccType As Integer = 0
            ' The type is the first of 1 to 5 whose legend range holds the number.
            For i As Integer = 1 To 5
                If objLegend.IsCorrectAccount(strAccount, i) Then intAccType = i : Exit For
            Next
            ' A number outside every range raises an error, which rolls back and makes SaveAccount
            ' return False.
            If intAccType = 0 Then Throw New InvalidUserOperationException("Account " & strAccount & " is outside the ranges of the account legend.")
            ' Each type has its own class list on the card, chosen here by type.
            Dim cboClass As ComboBox = {frm.cboClassAsset, frm.cboClassLiab, frm.cboClassEquit, frm.cboClassRev, frm.cboClassExp}(intAccType - 1)
            ' The option buttons map to codes 2 to 5. When none of them is checked, the account is
            ' a full account (1).
            Dim intGroup As Integer = If(frm.optSubAcct.Checked, 2, If(frm.optSubTotal.Checked, 3, If(frm.optGroupHead.Checked, 4, If(frm.optGroupTotal.Checked, 5, 1))))
            ' If no currency is selected, the account takes the home currency.
            Dim strCurrency As String = If(frm.cboCurrency.SelectedIndex >= 0, CStr(frm.cboCurrencyCodes.Items(frm.cboCurrency.SelectedIndex)), PL_HomeCurrencyCode)
            Dim strSql As String
            If blnNew Then
                strSql = "INSERT INTO tblAccounts (intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitInactive, bitBank, bitRecon, bitBudget, bitAllowCenters, intCheqNumber, strCurrency, strField1, strField2, strField3, strField4, strField5, strField6) " &
                         "VALUES (@SQGLNumber, @SQDesc, @SQAccType, @SQGroup, @SQClass, @SQInactive, @SQBank, @SQRecon, @SQBudget, @SQCenters, @SQCheque, @SQCurrency, @SQField1, @SQField2, @SQField3, @SQField4, @SQField5, @SQField6)"
            Else
                ' The UPDATE leaves intGLNumber and intAccType as they are, so an account keeps
                ' the type given when it was created.
                strSql = "UPDATE tblAccounts SET strDesc = @SQDesc, intGroupCode = @SQGroup, intAccClass = @SQClass, bitInactive = @SQInactive, bitBank = @SQBank, bitRecon = @SQRecon, bitBudget = @SQBudget, bitAllowCenters = @SQCenters, intCheqNumber = @SQCheque, " &
                         "strCurrency = @SQCurrency, strField1 = @SQField1, strField2 = @SQField2, strField3 = @SQField3, strField4 = @SQField4, strField5 = @SQField5, strField6 = @SQField6 WHERE intGLNumber = @SQGLNumber"
            End If
            Dim cmd As New SqlCommand(strSql, cn, tr)
            cmd.Parameters.AddWithValue("@SQGLNumber", strAccount)
            cmd.Parameters.AddWithValue("@SQDesc", frm.txtDesc.Text)
            cmd.Parameters.AddWithValue("@SQAccType", intAccType)
            cmd.Parameters.AddWithValue("@SQGroup", intGroup)
            ' Only full and sub accounts get a class. Here the index is added to the type's first
            ' id without DoSearch's -1: for example Revenue (type 4) at index 3 gives 29 + 3 = 32.
            cmd.Parameters.AddWithValue("@SQClass", If(intGroup <= 2 AndAlso cboClass.SelectedIndex >= 0, CObj(ClassOffsets(intAccType) + cboClass.SelectedIndex), DBNull.Value))
            cmd.Parameters.AddWithValue("@SQInactive", frm.chkInactive.Checked)
            ' Only full and sub accounts can be bank accounts, and only while the card's bank
            ' group is enabled.
            cmd.Parameters.AddWithValue("@SQBank", intGroup <= 2 AndAlso frm.gbxBankCash.Enabled)
            cmd.Parameters.AddWithValue("@SQRecon", frm.chkRecon.Checked)
            cmd.Parameters.AddWithValue("@SQBudget", frm.chkBudget.Checked)
            cmd.Parameters.AddWithValue("@SQCenters", frm.chkAllowProfitCenters.Checked)
            cmd.Parameters.AddWithValue("@SQCheque", CLng(frm.nudChequeNumber.Value))
            cmd.Parameters.AddWithValue("@SQCurrency", strCurrency)
            For i As Integer = 1 To 6
                ' Controls.Find searches nested controls by name and takes the first match. A
                ' missing field throws and rolls the save back.
                cmd.Parameters.AddWithValue("@SQField" & i, frm.Controls.Find("txtField" & i, True)(0).Text)
            Next
            cmd.ExecuteNonQuery()

            ' Child rows are deleted and then written again from the card, so what is saved always
            ' matches the card.
            For Each strTable As String In {"tblBankRecAccts", "tblAcctBudgets", "tblAccountsSec", "tblAccountF"}
                Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE intGLNumber = @SQGLNumber", cn, tr)
                cmdDel.Parameters.AddWithValue("@SQGLNumber", strAccount)
                cmdDel.ExecuteNonQuery()
            Next
            If frm.chkRecon.Checked Then
                Dim cmdRec As New SqlCommand("INSERT INTO tblBankRecAccts (intGLNumber, intInterestRev, intInterestExp) VALUES (@SQGLNumber, @SQRev, @SQExp)", cn, tr)
                cmdRec.Parameters.AddWithValue("@SQGLNumber", strAccount)
                ' The interest revenue and interest expense accounts are taken from the card.
                cmdRec.Parameters.AddWithValue("@SQRev", frm.txtAcct1.Text)
                cmdRec.Parameters.AddWithValue("@SQExp", frm.txtAcct2.Text)
                cmdRec.ExecuteNonQuery()
            End If
            If frm.chkBudget.Checked Then
                Dim cmdBud As New SqlCommand("INSERT INTO tblAcctBudgets (intGLNumber, decPeriod1, decPeriod2, decPeriod3, decPeriod4, decPeriod5, decPeriod6, decPeriod7, decPeriod8, decPeriod9, decPeriod10, decPeriod11, decPeriod12) " &
                                             "VALUES (@SQGLNumber, @SQP1, @SQP2, @SQP3, @SQP4, @SQP5, @SQP6, @SQP7, @SQP8, @SQP9, @SQP10, @SQP11, @SQP12)", cn, tr)
                cmdBud.Parameters.AddWithValue("@SQGLNumber", strAccount)
                For i As Integer = 1 To 12
                    ' Stores one budget amount for each of the 12 periods.
                    cmdBud.Parameters.AddWithValue("@SQP" & i, CType(frm.Controls.Find("nudBudget" & i, True)(0), NumericUpDown).Value)
                Next
                cmdBud.ExecuteNonQuery()
            End If
            ' Unticked security leaves the account with no allowed users, because its rows were
            ' deleted above.
            If frm.chkEnableSecurity.Checked Then
                For Each strUser As String In frm.lstAllowed.Items
                    Dim cmdSec As New SqlCommand("INSERT INTO tblAccountsSec (intGLNumber, strUserName) VALUES (@SQGLNumber, @SQUser)", cn, tr)
                    cmdSec.Parameters.AddWithValue("@SQGLNumber", strAccount)
                    cmdSec.Parameters.AddWithValue("@SQUser", strUser)
                    cmdSec.ExecuteNonQuery()
                Next
            End If
            ' A department kept keeps its balances; one unticked is dropped, one ticked is added.
            For Each li As ListViewItem In frm.lvwDepartments.Items
                Dim cmdDept As New SqlCommand(If(li.Checked, "INSERT INTO tblAccountsDept (intGLNumber, intDept) SELECT @SQGLNumber, @SQDept WHERE NOT EXISTS (SELECT 1 FROM tblAccountsDept WHERE intGLNumber = @SQGLNumber AND intDept = @SQDept)",
                                                                "DELETE FROM tblAccountsDept WHERE intGLNumber = @SQGLNumber AND intDept = @SQDept"), cn, tr)
                cmdDept.Parameters.AddWithValue("@SQGLNumber", strAccount)
                ' The department id is the list item's text.
                cmdDept.Parameters.AddWithValue("@SQDept", CInt(li.Text))
                cmdDept.ExecuteNonQuery()
            Next
            ' The card's file list is written back whole, after the old rows were deleted above.
            If frm.oFileList IsNot Nothing Then
                For Each oFile As clFile In frm.oFileList
                    Dim cmdFile As New SqlCommand("INSERT INTO tblAccountF (intGLNumber, strFileName, dteModified, strType, intSize, strUserName, bitEnc, imgFile) VALUES (@SQGLNumber, @SQName, @SQModified, @SQType, @SQSize, @SQUser, @SQEnc, @SQFile)", cn, tr)
                    cmdFile.Parameters.AddWithValue("@SQGLNumber", strAccount)
                    cmdFile.Parameters.AddWithValue("@SQName", oFile.strFileName)
                    cmdFile.Parameters.AddWithValue("@SQModified", oFile.dteModified)
                    cmdFile.Parameters.AddWithValue("@SQType", oFile.strType)
                    cmdFile.Parameters.AddWithValue("@SQSize", oFile.intSize)
                    cmdFile.Parameters.AddWithValue("@SQUser", oFile.strUserName)
                    cmdFile.Parameters.AddWithValue("@SQEnc", oFile.bitEnc)
                    ' The image column has no size limit (-1), and a missing image is stored as an
                    ' empty byte array.
                    cmdFile.Parameters.Add("@SQFile", SqlDbType.VarBinary, -1).Value = If(oFile.imgFile, New Byte() {})
                    cmdFile.ExecuteNonQuery()
                Next
            End If
            ' An opening balance is posted only for a new full or sub account, and only when one
            ' of its amounts is not zero.
            If blnNew AndAlso intGroup <= 2 AndAlso (frm.nudOpenBalanceHome.Value <> 0 OrElse frm.nudOpenBalanceF.Value <> 0) Then
                Dim o As New clGLOpenBal(tr)
                ' The foreign amount counts only while its field is enabled; otherwise zero is
                ' posted.
                o.DoOpenBalance(strAccount, frm.nudOpenBalanceHome.Value, True, strCurrency, If(frm.nudOpenBalanceF.Enabled, frm.nudOpenBalanceF.Value, 0))
            End If
            ' Nothing above is kept until this commit.
            tr.Commit()
            Return True
        Catch ex As Exception
            Try
                If tr IsNot Nothing Then tr.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
            ' False tells the callers to stop: btnNew_Click ends its loop and btnEdit_Click skips
            ' the refresh.
            Return False
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

End Class
End Namespace
