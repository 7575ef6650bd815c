' Loads, edits and validates the wizard's G/L mapping grid, where each imported conversion account
' is given a Palladium G/L number, an account type and a classification. LoadWizardMapGLAccounts
' fills the grid from saved tblUtilityAccounts rows when any exist, or else from the ledger-master
' staging tables, and then calls CheckWizardGLAccCompleted, which decides whether btnNext is
' enabled. The cell-button handler sets classifications through a picker dialog and runs that
' check again. BuildGLAccountsComboBox and BuildGLAccountsComboList turn the grid rows into
' dropdown sources for the control-account combos and the account set grids. Several of these
' methods sort the shared grid in place, so row order depends on which method ran last.
Imports System.Data.SqlClient
Imports NorreLio.PalladiumEnterprise.PalPostUtilitiesCom
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard

    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region
#Region "G/L Accounts"
    ''' <summary>
    ''' Grid columns as used in this region: 1 conversion account number, 2 description, 3 financial
    ''' category, 4 project flag, 5 type name, 6 Palladium G/L number, 7 type code, 8 classification
    ''' text, 9 classification code. Only the button in column 8 opens the picker.
    ''' </summary>
    Private Sub flxImportGLAccounts_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportGLAccounts.CellButtonClick
        'Opens Account Classification Picker Popup Window
        Try
            If e.Col = 8 Then
                ' Type code 99 marks a row with no account type, so the click is ignored for it.
                If CInt(flxImportGLAccounts.Item(e.Row, 7)) = 99 Then
                    Exit Sub
                End If
                Dim frmAcctClass As New frmAccountClassPicker
                ' The row's type code is handed to the picker before it is shown.
                frmAcctClass.intAccType = CInt(flxImportGLAccounts.Item(e.Row, 7))
                If frmAcctClass.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The first selected item gives the class text and its second sub-item the
                    ' class code; if nothing is selected, SelectedItems(0) throws and the catch
                    ' reports it.
                    flxImportGLAccounts(e.Row, 8) = frmAcctClass.lvwAccountClass.SelectedItems(0).Text
                    flxImportGLAccounts(e.Row, 9) = frmAcctClass.lvwAccountClass.SelectedItems(0).SubItems(1).Text
                    ' While blnGLAccClass is set, the chosen class is copied to every other row
                    ' with the same financial category (column 3) and type code (column 7). For
                    ' example, classing one "Current Assets" row of type 1 also classes every
                    ' other "Current Assets" type 1 row.
                    If flxImportGLAccounts.Item(e.Row, 8) <> "" And blnGLAccClass Then
                        Dim i As Integer
                        For i = 1 To flxImportGLAccounts.Rows.Count - 1
                            If i <> e.Row Then
                                If CStr(flxImportGLAccounts.Item(i, 3)) = flxImportGLAccounts.Item(e.Row, 3) And CStr(flxImportGLAccounts.Item(i, 7)) = flxImportGLAccounts.Item(e.Row, 7) Then
                                    flxImportGLAccounts(i, 8) = frmAcctClass.lvwAccountClass.SelectedItems(0).Text
                                    flxImportGLAccounts(i, 9) = frmAcctClass.lvwAccountClass.SelectedItems(0).SubItems(1).Text
                                End If
                            End If
                        Next
                        ' Clearing the flag makes the bulk copy happen once; later picks change
                        ' only their own row until blnGLAccClass is set again.
                        blnGLAccClass = False
                    End If
                    ' Re-runs the check so btnNext reflects the new classification.
                    CheckWizardGLAccCompleted()
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the four A/P and A/R control-account combos with one entry per grid row, shown as
    ''' number, description, class and type description.
    ''' </summary>
    Private Sub BuildGLAccountsComboBox()
        cboAccountAP.ClearItems()
        cboAccountAR.ClearItems()
        cboAcctAPc.ClearItems()
        cboAcctARc.ClearItems()

        cboAccountAP.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        cboAccountAR.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        cboAcctAPc.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        cboAcctARc.DataMode = C1.Win.C1List.DataModeEnum.AddItem
        ' Character 124 is the pipe, which splits each AddItem string below into its four columns;
        ' a pipe inside a description would shift the columns.
        cboAccountAP.AddItemSeparator = Chr(124)
        cboAccountAR.AddItemSeparator = Chr(124)
        cboAcctAPc.AddItemSeparator = Chr(124)
        cboAcctARc.AddItemSeparator = Chr(124)

        For counter As Integer = 1 To flxImportGLAccounts.Rows.Count - 1 Step 1
            ' The type description is read from oAcctLegend, which LoadWizardMapGLAccounts
            ' creates, so that method must have run first.
            cboAccountAP.AddItem(CStr(flxImportGLAccounts(counter, 6)) & "|" & CStr(flxImportGLAccounts(counter, 2)) & "|" & CStr(flxImportGLAccounts(counter, 8)) & "|" & oAcctLegend.AccType(CInt(flxImportGLAccounts(counter, 7))).AccTypeDesc)
            cboAccountAR.AddItem(CStr(flxImportGLAccounts(counter, 6)) & "|" & CStr(flxImportGLAccounts(counter, 2)) & "|" & CStr(flxImportGLAccounts(counter, 8)) & "|" & oAcctLegend.AccType(CInt(flxImportGLAccounts(counter, 7))).AccTypeDesc)
            cboAcctAPc.AddItem(CStr(flxImportGLAccounts(counter, 6)) & "|" & CStr(flxImportGLAccounts(counter, 2)) & "|" & CStr(flxImportGLAccounts(counter, 8)) & "|" & oAcctLegend.AccType(CInt(flxImportGLAccounts(counter, 7))).AccTypeDesc)
            cboAcctARc.AddItem(CStr(flxImportGLAccounts(counter, 6)) & "|" & CStr(flxImportGLAccounts(counter, 2)) & "|" & CStr(flxImportGLAccounts(counter, 8)) & "|" & oAcctLegend.AccType(CInt(flxImportGLAccounts(counter, 7))).AccTypeDesc)
        Next counter

        cboAccountAP.Splits(0).DisplayColumns(0).Width = 80
        cboAccountAP.Splits(0).DisplayColumns(1).Width = 160
        cboAccountAP.Splits(0).DisplayColumns(2).Width = 160
        cboAccountAP.Splits(0).DisplayColumns(3).Width = 100
        cboAccountAR.Splits(0).DisplayColumns(0).Width = 80
        cboAccountAR.Splits(0).DisplayColumns(1).Width = 160
        cboAccountAR.Splits(0).DisplayColumns(2).Width = 160
        cboAccountAR.Splits(0).DisplayColumns(3).Width = 100
        cboAcctAPc.Splits(0).DisplayColumns(0).Width = 80
        cboAcctAPc.Splits(0).DisplayColumns(1).Width = 160
        cboAcctAPc.Splits(0).DisplayColumns(2).Width = 160
        cboAcctAPc.Splits(0).DisplayColumns(3).Width = 100
        cboAcctARc.Splits(0).DisplayColumns(0).Width = 80
        cboAcctARc.Splits(0).DisplayColumns(1).Width = 160
        cboAcctARc.Splits(0).DisplayColumns(2).Width = 160
        cboAcctARc.Splits(0).DisplayColumns(3).Width = 100
    End Sub
    ''' <summary>
    ''' Builds the dropdown maps for the inventory and service account set grids. Each entry is
    ''' tab-separated columns ending in a pipe, and column 0 (the Palladium G/L number) is the key
    ''' stored in the cell.
    ''' </summary>
    Private Sub BuildGLAccountsComboList()
        Dim combolistAccountsAll As String = ""
        Dim bankAcctInvList As String = ""
        Dim incomeStmtList As String = ""
        Dim balanceSheetList As String = ""

        ' Sorting by type code reorders the shared grid itself, and each list comes out grouped by
        ' type.
        flxImportGLAccounts.Cols.Item(7).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        flxImportGLAccounts.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 7)
        For counter As Integer = 1 To flxImportGLAccounts.Rows.Count - 1 Step 1
            combolistAccountsAll = combolistAccountsAll & CStr(flxImportGLAccounts(counter, 6)) & vbTab & CStr(flxImportGLAccounts(counter, 2)) & vbTab & CStr(flxImportGLAccounts(counter, 8)) & vbTab & oAcctLegend.AccType(CInt(flxImportGLAccounts(counter, 7))).AccTypeDesc & "|"
            Select Case CInt(flxImportGLAccounts(counter, 7))
                Case 1 'Asset - only display “Bank” as a selection in the Account Set dropdowns
                    ' Only asset rows with classification code 5 enter the bank list.
                    If CInt(flxImportGLAccounts(counter, 9)) = 5 Then
                        bankAcctInvList = bankAcctInvList & CStr(flxImportGLAccounts(counter, 6)) & vbTab & CStr(flxImportGLAccounts(counter, 2)) & vbTab & CStr(flxImportGLAccounts(counter, 8)) & "|"
                    End If
                Case 4 'Revenue - only display “Income Statement” in the “A/P Clearing Account:” column of the Account Set List
                    incomeStmtList = incomeStmtList & CStr(flxImportGLAccounts(counter, 6)) & vbTab & CStr(flxImportGLAccounts(counter, 2)) & vbTab & CStr(flxImportGLAccounts(counter, 8)) & "|"
                Case 5 'Expense - only display “Income Statement” and no other
                    balanceSheetList = balanceSheetList & CStr(flxImportGLAccounts(counter, 6)) & vbTab & CStr(flxImportGLAccounts(counter, 2)) & vbTab & CStr(flxImportGLAccounts(counter, 8)) & "|"
            End Select
        Next counter
        ' In the inventory set, column 3 takes bank accounts, column 4 revenue accounts, and
        ' columns 5 and 6 both take the type 5 list.
        CType(flxAccountSetInv.Cols(3), C1.Win.C1FlexGrid.RowCol).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(bankAcctInvList, 0, False)
        CType(flxAccountSetInv.Cols(4), C1.Win.C1FlexGrid.RowCol).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(incomeStmtList, 0, False)
        CType(flxAccountSetInv.Cols(5), C1.Win.C1FlexGrid.RowCol).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(balanceSheetList, 0, False)
        CType(flxAccountSetInv.Cols(6), C1.Win.C1FlexGrid.RowCol).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(balanceSheetList, 0, False)
        ' Both service set columns accept any account in the grid.
        CType(flxAccountSetServ.Cols(3), C1.Win.C1FlexGrid.RowCol).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(combolistAccountsAll, 0, False)
        CType(flxAccountSetServ.Cols(4), C1.Win.C1FlexGrid.RowCol).DataMap = New C1.Win.C1FlexGrid.MultiColumnDictionary(combolistAccountsAll, 0, False)
    End Sub
    ''' <summary>
    ''' Returns whether the mapping may proceed and sets btnNext to match. With blnSave it also
    ''' warns, without blocking, about repeated conversion numbers.
    ''' </summary>
    Private Function CheckWizardGLAccCompleted(Optional ByVal blnSave As Boolean = False) As Boolean
        ' Commits any cell still being edited so its value takes part in the check.
        flxImportGLAccounts.FinishEditing()
        Try
            ' With chkWizGLAcc unchecked, every row needs both a Palladium number and a class; the
            ' first incomplete row disables btnNext and returns False before the duplicate check.
            If Me.chkWizGLAcc.Checked = False Then
                For counter As Integer = 1 To flxImportGLAccounts.Rows.Count - 1
                    If CStr(flxImportGLAccounts.Item(counter, 6)) = "" Or CStr(flxImportGLAccounts.Item(counter, 8)) = "" Then
                        Me.btnNext.Enabled = False
                        Return False
                    End If
                Next counter
            End If

            ' With no data rows, the function returns True and leaves btnNext as it was.
            If flxImportGLAccounts.Rows.Count - 1 > 0 Then
                'Check for duplicate Palladium G/L Numbers
                Dim strPriorGLNumber As String = ""
                flxImportGLAccounts.Cols.Item(6).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
                ' After sorting by column 6, equal numbers sit next to each other, so one pass
                ' against the previous value finds them. The comparison ignores case, so "a100"
                ' matches "A100"; blank numbers are never flagged.
                flxImportGLAccounts.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 6)
                For counter As Integer = 1 To flxImportGLAccounts.Rows.Count - 1 Step 1
                    If CStr(flxImportGLAccounts.Item(counter, 6)) <> "" AndAlso StrComp(strPriorGLNumber, CStr(flxImportGLAccounts.Item(counter, 6)), CompareMethod.Text) = 0 Then
                        ' The catch below shows this message, disables btnNext and returns False;
                        ' the grid stays sorted by column 6.
                        Throw New InvalidUserOperationException("Duplicate Palladium Account Number Found: " & CStr(flxImportGLAccounts.Item(counter, 6)))
                    Else
                        strPriorGLNumber = CStr(flxImportGLAccounts.Item(counter, 6))
                    End If
                Next counter
                'End of Duplicate Palladium G/L Checks

                Me.btnNext.Enabled = True

                ' Repeated conversion numbers only raise a warning; the function still returns
                ' True.
                If blnSave Then
                    'Check for duplicate Conversion G/L Numbers
                    Dim msg As String = "Duplicate Conversion Account Numbers Found:"
                    Dim str As String = ""
                    Dim Count As Long = 0
                    strPriorGLNumber = ""
                    flxImportGLAccounts.Cols.Item(1).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
                    flxImportGLAccounts.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 1)
                    For counter As Integer = 1 To flxImportGLAccounts.Rows.Count - 1 Step 1
                        ' Stops after 20 repeats so the message stays short.
                        If Count >= 20 Then
                            Exit For
                        End If
                        ' Each row equal to its predecessor adds one entry, so the first
                        ' occurrence is not listed: rows 1000, 1000, 1000 give Count 2 and "1000,
                        ' 1000".
                        If StrComp(strPriorGLNumber, CStr(flxImportGLAccounts.Item(counter, 1)), CompareMethod.Text) = 0 Then
                            If Count = 0 Then
                                str = str & CStr(flxImportGLAccounts.Item(counter, 1))
                            Else
                                str = str & ", " & CStr(flxImportGLAccounts.Item(counter, 1))
                            End If
                            Count += 1
                        End If
                        strPriorGLNumber = CStr(flxImportGLAccounts.Item(counter, 1))
                    Next
                    If Count > 0 Then
                        ' Singular wording when only one repeat was found.
                        If Count = 1 Then msg = msg.Replace("Numbers", "Number")
                        MessageBox.Show(msg & vbNewLine & vbNewLine & str & vbNewLine & vbNewLine & "This will cause Data Integrity Imbalances and the GL History Transactions to contain Duplications.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    'End of Duplicate Conversion G/L Checks
                End If
            End If
            Return True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            Me.btnNext.Enabled = False
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the legend list and the mapping grid, choosing the data source by whether
    ''' tblUtilityAccounts has rows.
    ''' </summary>
    Private Sub LoadWizardMapGLAccounts()
        Try
            Me.lvwLegend.BeginUpdate()
            Me.lvwLegend.Items.Clear()
            ' The new legend replaces oAcctLegend, which the combo builders read for type
            ' descriptions.
            oAcctLegend = New clAcctLegend(False, Nothing)
            For counter As Integer = 0 To oAcctLegend.Count - 1
                Dim lvwAcctItems As System.Windows.Forms.ListViewItem
                lvwAcctItems = Me.lvwLegend.Items.Add(CStr(oAcctLegend(counter).GLNumberFrom))
                lvwAcctItems.SubItems.Add(CStr(oAcctLegend(counter).GLNumberFrom) & " - " & CStr(oAcctLegend(counter).GLNumberTo))
                lvwAcctItems.SubItems.Add(oAcctLegend(counter).AccTypeDesc)
            Next counter
            ' The leading empty entry lets a type be cleared.
            CType(flxImportGLAccounts.Cols(5), C1.Win.C1FlexGrid.RowCol).ComboList = "|Asset|Liability|Equity|Revenue|Expense"

            ' An already-open connection is reused; the Finally block closes it.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdGLSegments As SqlCommand
            Dim dtsGLSegments As New DataSet
            Dim dadGLSegments As New SqlDataAdapter
            Dim currGLSegments As String
            cmdGLSegments = New SqlCommand("Select * FROM tblGLSegmentFormatSetup", cn)
            dadGLSegments.SelectCommand = cmdGLSegments
            dadGLSegments.Fill(dtsGLSegments, "GLSegments")
            ' The first row of tblGLSegmentFormatSetup supplies the edit mask for Palladium
            ' numbers; an empty table throws here and the catch reports it.
            currGLSegments = CStr(dtsGLSegments.Tables(0).Rows(0).Item("strGLAccountSegment"))

            Me.flxImportGLAccounts.Redraw = False
            ' A count of 1 keeps only the header row, dropping rows from any earlier load.
            Me.flxImportGLAccounts.Rows.Count = 1
            CType(Me.flxImportGLAccounts.Cols(6), C1.Win.C1FlexGrid.RowCol).EditMask = currGLSegments

            Dim objRow As C1.Win.C1FlexGrid.Row
            Dim cmd As New SqlCommand("Select COUNT(intGLNumber) FROM tblUtilityAccounts", cn)
            Dim intNumberUtilityRecords As Integer = CInt(cmd.ExecuteScalar())
            ' Rows already saved by the utility steps take priority over the raw ledger master.
            If intNumberUtilityRecords > 0 Then
                Me.lblWizGLData.Text = "Data Loaded From Utility Steps"
                Dim strSQLQuery As String = "Select * FROM tblUtilityAccounts ORDER BY intPPGLNumber"
                Dim cmdUtilAcct As New SqlCommand(strSQLQuery, cn)
                cmdUtilAcct.CommandTimeout = 900
                Using rdrUtilAcct As SqlDataReader = cmdUtilAcct.ExecuteReader()
                    While rdrUtilAcct.Read
                        objRow = Me.flxImportGLAccounts.Rows.Add
                        ' Reader fields by ordinal: 5 conversion number, 6 description, 7
                        ' category, 4 project flag, 1 type code, 0 Palladium number, 3 class text,
                        ' 2 class code.
                        If bitEvo Then
                            objRow(1) = CStr(rdrUtilAcct.Item(5))
                        Else
                            ' Without Evolution, numbers are zero-padded to seven characters:
                            ' "1000" becomes "0001000"; longer values are unchanged.
                            objRow(1) = CStr(rdrUtilAcct.Item(5)).PadLeft(7, "0"c)
                        End If
                        objRow(2) = CStr(rdrUtilAcct.Item(6))
                        objRow(3) = CStr(rdrUtilAcct.Item(7))
                        objRow(4) = CType(rdrUtilAcct.Item(4), Boolean)
                        Select Case CInt(rdrUtilAcct.Item(1))
                            Case 1
                                objRow(5) = "Asset"
                            Case 2
                                objRow(5) = "Liability"
                            Case 3
                                objRow(5) = "Equity"
                            Case 4
                                objRow(5) = "Revenue"
                            Case 5
                                objRow(5) = "Expense"
                            Case Else
                                objRow(5) = ""
                        End Select
                        ' An unknown type code leaves the row unmapped with type 99, so the picker
                        ' ignores it.
                        If objRow.Item(5) = "" Then
                            objRow(6) = ""
                            objRow(7) = 99
                            objRow(8) = ""
                            objRow(9) = ""
                        Else
                            objRow(6) = CStr(rdrUtilAcct.Item(0))
                            objRow(7) = CInt(rdrUtilAcct.Item(1))
                            objRow(8) = CStr(rdrUtilAcct.Item(3))
                            objRow(9) = CInt(rdrUtilAcct.Item(2))
                        End If
                    End While
                    rdrUtilAcct.Close()
                End Using
            Else
                If bitEvo Then
                    Me.lblWizGLData.Text = "Data Loaded From Evolution"
                Else
                    Me.lblWizGLData.Text = "Data Loaded From Pastel Partner"
                End If
                Dim dtsAcct As New DataSet
                Dim cmdGLCount, CounterCurrent, CounterMain As Integer
                cmdGLCount = 0
                CounterCurrent = 0
                Dim dadAcct As New SqlDataAdapter
                ' ISNULL gives a zero sub-account count and an empty category when the LEFT JOIN
                ' finds none, so the CStr and CInt calls below do not fail on NULL.
                Dim strSQLQueryLedgerMaster As String = "Select LM.AccNumber, LM.AccDesc, ISNULL(LM.NumberSubAccs,0) As NumberSubAccs, ISNULL(FC.FinDesc,'') AS FinDesc FROM tblUtilityPervLedgerMaster LM LEFT JOIN tblUtilityPervFinancialCategories FC ON LM.FinancialCategory = FC.FinCode ORDER BY LM.AccNumber"
                Dim cmdUtilAcct As New SqlCommand(strSQLQueryLedgerMaster, cn)
                cmdUtilAcct.CommandTimeout = 900
                dadAcct.SelectCommand = cmdUtilAcct
                dadAcct.Fill(dtsAcct, "LedgerMaster")
                For CounterMain = 0 To dtsAcct.Tables(0).Rows.Count - 1
                    objRow = Me.flxImportGLAccounts.Rows.Add
                    If bitEvo Then
                        ' Evolution account numbers have ">" and "/" removed.
                        objRow(1) = Trim(CStr(dtsAcct.Tables(0).Rows(CounterMain).Item("AccNumber"))).Replace(">", "").Replace("/", "")
                    Else
                        objRow(1) = Trim(CStr(dtsAcct.Tables(0).Rows(CounterMain).Item("AccNumber")))
                    End If
                    ' Descriptions are cut to their first 50 characters.
                    objRow(2) = Mid(Trim(CStr(dtsAcct.Tables(0).Rows(CounterMain).Item("AccDesc"))), 1, 50)
                    objRow(3) = Trim(CStr(dtsAcct.Tables(0).Rows(CounterMain).Item("FinDesc")))
                    ' A row with sub-accounts records how many follow; each following row with a
                    ' zero count is flagged as project and counted. For example, a count of 2
                    ' flags the next two rows, and the third is not flagged.
                    If CInt(dtsAcct.Tables(0).Rows(CounterMain).Item("NumberSubAccs")) > 0 Then
                        cmdGLCount = CInt(dtsAcct.Tables(0).Rows(CounterMain).Item("NumberSubAccs"))
                    Else
                        If cmdGLCount > 0 Then
                            'Otherwise mark all sub ledger accounts as Project
                            objRow(4) = True
                            CounterCurrent = CounterCurrent + 1
                        End If
                    End If
                    ' Once the expected number of sub-accounts is seen, tracking resets for the
                    ' next parent.
                    If CounterCurrent > 0 And cmdGLCount = CounterCurrent Then
                        cmdGLCount = 0
                        CounterCurrent = 0
                    End If
                    ' Ledger rows start unmapped: no Palladium number, type 99 and no class.
                    objRow(6) = ""
                    objRow(7) = 99
                    objRow(6) = ""
                    objRow(8) = ""
                    objRow(9) = ""
                Next
                dtsAcct = Nothing
            End If
            ' Sorting by category puts related accounts together, which suits the bulk
            ' classification in the cell-button handler.
            Me.flxImportGLAccounts.Cols(3).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
            Me.flxImportGLAccounts.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 3)
        Catch ex As Exception
            ' On failure the legend is emptied so it does not show a partial list.
            Me.lvwLegend.Items.Clear()
            ErrorDialog.Show(ex, Me, False)
        Finally
            Me.lvwLegend.EndUpdate()
            Me.flxImportGLAccounts.Redraw = True
            ' The check runs even after a failure; if it reaches the duplicate test, it re-sorts
            ' the grid by column 6 and the category order is lost.
            CheckWizardGLAccCompleted()
            Try
                ' ConnectionState converts to Boolean with Closed (0) as False, so any other state
                ' closes the connection; errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region
End Class

End Namespace
