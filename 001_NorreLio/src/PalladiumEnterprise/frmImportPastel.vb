' Lists the machine's Pervasive ODBC data sources and fills the account set and payment terms
' choices from the form's cn connection when the form loads. The user then picks a connection
' type, data source and credentials. FetchPastelData reads those control values, picks a query by
' import number and loads its rows into a DataSet table named "Import" through OLEDB, ODBC or an
' ADODB recordset. In test mode it only reports whether the query ran, so btnTest and real imports
' share one code path.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastel

#Region "Dropdown Routine Variables"
    ''' <summary>
    ''' The caller passes space-filled strings as buffers, and the driver manager writes one data
    ''' source name and description into them per call. The lengths written come back through pcbDSN
    ''' and pcbDescription.
    ''' </summary>
    Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As Int32, ByVal fDirection As Int16,
                                                              ByVal szDSN As String, ByVal cbDSNMax As Int16,
                                                              ByRef pcbDSN As Int16, ByVal szDescription As String,
                                                              ByVal cbDescriptionMax As Int16, ByRef pcbDescription As Int16) As Int16
    ''' <summary>
    ''' Fills env with a new environment handle, which SQLFreeEnv must release once enumeration
    ''' ends.
    ''' </summary>
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As Int32) As Int16
    Private Declare Function SQLFreeEnv Lib "ODBC32.DLL" (ByVal env As Int32) As Int16
    ''' <summary>
    ''' The ODBC success return code and the fetch direction that asks for the next data source in
    ''' the list.
    ''' </summary>
    Private Const SQL_SUCCESS As Integer = 0
    Private Const SQL_FETCH_NEXT As Integer = 1
#End Region

    ''' <summary>
    ''' Default member values run 0 to 7 in this order, matching the Case numbers that
    ''' FetchPastelData takes as intImport, so Customers is 0 and InventoryCategories is 7.
    ''' </summary>
    Public Enum PL_ImportType
        Customers
        Vendors
        InventoryItems
        SalesPersons
        GLAccounts
        CustomerLocations
        InventoryLocations
        InventoryCategories
    End Enum

    ''' <summary>
    ''' Loads the data source list, then three lookup lists from cn. Any exception stops the
    ''' remaining steps and goes to ErrorDialog, but lists already filled keep their items.
    ''' </summary>
    Private Sub frmImportPastel_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Dim intRet As Int16
        Dim strTmp As String
        Dim intNameLen As Int16
        Dim intDescLen As Int16
        Dim intRetCode As Int16
        Dim intEnvHandle As Integer

        Try
            ' Enumeration is skipped only when allocation returns -1; any other return code
            ' proceeds.
            intRet = SQLAllocEnv(intEnvHandle)
            If intRet <> -1 Then
                ' intRetCode starts at 0 (SQL_SUCCESS), so the body runs at least once. The loop
                ' ends on the first non-success return, such as the no-more-data code after the
                ' last data source.
                Do Until intRetCode <> SQL_SUCCESS
                    ' Fresh 1024-space buffers on every pass; the 1024 passed as each maximum
                    ' matches their size.
                    strTmp = Space(1024)
                    Dim strDesc As String = Space(1024)
                    intRetCode = SQLDataSources(intEnvHandle, SQL_FETCH_NEXT, strTmp, 1024, intNameLen, strDesc, 1024, intDescLen)
                    ' Keeps only the characters the driver reported. A 12-character name comes
                    ' back as the first 12 of the 1024.
                    strTmp = Microsoft.VisualBasic.Mid(strTmp, 1, CInt(intNameLen))
                    strDesc = Microsoft.VisualBasic.Mid(strDesc, 1, CInt(intDescLen))
                    ' When the call returns no name, intNameLen is 0 and both sides are "", so
                    ' nothing is added.
                    If strTmp <> Space(intNameLen) Then
                        ' Only data sources whose description begins with the 9 characters
                        ' "Pervasive" are offered.
                        If Microsoft.VisualBasic.Mid(strDesc, 1, 9) = "Pervasive" Then
                            cboDataSourceName.Items.Add(strTmp)
                        End If
                    End If
                Loop
                SQLFreeEnv(intEnvHandle)
            End If

            ' Picks the first data source when any were found; otherwise the combo stays blank.
            If cboDataSourceName.Items.Count = 0 Then
                cboDataSourceName.SelectedIndex = -1
            Else
                cboDataSourceName.SelectedIndex = 0
            End If

            ' When the index actually changes, setting it raises
            ' cboConnectionTypes_SelectedIndexChanged, which sets up the user and password boxes.
            If cboConnectionTypes.Items.Count = 0 Then
                cboConnectionTypes.SelectedIndex = -1
            Else
                cboConnectionTypes.SelectedIndex = 0
            End If

            'Open the connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Build the accounts sets listbox
            Dim objCmd As SqlCommand = New SqlCommand("SELECT strAcctSet, blnService FROM tblAccountSets WHERE blnInactive = 0 ORDER BY strAcctSet", cn)

            'Create the datareader
            Using dtrRead As SqlDataReader = objCmd.ExecuteReader
                ' blnService sorts each active account set into the inventory or the service list.
                ' The query orders by name, so both lists come out alphabetical.
                Do While dtrRead.Read
                    If CBool(dtrRead(1)) = False Then
                        cboAcctSetInv.Items.Add(CStr(dtrRead(0)))
                    Else
                        cboAcctSetServ.Items.Add(CStr(dtrRead(0)))
                    End If
                Loop

                'Close the datareader
                dtrRead.Close()
            End Using

            'Do a check to make sure there are some data in each list
            If cboAcctSetInv.Items.Count = 0 Then cboAcctSetInv.Items.Add("INVENTORY (DEFAULT)")
            ' A placeholder in each empty list guarantees that selecting index 0 just below has an
            ' item to select.
            If cboAcctSetServ.Items.Count = 0 Then cboAcctSetServ.Items.Add("SERVICE (DEFAULT)")

            'Set both to index 0
            cboAcctSetInv.SelectedIndex = 0
            cboAcctSetServ.SelectedIndex = 0

            'Build the customer terms combobox
            Dim cmdCTerms As SqlCommand = New SqlCommand("SELECT strTerm, bitDefCustomers FROM tblTerms WHERE (intAllowedIn = 0 OR intAllowedIn = 2)", cn)

            'Create the datareader
            Using rdrCTerms As SqlDataReader = cmdCTerms.ExecuteReader
                ' Terms with intAllowedIn 0 or 2 apply to customers. Items.Add returns the new
                ' item's index, so a default-flagged term becomes selected. With several flagged,
                ' the last one read wins; with none, nothing is selected.
                Do While rdrCTerms.Read
                    Dim intTmp As Integer = cboCustomerTerms.Items.Add(CStr(rdrCTerms(0)))
                    If CBool(rdrCTerms(1)) = True Then
                        'If the terms is the default terms for customers then select it
                        cboCustomerTerms.SelectedIndex = intTmp
                    End If
                Loop

                'Close the datareader
                rdrCTerms.Close()
            End Using

            'Build the vendor terms combobox
            Dim cmdVTerms As SqlCommand = New SqlCommand("SELECT strTerm, bitDefVendors FROM tblTerms WHERE (intAllowedIn = 1 OR intAllowedIn = 2)", cn)

            'Create the datareader
            Using rdrVTerms As SqlDataReader = cmdVTerms.ExecuteReader
                ' The vendor version of the customer loop: intAllowedIn 1 or 2 qualifies, and
                ' bitDefVendors marks the default.
                Do While rdrVTerms.Read
                    Dim intTmp As Integer = cboVendorTerms.Items.Add(CStr(rdrVTerms(0)))
                    If CBool(rdrVTerms(1)) = True Then
                        'If the terms is the default terms for vendors then select it
                        cboVendorTerms.SelectedIndex = intTmp
                    End If
                Loop

                'Close the datareader
                rdrVTerms.Close()
            End Using
        Catch ex As Exception
            ' Shows the error with this form as owner and skips the remaining lookups.
            ErrorDialog.Show(ex, Me)
        Finally
            'Close the connection
            Try
                ' The nested Try keeps a failure while closing from escaping the Finally block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Do nothing
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets the result that ShowDialog hands back to the caller before the form closes.
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, _
    e As System.EventArgs) Handles OK_Button.Click

        'Hide the form
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Sets the Cancel result that ShowDialog hands back to the caller.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, _
    e As System.EventArgs) Handles Cancel_Button.Click

        'Hide the form
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The index order 0 OLEDB, 1 ODBC, 2 ADODB must match the Case order in FetchPastelData. The
    ''' first two send credentials, so the user box defaults to "Master" with an empty password.
    ''' ADODB sends none, so both boxes are cleared and disabled. Any other index leaves the boxes
    ''' as they are.
    ''' </summary>
    Private Sub cboConnectionTypes_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboConnectionTypes.SelectedIndexChanged
        Select Case cboConnectionTypes.SelectedIndex
            Case 0
                'OLEDB
                txtUser.Enabled = True
                txtPassword.Enabled = True
                txtUser.Text = "Master"
                txtPassword.Text = ""
            Case 1
                'ODBC
                txtUser.Enabled = True
                txtPassword.Enabled = True
                txtUser.Text = "Master"
                txtPassword.Text = ""
            Case 2
                'ADODB
                txtUser.Enabled = False
                txtPassword.Enabled = False
                txtUser.Text = ""
                txtPassword.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Runs the full customer query (import 0) in test mode. The message box is the only outcome,
    ''' and the returned Nothing is ignored.
    ''' </summary>
    Private Sub btnTest_Click(sender As System.Object, e As System.EventArgs) Handles btnTest.Click
        FetchPastelData(0, True)
    End Sub

    'This procedure will bring the data selected into a dataset
    Friend Function FetchPastelData(ByVal intImport As Integer, ByVal blnTest As Boolean) As DataSet
        ' Returns the filled DataSet only for a non-test run that succeeds. A test, a caught
        ' failure or a connection index outside 0 to 2 returns Nothing.
        Dim dtsImport As DataSet

        'Set the default sqlstmt to return nothing
        Dim strSQLStmt As String = ""

        'Analyze the import type
        Select Case intImport
            ' Customers come out one row each, joined to the delivery address with a blank
            ' CustDelivCode. Customers without one still appear, with empty DA columns.
            ' Left(...,20) cuts the fifth address line to 20 characters.
            Case 0 : strSQLStmt = "SELECT CM.CustomerCode, CM.PostAddress01, CM.PostAddress02, CM.PostAddress03, CM.PostAddress04, Left(CM.PostAddress05, 20) AS PostAddress05, " & _
                                    "DA.Telephone, DA.Cell, DA.Fax, DA.Email, CM.ExemptRef, CM.CreditLimit, CM.Blocked, CM.UpdatedOn, DA.Contact, CM.UserDefined01, " & _
                                    "CM.UserDefined02, CM.UserDefined03, CM.UserDefined04, CM.UserDefined05, CM.TaxCode, CM.CreateDate, CM.CustomerDesc, CM.PaymentTerms, " & _
                                    "CM.CurrencyCode, DA.Email, DA.Email FROM CustomerMaster CM LEFT JOIN DeliveryAddresses DA ON CM.CustomerCode = DA.CustomerCode " & _
                                    "AND DA.CustDelivCode = '' ORDER BY CM.CustomerCode"
            ' Suppliers come from a single table, again with the fifth address line cut to 20
            ' characters.
            Case 1 : strSQLStmt = "SELECT SupplCode, PostAddress01, PostAddress02, PostAddress03, PostAddress04, Left(PostAddress05, 20) AS PostAddress05, Telephone, " & _
                                    "CellPhone, Fax, Email, ExemptRef, Blocked, UpdatedOn, " & _
                                    "Contact, UserDefined01, UserDefined02, UserDefined03, UserDefined04, UserDefined05, TaxCode, CreateDate, SupplDesc, " & _
                                    "PaymentTerms, CurrencyCode FROM SupplierMaster ORDER BY SupplCode"
            Case 2 : strSQLStmt = "SELECT ItemCode, Description, Physical, Category, UnitSize, Blocked, UserDefText01, UserDefText02, UserDefText03, UserDefNum01, UserDefNum02, " & _
                                    "UserDefNum03, Barcode FROM Inventory ORDER BY ItemCode"
            ' Salespeople are identified by description alone.
            Case 3 : strSQLStmt = "SELECT Description, Blocked FROM SalesmanMaster ORDER BY Description"
            ' The left join keeps accounts with no matching financial category; their FinDesc is
            ' empty.
            Case 4 : strSQLStmt = "SELECT LM.AccNumber, LM.AccDesc, LM.NumberSubAccs, FC.FinDesc, LM.Blocked FROM LedgerMaster LM LEFT JOIN " & _
                                    "FinancialCategories FC ON LM.FinancialCategory = FC.FinCode ORDER BY LM.AccNumber"
            ' Only rows with a non-blank CustDelivCode, which are exactly the rows the customer
            ' query's join excludes. No ORDER BY is applied.
            Case 5 : strSQLStmt = "SELECT CustomerCode, CustDelivCode, DelAddress01, DelAddress02, DelAddress03, DelAddress04, Left(DelAddress05, 20) AS DelAddress05 FROM " & _
                                    "DeliveryAddresses WHERE CustDelivCode <> ''"
            Case 6 : strSQLStmt = "SELECT StoreCode, Description, DefaultStore FROM MultiStore ORDER BY StoreCode"
            Case 7 : strSQLStmt = "SELECT ICCode, ICDesc FROM InventoryCategory ORDER BY ICCode"
        End Select

        ' Any intImport outside 0 to 7 leaves strSQLStmt as "". The provider is chosen by the
        ' connection type combo's index.
        Select Case cboConnectionTypes.SelectedIndex
            Case 0
                Dim cn As OleDbConnection = Nothing
                Try
                    ' Builds the PervasiveOLEDB connection string from the selected data source
                    ' name and the two credential boxes.
                    cn = New OleDbConnection("Provider=PervasiveOLEDB;Persist Security Info=False;Data Source=" & cboDataSourceName.Text & ";User ID=" & _
                                             txtUser.Text & ";Password=" & txtPassword.Text)

                    'Open up the pervasive connection
                    cn.Open()

                    'Build the command
                    Dim myCommand As New OleDb.OleDbCommand(strSQLStmt, cn)

                    'Create a new dataset
                    dtsImport = New DataSet

                    'Connect the command object to an adapter
                    Dim myDataAdapter As New OleDb.OleDbDataAdapter(strSQLStmt, cn)

                    'Fill the dataset
                    myDataAdapter.Fill(dtsImport, "Import")

                    'Dipose of the object
                    myDataAdapter.Dispose()
                    cn.Dispose()

                    'Show a message if it was just a test
                    If blnTest = True Then
                        MsgBox("Connection successful!", MsgBoxStyle.Information, "Test Connection (OLEDB)")
                        ' A test returns Nothing even on success, so callers cannot tell a test
                        ' from a failure by the return value.
                        Return Nothing
                    Else
                        'Return the dataset
                        Return dtsImport
                    End If
                Catch ex As Exception
                    ' In test mode the user sees a short message instead of the full error dialog.
                    If blnTest = True Then
                        MsgBox("Connection unsuccessful!", MsgBoxStyle.Critical, "Test Connection (OLEDB)")
                    Else
                        ErrorDialog.Show(ex, Me)
                    End If
                    Return Nothing
                Finally
                    ' Runs on every exit path, including a failure before or during Fill.
                    If cn IsNot Nothing Then cn.Dispose()
                End Try
            Case 1
                Dim cn As OdbcConnection = Nothing
                Try
                    ' An ODBC connection by data source name, with the credential boxes as UID and
                    ' PWD.
                    cn = New OdbcConnection("DSN=" & cboDataSourceName.Text & ";UID=" & _
                                            txtUser.Text & ";PWD=" & txtPassword.Text)
                    Dim cmd As OdbcCommand = New OdbcCommand(strSQLStmt, cn)
                    'Open up the pervasive connection
                    cn.Open()

                    'Create a new dataset
                    dtsImport = New DataSet

                    'Connect the command object to an adapter
                    Dim myDataAdapter As New OdbcDataAdapter(strSQLStmt, cn)

                    'Fill the dataset
                    myDataAdapter.Fill(dtsImport, "Import")

                    'Dipose of the object
                    myDataAdapter.Dispose()
                    cn.Dispose()

                    'Show a message if it was just a test
                    If blnTest = True Then
                        MsgBox("Connection successful!", MsgBoxStyle.Information, "Test Connection (ODBC)")
                        Return Nothing
                    Else
                        'Return the dataset
                        Return dtsImport
                    End If
                Catch ex As Exception
                    If blnTest = True Then
                        MsgBox("Connection unsuccessful!", MsgBoxStyle.Critical, "Test Connection (ODBC)")
                    Else
                        ErrorDialog.Show(ex, Me)
                    End If

                    Return Nothing
                Finally
                    If cn IsNot Nothing Then cn.Dispose()
                End Try
            Case 2
                'Create a new recordset
                Dim objConn As New ADODB.Recordset
                Try

                    'Set the recordset properties
                    objConn.CursorLocation = ADODB.CursorLocationEnum.adUseServer

                    'Open the recordset
                    objConn.Open(strSQLStmt, "Provider=PervasiveOLEDB;Data Source=" & cboDataSourceName.Text, ADODB.CursorTypeEnum.adOpenDynamic,
                                 ADODB.LockTypeEnum.adLockOptimistic)

                    'Fill the dataset
                    Dim dpMain As New OleDbDataAdapter
                    dtsImport = New DataSet
                    ' This OleDbDataAdapter.Fill overload copies the ADO recordset's rows into the
                    ' "Import" table.
                    dpMain.Fill(dtsImport, objConn, "Import")

                    'Dipose of the object
                    dpMain.Dispose()
                    ' Once the reference is cleared, the Finally below does nothing. After a
                    ' failure the recordset is still referenced, so Finally closes it if it is
                    ' open.
                    objConn = Nothing

                    'Show a message if it was just a test
                    If blnTest = True Then
                        MsgBox("Connection successful!", MsgBoxStyle.Information, "Test Connection (ADODB)")
                        Return Nothing
                    Else
                        Return dtsImport
                    End If
                Catch ex As Exception
                    If blnTest = True Then
                        MsgBox("Connection unsuccessful!", MsgBoxStyle.Critical, "Test Connection (ADODB)")
                    Else
                        ErrorDialog.Show(ex, Me)
                    End If

                    Return Nothing
                Finally
                    If objConn IsNot Nothing AndAlso objConn.State <> ADODB.ObjectStateEnum.adStateClosed Then objConn.Close()
                End Try
        End Select

        ' Reached only when the connection type index is not 0, 1 or 2, for example -1 with no
        ' selection.
        Return Nothing
    End Function

End Class
End Namespace
