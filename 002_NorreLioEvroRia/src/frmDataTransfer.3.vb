' Moves accounting data from a source system into SQL Server staging tables and keeps the wizard's
' connection settings. SaveWizardSetupConnection stores the choices from the form's controls.
' FetchPastelData reads those same controls to reach an external source over OLE DB, ODBC or an
' ADO recordset. FetchEvolutionData runs stored procedures on cnEvo instead. Both fetch methods
' use the same numeric codes 100–122 for the same kind of data and both return a DataSet whose
' table is named "Import". The form-level connections cn and cnEvo are opened on demand and closed
' in each method's Finally, so each method leaves its connection closed. ClearUtilityTables
' empties the staging tables, and RunScript applies a multi-batch SQL script through
' ParseScriptToCommands.
Imports System.Data.SqlClient, System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Imports NorreLio.EvroRia.mFunctions
Imports NorreLio.EvroRia.mStoredProcedures
Imports NorreLio.EvroRia.mSystemVariables

Partial Public Class frmDataTransfer
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Methods"

    ''' <summary>
    ''' Replaces the contents of tblUtilitySetupConnection with one row that describes the current
    ''' wizard choices, inside a single transaction on cn. Any error is swallowed after a rollback
    ''' attempt, so a failed save shows no message and leaves strDataSourceName unchanged.
    ''' </summary>
    Private Sub SaveWizardSetupConnection()
        ' Stays Nothing if Open or BeginTransaction throws, which is why the rollback below checks
        ' it before use.
        Dim sqltran As SqlTransaction

        Try
            ' The connection is opened only if needed, but the Finally always closes it, so a
            ' caller that had cn open will find it closed afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqltran = cn.BeginTransaction()

            ' Delete existing setup connections
            Dim sqlDelCom As SqlCommand
            ' The delete runs in the same transaction as the insert, so if the insert fails the
            ' rollback also restores the rows that were deleted.
            sqlDelCom = New SqlCommand("DELETE FROM tblUtilitySetupConnection", cn, sqltran)
            sqlDelCom.ExecuteNonQuery()

            ' Write Connection Line
            Dim sqlWriteCom As SqlCommand
            sqlWriteCom = New SqlCommand("INSERT INTO tblUtilitySetupConnection " _
                                       & "(strName,strType,strUser,strPassword,strCompany," _
                                       & "strServerName,bitEvo) " _
                                       & "VALUES (@SQName,@SQType,@SQUser,@SQPassword," _
                                       & "@SQCompany,@SQServerName,@SQEvo)", cn, sqltran)

            ' With optEvolution checked, the row keeps company and server name and leaves name and
            ' type null. Otherwise it keeps the data source and connection type texts and leaves
            ' company and server null. bitEvo records which branch was taken.
            If optEvolution.Checked = True Then
                sqlWriteCom.Parameters.AddWithValue("@SQName", DBNull.Value)
                sqlWriteCom.Parameters.AddWithValue("@SQType", DBNull.Value)
                sqlWriteCom.Parameters.AddWithValue("@SQCompany", txtCompany.Text)
                sqlWriteCom.Parameters.AddWithValue("@SQServerName", txtServerName.Text)
                sqlWriteCom.Parameters.AddWithValue("@SQEvo", True)
            Else
                sqlWriteCom.Parameters.AddWithValue("@SQName", cboDataSource.Text)
                sqlWriteCom.Parameters.AddWithValue("@SQType", cboConnectionTypes.Text)
                sqlWriteCom.Parameters.AddWithValue("@SQCompany", DBNull.Value)
                sqlWriteCom.Parameters.AddWithValue("@SQServerName", DBNull.Value)
                sqlWriteCom.Parameters.AddWithValue("@SQEvo", False)
            End If

            ' User and password are stored in both modes.
            sqlWriteCom.Parameters.AddWithValue("@SQUser", txtUser.Text)
            sqlWriteCom.Parameters.AddWithValue("@SQPassword", txtPassword.Text)
            sqlWriteCom.ExecuteNonQuery()

            sqltran.Commit()
            ' Set only once Commit has succeeded. It takes the data source combo text even in the
            ' Evolution branch.
            strDataSourceName = cboDataSource.Text

        Catch

            ' Attempt To Undo Changes
            Try
                ' Rollback can itself throw, for example when the connection has already dropped,
                ' so it is wrapped to keep the original failure from escaping as a second
                ' exception.
                If sqltran IsNot Nothing Then sqltran.Rollback()
            Catch
            End Try

        Finally

            ' Close the data connection once completed
            Try
                ' Runs whether the save succeeded or not. The close is guarded so that a close
                ' error cannot raise out of the Finally.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Builds query text from intFetchSQL and then runs it through the access path chosen by
    ''' cboConnectionTypes.SelectedIndex: 0 uses OLE DB, 1 uses an ODBC DSN, 2 uses an ADO
    ''' recordset. With blnTest true the data is thrown away, the outcome is shown on
    ''' lblSetupConMsg, blnWizardSetupCon is set and Nothing is returned, and errors are absorbed.
    ''' With blnTest false the DataSet is returned and errors are rethrown. dteTranStartDate and
    ''' dteTranEndDate feed codes 119, 120 and 122, and lngAutoNo feeds code 121.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Security", "CA2100")> _
    Friend Function FetchPastelData(ByVal intFetchSQL As Integer, _
                                    ByVal blnTest As Boolean, _
                                    Optional ByVal strDocNumber As String = "", _
                                    Optional ByVal lngTransID As Long = 0, _
                                    Optional ByVal strCustVendCode As String = "", _
                                    Optional ByVal strRef As String = "", _
                                    Optional ByVal intYearDiff As Integer = 1, _
                                    Optional ByVal dteTranStartDate As Date = Nothing, _
                                    Optional ByVal dteTranEndDate As Date = Nothing, _
                                    Optional ByVal lngAutoNo As Long = 0) As DataSet

        ' There is no Case Else, so a code that is not listed leaves this empty and the empty text
        ' still reaches the adapter below.
        Dim strSQLText As String = ""

        ' Assign Pervasive SQL Statements Based On Input & Dataset
        Select Case intFetchSQL

            ' For Test Function Only
            Case 1
                ' Codes 1 and 2 read a single row from a table that should always exist. That is
                ' enough to prove the data source and credentials during a test call.
                strSQLText = "Select TOP 1 CustomerCode " _
                           & "FROM CustomerMaster"
            Case 2
                strSQLText = "Select TOP 1 Version " _
                           & "FROM SystemParameters"

            ' Financial
            Case 100
                ' Code 100 returns each account with twelve this-year and twelve last-year balance
                ' columns, one per period.
                strSQLText = "Select FinancialCategory, AccNumber, AccDesc, NumberSubAccs, " _
                           & "BalanceThis01, BalanceThis02, BalanceThis03, BalanceThis04, " _
                           & "BalanceThis05, BalanceThis06, BalanceThis07, BalanceThis08, " _
                           & "BalanceThis09, BalanceThis10, BalanceThis11, BalanceThis12, " _
                           & "BalanceLast01, BalanceLast02, BalanceLast03, BalanceLast04, " _
                           & "BalanceLast05, BalanceLast06, BalanceLast07, BalanceLast08, " _
                           & "BalanceLast09, BalanceLast10, BalanceLast11, BalanceLast12 " _
                           & "FROM LedgerMaster"
            Case 101
                strSQLText = "Select FinCode, FinDesc " _
                           & "FROM FinancialCategories"
            Case 102
                strSQLText = "Select ID, TaxControlAcc, TaxProvisionAcc, DefaultExclusive, " _
                           & "TaxPercent01, TaxPercent02, TaxPercent03, TaxPercent04, " _
                           & "TaxPercent05, TaxPercent06, TaxPercent07, TaxPercent08, " _
                           & "TaxPercent09, TaxPercent10 " _
                           & "FROM TaxParameters"
            Case 103
                strSQLText = "Select TaxDesc01, TaxDesc02, TaxDesc03, TaxDesc04, " _
                           & "TaxDesc05, TaxDesc06, TaxDesc07, TaxDesc08, " _
                           & "TaxDesc09, TaxDesc10 " _
                           & "FROM TaxDescription"

            ' Customer
            Case 104
                ' Date columns are converted to character text in the query and aliased back to
                ' their source names, so the DataSet columns keep the same names as the source
                ' table.
                strSQLText = "Select Category, CustomerCode, CustomerDesc, " _
                           & "BalanceThis01, BalanceThis02, BalanceThis03, BalanceThis04, " _
                           & "BalanceThis05, BalanceThis06, BalanceThis07, BalanceThis08, " _
                           & "BalanceThis09, BalanceThis10, BalanceThis11, BalanceThis12, " _
                           & "BalanceLast01, BalanceLast02, BalanceLast03, BalanceLast04, " _
                           & "BalanceLast05, BalanceLast06, BalanceLast07, BalanceLast08, " _
                           & "BalanceLast09, BalanceLast10, BalanceLast11, BalanceLast12, " _
                           & "PostAddress01, PostAddress02, PostAddress03, PostAddress04, " _
                           & "PostAddress05, TaxCode, ExemptRef, PaymentTerms, " _
                           & "Convert(LastCrDate, SQL_CHAR, 20) As LastCrDate, Blocked, OpenItem, CurrencyCode, CreditLimit, " _
                           & "CurrBalanceThis01, CurrBalanceThis02, CurrBalanceThis03, " _
                           & "CurrBalanceThis04, CurrBalanceThis05, CurrBalanceThis06, " _
                           & "CurrBalanceThis07, CurrBalanceThis08, CurrBalanceThis09, " _
                           & "CurrBalanceThis10, CurrBalanceThis11, CurrBalanceThis12, " _
                           & "CurrBalanceLast01, CurrBalanceLast02, CurrBalanceLast03, " _
                           & "CurrBalanceLast04, CurrBalanceLast05, CurrBalanceLast06, " _
                           & "CurrBalanceLast07, CurrBalanceLast08, CurrBalanceLast09, " _
                           & "CurrBalanceLast10, CurrBalanceLast11, CurrBalanceLast12, " _
                           & "UserDefined01, UserDefined02, UserDefined03, UserDefined04, " _
                           & "UserDefined05, UpdatedOn, Convert(CreateDate, SQL_CHAR, 20) As CreateDate " _
                           & "FROM CustomerMaster"
            Case 105
                ' Unlike the other codes, this one has no explicit column list, so the shape of
                ' the DataSet follows whatever columns the source table has.
                strSQLText = "Select * " _
                           & "FROM CustomerCategories"
            Case 106
                strSQLText = "Select CustomerCode, CustDelivCode, SalesmanCode, Contact, " _
                           & "Telephone, Cell, Fax, DelAddress01, " _
                           & "DelAddress02, DelAddress03, DelAddress04, " _
                           & "DelAddress05, Email " _
                           & "FROM DeliveryAddresses"
            Case 107
                strSQLText = "Select Code, Description, Blocked " _
                           & "FROM SalesmanMaster"

            ' Vendor
            Case 108
                ' Code 108 mirrors the customer query (code 104) for suppliers, with contact
                ' columns in place of the foreign-currency balances.
                strSQLText = "Select Category, SupplCode, SupplDesc, " _
                           & "BalanceThis01, BalanceThis02, BalanceThis03, BalanceThis04, " _
                           & "BalanceThis05, BalanceThis06, BalanceThis07, BalanceThis08, " _
                           & "BalanceThis09, BalanceThis10, BalanceThis11, BalanceThis12, " _
                           & "BalanceLast01, BalanceLast02, BalanceLast03, BalanceLast04, " _
                           & "BalanceLast05, BalanceLast06, BalanceLast07, BalanceLast08, " _
                           & "BalanceLast09, BalanceLast10, BalanceLast11, BalanceLast12, " _
                           & "PostAddress01, PostAddress02, PostAddress03, PostAddress04, " _
                           & "PostAddress05, TaxCode, ExemptRef, PaymentTerms, " _
                           & "Convert(LastCrDate, SQL_CHAR, 20) As LastCrDate, Blocked, " _
                           & "OpenItem, CurrencyCode, Contact, Telephone, " _
                           & "Cellphone, Fax, " _
                           & "UserDefined01, UserDefined02, UserDefined03, UserDefined04, UserDefined05, " _
                           & "Email, UpdatedOn, Convert(CreateDate, SQL_CHAR, 20) As CreateDate " _
                           & "FROM SupplierMaster"
            Case 109
                strSQLText = "Select SCCode, SCDesc " _
                           & "FROM SupplierCategories"

            ' Inventory
            Case 110
                strSQLText = "Select Category, ItemCode, Description, " _
                           & "Barcode, " _
                           & "Blocked, Physical, UnitSize, UserDefText01, UserDefText02, " _
                           & "UserDefText03, UserDefNum01, UserDefNum02, " _
                           & "UserDefNum03 FROM Inventory"
            Case 111
                strSQLText = "Select ICCode, ICDesc " _
                           & "FROM InventoryCategory"
            Case 112
                strSQLText = "Select InvGroup, Description, " _
                           & "SalesAcc, PurchAcc, COSAcc, Variance " _
                           & "FROM InventoryGroups"
            Case 113
                strSQLText = "Select StoreCode, Description " _
                           & "FROM MultiStore"
            Case 114
                strSQLText = "Select CurrCode, CurrDesc " _
                           & "FROM CurrencyFile"
            Case 115
                strSQLText = "Select LastProfitLossAmt, SalesAcc, PurchAcc, " _
                           & "Convert(PerStartThis01, SQL_CHAR, 20) As PerStartThis01, " _
                           & "Convert(PerStartLast01, SQL_CHAR, 20) As PerStartLast01, " _
                           & "Convert(PerEndThis12, SQL_CHAR, 20) As PerEndThis12, " _
                           & "Convert(PerEndLast12, SQL_CHAR, 20) As PerEndLast12 " _
                           & "FROM LedgerParameters"
            Case 116
                ' Code 116 returns one row per store and item, with opening quantity, cost and
                ' per-period bought, adjusted and sold quantities for this year, plus last-year
                ' totals.
                strSQLText = "Select StoreCode, ItemCode, " _
                           & "Convert(LastInvDate, SQL_CHAR, 20) As LastInvDate, " _
                           & "Convert(LastPurchDate, SQL_CHAR, 20) As LastPurchDate, " _
                           & "OpeningQty, CostThis12, QtyBuyThis01, QtyBuyThis02, QtyBuyThis03, QtyBuyThis04, QtyBuyThis05, " _
                           & "QtyBuyThis06, QtyBuyThis07, QtyBuyThis08, QtyBuyThis09, QtyBuyThis10, QtyBuyThis11, QtyBuyThis12, " _
                           & "QtyAdjustThis01, QtyAdjustThis02, QtyAdjustThis03, QtyAdjustThis04, QtyAdjustThis05, QtyAdjustThis06, " _
                           & "QtyAdjustThis07, QtyAdjustThis08, QtyAdjustThis09, QtyAdjustThis10, QtyAdjustThis11, QtyAdjustThis12, " _
                           & "QtySellThis01, QtySellThis02, QtySellThis03, QtySellThis04, QtySellThis05, QtySellThis06, " _
                           & "QtySellThis07, QtySellThis08, QtySellThis09, QtySellThis10, QtySellThis11, QtySellThis12, " _
                           & "QtyBuyLast, QtyAdjustLast, QtySellLast FROM MultiStoreTrn"

            ' Currencies
            Case 117
                ' Code 117 returns per-account currency balances for twelve periods, this year and
                ' last year.
                strSQLText = "Select AccNumber, Balance01, Balance02, Balance03, " _
                           & "Balance04, Balance05, Balance06, Balance07, Balance08, " _
                           & "Balance09, Balance10, Balance11, Balance12, " _
                           & "LastBalance01, LastBalance02, LastBalance03, " _
                           & "LastBalance04, LastBalance05, LastBalance06, LastBalance07, " _
                           & "LastBalance08, LastBalance09, LastBalance10, LastBalance11, " _
                           & "LastBalance12 FROM CashBookCurrency"

                ' Cost Centres (Projects)
            Case 118
                strSQLText = "Select JobCode, JCDesc, Blocked FROM CostCodes"


                ' History Header
            Case 119
                ' Uses a half-open window: rows on or after the start date at midnight and before
                ' the end date at midnight. Any time of day in the arguments is dropped by the
                ' format. For example, a start of the first of one month at 14:30 and an end of
                ' the first of the next month select that whole month and nothing from the
                ' following first. InvariantCulture keeps the digits and separators fixed whatever
                ' the machine's regional settings. If both dates are left at their default, the
                ' bounds are equal and no row matches.
                strSQLText = "Select DocumentType, DocumentNumber, CustomerCode, " _
                           & "Convert(DocumentDate, SQL_CHAR, 20) As DocumentDate, " _
                           & "OrderNumber, SalesmanCode, Message01, Message02, Message03, Terms, CurrencyCode, ExchangeRate, DiscountPercent, " _
                           & "Total, FCurrTotal, TotalTax, FCurrTotalTax " _
                           & "FROM HistoryHeader " _
                           & "WHERE DocumentDate >= '" & dteTranStartDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "' " _
                           & "AND DocumentDate < '" & dteTranEndDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "'"
                ' History Lines
            Case 120
                ' Restricted to three SearchType values, combined with the same half-open date
                ' window on DDate.
                strSQLText = "SELECT UserID, DocumentType, DocumentNumber, ItemCode, SearchType, " _
                           & "CONVERT(DDate, SQL_CHAR, 20) AS DDate, UnitUsed, TaxType, " _
                           & "DiscountPercentage, Description, CostPrice, Qty, UnitPrice, " _
                           & "InclusivePrice, FCurrUnitPrice, FCurrInclPrice, TaxAmt, " _
                           & "FCurrTaxAmount, DiscountAmount, FCDiscountAmount, CostCode, " _
                           & "Physical, LinkNum, MultiStore, LinkDocumentType, QtyLeft " _
                           & "FROM HistoryLines " _
                           & "WHERE SearchType IN (4,6,7) " _
                           & "AND (DDate >= '" & dteTranStartDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "' " _
                           & "AND DDate < '" & dteTranEndDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "')"
                'Ledger Transactions
            Case 121
                ' Pages by AutoNumber rather than by date. It returns at most 5000 rows with
                ' AutoNumber strictly greater than lngAutoNo, in ascending order. A caller that
                ' passes the highest AutoNumber from the previous block receives the next block;
                ' for example, passing 5000 starts just after 5000. The default of 0 starts from
                ' the lowest positive number.
                strSQLText = "SELECT TOP 5000 GDC, AccNumber, CurrCode, PPeriod, " _
                           & "CONVERT(DDate, SQL_CHAR, 20) AS DDate, Refrence, Amount, " _
                           & "CurrAmt, Description, TransactionID, AutoNumber " _
                           & "FROM LedgerTransactions " _
                           & "WHERE " & _
                           "AutoNumber > " & lngAutoNo & " ORDER BY AutoNumber"

            Case 122
                ' Same half-open date window as code 119, applied to dDate.
                strSQLText = "SELECT DC, CSCode, MatchRef, BatchID, PPeriod, " _
                           & "CONVERT(dDate, SQL_CHAR, 20) AS dDate, Ref, Amount, " _
                           & "CurrAmt " _
                           & "FROM OpenItem " _
                           & "WHERE " & _
                           "dDate >= '" & dteTranStartDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "' " _
                           & "AND dDate < '" & dteTranEndDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "'"

            Case 123
                ' Codes 123–125 each return one row holding MinDate and MaxDate for the date
                ' column of one table. When chkOverride is ticked, MinDate is the dtpMinDate value
                ' at midnight, sent as a string literal, so it comes back as text. Otherwise it is
                ' the column's own minimum. MaxDate is always the table's maximum.
                If chkOverride.Checked = True Then
                    Dim dteMinDate As Date = dtpMinDate.Value
                    strSQLText = "SELECT '" & dteMinDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "' AS MinDate, " _
                               & "MAX(DocumentDate) AS MaxDate FROM HistoryHeader"
                Else
                    strSQLText = "SELECT MIN(DocumentDate) AS MinDate, " _
                               & "MAX(DocumentDate) AS MaxDate FROM HistoryHeader"
                End If

            Case 124
                If chkOverride.Checked = True Then
                    Dim dteMinDate As Date = dtpMinDate.Value
                    strSQLText = "SELECT '" & dteMinDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "' AS MinDate, " _
                               & "MAX(DDate) AS MaxDate FROM HistoryLines"
                Else
                    strSQLText = "SELECT MIN(DDate) AS MinDate, " _
                               & "MAX(DDate) AS MaxDate FROM HistoryLines"
                End If

            Case 125
                If chkOverride.Checked = True Then
                    Dim dteMinDate As Date = dtpMinDate.Value
                    strSQLText = "SELECT '" & dteMinDate.ToString("yyyy-MM-dd 00:00:00", System.Globalization.CultureInfo.InvariantCulture) & "' AS MinDate, " _
                               & "MAX(dDate) AS MaxDate FROM OpenItem"
                Else
                    strSQLText = "SELECT MIN(dDate) AS MinDate, " _
                               & "MAX(dDate) AS MaxDate FROM OpenItem"
                End If

        End Select

        ' Only indexes 0, 1 and 2 are handled. Any other index, including -1 when nothing is
        ' selected, falls through to the final Return Nothing without running a query.
        Select Case cboConnectionTypes.SelectedIndex
            Case 0
                ' This local shadows the form's SQL Server connection cn, so this branch never
                ' touches the one used by the other methods.
                Dim cn As OleDb.OleDbConnection = Nothing
                Try

                    ' Open Connection To Pervasive OLEDB Data Source
                    cn = New OleDb.OleDbConnection("Provider=PervasiveOLEDB;Persist Security Info=False;" _
                                                & "Data Source=" & cboDataSource.Text & ";" _
                                                & "User ID=" & txtUser.Text & ";Password=" & txtPassword.Text)
                    cn.Open()

                    ' Create Pervasive OLEDB SQL Command
                    Dim cmCom As New OleDb.OleDbCommand(strSQLText, cn)

                    ' Create Dataset & Fill From Pervasive Connection
                    Dim dsPervasive As New DataSet
                    ' The adapter is built from the query text and the already-open connection,
                    ' and Fill runs the query on that connection.
                    Dim AdPervasive As New OleDb.OleDbDataAdapter(strSQLText, cn)
                    ' Every path names the filled table "Import", matching FetchEvolutionData, so
                    ' callers can read the result the same way from either source.
                    AdPervasive.Fill(dsPervasive, "Import")
                    AdPervasive.Dispose()

                    ' Close Connection To Pervasive SQL
                    cn.Dispose()
                    cmCom.Dispose()
                    ' Clearing the variable stops the Finally from disposing the connection a
                    ' second time on the success path.
                    cn = Nothing

                    ' A test call only checks that the query ran. The label and blnWizardSetupCon
                    ' record success, and the rows are discarded.
                    If blnTest = True Then
                        lblSetupConMsg.Text = "Connection Successful!"
                        lblSetupConMsg.ForeColor = System.Drawing.Color.Blue
                        blnWizardSetupCon = True
                        Return Nothing
                    Else
                        Return dsPervasive
                    End If
                Catch ex As Exception
                    ' In test mode, a failure turns into a red message and blnWizardSetupCon set
                    ' to False. Outside test mode the exception goes back to the caller.
                    If blnTest = True Then
                        lblSetupConMsg.Text = "Connection Unsuccessful!"
                        lblSetupConMsg.ForeColor = System.Drawing.Color.Red
                        blnWizardSetupCon = False
                    Else
                        Throw ex
                    End If

                    ' Reached only after a failure in test mode.
                    Return Nothing
                Finally
                    ' Disposes only when the Try did not get as far as disposing it, which means
                    ' after an exception.
                    If cn IsNot Nothing Then cn.Dispose()
                End Try

            Case 1
                Dim cn As Odbc.OdbcConnection = Nothing
                Try
                    ' The ODBC path treats the data source text as a DSN name and passes user and
                    ' password as UID and PWD.
                    cn = New Odbc.OdbcConnection("DSN=" & cboDataSource.Text & ";UID=" _
                                & txtUser.Text & ";PWD=" & txtPassword.Text)
                    cn.Open()

                    ' Retrieve Data
                    Dim dsPervasive As New DataSet
                    Dim AdPervasive As New Odbc.OdbcDataAdapter(strSQLText, cn)
                    AdPervasive.Fill(dsPervasive, "Import")
                    AdPervasive.Dispose()
                    cn.Dispose()
                    cn = Nothing

                    If blnTest = True Then
                        lblSetupConMsg.Text = "Connection Successful!"
                        lblSetupConMsg.ForeColor = System.Drawing.Color.Blue
                        blnWizardSetupCon = True
                        Return Nothing
                    Else
                        Return dsPervasive
                    End If
                Catch ex As Exception
                    If blnTest = True Then
                        lblSetupConMsg.Text = "Connection Unsuccessful!"
                        lblSetupConMsg.ForeColor = System.Drawing.Color.Red
                        blnWizardSetupCon = False
                    Else
                        Throw ex
                    End If

                    Return Nothing
                Finally
                    If cn IsNot Nothing Then cn.Dispose()
                End Try

            Case 2
                ' The ADO path opens a server-side dynamic recordset directly from a connection
                ' string that, unlike the other two branches, carries no user or password.
                Dim adoPervRs As New ADODB.Recordset
                Try

                    adoPervRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    adoPervRs.Open(strSQLText, "Provider=PervasiveOLEDB;" _
                                   & "Data Source=" & cboDataSource.Text, _
                                   ADODB.CursorTypeEnum.adOpenDynamic, _
                                   ADODB.LockTypeEnum.adLockOptimistic, -1)

                    Dim adpPervasive As New System.Data.OleDb.OleDbDataAdapter
                    Dim dsPervasive As New Data.DataSet
                    ' This Fill overload copies the rows of an ADO Recordset into the DataSet
                    ' under the table name "Import".
                    adpPervasive.Fill(dsPervasive, adoPervRs, "Import")
                    adpPervasive.Dispose()
                    ' Cleared on success so the Finally skips Close. After a failure the Finally
                    ' closes the recordset only if it is still open.
                    adoPervRs = Nothing

                    If blnTest = True Then
                        lblSetupConMsg.Text = "Connection Successful!"
                        lblSetupConMsg.ForeColor = System.Drawing.Color.Blue
                        blnWizardSetupCon = True
                        Return Nothing
                    Else
                        Return dsPervasive
                    End If
                Catch ex As Exception
                    If blnTest = True Then
                        lblSetupConMsg.Text = "Connection Unsuccessful!"
                        lblSetupConMsg.ForeColor = System.Drawing.Color.Red
                        blnWizardSetupCon = False
                    Else
                        Throw ex
                    End If

                    Return Nothing
                Finally
                    If adoPervRs IsNot Nothing AndAlso adoPervRs.State <> ADODB.ObjectStateEnum.adStateClosed Then adoPervRs.Close()
                End Try
        End Select

        ' Reached only when SelectedIndex matched none of the three cases.
        Return Nothing

    End Function

    ''' <summary>
    ''' Maps the codes 100–122 shared with FetchPastelData to stored procedure names and runs the
    ''' chosen procedure on cnEvo with no parameters, filling a DataSet table named "Import". Codes
    ''' 1, 2 and 123–125 have no procedure here; with no Case Else, they leave the name empty.
    ''' </summary>
    Friend Function FetchEvolutionData(ByVal intFetchSQL As Integer) As DataSet
        Try
            Dim strFetchSQL As String = ""

            ' cnEvo is opened on demand and always closed by the Finally, so no connection stays
            ' open between fetches.
            If cnEvo.State <> ConnectionState.Open Then cnEvo.Open()

            ' Find SP To Trigger Based On Number Passed
            Select Case intFetchSQL
                Case 100
                    strFetchSQL = "prDataImporter_LedgerMaster"
                Case 101
                    strFetchSQL = "prDataImporter_FinancialCategories"
                Case 102
                    strFetchSQL = "prDataImporter_TaxParameters"
                Case 103
                    strFetchSQL = "prDataImporter_TaxDescription"
                Case 104
                    strFetchSQL = "prDataImporter_CustomerMaster"
                Case 105
                    strFetchSQL = "prDataImporter_CustomerCategories"
                Case 106
                    strFetchSQL = "prDataImporter_DeliveryAddresses"
                Case 107
                    strFetchSQL = "prDataImporter_SalesmanMaster"
                Case 108
                    strFetchSQL = "prDataImporter_SupplierMaster"
                Case 109
                    strFetchSQL = "prDataImporter_SupplierCategories"
                Case 110
                    strFetchSQL = "prDataImporter_Inventory"
                Case 111
                    strFetchSQL = "prDataImporter_InventoryCategories"
                Case 112
                    strFetchSQL = "prDataImporter_InventoryGroups"
                Case 113
                    strFetchSQL = "prDataImporter_MultiStores"
                Case 114
                    strFetchSQL = "prDataImporter_CurrencyFiles"
                Case 115
                    strFetchSQL = "prDataImporter_LedgerParameters"
                Case 116
                    strFetchSQL = "prDataImporter_MultiStoreTransactions"
                Case 117
                    strFetchSQL = "prDataImporter_CashBookCurrency"
                Case 118
                    strFetchSQL = "prDataImporter_Projects"
                Case 119
                    strFetchSQL = "prDataImporter_HistoryHeader"
                Case 120
                    strFetchSQL = "prDataImporter_HistoryLines"
                Case 121
                    strFetchSQL = "prDataImporter_LedgerTransactions"
                Case 122
                    strFetchSQL = "prDataImporter_OpenItem"
            End Select

            ' Create DataSet
            Dim ds As New Data.DataSet()
            ' Because CommandType is StoredProcedure, the command text is just the procedure name.
            Dim cmCom As SqlCommand
            cmCom = New SqlCommand(strFetchSQL, cnEvo)
            cmCom.CommandType = CommandType.StoredProcedure

            ' Long Running Statements
            Select Case intFetchSQL
                ' Timeouts are in seconds. Code 121 gets an hour, codes 116, 120 and 122 get half
                ' an hour, and everything else gets fifteen minutes.
                Case 121
                    cmCom.CommandTimeout = 3600
                Case 116, 120, 122
                    cmCom.CommandTimeout = 1800
                Case Else
                    cmCom.CommandTimeout = 900
            End Select

            ' Fill leaves an already-open connection open, which is why closing is left to the
            ' Finally.
            Dim ad As New SqlDataAdapter(cmCom)
            ad.Fill(ds, "Import")

            ' Return The Dataset
            Return ds
        Catch ex As Exception
            Throw ex
        Finally
            If cnEvo.State <> ConnectionState.Closed Then cnEvo.Close()
        End Try

    End Function

    ''' <summary>
    ''' Deletes every staging table, tblUtilitySetupConnection included, so a connection saved
    ''' before this call is lost. Save the connection again afterwards. Errors are shown to the
    ''' user.
    ''' </summary>
    Private Sub ClearUtilityTables()
        ' Clear Out Old Integration Tables If Set Up Or New Set Up - Required For New Data Table Schema Set Up
        Dim com As New SqlCommand
        ' Every DELETE is joined with semicolons into one batch and sent in a single
        ' ExecuteNonQuery. No transaction wraps the batch, so statements that ran before an error
        ' are not undone.
        Dim strSQLCom As String
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new staging table has to be added here as one more DELETE, separated from its
            ' neighbours by a semicolon.
            strSQLCom = "DELETE FROM tblUtilityAccounts;" & _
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
                        "DELETE FROM tblUtilityPervCostCodes;" & _
                        "DELETE FROM tblUtilityProjects"

            com.Connection = cn
            com.CommandText = strSQLCom
            com.ExecuteNonQuery()

        Catch ex As Exception
            ' The error is shown and not rethrown, so the caller carries on even if the tables
            ' were not cleared.
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Try
                ' Guarded so that a close failure inside the Finally cannot raise a second error
                ' after the message has been shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Splits the script into batches and runs each one on cnEvo in order. The first batch that
    ''' fails stops the loop, and its exception goes to the caller. Batches that already ran stay
    ''' applied, because no transaction is used. cnEvo is closed afterwards either way.
    ''' </summary>
    Private Sub RunScript(ByVal ScriptFromFile As String)
        Try
            If cnEvo.State <> ConnectionState.Open Then cnEvo.Open()

            ' Parse into table create statements
            Dim Commands() As String = ParseScriptToCommands(ScriptFromFile)
            ' Loop through the commands executing each one
            Dim Command As String
            For Each Command In Commands
                ' Skips empty pieces, such as the empty string that Regex.Split leaves after a GO
                ' on the script's last line.
                If Len(Command) > 0 Then

                    Dim cmCom As SqlCommand
                    cmCom = New SqlCommand(Command, cnEvo)
                    ' The twelve-minute limit applies to each batch on its own, not to the whole
                    ' script.
                    cmCom.CommandTimeout = 12 * 60 ' 12 Minutes

                    cmCom.ExecuteNonQuery()
                End If
            Next

        Catch ex As Exception
            Throw ex
        Finally
            If cnEvo.State <> ConnectionState.Closed Then cnEvo.Close()
        End Try
    End Sub

    ''' <summary>
    ''' For example, a script of one CREATE statement, a line "GO", a second CREATE statement and a
    ''' final line " go " splits into three pieces: the first statement with its trailing line
    ''' break, the second statement, and an empty string. A line such as "GOTO x" or "-- GO" does
    ''' not split, because GO must stand alone on its line.
    ''' </summary>
    Private Function ParseScriptToCommands(ByVal Script As String) As String()
        ' GO is a client batch separator, not T-SQL, so the script is split on it and each batch
        ' is sent on its own. Only a line holding GO alone, with optional spaces or tabs around
        ' it, counts as a separator, ending in CRLF, LF or the end of the script.
        Return Regex.Split(Script, "^[ \t]*GO[ \t]*(?:\r?\n|$)", RegexOptions.IgnoreCase Or RegexOptions.Multiline)
    End Function

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer disposal pattern. Child components are disposed only when called from Dispose
        ' rather than from finalization, and the Finally makes sure the base form's Dispose always
        ' runs.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
