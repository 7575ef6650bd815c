' Counts the rows staged in 23 tblUtilityPerv tables, shows each count on its own wizard label and
' returns the total. It also keeps the GL account import grid consistent. Typing a category into
' column 5 sets the type code in column 7 and rebuilds the account number in column 6, for that
' row and for other rows with the same column 3 value. Typing a number into column 6 works the
' other way and infers the type from the account legend. Both paths share the form's connection
' cn, which each method opens if needed and closes in its Finally block, and every successful grid
' edit ends by calling CheckWizardGLAccCompleted.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the sum of the 23 staging-table counts. If any query throws, the error dialog is
    ''' shown and the function falls off the end, so it returns the default 0. Callers therefore
    ''' cannot tell a failure from an empty staging area.
    ''' </summary>
    Private Function LoadWizardDataTransfers() As Long
        Dim lngStoredRec As Long
        lngStoredRec = 0
        Try
            ' Opens cn only when it is not already open. The Finally block below always closes it,
            ' so a caller must not expect cn to stay open after this returns.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Each row yields strCompany when its bitEvo column is 1, otherwise strName. With
            ' several rows, the last non-null value overwrites earlier ones. With no rows, or only
            ' nulls, txtDataSourceName keeps whatever text it already had.
            Dim cmdcheck As New SqlCommand("SELECT CASE WHEN bitEvo = 1 THEN strCompany ELSE strName END FROM tblUtilitySetupConnection", cn)
            Using drCheck As SqlDataReader = cmdcheck.ExecuteReader()
                While drCheck.Read
                    If drCheck.IsDBNull(0) = False Then
                        txtDataSourceName.Text = drCheck(0)
                    End If
                End While
                drCheck.Close()
            End Using

            ' This bitEvo is the form's own member, not the SQL column above; it only changes two
            ' captions.
            If bitEvo = True Then
                Label22.Text = "01 - Data Imported Process"
                Label24.Text = "Company Name:"
            End If

            ' i runs 0 to 22, and two Select Case blocks read it: the first picks the count query
            ' and the second picks the label. Their cases must stay paired when a table is added
            ' or moved. Label control numbers do not follow caption numbers; for example, i = 2
            ' writes "03" into lblTransfer05.
            Dim i As Integer
            Dim lngCounter As Integer = 0
            Dim lngCounter2 As Integer = 0
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            For i = 0 To 22
                ' Reset for each table, so a query that returns no row reports 0 rather than the
                ' previous table's count.
                lngCounter = 0
                Select Case i
                    Case 0
                        ' ISNULL turns every NULL into a value, so COUNT here counts every row in
                        ' the table, not only rows where the column is filled.
                        cmd.CommandText = "SELECT COUNT(ISNULL(FinancialCategory,'')) AS UtilityPervCnt FROM tblUtilityPervLedgerMaster"
                    Case 1
                        cmd.CommandText = "SELECT COUNT(ISNULL(FinCode,'')) AS UtilityPervCnt FROM tblUtilityPervFinancialCategories"
                    Case 2
                        cmd.CommandText = "SELECT COUNT(ISNULL(ID,'')) AS UtilityPervCnt FROM tblUtilityPervTaxParameters"
                    Case 3
                        cmd.CommandText = "SELECT COUNT(ISNULL(TaxDesc01,'')) AS UtilityPervCnt FROM tblUtilityPervTaxDescription"
                    Case 4
                        cmd.CommandText = "SELECT COUNT(ISNULL(Category,'')) AS UtilityPervCnt FROM tblUtilityPervCustomerMaster"
                    Case 5
                        cmd.CommandText = "SELECT COUNT(ISNULL(CCCode,'')) AS UtilityPervCnt FROM tblUtilityPervCustomerCategories"
                    Case 6
                        cmd.CommandText = "SELECT COUNT(ISNULL(CustomerCode,'')) AS UtilityPervCnt FROM tblUtilityPervDeliveryAddresses"
                    Case 7
                        cmd.CommandText = "SELECT COUNT(ISNULL(Code,'')) AS UtilityPervCnt FROM tblUtilityPervSalesmanMaster"
                    Case 8
                        cmd.CommandText = "SELECT COUNT(ISNULL(Category,'')) AS UtilityPervCnt FROM tblUtilityPervSupplierMaster"
                    Case 9
                        cmd.CommandText = "SELECT COUNT(ISNULL(SCCode,'')) AS UtilityPervCnt FROM tblUtilityPervSupplierCategories"
                    Case 10
                        cmd.CommandText = "SELECT COUNT(ISNULL(Category,'')) AS UtilityPervCnt FROM tblUtilityPervInventory"
                    Case 11
                        cmd.CommandText = "SELECT COUNT(ISNULL(ICCode,'')) AS UtilityPervCnt FROM tblUtilityPervInventoryCategory"
                    Case 12
                        cmd.CommandText = "SELECT COUNT(ISNULL(InvGroup,'')) AS UtilityPervCnt FROM tblUtilityPervInventoryGroups"
                    Case 13
                        cmd.CommandText = "SELECT COUNT(ISNULL(StoreCode,'')) AS UtilityPervCnt FROM tblUtilityPervMultiStore"
                    Case 14
                        cmd.CommandText = "SELECT COUNT(ISNULL(CurrCode,'')) AS UtilityPervCnt FROM tblUtilityPervCurrencyFile"
                    Case 15
                        cmd.CommandText = "SELECT COUNT(ISNULL(LastProfitLossAmt,'')) AS UtilityPervCnt FROM tblUtilityPervLedgerParameters"
                    Case 16
                        cmd.CommandText = "SELECT COUNT(ISNULL(StoreCode,'')) AS UtilityPervCnt FROM tblUtilityPervMultiStoreTrn"
                    Case 17
                        cmd.CommandText = "SELECT COUNT(ISNULL(AccNumber,'')) AS UtilityPervCnt FROM tblUtilityPervCashBookCurrency"
                    Case 18
                        cmd.CommandText = "SELECT COUNT(ISNULL(JobCode,'')) AS UtilityPervCnt FROM tblUtilityPervCostCodes"
                    Case 19
                        cmd.CommandText = "SELECT COUNT(ISNULL(DocumentType,'')) AS UtilityPervCnt FROM tblUtilityPervHistoryHeader"
                    Case 20
                        cmd.CommandText = "SELECT COUNT(ISNULL(UserId,'')) AS UtilityPervCnt FROM tblUtilityPervHistoryLines"
                    Case 21
                        cmd.CommandText = "SELECT COUNT(ISNULL(GDC,'')) AS UtilityPervCnt FROM tblUtilityPervLedgerTransactions"
                    Case 22
                        cmd.CommandText = "SELECT COUNT(ISNULL(DC,'')) AS UtilityPervCnt FROM tblUtilityPervOpenItem"
                End Select
                ' Each count query may run for up to 900 seconds, because the staging tables can
                ' be large.
                cmd.CommandTimeout = 900

                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        ' COUNT returns a single row, so lngCounter ends up holding that one
                        ' value.
                        lngCounter = dr(0)
                    End While
                    dr.Close()
                End Using

                Select Case i
                    Case 0
                        ' A count of 0 turns the label red. Nothing in this method sets the colour
                        ' back, so a label that went red stays red on later calls even after data
                        ' arrives.
                        If lngCounter = 0 Then
                            lblTransfer01.ForeColor = Color.Red
                        End If
                        lblTransfer01.Text = "01 - Ledger Master " & "(" & lngCounter & ")"
                        ' Repaints the label before the next, possibly slow, query so progress is
                        ' visible. It also lets other UI events run in the middle of the loop, so
                        ' a second click could re-enter the form code.
                        Application.DoEvents()
                    Case 1
                        If lngCounter = 0 Then
                            lblTransfer02.ForeColor = Color.Red
                        End If
                        lblTransfer02.Text = "02 - Financial Categories " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 2
                        If lngCounter = 0 Then
                            lblTransfer05.ForeColor = Color.Red
                        End If
                        lblTransfer05.Text = "03 - Tax Parameters " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 3
                        If lngCounter = 0 Then
                            lblTransfer06.ForeColor = Color.Red
                        End If
                        lblTransfer06.Text = "04 - Tax Description " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 4
                        If lngCounter = 0 Then
                            lblTransfer07.ForeColor = Color.Red
                        End If
                        ' PL_NameCustomer supplies the term used for customers in this caption and
                        ' in the next one.
                        lblTransfer07.Text = "05 - " & PL_NameCustomer & " Master " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 5
                        If lngCounter = 0 Then
                            lblTransfer08.ForeColor = Color.Red
                        End If
                        lblTransfer08.Text = "06 - " & PL_NameCustomer & " Categories " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 6
                        If lngCounter = 0 Then
                            lblTransfer09.ForeColor = Color.Red
                        End If
                        lblTransfer09.Text = "07 - Delivery Addresses " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 7
                        If lngCounter = 0 Then
                            lblTransfer10.ForeColor = Color.Red
                        End If
                        lblTransfer10.Text = "08 - Salesman Master " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 8
                        If lngCounter = 0 Then
                            lblTransfer11.ForeColor = Color.Red
                        End If
                        lblTransfer11.Text = "09 - Supplier Master " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 9
                        If lngCounter = 0 Then
                            lblTransfer12.ForeColor = Color.Red
                        End If
                        lblTransfer12.Text = "10 - Supplier Categories " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 10
                        If lngCounter = 0 Then
                            lblTransfer13.ForeColor = Color.Red
                        End If
                        lblTransfer13.Text = "11 - Inventory " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 11
                        If lngCounter = 0 Then
                            lblTransfer14.ForeColor = Color.Red
                        End If
                        lblTransfer14.Text = "12 - Inventory Category " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 12
                        If lngCounter = 0 Then
                            lblTransfer15.ForeColor = Color.Red
                        End If
                        lblTransfer15.Text = "13 - Inventory Groups " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 13
                        If lngCounter = 0 Then
                            lblTransfer16.ForeColor = Color.Red
                        End If
                        lblTransfer16.Text = "14 - Multi Store " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 14
                        If lngCounter = 0 Then
                            lblTransfer17.ForeColor = Color.Red
                        End If
                        lblTransfer17.Text = "15 - Currency File " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 15
                        If lngCounter = 0 Then
                            lblTransfer18.ForeColor = Color.Red
                        End If
                        lblTransfer18.Text = "16 - Ledger Parameters " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 16
                        If lngCounter = 0 Then
                            lblTransfer20.ForeColor = Color.Red
                        End If
                        lblTransfer20.Text = "17 - Multi Store Transactions " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 17
                        If lngCounter = 0 Then
                            lblTransfer22.ForeColor = Color.Red
                        End If
                        lblTransfer22.Text = "18 - Cash Book Currency " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 18
                        If lngCounter = 0 Then
                            lblTransfer23.ForeColor = Color.Red
                        End If
                        lblTransfer23.Text = "19 - Projects " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 19
                        If lngCounter = 0 Then
                            lblTransfer03.ForeColor = Color.Red
                        End If
                        lblTransfer03.Text = "20 - History Header " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 20
                        If lngCounter = 0 Then
                            lblTransfer04.ForeColor = Color.Red
                        End If
                        lblTransfer04.Text = "21 - History Lines " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 21
                        If lngCounter = 0 Then
                            lblTransfer19.ForeColor = Color.Red
                        End If
                        lblTransfer19.Text = "22 - Ledger Transactions " & "(" & lngCounter & ")"
                        Application.DoEvents()
                    Case 22
                        If lngCounter = 0 Then
                            lblTransfer21.ForeColor = Color.Red
                        End If
                        lblTransfer21.Text = "23 - Open Items " & "(" & lngCounter & ")"
                        Application.DoEvents()
                End Select
                lngCounter2 = lngCounter2 + lngCounter
                ' Running total that becomes the return value. For example, counts of 5, 0 and 12
                ' give 17.
                lngStoredRec = lngStoredRec + lngCounter
            Next i
            Return lngStoredRec

        Catch ex As Exception
            ' Execution continues into Finally and then leaves the function without a Return, so
            ' the result is 0.
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' Errors while closing are swallowed so they cannot hide the original outcome.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception

            End Try
        End Try
    End Function

    ''' <summary>
    ''' Grid columns used here: 1 is the source account code, 3 is a grouping key, 5 is the category
    ''' text, 6 is the account number, 7 is the type code (99 means not recognised) and 8 and 9 are
    ''' cleared whenever the type changes. Column 5 edits derive the type and number; column 6 edits
    ''' derive the type from the number.
    ''' </summary>
    Private Sub flxImportGLAccounts_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportGLAccounts.AfterEdit
        Try
            Dim i As Integer
            Dim strSegment01 As String
            If e.Col = 5 Then
                Try

                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim ds As New DataSet
                    Dim da As New SqlDataAdapter
                    ' Loads the segment format setup into ds, which GLAccountSegmentBuild receives
                    ' below. If the table has no row, Rows(0) throws and the error dialog is
                    ' shown.
                    Dim cmd As New SqlCommand("SELECT * FROM tblGLSegmentFormatSetup", cn)
                    da.SelectCommand = cmd
                    da.Fill(ds, "GLSegments")
                    Dim strSeg01 As String = ds.Tables(0).Rows(0)("strGLAccountSegment")


                    ' Maps category text to a type code. Any other text, including an empty cell,
                    ' blanks column 5 and sets 99. After columns 6, 8 and 9 are cleared, the
                    ' Return below then stops the handler.
                    Select Case CStr(flxImportGLAccounts(e.Row, e.Col))
                        Case "Asset"
                            flxImportGLAccounts(e.Row, 7) = PL_AccountType.ASSET
                        Case "Liability"
                            flxImportGLAccounts(e.Row, 7) = PL_AccountType.LIABILITY
                        Case "Equity"
                            flxImportGLAccounts(e.Row, 7) = PL_AccountType.EQUITY
                        Case "Revenue"
                            flxImportGLAccounts(e.Row, 7) = PL_AccountType.INCOME
                        Case "Expense"
                            flxImportGLAccounts(e.Row, 7) = PL_AccountType.EXPENSE
                        Case Else
                            flxImportGLAccounts(e.Row, 5) = ""
                            flxImportGLAccounts(e.Row, 7) = 99
                    End Select
                    ' The old number and the values in columns 8 and 9 are cleared before the
                    ' rebuild, so nothing stale survives a type change.
                    flxImportGLAccounts(e.Row, 6) = ""
                    flxImportGLAccounts(e.Row, 8) = ""
                    flxImportGLAccounts(e.Row, 9) = ""
                    ' This Return runs Finally but skips CheckWizardGLAccCompleted and
                    ' AutoSizeRows at the end of the handler.
                    If flxImportGLAccounts(e.Row, 5) = "" Then Return
                    Dim oNewLegend As New clAcctLegend(False, Nothing)

                    ' Uses the first legend entry whose AccType matches. Only the first digit of
                    ' each value is compared. Example: with a legend range of 5000 to 6999, source
                    ' "510" starts with 5, which is in 5..6, so "510" is used as is; source "210"
                    ' starts with 2, which is outside, so the range's first digit is prefixed,
                    ' giving "5210".
                    For i = 0 To oAcctLegend.Count - 1
                        If CInt(flxImportGLAccounts(e.Row, 7)) = oAcctLegend(i).AccType Then
                            strSegment01 = ""
                            ' A non-digit first character leaves column 6 empty. An empty column 1
                            ' makes Substring throw, and that is reported by the error dialog.
                            If IsNumeric(flxImportGLAccounts(e.Row, 1).ToString.Substring(0, 1)) = False Then
                                Exit For
                            End If
                            If CInt(flxImportGLAccounts(e.Row, 1).ToString.Substring(0, 1)) >= CInt(oAcctLegend(i).GLNumberFrom.ToString.Substring(0, 1)) And CInt(flxImportGLAccounts(e.Row, 1).ToString.Substring(0, 1)) <= CInt(oAcctLegend(i).GLNumberTo.ToString.Substring(0, 1)) Then
                                strSegment01 = flxImportGLAccounts(e.Row, 1)
                            Else
                                strSegment01 = oAcctLegend(i).GLNumberFrom.ToString.Substring(0, 1).ToString & flxImportGLAccounts(e.Row, 1).ToString
                            End If
                            ' GLAccountSegmentBuild formats the value according to the segment
                            ' setup in ds. IsCellValid then applies the grid's validation to the
                            ' new value.
                            flxImportGLAccounts(e.Row, 6) = GLAccountSegmentBuild(ds, strSegment01)
                            flxImportGLAccounts.IsCellValid(e.Row, 6)
                            Exit For
                        End If
                    Next
                    ' Starts at row 1, skipping the grid's first row. Every other row with the
                    ' same column 3 value but a different type receives this row's category and
                    ' type and gets its number rebuilt by the same first-digit rule. Rows that
                    ' already have the same type keep their number unchanged.
                    For i = 1 To flxImportGLAccounts.Rows.Count - 1
                        If i <> e.Row Then
                            ' Both sides are compared as strings, so a type code of 1 and "1"
                            ' count as equal.
                            If CStr(flxImportGLAccounts(i, 3)) = flxImportGLAccounts(e.Row, 3) And CStr(flxImportGLAccounts(i, 7)) <> flxImportGLAccounts(e.Row, 7) Then
                                flxImportGLAccounts(i, 5) = flxImportGLAccounts(e.Row, 5)
                                flxImportGLAccounts(i, 7) = flxImportGLAccounts(e.Row, 7)
                                flxImportGLAccounts(i, 8) = ""
                                flxImportGLAccounts(i, 9) = ""
                                Dim j As Integer
                                For j = 0 To oAcctLegend.Count - 1
                                    If CInt(flxImportGLAccounts(i, 7)) = oAcctLegend(j).AccType Then
                                        strSegment01 = ""
                                        ' Unlike the edited row, column 6 was not cleared for this
                                        ' row, so a non-digit first character leaves its old
                                        ' account number in place.
                                        If IsNumeric(flxImportGLAccounts(i, 1).ToString.Substring(0, 1)) = False Then
                                            Exit For
                                        End If
                                        If CInt(flxImportGLAccounts(i, 1).ToString.Substring(0, 1)) >= CInt(oAcctLegend(j).GLNumberFrom.ToString.Substring(0, 1)) And CInt(flxImportGLAccounts(i, 1).ToString.Substring(0, 1)) <= CInt(oAcctLegend(j).GLNumberTo.ToString.Substring(0, 1)) Then
                                            strSegment01 = flxImportGLAccounts(i, 1)
                                        Else
                                            strSegment01 = oAcctLegend(j).GLNumberFrom.ToString.Substring(0, 1).ToString & flxImportGLAccounts(i, 1).ToString
                                        End If
                                        flxImportGLAccounts(i, 6) = GLAccountSegmentBuild(ds, strSegment01)
                                        flxImportGLAccounts.IsCellValid(i, 6)
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    Next
                Catch ex As Exception
                    ' This Return also skips the completion check and AutoSizeRows, although
                    ' Finally still closes cn.
                    ErrorDialog.Show(ex, Me, False)
                    Return
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception

                    End Try
                End Try
            End If
            ' End of code for updating account category

            If e.Col = 6 Then

                ' The typed number is first normalised by GetAccountNumber. A freshly built local
                ' legend, which hides the form's oAcctLegend inside this block, then decides the
                ' type.
                flxImportGLAccounts(e.Row, 6) = mSysFunctions.GetAccountNumber(flxImportGLAccounts(e.Row, 6))
                Dim oAcctLegend As New clAcctLegend(False, Nothing)

                ' now we update the column if the account type based on legend
                If oAcctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(flxImportGLAccounts(e.Row, 6)), PL_AccountType.ASSET) = True Then
                    flxImportGLAccounts(e.Row, 7) = PL_AccountType.ASSET
                ElseIf oAcctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(flxImportGLAccounts(e.Row, 6)), PL_AccountType.LIABILITY) = True Then
                    flxImportGLAccounts(e.Row, 7) = PL_AccountType.LIABILITY
                ElseIf oAcctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(flxImportGLAccounts(e.Row, 6)), PL_AccountType.EQUITY) = True Then
                    flxImportGLAccounts(e.Row, 7) = PL_AccountType.EQUITY
                ElseIf oAcctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(flxImportGLAccounts(e.Row, 6)), PL_AccountType.INCOME) = True Then
                    flxImportGLAccounts(e.Row, 7) = PL_AccountType.INCOME
                ElseIf oAcctLegend.IsCorrectAccount(mSysFunctions.GetAccountNumber(flxImportGLAccounts(e.Row, 6)), PL_AccountType.EXPENSE) = True Then
                    flxImportGLAccounts(e.Row, 7) = PL_AccountType.EXPENSE
                Else
                    flxImportGLAccounts(e.Row, 6) = ""
                    flxImportGLAccounts(e.Row, 7) = 99
                End If

                ' Columns 8 and 9 are cleared whatever type was found, because their values depend
                ' on the type.
                flxImportGLAccounts(e.Row, 8) = ""
                flxImportGLAccounts(e.Row, 9) = ""
            End If
            ' Re-evaluates whether the GL account step of the wizard is complete after each
            ' handled edit.
            CheckWizardGLAccCompleted(False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
        ' Also runs after errors caught by the outer Catch, but not after the early Returns in the
        ' column 5 branch.
        flxImportGLAccounts.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Flags that column 8 is being edited while it is empty. The flag is only set here, never
    ''' cleared, so whatever reads blnGLAccClass has to reset it.
    ''' </summary>
    Private Sub flxImportGLAccounts_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportGLAccounts.BeforeEdit
        If e.Col = 8 Then
            ' In VB, Len of Nothing is 0, so a null cell counts as empty just like an empty
            ' string.
            If Len(flxImportGLAccounts(e.Row, e.Col)) = 0 Then
                blnGLAccClass = True
            End If
        End If
    End Sub
End Class
End Namespace
