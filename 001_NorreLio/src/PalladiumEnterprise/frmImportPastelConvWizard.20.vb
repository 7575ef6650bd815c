' Resets the conversion wizard's staging data and turns general-ledger class descriptions into
' numeric class codes. ClearUtilityTables empties every tblUtility staging table through the
' shared connection in mSystemVariables. The five FetchClassType functions each cover one account
' family and together give the contiguous codes 0 to 45: assets 0-9, liabilities 10-20, equity
' 21-28, revenue 29-33 and expenses 34-45. The caller must already know an account's family to
' pick the right function, because the same text can map to different codes in different families.
Imports PalLicensing
Imports C1.C1Excel
Imports PalResources
Imports System.Data
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits Form


#Region " Create Default GL Accounts "


    ''' <summary>
    ''' Errors are reported to the user here rather than thrown, so a caller carries on even when
    ''' the tables were not cleared.
    ''' </summary>
    Private Sub ClearUtilityTables()
        'Used to clear utility tables.
        Try
            ' Reuses the shared connection, opening it only when it is not already open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdDelete As SqlCommand
            ' All deletes go in one batch on one command with no transaction around them.
            cmdDelete = New SqlCommand("DELETE FROM tblUtilityAccounts;" & _
                             "DELETE FROM tblUtilityAccountSets;" & _
                             "DELETE FROM tblUtilityAccountSetsUnassigned;" & _
                             "DELETE FROM tblUtilityCurrency;" & _
                             "DELETE FROM tblUtilityCustomerCat;" & _
                             "DELETE FROM tblUtilityCustomerLoc;" & _
                             "DELETE FROM tblUtilityCustomers;" & _
                             "DELETE FROM tblUtilityInv;" & _
                             "DELETE FROM tblUtilityInvCat;" & _
                             "DELETE FROM tblUtilityInvLoc;" & _
                             "DELETE FROM tblUtilityPervCurrencyFile;" & _
                             "DELETE FROM tblUtilityPervCustomerCategories;" & _
                             "DELETE FROM tblUtilityPervCustomerMaster;" & _
                             "DELETE FROM tblUtilityPervDeliveryAddresses;" & _
                             "DELETE FROM tblUtilityPervFinancialCategories;" & _
                             "DELETE FROM tblUtilityPervHistoryHeader;" & _
                             "DELETE FROM tblUtilityPervHistoryLines;" & _
                             "DELETE FROM tblUtilityPervInventory;" & _
                             "DELETE FROM tblUtilityPervInventoryCategory;" & _
                             "DELETE FROM tblUtilityPervInventoryGroups;" & _
                             "DELETE FROM tblUtilityPervLedgerMaster;" & _
                             "DELETE FROM tblUtilityPervLedgerParameters;" & _
                             "DELETE FROM tblUtilityPervLedgerTransactions;" & _
                             "DELETE FROM tblUtilityPervMultiStore;" & _
                             "DELETE FROM tblUtilityPervMultiStoreTrn;" & _
                             "DELETE FROM tblUtilityPervOpenItem;" & _
                             "DELETE FROM tblUtilityPervSalesmanMaster;" & _
                             "DELETE FROM tblUtilityPervSupplierCategories;" & _
                             "DELETE FROM tblUtilityPervSupplierMaster;" & _
                             "DELETE FROM tblUtilityPervTaxDescription;" & _
                             "DELETE FROM tblUtilityPervTaxParameters;" & _
                             "DELETE FROM tblUtilitySalesPersons;" & _
                             "DELETE FROM tblUtilitySetupConnection;" & _
                             "DELETE FROM tblUtilityTaxCodeExt;" & _
                             "DELETE FROM tblUtilityTaxCodesMap;" & _
                             "DELETE FROM tblUtilityTaxDef;" & _
                             "DELETE FROM tblUtilityTerms;" & _
                             "DELETE FROM tblUtilityVendorCat;" & _
                             "DELETE FROM tblUtilityVendors;" & _
                             "DELETE FROM tblUtilityProjects", mSystemVariables.cn)

            ' ExecuteNonQuery's affected-row count is ignored.
            cmdDelete.ExecuteNonQuery()

        Catch ex As Exception
            ' The third argument passed to ErrorDialog.Show is False.
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                ' The connection is closed whenever it is not already closed, even if it was open
                ' before this method ran, so callers that rely on an open connection must reopen
                ' it. Any error from Close is swallowed so it cannot hide the original error.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the asset codes 0-9, with the generic "Asset" class first at 0. Text that matches no
    ''' Case falls off the end of the function, which then returns the Int32 default 0, the same
    ''' code as "Asset".
    ''' </summary>
    Public Function FetchClassTypeAsset(ByVal strClassDesc As String) As Int32
        Select Case strClassDesc
            Case "Asset"
                Return 0
            Case "Cash"
                Return 1
            Case "Bank"
                Return 2
            Case "Accounts Receivable"
                Return 3
            Case "Allowance For Bad Debts"
                Return 4
            Case "Inventory"
                Return 5
            Case "Investments"
                Return 6
            Case "Fixed Asset"
                Return 7
            Case "Accum. Amort. & Depreciation"
                Return 8
            Case "Other Asset"
                Return 9
        End Select
    End Function

    ''' <summary>
    ''' Liability codes run from 10 to 20 and continue on from the asset range. "Cash" gives 11 here
    ''' but 1 from FetchClassTypeAsset. Text that matches no Case returns 0.
    ''' </summary>
    Public Function FetchClassTypeLiability(ByVal strClassDesc As String) As Int32
        Select Case strClassDesc
            Case "Liability"
                Return 10
            Case "Cash"
                Return 11
            Case "Credit Card"
                Return 12
            Case "Accounts Payable"
                Return 13
            Case "Other Payable"
                Return 14
            Case "Sales Tax Payable"
                Return 15
            Case "Payroll Tax Payable"
                Return 16
            Case "Employee Deductions Payable"
                Return 17
            Case "Income Tax Payable"
                Return 18
            Case "Short Term Debt"
                Return 19
            Case "Long Term Debt"
                Return 20
        End Select
    End Function

    ''' <summary>
    ''' Equity codes run from 21 to 28. The descriptions are compared as written, so callers must
    ''' pass these exact strings, spelling included. Text that matches no Case returns 0.
    ''' </summary>
    Public Function FetchClassTypeEquity(ByVal strClassDesc As String) As Int32
        Select Case strClassDesc
            Case "Equity"
                Return 21
            Case "Equity Cash"
                Return 22
            Case "Owner/Parnter Contributions"
                Return 23
            Case "Owner/Partner Withdrawls"
                Return 24
            Case "Share Capital"
                Return 25
            Case "Dividends"
                Return 26
            Case "Retained Earnings"
                Return 27
            Case "Current Earnings"
                Return 28
        End Select
    End Function

    ''' <summary>
    ''' Revenue codes run from 29 to 33, with the generic "Revenue (GP)" class at 29. Text that
    ''' matches no Case returns 0.
    ''' </summary>
    Public Function FetchClassTypeRevenue(ByVal strClassDesc As String) As Int32
        Select Case strClassDesc
            Case "Revenue (GP)"
                Return 29
            Case "Operating Revenue (GP)"
                Return 30
            Case "Non-Operating Revenue"
                Return 31
            Case "Other Revenue"
                Return 32
            Case "Gain"
                Return 33
        End Select
    End Function

    ''' <summary>
    ''' Expense codes run from 34 to 45, the last range, so 45 is the highest class code produced
    ''' anywhere. For example, "Interest Expense" returns 42. Text that matches no Case returns 0.
    ''' </summary>
    Public Function FetchClassTypeExpense(ByVal strClassDesc As String) As Int32
        Select Case strClassDesc
            Case "Expense"
                Return 34
            Case "Cost Of Goods Sold (GP)"
                Return 35
            Case "Operating Expense (GP)"
                Return 36
            Case "General & Admin Expense"
                Return 37
            Case "Amort. / Depreciation Expense"
                Return 38
            Case "Bad Debt Expense"
                Return 39
            Case "Employee Benefits"
                Return 40
            Case "Payroll Expense"
                Return 41
            Case "Interest Expense"
                Return 42
            Case "Income Tax Expense"
                Return 43
            Case "Non-Operating Expense"
                Return 44
            Case "Loss"
                Return 45
        End Select
    End Function

#End Region

End Class
End Namespace
