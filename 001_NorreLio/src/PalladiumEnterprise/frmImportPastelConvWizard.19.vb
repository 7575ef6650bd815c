' Runs the pre-conversion checks for a source accounting company whose data sits in the
' tblUtilityPerv* tables, and confirms that target master-file tables already hold rows. Each
' check queries through the form's shared connection cn and collects up to 20 offending codes into
' one text block. It then shows a Yes/No warning: No makes the function return False, Yes moves on
' to the next check. The wizard's checkboxes decide which checks run, but the period and open-GRN
' checks always run. Every function opens cn if needed and closes it in its Finally block. Any
' exception is passed to ErrorDialog and turns into a False result.
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gates the unallocated ledger account check and the missing-item checks on open sales and
    ''' purchase order lines in CheckPastelDataIntegrity.
    ''' </summary>
    Friend WithEvents chkOpenItems As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Gates the financial-year comparison in both integrity functions, and the check for source
    ''' transactions dated after the target's current year end.
    ''' </summary>
    Friend WithEvents chkGLTransactions As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Gates the missing-supplier and missing-item checks on source history documents of types 8
    ''' and 9.
    ''' </summary>
    Friend WithEvents chkVendorInvoices As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Gates the missing-customer and missing-item checks on source history documents of types 3
    ''' and 4.
    ''' </summary>
    Friend WithEvents chkCustomerInvoices As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CheckMasterfilesImported requires tblInv to hold qualifying rows when this box is ticked.
    ''' </summary>
    Friend WithEvents chkInventory As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CheckMasterfilesImported requires tblVendors to hold rows when this box is ticked.
    ''' </summary>
    Friend WithEvents chkVendors As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CheckMasterfilesImported requires tblCustomers to hold rows when this box is ticked.
    ''' </summary>
    Friend WithEvents chkCustomers As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' CheckMasterfilesImported requires tblAccounts to hold rows when this box is ticked.
    ''' </summary>
    Friend WithEvents chkGLAccounts As System.Windows.Forms.CheckBox

#Region " Data Integrity Check "
    ''' <summary>
    ''' Returns True when no check finds anything, or when the user answers Yes to every warning
    ''' shown. The first No, or any exception, returns False at once, and later checks are skipped.
    ''' The checks run in a fixed order: period, financial year, customers, suppliers, open items,
    ''' then GRNs.
    ''' </summary>
    Private Function CheckPastelDataIntegrity() As Boolean
        Try

            ' cn is only opened here if it is not already open. The Finally block closes it either
            ' way, so a connection that was open on entry is closed on exit.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' These two variables are shared by every list below and are reset before each query,
            ' so one check's codes never leak into the next message.
            Dim intCount As Integer = 0
            Dim strData As String = ""

            ' This check ignores the checkboxes. Any row matching the PPeriod filter raises the
            ' warning, and answering No stops before any other query runs.
            If CInt(New SqlCommand("SELECT COUNT(PPeriod) FROM tblUtilityPervLedgerTransactions WHERE PPeriod = 113", cn).ExecuteScalar) > 0 Then
                If MessageBox.Show("We have detected Period 13 Transactions in your Pastel Company." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & "Note that these will not be Converted. It is Recommended that a Year-End First be Run in Pastel." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If

            If chkGLTransactions.Checked = True Then

                ' The CROSS JOIN pairs every tblCompany row with every parameters row. Column 4 is
                ' 1 only when both the start and end dates match exactly. Columns 0 to 3 are read
                ' by position in the message, so their order in the SELECT must stay as it is.
                Dim cmdCompareFinancialYears As New SqlCommand("SELECT dteYearStarts, dteYearEnds, PerStartThis01, PerEndThis12, " & _
                                                               "CASE WHEN PerStartThis01 = dteYearStarts AND PerEndThis12 = dteYearEnds THEN 1 ELSE 0 END " & _
                                                               "FROM tblCompany CROSS JOIN tblUtilityPervLedgerParameters", cn)
                ' Each mismatching row produces its own prompt. With one row in each table there
                ' is at most one prompt, and a No on any of them ends the function.
                Using drFinancialYears As SqlDataReader = cmdCompareFinancialYears.ExecuteReader
                    Do While drFinancialYears.Read
                        If CBool(drFinancialYears(4)) = False Then
                            If MessageBox.Show("We have detected that the Pastel Company's Current Financial Year is different to the Obberen Company's Financial Year." & _
                                               Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & _
                                                            "Current Financial Year Began:" & Microsoft.VisualBasic.vbNewLine & _
                                                            "Obberen - " & CDate(drFinancialYears(0)) & Microsoft.VisualBasic.vbNewLine & _
                                                            "Pastel - " & CDate(drFinancialYears(2)) & Microsoft.VisualBasic.vbNewLine & _
                                                            Microsoft.VisualBasic.vbNewLine & _
                                                            "Current Financial Year Ends" & Microsoft.VisualBasic.vbNewLine & _
                                                            "Obberen - " & CDate(drFinancialYears(1)) & Microsoft.VisualBasic.vbNewLine & _
                                                            "Pastel - " & CDate(drFinancialYears(3)) & Microsoft.VisualBasic.vbNewLine & _
                                                            Microsoft.VisualBasic.vbNewLine & _
                                                            PL_MessageDisplay, _
                                                            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                                drFinancialYears.Close()
                                Return False
                            End If
                        End If
                    Loop
                    drFinancialYears.Close()
                End Using

                ' Despite its name, this variable ends up holding the latest source transaction
                ' date past the target year end. It starts at the year end itself, so the
                ' comparison below is false unless a later date is found.
                Dim SQPastelYearStart As Date = mSysVariables.dteCurrentYearEnds

                ' MAX is an aggregate, so this always returns exactly one row. That row is NULL
                ' when no transaction is dated strictly after the year end.
                Dim cmdLastPeriodYearEnd As New SqlCommand("SELECT MAX(DDate) FROM tblUtilityPervLedgerTransactions WHERE DDate > @SQEndDate", cn)
                cmdLastPeriodYearEnd.Parameters.AddWithValue("@SQEndDate", mSysVariables.dteCurrentYearEnds)
                Using drLastPeriodYearEnd As SqlDataReader = cmdLastPeriodYearEnd.ExecuteReader
                    Do While drLastPeriodYearEnd.Read
                        ' A NULL keeps the initial value. For example, if the latest source
                        ' posting falls ten days past the year end, the variable takes that date,
                        ' the test below is true, and the date appears in the message.
                        If drLastPeriodYearEnd.IsDBNull(0) = False Then
                            SQPastelYearStart = CDate(drLastPeriodYearEnd(0))
                        End If
                    Loop
                    drLastPeriodYearEnd.Close()
                End Using

                ' A strict greater-than is used, so transactions dated exactly on the year end
                ' never trigger this warning.
                If SQPastelYearStart > mSysVariables.dteCurrentYearEnds Then
                    If MessageBox.Show("Pastel Company Contains Transactions After The Current Financial Year End: " & SQPastelYearStart & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

            End If

            ' Customer invoice checks run in two stages: first customer codes missing from the
            ' source customer master, then item codes missing from the source inventory.
            If chkCustomerInvoices.Checked = True Then

                strData = ""
                intCount = 0

                ' Gathers customer codes from history headers of document types 3 and 4, and from
                ' debit open items with BatchID 0 and PPeriod other than 13. UNION ALL can repeat
                ' a code, and the outer DISTINCT removes the repeats. The LEFT JOIN with the
                ' ISNULL test keeps only codes with no usable customer master row, ordered by
                ' code.
                Dim cmdCheckCustomersExistIn As New SqlCommand("SELECT Z.CustomerCode " & _
                                    "FROM (SELECT DISTINCT Y.CustomerCode " & _
                                    "FROM (SELECT DISTINCT HH.CustomerCode " & _
                                    "FROM tblUtilityPervHistoryHeader HH LEFT OUTER JOIN tblUtilityPervCurrencyFile CF ON HH.CurrencyCode = CF.CurrCode " & _
                                    "WHERE HH.DocumentType IN (3, 4) " & _
                                    "UNION ALL " & _
                                    "SELECT DISTINCT CSCode AS CustomerCode " & _
                                    "FROM tblUtilityPervOpenItem " & _
                                    "WHERE DC = 'D' AND BatchID = 0 AND PPeriod <> 13) Y) Z LEFT JOIN " & _
                                    "tblUtilityPervCustomerMaster CM ON Z.CustomerCode = CM.CustomerCode " & _
                                    "WHERE ISNULL(CM.CustomerCode,'') = '' " & _
                                    "ORDER BY Z.CustomerCode", cn)

                Using drCustomers As SqlDataReader = cmdCheckCustomersExistIn.ExecuteReader
                    Do While drCustomers.Read
                        ' Empty codes are skipped and do not count toward the limit. The limit is
                        ' checked before appending, so at most 20 codes are listed. With 35
                        ' missing codes, for example, the first 20 in code order are shown and the
                        ' loop exits when it reads the 21st.
                        If Len(CStr(drCustomers(0))) > 0 Then
                            If intCount = 20 Then
                                Exit Do
                            End If
                            strData &= CStr(drCustomers(0)) & vbNewLine
                            intCount += 1
                        End If
                    Loop
                    drCustomers.Close()
                End Using

                ' A prompt appears only when at least one code was listed. The heading is built
                ' from PL_NameCustomer, so the wording follows that setting.
                If strData.Length > 0 Then
                    If MessageBox.Show("Data Integrity Check is required within Pastel Partner." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_NameCustomer & "s missing from the Masterfile:" & Microsoft.VisualBasic.vbNewLine & strData & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

                strData = ""
                intCount = 0

                ' Looks at distinct item codes on source history lines of document types 3 and 4
                ' with SearchType 4 that have no usable row in the source inventory table. Each
                ' row's single column is what gets listed.
                Dim cmdInvInvoiceLinesNotExists As New SqlCommand("SELECT CASE WHEN LEN(REVERSE(Z.ItemCode)) <> LEN(Z.ItemCode) THEN LTRIM(RTRIM(ISNULL(Z.ItemCode,'<< Blank >>'))) ELSE '<< Blank >>' END " & _
                                                            "FROM (SELECT DISTINCT HL.ItemCode FROM tblUtilityPervHistoryLines HL " & _
                                                            "LEFT OUTER JOIN tblUtilityPervInventory INV ON HL.ItemCode = INV.ItemCode " & _
                                                            "WHERE HL.DocumentType IN (3, 4) AND HL.SearchType = 4 AND ISNULL(INV.ItemCode,'') = '') Z " & _
                                                            "ORDER BY Z.ItemCode", cn)

                Using drInvoiceLinesNotExists As SqlDataReader = cmdInvInvoiceLinesNotExists.ExecuteReader
                    Do While drInvoiceLinesNotExists.Read
                        ' This uses the same rules as the customer list: empty values are skipped
                        ' and at most 20 are collected.
                        If Len(CStr(drInvoiceLinesNotExists(0))) > 0 Then
                            If intCount = 20 Then
                                Exit Do
                            End If
                            strData &= CStr(drInvoiceLinesNotExists(0)) & vbNewLine
                            intCount += 1
                        End If
                    Loop
                    drInvoiceLinesNotExists.Close()
                End Using

                If strData.Length > 0 Then
                    If MessageBox.Show("Data Integrity Check is required within Pastel Partner." & vbNewLine & vbNewLine & "Invoices - Inventory Items missing from the Masterfile:" & vbNewLine & strData & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

            End If

            ' Mirrors the customer invoice block for suppliers: document types 8 and 9, credit
            ' open items (DC = 'C'), and the supplier master matched on SupplCode.
            If chkVendorInvoices.Checked = True Then

                strData = ""
                intCount = 0

                ' The inner column keeps the alias CustomerCode even though it holds supplier
                ' codes here. Z.CustomerCode is what gets compared with SM.SupplCode and then
                ' listed.
                Dim cmdCheckVendorsExistIn As New SqlCommand("SELECT Z.CustomerCode " & _
                                    "FROM (SELECT DISTINCT Y.CustomerCode " & _
                                    "FROM (SELECT DISTINCT HH.CustomerCode " & _
                                    "FROM tblUtilityPervHistoryHeader HH LEFT OUTER JOIN tblUtilityPervCurrencyFile CF ON HH.CurrencyCode = CF.CurrCode " & _
                                    "WHERE HH.DocumentType IN (8, 9) " & _
                                    "UNION ALL " & _
                                    "SELECT DISTINCT CSCode AS CustomerCode " & _
                                    "FROM tblUtilityPervOpenItem " & _
                                    "WHERE DC = 'C' AND BatchID = 0 AND PPeriod <> 13) Y) Z LEFT JOIN " & _
                                    "tblUtilityPervSupplierMaster SM ON Z.CustomerCode = SM.SupplCode " & _
                                    "WHERE ISNULL(SM.SupplCode,'') = '' " & _
                                    "ORDER BY Z.CustomerCode", cn)

                Using drVendors As SqlDataReader = cmdCheckVendorsExistIn.ExecuteReader
                    Do While drVendors.Read
                        If Len(CStr(drVendors(0))) > 0 Then
                            If intCount = 20 Then
                                Exit Do
                            End If
                            strData &= CStr(drVendors(0)) & vbNewLine
                            intCount += 1
                        End If
                    Loop
                    drVendors.Close()
                End Using

                If strData.Length > 0 Then
                    ' The heading is built from PL_NameVendors. The prompt appears only when at
                    ' least one supplier code was collected.
                    If MessageBox.Show("Data Integrity Check is required within Pastel Partner." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_NameVendors & "s missing from the Masterfile:" & Microsoft.VisualBasic.vbNewLine & strData & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

                strData = ""
                intCount = 0

                ' This is the same missing-item query as the customer block, but restricted to
                ' document types 8 and 9.
                Dim cmdInvInvoiceLinesNotExists As New SqlCommand("SELECT CASE WHEN LEN(REVERSE(Z.ItemCode)) <> LEN(Z.ItemCode) THEN LTRIM(RTRIM(ISNULL(Z.ItemCode,'<< Blank >>'))) ELSE '<< Blank >>' END " & _
                                                            "FROM (SELECT DISTINCT HL.ItemCode FROM tblUtilityPervHistoryLines HL " & _
                                                            "LEFT OUTER JOIN tblUtilityPervInventory INV ON HL.ItemCode = INV.ItemCode " & _
                                                            "WHERE HL.DocumentType IN (8, 9) AND HL.SearchType = 4 AND ISNULL(INV.ItemCode,'') = '') Z " & _
                                                            "ORDER BY Z.ItemCode", cn)

                Using drInvoiceLinesNotExists As SqlDataReader = cmdInvInvoiceLinesNotExists.ExecuteReader
                    Do While drInvoiceLinesNotExists.Read
                        If Len(CStr(drInvoiceLinesNotExists(0))) > 0 Then
                            If intCount = 20 Then
                                Exit Do
                            End If
                            strData &= CStr(drInvoiceLinesNotExists(0)) & vbNewLine
                            intCount += 1
                        End If
                    Loop
                    drInvoiceLinesNotExists.Close()
                End Using

                If strData.Length > 0 Then
                    If MessageBox.Show("Data Integrity Check is required within Pastel Partner." & vbNewLine & vbNewLine & "Invoices - Inventory Items missing from the Masterfile:" & vbNewLine & strData & vbNewLine & vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

            End If

            ' The open items block builds three separate lists, each with its own prompt:
            ' unallocated ledger accounts, then missing items on open sales orders, then missing
            ' items on open purchase orders.
            If chkOpenItems.Checked = True Then

                strData = ""
                intCount = 0

                ' Lists every source ledger account in FinancialCategory 5 or 85. Category 5 gets
                ' the balance-sheet label, and any other value (here only 85) gets the
                ' income-statement label.
                Dim cmdCheckGLAccounts As New SqlCommand("SELECT AccNumber, " & _
                               "CASE WHEN FinancialCategory = 5 THEN ' (Unallocated Balance Sheet)' ELSE ' (Unallocated Income Statement)' END " & _
                               "FROM tblUtilityPervLedgerMaster WHERE FinancialCategory IN (5, 85) ORDER BY AccNumber", cn)
                ' Declared here but only assigned after the ledger account reader has been closed.
                Dim cmdSOrItemCodeDoesNotExist As SqlCommand
                Using drCheckGLAccounts As SqlDataReader = cmdCheckGLAccounts.ExecuteReader
                    Do While drCheckGLAccounts.Read
                        ' This list has no empty-value test, so every returned account counts
                        ' toward the limit of 20.
                        If intCount = 20 Then
                            Exit Do
                        End If
                        strData &= CStr(drCheckGLAccounts(0)) & CStr(drCheckGLAccounts(1)) & vbNewLine
                        intCount += 1
                    Loop
                    drCheckGLAccounts.Close()
                End Using

                If strData.Length > 0 Then
                    If MessageBox.Show("Unallocated General Ledger Accounts exist within Pastel Partner." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & "All General Ledger Accounts need to be Allocated to Avoid General Ledger Imbalances." & Microsoft.VisualBasic.vbNewLine & strData & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

                strData = ""
                intCount = 0

                ' Selects item codes on document type 102 lines that still have QtyLeft above zero
                ' and whose header date falls within the target's current year (both ends
                ' inclusive), where the item has no usable inventory row. Because the WHERE clause
                ' filters on HL, headers without lines drop out even though the join is a LEFT
                ' JOIN.
                cmdSOrItemCodeDoesNotExist = New SqlCommand("SELECT CASE WHEN LEN(REVERSE(Z.ItemCode)) <> LEN(Z.ItemCode) THEN LTRIM(RTRIM(ISNULL(Z.ItemCode,'<< Blank >>'))) ELSE '<< Blank >>' END " & _
                                        "FROM (SELECT DISTINCT HL.ItemCode FROM tblUtilityPervHistoryHeader HH LEFT JOIN " & _
                                        "tblUtilityPervHistoryLines HL ON HH.DocumentNumber = HL.DocumentNumber LEFT OUTER JOIN " & _
                                        "tblUtilityPervInventory INV ON HL.ItemCode = INV.ItemCode " & _
                                        "WHERE HL.DocumentType = 102 AND HL.QtyLeft > 0 AND (HH.DocumentDate BETWEEN @SQStartDate AND @SQEndDate) AND ISNULL(INV.ItemCode,'') = '') Z " & _
                                        "ORDER BY Z.ItemCode", cn)

                ' The bounds come from mSysVariables, so source orders dated outside the target's
                ' current year are not checked.
                cmdSOrItemCodeDoesNotExist.Parameters.AddWithValue("@SQStartDate", mSysVariables.dteCurrentYearBegan)
                cmdSOrItemCodeDoesNotExist.Parameters.AddWithValue("@SQEndDate", mSysVariables.dteCurrentYearEnds)

                Using drSOInvoiceLinesNotExists As SqlDataReader = cmdSOrItemCodeDoesNotExist.ExecuteReader
                    Do While drSOInvoiceLinesNotExists.Read
                        If Len(CStr(drSOInvoiceLinesNotExists(0))) > 0 Then
                            If intCount = 20 Then
                                Exit Do
                            End If
                            ' A value that is exactly a single quote still counts toward the limit
                            ' of 20 but is left out of the list. If only such values are found,
                            ' strData stays empty and no prompt appears.
                            If StrComp(drSOInvoiceLinesNotExists(0), "'", CompareMethod.Text) <> 0 Then
                                strData &= CStr(drSOInvoiceLinesNotExists(0)) & vbNewLine
                            End If
                            intCount += 1
                        End If
                    Loop
                    drSOInvoiceLinesNotExists.Close()
                End Using

                If strData.Length > 0 Then
                    If MessageBox.Show("Data Integrity Check is required within Pastel Partner." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & "Open Sales Orders - Inventory Items missing from the Masterfile:" & Microsoft.VisualBasic.vbNewLine & strData & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

                strData = ""
                intCount = 0

                ' This is the same query as the sales order check, but for document type 106
                ' lines. It uses the same year bounds.
                Dim cmdPOrItemCodeDoesNotExist As New SqlCommand("SELECT CASE WHEN LEN(REVERSE(Z.ItemCode)) <> LEN(Z.ItemCode) THEN LTRIM(RTRIM(ISNULL(Z.ItemCode,'<< Blank >>'))) ELSE '<< Blank >>' END " & _
                                        "FROM (SELECT DISTINCT HL.ItemCode FROM tblUtilityPervHistoryHeader HH LEFT JOIN " & _
                                        "tblUtilityPervHistoryLines HL ON HH.DocumentNumber = HL.DocumentNumber LEFT OUTER JOIN " & _
                                        "tblUtilityPervInventory INV ON HL.ItemCode = INV.ItemCode " & _
                                        "WHERE HL.DocumentType = 106 AND HL.QtyLeft > 0 AND (HH.DocumentDate BETWEEN @SQStartDate AND @SQEndDate) AND ISNULL(INV.ItemCode,'') = '') Z " & _
                                        "ORDER BY Z.ItemCode", cn)

                cmdPOrItemCodeDoesNotExist.Parameters.AddWithValue("@SQStartDate", mSysVariables.dteCurrentYearBegan)
                cmdPOrItemCodeDoesNotExist.Parameters.AddWithValue("@SQEndDate", mSysVariables.dteCurrentYearEnds)

                Using drPOInvoiceLinesNotExists As SqlDataReader = cmdPOrItemCodeDoesNotExist.ExecuteReader
                    Do While drPOInvoiceLinesNotExists.Read
                        If Len(CStr(drPOInvoiceLinesNotExists(0))) > 0 Then
                            If intCount = 20 Then
                                Exit Do
                            End If
                            ' This applies the same single-quote rule as the sales order list:
                            ' such a value counts toward 20 but is not shown.
                            If StrComp(drPOInvoiceLinesNotExists(0), "'", CompareMethod.Text) <> 0 Then
                                strData &= CStr(drPOInvoiceLinesNotExists(0)) & vbNewLine
                            End If
                            intCount += 1
                        End If
                    Loop
                    drPOInvoiceLinesNotExists.Close()
                End Using

                If strData.Length > 0 Then
                    If MessageBox.Show("Data Integrity Check is required within Pastel Partner." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & "Open Purchase Orders - Inventory Items missing from the Masterfile:" & Microsoft.VisualBasic.vbNewLine & strData & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

            End If

            'Check GRNS
            strData = ""
            ' The GRN check ignores every checkbox and runs on each call that gets this far.
            intCount = 0

            ' Lists distinct document numbers of type 7 lines that still have a GRNQty above zero,
            ' up to 20 of them.
            Dim cmdOpenGRNS As New SqlCommand("SELECT DISTINCT DocumentNumber FROM tblUtilityPervHistoryLines WHERE DocumentType = 7 AND GRNQty > 0", cn)
            cmdOpenGRNS.Parameters.AddWithValue("@SQStart", mSysVariables.dteCurrentYearBegan)
            cmdOpenGRNS.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
            Using drOpenGRNS As SqlDataReader = cmdOpenGRNS.ExecuteReader
                Do While drOpenGRNS.Read
                    If Len(CStr(drOpenGRNS(0))) > 0 Then
                        If intCount = 20 Then
                            Exit Do
                        End If
                        strData &= CStr(drOpenGRNS(0)) & vbNewLine
                        intCount += 1
                    End If
                Loop
                drOpenGRNS.Close()
            End Using

            If strData.Length > 0 Then
                ' Answering Yes lets the function continue and return True, even though the
                ' message says the conversion cannot proceed.
                If MessageBox.Show("Open GRN's exist within Pastel Partner." & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & "Obberen cannot Convert with Open GRN's:" & Microsoft.VisualBasic.vbNewLine & strData & Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If

            ' This is reached only when every check found nothing or every prompt was answered
            ' Yes.
            Return True

        Catch ex As Exception
            ' A failed query or conversion anywhere above is shown to the user, and the method
            ' reports failure rather than passing the exception on.
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                ' Errors while closing are swallowed, so a close failure cannot override the value
                ' already being returned.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Performs only the financial-year comparison, and only when chkGLTransactions is ticked.
    ''' Otherwise it opens and closes cn and returns True.
    ''' </summary>
    Private Function CheckEvoDataIntegrity() As Boolean
        ' These receive the start and end of the year slot with the latest start date, read from
        ' the source ledger parameters.
        Dim FirstPeriodStart As Date
        Dim LastPeriodEnd As Date

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            If chkGLTransactions.Checked = True Then

                Dim strSql As String = ""
                Dim cmd As New SqlCommand

                cmd.Connection = cn

                ' Unpivots the twenty YearStartNN/YearEndNN column pairs into rows, sorts them by
                ' start date descending, and keeps the top one. If slots 01 to 03 are filled and
                ' slot 03 starts latest, slot 03 is chosen. SQL Server sorts NULL starts last in
                ' descending order, so an empty slot wins only when every slot is empty.
                strSql = "SELECT TOP 1 Z.YearStart, Z.YearEnd " & _
                                "FROM (" & _
                                "SELECT YearStart01 AS YearStart, YearEnd01 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart02 AS YearStart, YearEnd02 AS YearEnd FROM tblUtilityPervLedgerParameters " & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart03 AS YearStart, YearEnd03 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart04 AS YearStart, YearEnd04 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart05 AS YearStart, YearEnd05 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart06 AS YearStart, YearEnd06 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart07 AS YearStart, YearEnd07 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart08 AS YearStart, YearEnd08 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart09 AS YearStart, YearEnd09 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart10 AS YearStart, YearEnd10 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart11 AS YearStart, YearEnd11 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart12 AS YearStart, YearEnd12 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart13 AS YearStart, YearEnd13 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart14 AS YearStart, YearEnd14 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart15 AS YearStart, YearEnd15 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart16 AS YearStart, YearEnd16 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart17 AS YearStart, YearEnd17 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart18 AS YearStart, YearEnd18 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart19 AS YearStart, YearEnd19 AS YearEnd FROM tblUtilityPervLedgerParameters" & vbCrLf &
                                "UNION ALL" & vbCrLf &
                                "SELECT YearStart20 AS YearStart, YearEnd20 AS YearEnd FROM tblUtilityPervLedgerParameters) Z" & vbCrLf &
                                "ORDER BY Z.YearStart DESC"

                cmd.CommandText = strSql

                ' TOP 1 gives at most one row, so the loop runs at most once. A NULL in the chosen
                ' row makes CDate throw, which the Catch turns into False.
                Using dr As SqlDataReader = cmd.ExecuteReader
                    Do While dr.Read
                        FirstPeriodStart = CDate(dr("YearStart"))
                        LastPeriodEnd = CDate(dr("YearEnd"))
                    Loop
                    dr.Close()
                End Using

                ' The two parameters are echoed back as columns 2 and 3, so the message can show
                ' both companies' years side by side. Column 4 is 1 only when both dates match
                ' tblCompany exactly.
                Dim cmdCompareFinancialYears As New SqlCommand("SELECT dteYearStarts, dteYearEnds, @SQEvoYearStart, @SQEv0YearEnd, " & _
                                                               "CASE WHEN @SQEvoYearStart = dteYearStarts AND @SQEv0YearEnd = dteYearEnds THEN 1 ELSE 0 END " & _
                                                               "FROM tblCompany", cn)
                cmdCompareFinancialYears.Parameters.AddWithValue("@SQEvoYearStart", FirstPeriodStart)
                cmdCompareFinancialYears.Parameters.AddWithValue("@SQEv0YearEnd", LastPeriodEnd)
                Using drFinancialYears As SqlDataReader = cmdCompareFinancialYears.ExecuteReader
                    ' Each tblCompany row is compared separately, and a No on any mismatch ends
                    ' the method with False.
                    Do While drFinancialYears.Read
                        If CBool(drFinancialYears(4)) = False Then
                            If MessageBox.Show("We have detected that the Evolution Company's Current Financial Year is different to the Obberen Company's Financial Year." & _
                                               Microsoft.VisualBasic.vbNewLine & Microsoft.VisualBasic.vbNewLine & _
                                                            "Current Financial Year Began:" & Microsoft.VisualBasic.vbNewLine & _
                                                            "Obberen - " & CDate(drFinancialYears(0)) & Microsoft.VisualBasic.vbNewLine & _
                                                            "Evolution - " & CDate(drFinancialYears(2)) & Microsoft.VisualBasic.vbNewLine & _
                                                            Microsoft.VisualBasic.vbNewLine & _
                                                            "Current Financial Year Ends" & Microsoft.VisualBasic.vbNewLine & _
                                                            "Obberen - " & CDate(drFinancialYears(1)) & Microsoft.VisualBasic.vbNewLine & _
                                                            "Evolution - " & CDate(drFinancialYears(3)) & Microsoft.VisualBasic.vbNewLine & _
                                                            Microsoft.VisualBasic.vbNewLine & _
                                                            PL_MessageDisplay, _
                                                            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.No Then
                                drFinancialYears.Close()
                                Return False
                            End If
                        End If
                    Loop
                    drFinancialYears.Close()
                End Using

            End If

            ' Reached when the box is unticked, the years match, or the user accepted every
            ' mismatch.
            Return True

        Catch ex As Exception
            ' Any query or date conversion failure is shown and reported as a failed check.
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

    ''' <summary>
    ''' True only when every ticked master-file box has its table already holding rows; the first
    ''' ticked table without rows returns False.
    ''' </summary>
    Private Function CheckMasterfilesImported() As Boolean
        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' If no master-file box is ticked this stays False, so the method returns False even
            ' though nothing was checked.
            Dim blnReturn As Boolean = False

            If chkGLAccounts.Checked = True Then
                ' COUNT of a named column ignores NULLs in that column, so only rows with a
                ' non-null value make the table count as populated.
                If CInt(New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts", cn).ExecuteScalar) > 0 Then
                    blnReturn = True
                Else
                    Return False
                End If
            End If

            If chkCustomers.Checked = True Then
                If CInt(New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers", cn).ExecuteScalar) > 0 Then
                    blnReturn = True
                Else
                    Return False
                End If
            End If

            If chkVendors.Checked = True Then
                If CInt(New SqlCommand("SELECT COUNT(strVendName) FROM tblVendors", cn).ExecuteScalar) > 0 Then
                    blnReturn = True
                Else
                    Return False
                End If
            End If

            If chkInventory.Checked = True Then
                ' Only inventory rows with intType other than 5 and bitOtherCmp of 0 count, so a
                ' table holding only other rows is treated as empty.
                If CInt(New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE intType <> 5 AND bitOtherCmp = 0", cn).ExecuteScalar) > 0 Then
                    blnReturn = True
                Else
                    Return False
                End If
            End If

            ' True only if at least one box was ticked and every ticked table had qualifying rows.
            Return blnReturn

        Catch ex As Exception
            ' Any query failure is shown and reported as not imported.
            ErrorDialog.Show(ex, Me, False)
            Return False
        Finally
            Try
                ' cn is closed on every path; a failure while closing is ignored, so the result
                ' already chosen stands.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Function

#End Region

End Class
End Namespace
