' Supports a bank-manager screen. It totals unsettled overdue-interest charges in the database for
' the focused allocation's customer and sums overdue-interest receipts among the in-memory
' allocations. It also decides whether setup rows may be edited, refreshes the debit, credit and
' posted counters, and appends a blank setup row when none exists. A setup row in gcBankManager
' owns the allocation rows in gcAllocations whose DTID equals its ID and whose ParentAccountName
' equals its AccountName. Database routines open the shared connection cn only when needed and try
' to close it in Finally.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports DevExpress.Xpf.Core
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Grid
Imports Palladium.Controls
Imports Palladium.DAL
Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Returns the unsettled overdue-interest total for the customer named on the focused
    ''' allocation row. A failure shows the error dialog and returns whatever was added before it,
    ''' which is 0 if the query never ran.
    ''' </summary>
    Private Function CalcPenaltyArrears()

        Dim curTotal As Decimal = 0.0#
        Dim cmd As New SqlCommand("", cn)

        Try

            ' The grid's display text of AccountName is matched exactly against strCustName in the
            ' query.
            Dim strCustName As String = gcAllocations.GetFocusedRowCellDisplayText("AccountName")

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' GROUP BY makes one row per transaction, each holding that transaction's detail sum,
            ' and the loop adds them. For example, transactions with details 10 and 5, and a
            ' single detail of 20, return 15 and 20, giving 35.
            cmd.CommandText = "Select SUM(t2.decAmount) " &
                                "FROM tblcusttrans t1 INNER JOIN tblcusttransdt t2 " &
                                   "ON t1.lngCustTrID = t2.lngCustTrID " &
                                     "WHERE t1.bitSettled = 0 AND t1.strInvDepNumber LIKE ('%OVERDUE INTEREST (%') AND t1.strCustName = @SQstrCustName " &
                                      "GROUP BY t1.lngCustTrID"

            cmd.Parameters.AddWithValue("@SQstrCustName", strCustName)

            Using dr1 As SqlDataReader = cmd.ExecuteReader
                Do While dr1.Read
                    curTotal = curTotal + CDec(dr1(0))
                Loop
                dr1.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
        Finally

            Try
                ' Errors from closing are swallowed so they cannot replace the computed result.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

        End Try

        Return curTotal

    End Function

    ''' <summary>
    ''' Sums ReceiptAmount over allocations that belong to the focused row's DTID and parent account
    ''' and whose Reference contains "OVERDUE INTEREST (". With receipts of 12.50 and 7.50 carrying
    ''' that text and 100 without it, the result is 20.00.
    ''' </summary>
    Private Function CalcOverdueInterestAllocations()

        Dim itemSrc = CType(gcAllocations.ItemsSource, BindingList(Of Global.Palladium.DAL.BMAllocations))

        Dim strParentAcc As String = gcAllocations.GetFocusedRowCellDisplayText("AccountName")
        ' The ID display text is converted implicitly to Int32. Text that is not a number raises
        ' an exception to the caller, because this method has no handler.
        Dim lngDTID As Int32 = gcAllocations.GetFocusedRowCellDisplayText("ID")

        Dim items = From obj In itemSrc
                    Where obj.DTID = lngDTID And obj.ParentAccountName = strParentAcc

        Dim curAmount As Decimal = 0.0#

        For Each obj In items

            ' IndexOf is case-sensitive, so a reference in another letter case is not counted.
            If obj.Reference.ToString.IndexOf("OVERDUE INTEREST (") >= 0 Then curAmount += obj.ReceiptAmount

        Next

        Return curAmount

    End Function

    Private Sub tblAllocationsView_HiddenEditor(sender As Object, e As EditorEventArgs)

    End Sub

    Private Sub nudCustExchange_EditValueChanged(sender As Object, e As EditValueChangedEventArgs) Handles nudCustExchange.EditValueChanged

        Dim blnInternal As Boolean = blnUpdatingExchangeRate

        ' The edited rate is stored on the current setup item before CalcIT recalculates, so the
        ' recalculation sees the new value.
        CType(gcBankManager.CurrentItem, BMSetup).CustExchange = nudCustExchange.Value

        CalcIT(True, Nothing, 0.0#)

    End Sub

    Private Sub TableView_ShowingEditor(sender As Object, e As ShowingEditorEventArgs) Handles TableView.ShowingEditor

        ' When blnFireEvents is False the event is left unhandled and the grid's default editor
        ' behaviour applies.
        If blnFireEvents = False Then Exit Sub

        Dim rowBMSetup As BMSetup = e.Row

        If IsNothing(rowBMSetup) Then
            e.Handled = True
            Exit Sub
        End If

        ' Posted rows also disable the match buttons while they are focused.
        If rowBMSetup.Posted = True Then
            btnAutoMatch1.IsEnabled = False
            btnMatchAll.IsEnabled = False
            e.Cancel = True
        Else
            btnAutoMatch1.IsEnabled = True
            btnMatchAll.IsEnabled = True
        End If

        Try

            ' Tax code and tax can be edited only on General Ledger lines. Errors while setting
            ' this are ignored.
            If rowBMSetup.AccountType = "General Ledger" Then

                gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.True
                gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.True

            Else

                gcBankManager.Columns("TaxCode").AllowEditing = DevExpress.Utils.DefaultBoolean.False
                gcBankManager.Columns("Tax").AllowEditing = DevExpress.Utils.DefaultBoolean.False

            End If

        Catch ex As Exception

        End Try

        ' Refilters the allocation grid to this row before deciding whether to open the editor.
        Call BMViewEditing(rowBMSetup)

        ' This runs after the Posted check and keeps its Cancel value, so the editor opens only
        ' when the row is neither posted nor recorded.
        If blnRecorded OrElse rowBMSetup.Posted = True Then
            e.Cancel = True
        Else
            e.Cancel = False
        End If

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Only complete rows count, meaning rows with document type, account type and account name
    ''' set, so the blank row added by CheckAddNewRow is left out. The sign of Amount selects the
    ''' row, but Total is summed. For example, Amounts 100 and -40 with equal Totals show Debits
    ''' "100.00" and Credits "40.00". Rows with a zero Amount count toward neither.
    ''' </summary>
    Private Sub CalcCreditDebit()

        Dim itemsBank = CType(gcBankManager.ItemsSource, BindingList(Of Global.Palladium.DAL.BMSetup))

        If itemsBank Is Nothing = False Then

            tbDebits.Text = itemsBank.Where(Function(x) x.Amount > 0 And IsNothing(x.DocumentType) = False And IsNothing(x.AccountType) = False And IsNothing(x.AccountName) = False).Sum(Function(y) y.Total).ToString("#0.00")
            tbCredits.Text = Math.Abs(itemsBank.Where(Function(x) x.Amount < 0 And IsNothing(x.DocumentType) = False And IsNothing(x.AccountType) = False And IsNothing(x.AccountName) = False).Sum(Function(y) y.Total)).ToString("#0.00")

        Else

            tbCredits.Text = "0.00"
            tbDebits.Text = "0.00"

        End If

    End Sub

    ''' <summary>
    ''' Counts complete rows by Posted state. Any error resets both counters to "0".
    ''' </summary>
    Private Sub CalcPosted()

        Try

            Dim itemsBank = CType(gcBankManager.ItemsSource, BindingList(Of Global.Palladium.DAL.BMSetup))

            If itemsBank Is Nothing = False Then

                tbPosted.Text = itemsBank.Where(Function(x) x.Posted = True And IsNothing(x.DocumentType) = False And IsNothing(x.AccountType) = False And IsNothing(x.AccountName) = False).Count.ToString
                tbNotPosted.Text = itemsBank.Where(Function(x) x.Posted = False And IsNothing(x.DocumentType) = False And IsNothing(x.AccountType) = False And IsNothing(x.AccountName) = False).Count.ToString

            Else
                tbPosted.Text = "0"
                tbNotPosted.Text = "0"
            End If

        Catch ex As Exception
            tbPosted.Text = "0"
            tbNotPosted.Text = "0"
        End Try

    End Sub

    ''' <summary>
    ''' Refreshes the totals, then appends a new row only if no blank row is present. If a blank row
    ''' already exists, the returned BMSetup is a fresh object that is not in the list.
    ''' </summary>
    Function CheckAddNewRow() As Global.Palladium.DAL.BMSetup

        Call CalcCreditDebit()

        Dim rowBMSetup As New Global.Palladium.DAL.BMSetup

        Dim itemSetup = CType(gcBankManager.ItemsSource, BindingList(Of Global.Palladium.DAL.BMSetup))

        ' Take(1) limits the check to whether at least one blank row exists.
        Dim items = itemSetup.Where(Function(B) IsNothing(B.DocumentType) = True And IsNothing(B.AccountType) = True And IsNothing(B.AccountName) = True).Take(1)

        Dim intBlank As Boolean = True

        For Each objRow As BMSetup In items
            intBlank = False
            Exit For
        Next

        If intBlank = True Then
            Dim IDValue As Integer = 1

            ' The new ID is the highest existing ID plus one, for example IDs 3 and 7 give 8. On
            ' an empty list First throws, and IDValue stays 1.
            Try
                ' Get the highest Row ID and increment by 1
                IDValue = itemSetup.OrderByDescending(Function(item) item.ID).First.ID + 1
            Catch ex As Exception

            End Try

            rowBMSetup.ID = IDValue
            rowBMSetup.Date = dtpDocDate.DateTime
            rowBMSetup.isBankStatement = False

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Only the first currency by name is read, so the new row starts with one currency
                ' code. An empty table leaves Currencies empty.
                Dim cmd As New SqlCommand("SELECT strCurrency, strCurrName, bitHome FROM tblCurrency ORDER BY strCurrName", cn)

                Using dr1 As SqlDataReader = cmd.ExecuteReader
                    If dr1.HasRows Then
                        dr1.Read()

                        With rowBMSetup
                            .Currencies.Add(dr1(0))
                        End With

                    End If
                    dr1.Close()
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, frmBankManager, False)
            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try

            End Try

            ' These lists supply the row's drop-down choices for account type and document type.
            rowBMSetup.strAccountTypes.Add(PL_NameCustomer)
            rowBMSetup.strAccountTypes.Add(PL_NameVendors)
            rowBMSetup.strAccountTypes.Add("Bank Transfer")
            rowBMSetup.strAccountTypes.Add("General Ledger")
            rowBMSetup.strDocumentTypes.Add("Receipt")
            rowBMSetup.strDocumentTypes.Add("Payment")

            itemSetup.Add(rowBMSetup)

        End If

        Return rowBMSetup

    End Function

    ''' <summary>
    ''' Drops this row's allocations that were made under a different account name. It then sets a
    ''' fallback filter and narrows it to the row's own allocations when any remain.
    ''' </summary>
    Private Function BMViewEditing(bmRow As BMSetup) As Boolean

        'Update if any changes have been made

        Dim BMAllocations = CType(gcAllocations.ItemsSource, BindingList(Of Global.Palladium.DAL.BMAllocations))

        ' Iterating backwards keeps the indices still to be visited valid after a Remove.
        For intI = BMAllocations.Count - 1 To 0 Step -1
            Dim allocRow = BMAllocations.Item(intI)
            If allocRow.DTID = bmRow.ID AndAlso allocRow.ParentAccountName <> bmRow.AccountName Then
                BMAllocations.Remove(allocRow)
            End If
        Next

        ' This filter stays in effect when the row has no matching allocations.
        gcAllocations.FilterString = "[ParentAccountName] = '' AND [DTID] = '0'"

        Try

            ' Doubling single quotes keeps the name a valid filter literal, so O'Brien becomes
            ' O''Brien.
            Dim strFilterName As String = Replace(bmRow.AccountName, "'", "''")

            For intI = BMAllocations.Count - 1 To 0 Step -1
                Dim allocRow = BMAllocations.Item(intI)
                If allocRow.DTID = bmRow.ID AndAlso allocRow.ParentAccountName = bmRow.AccountName Then
                    gcAllocations.FilterString = "[ParentAccountName] = '" & strFilterName & "' AND [DTID] = '" & bmRow.ID & "'"

                    ' Only the literal types "Vendor" and "Customer" add the VENDCUSTTYPE
                    ' condition.
                    If bmRow.AccountType = "Vendor" Then
                        gcAllocations.FilterString = "[ParentAccountName] = '" & strFilterName & "' AND [DTID] = '" & bmRow.ID & "' AND [VENDCUSTTYPE] = 'VEND'"
                    ElseIf bmRow.AccountType = "Customer" Then
                        gcAllocations.FilterString = "[ParentAccountName] = '" & strFilterName & "' AND [DTID] = '" & bmRow.ID & "' AND [VENDCUSTTYPE] = 'CUST'"
                    End If

                    ' One match is enough, since the filter does not depend on which allocation
                    ' matched.
                    Exit For

                End If
            Next

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Positive True returns the absolute value and False returns the negated absolute value, while
    ''' zero is unchanged. For example, -25 with True gives 25, and 25 with False gives -25.
    ''' </summary>
    Function ChangeSign(val As Decimal, Positive As Boolean) As Decimal
        Dim dblAmount As Decimal

        Try
            dblAmount = val
            If Positive And val < 0 Then dblAmount = val * -1
            If Positive = False And val > 0 Then dblAmount = val * -1

        Catch ex As Exception
            dblAmount = 0
        End Try

        Return dblAmount

    End Function

End Class
End Namespace
