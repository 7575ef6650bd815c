' Loads staged conversion data into the wizard's grids, saves the grids back to the tblUtility
' staging tables, and runs two of the import steps. Each load first reads the mapping saved by an
' earlier pass. When there is none, it falls back to the old package's data held in the
' tblUtilityPerv tables. Each save clears its staging tables and re-inserts every grid or list row
' inside one transaction, rolling back on any error. The load and save methods open the shared
' connection cn when needed and close it in their Finally blocks, but SaveWizardAccountSet,
' SaveWizardRow and the import steps use the caller's open connection and transaction.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

#Region "Combo lists"

    ' A grid cell that holds a picked "code<Tab>description" keeps the code.
    Private Function CodeOf(ByVal objValue As Object) As String
        ' Example: "1000<Tab>Sales" has its tab at position 5, so the code is "1000". A value with
        ' no tab comes back whole.
        Dim strValue As String = CStr(objValue)
        If InStr(strValue, vbTab) = 0 Then Return strValue
        ' The length is the tab position minus one, so a value that starts with a tab gives an
        ' empty code.
        Return Mid(strValue, 1, InStr(strValue, vbTab) - 1)
    End Function

#End Region

#Region "Load wizard steps"

    ' The old package's currencies (column 1) each map to a Palladium currency (column 2, picked
    ' from tblCurrency). A mapping saved earlier comes back first.
    Private Sub LoadWizardMapCurrencyCodes()
        Try
            ' The Finally closes cn even if it was already open on entry, so the connection is
            ' always left closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Repainting is switched off while rows are added and switched back on in the Finally,
            ' even after an error.
            flxMapCurrCodes.Redraw = False
            ' Keeping only the header row means a reload replaces the rows instead of adding to
            ' them.
            flxMapCurrCodes.Rows.Count = 1

            Dim strCurrencies As String = ""
            Using dr As SqlDataReader = New SqlCommand("SELECT strCurrency FROM tblCurrency ORDER BY strCurrency", cn).ExecuteReader
                While dr.Read
                    ' Each currency is preceded by a pipe, so USD and ZAR give "|USD|ZAR" as the
                    ' column-2 combo list.
                    strCurrencies = strCurrencies & "|" & CStr(dr(0))
                End While
            End Using
            CType(flxMapCurrCodes.Cols(2), C1.Win.C1FlexGrid.RowCol).ComboList = strCurrencies

            Dim cmd As SqlCommand
            ' A saved mapping is taken to exist when any row has a non-NULL strPPCurrency, and it
            ' is then reloaded in full.
            If CInt(New SqlCommand("SELECT COUNT(strPPCurrency) FROM tblUtilityCurrency", cn).ExecuteScalar) > 0 Then
                cmd = New SqlCommand("SELECT strPPCurrency, strCurrency FROM tblUtilityCurrency ORDER BY strPPCurrency", cn)
            Else
                ' Without a saved mapping, column 2 starts empty on every row, so the check below
                ' keeps Next disabled until each currency is picked.
                cmd = New SqlCommand("SELECT CAST(CurrCode AS nvarchar(10)), '' FROM tblUtilityPervCurrencyFile WHERE CurrCode IS NOT NULL ORDER BY CurrCode", cn)
            End If
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    With flxMapCurrCodes.Rows.Add
                        .Item(1) = CStr(dr(0))
                        .Item(2) = CStr(dr(1))
                    End With
                End While
            End Using

            btnNext.Enabled = True
            ' Next stays enabled only if no row has an empty Palladium currency. With three rows
            ' and one blank, it is disabled. An empty grid leaves it enabled.
            For i As Integer = 1 To flxMapCurrCodes.Rows.Count - 1
                If CStr(flxMapCurrCodes(i, 2)) = "" Then btnNext.Enabled = False
            Next
        Catch ex As Exception
            ' On an error, the rows read so far stay in the grid.
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxMapCurrCodes.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ' The old package's job cost codes become projects (number, name, customer, customer name,
    ' centre, inactive), in the order of tblUtilityProjects. Projects saved earlier come back first.
    Private Sub LoadWizardProjects()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            flxProjects.Redraw = False
            flxProjects.Rows.Count = 1

            Dim cmd As SqlCommand
            ' This is the same saved-first rule as for currencies: any non-NULL strProjNumber in
            ' tblUtilityProjects means the earlier projects are reloaded.
            If CInt(New SqlCommand("SELECT COUNT(strProjNumber) FROM tblUtilityProjects", cn).ExecuteScalar) > 0 Then
                lblWizProjectsData.Text = "Data Loaded From Utility Steps"
                cmd = New SqlCommand("SELECT strProjNumber, ISNULL(strProjName,''), ISNULL(strCustName,''), ISNULL(strCustDesc,''), ISNULL(strCenter,''), ISNULL(bitInactive,0) FROM tblUtilityProjects ORDER BY strProjNumber", cn)
            Else
                ' The label tells the user where the rows came from, with bitEvo choosing the
                ' source package's name.
                lblWizProjectsData.Text = If(bitEvo, "Data Loaded From Evolution", "Data Loaded From Pastel Partner")
                ' Job codes that are NULL or empty are skipped. Any non-zero Blocked value becomes
                ' inactive = 1, and the customer, customer name and centre start empty.
                cmd = New SqlCommand("SELECT JobCode, ISNULL(JCDesc,''), '', '', '', CAST(CASE WHEN ISNULL(Blocked,0) = 0 THEN 0 ELSE 1 END AS bit) FROM tblUtilityPervCostCodes WHERE ISNULL(JobCode,'') <> '' ORDER BY JobCode", cn)
            End If
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    With flxProjects.Rows.Add
                        .Item(1) = CStr(dr(0))
                        .Item(2) = CStr(dr(1))
                        .Item(3) = CStr(dr(2))
                        .Item(4) = CStr(dr(3))
                        .Item(5) = CStr(dr(4))
                        .Item(6) = CBool(dr(5))
                    End With
                End While
            End Using
            ' Next is enabled once the load finishes, even when no projects were found.
            btnNext.Enabled = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            flxProjects.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ' The receivables and payables control accounts for the ledger history start unpicked: the user
    ' chooses them from the mapped accounts BuildGLAccountsComboBox lists.
    Private Sub LoadWizardGLControlAccounts()
        ' Both control accounts are cleared each time the step loads, so an earlier choice is not
        ' kept.
        cboAcctAPc.Text = ""
        cboAcctARc.Text = ""
    End Sub

#End Region

#Region "Save wizard steps"

    ' Each row goes back in the column order LoadWizardMapGLAccounts reads from tblUtilityAccounts:
    ' Palladium number, account type, class, Palladium description, the flag, the old package's
    ' number, description and category.
    Private Sub SaveWizardGLAccounts()
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            ' The delete and all the inserts share one transaction, so a failure leaves the
            ' previously saved rows in place.
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityAccounts", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            For cnt As Integer = 1 To flxImportGLAccounts.Rows.Count - 1
                Dim cmdAcc As New SqlCommand("INSERT INTO tblUtilityAccounts VALUES (@SQGLNumber,@SQAccType,@SQAccClass,@SQAccDesc,@SQFlag,@SQPPGLNumber,@SQPPDesc,@SQPPCategory)", cn, ltran)
                ' The Palladium number from grid column 6 is cut to its first 50 characters.
                cmdAcc.Parameters.AddWithValue("@SQGLNumber", Mid(CStr(flxImportGLAccounts(cnt, 6)), 1, 50))
                cmdAcc.Parameters.AddWithValue("@SQAccType", CInt(flxImportGLAccounts(cnt, 7)))
                ' Val reads only leading digits, so "3 - Assets" gives 3 and non-numeric text
                ' gives 0.
                cmdAcc.Parameters.AddWithValue("@SQAccClass", CInt(Val(CStr(flxImportGLAccounts(cnt, 9)))))
                cmdAcc.Parameters.AddWithValue("@SQAccDesc", CStr(flxImportGLAccounts(cnt, 8)))
                cmdAcc.Parameters.AddWithValue("@SQFlag", CBool(flxImportGLAccounts(cnt, 4)))
                cmdAcc.Parameters.AddWithValue("@SQPPGLNumber", CStr(flxImportGLAccounts(cnt, 1)))
                cmdAcc.Parameters.AddWithValue("@SQPPDesc", CStr(flxImportGLAccounts(cnt, 2)))
                cmdAcc.Parameters.AddWithValue("@SQPPCategory", CStr(flxImportGLAccounts(cnt, 3)))
                cmdAcc.ExecuteNonQuery()
            Next
            ' The commit happens only after every row has been inserted.
            ltran.Commit()
        Catch ex As Exception
            Try
                ' Rollback errors are swallowed, so the error dialog shows the exception that
                ' caused the failure.
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ' Inventory and service account sets go to tblUtilityAccountSets in the columns
    ' LoadWizardAccountSets reads (name, description, service flag, four accounts as GL numbers or
    ' "0", the last column); the sets still unassigned to tblUtilityAccountSetsUnassigned.
    Private Sub SaveWizardAccountSets()
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            ' Both staging tables are emptied in one batch inside the transaction before any row
            ' is written.
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityAccountSets;DELETE FROM tblUtilityAccountSetsUnassigned", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            For cnt As Integer = 1 To flxAccountSetInv.Rows.Count - 1
                ' The four account cells are passed as raw objects so SaveWizardAccountSet can
                ' strip the description from a picked "code<Tab>description" value. Column 7
                ' supplies the last value.
                SaveWizardAccountSet(ltran, CStr(flxAccountSetInv(cnt, 1)), CStr(flxAccountSetInv(cnt, 2)), False, _
                                     flxAccountSetInv(cnt, 3), flxAccountSetInv(cnt, 4), flxAccountSetInv(cnt, 5), flxAccountSetInv(cnt, 6), CStr(flxAccountSetInv(cnt, 7)))
            Next
            For cnt As Integer = 1 To flxAccountSetServ.Rows.Count - 1
                ' Service sets pass an empty first and fourth account, which SaveWizardAccountSet
                ' stores as "0", and an empty last value.
                SaveWizardAccountSet(ltran, CStr(flxAccountSetServ(cnt, 1)), CStr(flxAccountSetServ(cnt, 2)), True, _
                                     "", flxAccountSetServ(cnt, 3), flxAccountSetServ(cnt, 4), "", "")
            Next
            For cnt As Integer = 1 To flxUnassignedAS.Rows.Count - 1
                Dim cmdSet As New SqlCommand("INSERT INTO tblUtilityAccountSetsUnassigned VALUES (@SQAcctSet,@SQDesc,@SQAcct1,@SQAcct2,@SQAcct3)", cn, ltran)
                cmdSet.Parameters.AddWithValue("@SQAcctSet", Mid(CStr(flxUnassignedAS(cnt, 1)), 1, 100))
                cmdSet.Parameters.AddWithValue("@SQDesc", CStr(flxUnassignedAS(cnt, 2)))
                ' Unassigned account cells are stored as they stand, without CodeOf, and only
                ' blanks are turned into "0".
                cmdSet.Parameters.AddWithValue("@SQAcct1", If(CStr(flxUnassignedAS(cnt, 3)) = "", "0", CStr(flxUnassignedAS(cnt, 3))))
                cmdSet.Parameters.AddWithValue("@SQAcct2", If(CStr(flxUnassignedAS(cnt, 4)) = "", "0", CStr(flxUnassignedAS(cnt, 4))))
                cmdSet.Parameters.AddWithValue("@SQAcct3", If(CStr(flxUnassignedAS(cnt, 5)) = "", "0", CStr(flxUnassignedAS(cnt, 5))))
                cmdSet.ExecuteNonQuery()
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one account set using the caller's open connection and transaction. It neither opens
    ''' nor closes cn, so it must run inside SaveWizardAccountSets after the transaction has begun.
    ''' </summary>
    Private Sub SaveWizardAccountSet(ByVal ltran As SqlTransaction, ByVal strAcctSet As String, ByVal strDesc As String, ByVal blnService As Boolean, _
                                     ByVal objAcct1 As Object, ByVal objAcct2 As Object, ByVal objAcct3 As Object, ByVal objAcct4 As Object, ByVal strLast As String)
        Dim cmdSet As New SqlCommand("INSERT INTO tblUtilityAccountSets VALUES (@SQAcctSet,@SQDesc,@SQService,@SQAcct1,@SQAcct2,@SQAcct3,@SQAcct4,@SQLast)", cn, ltran)
        cmdSet.Parameters.AddWithValue("@SQAcctSet", Mid(strAcctSet, 1, 100))
        cmdSet.Parameters.AddWithValue("@SQDesc", strDesc)
        cmdSet.Parameters.AddWithValue("@SQService", blnService)
        ' An account with no code is stored as "0". Example: "4000<Tab>Sales" is stored as "4000".
        cmdSet.Parameters.AddWithValue("@SQAcct1", If(CodeOf(objAcct1) = "", "0", CodeOf(objAcct1)))
        cmdSet.Parameters.AddWithValue("@SQAcct2", If(CodeOf(objAcct2) = "", "0", CodeOf(objAcct2)))
        cmdSet.Parameters.AddWithValue("@SQAcct3", If(CodeOf(objAcct3) = "", "0", CodeOf(objAcct3)))
        cmdSet.Parameters.AddWithValue("@SQAcct4", If(CodeOf(objAcct4) = "", "0", CodeOf(objAcct4)))
        ' The last value is passed through as given, with no CodeOf and no "0" substitution.
        cmdSet.Parameters.AddWithValue("@SQLast", strLast)
        cmdSet.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Palladium's currency (grid column 2) goes to strCurrency and the old package's code (column
    ''' 1) to strPPCurrency, each cut to 10 characters. LoadWizardMapCurrencyCodes reads these back
    ''' into the same columns.
    ''' </summary>
    Private Sub SaveWizardCurrencyCodes()
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityCurrency", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            For cnt As Integer = 1 To flxMapCurrCodes.Rows.Count - 1
                Dim cmdCurr As New SqlCommand("INSERT INTO tblUtilityCurrency (strCurrency, strPPCurrency) VALUES (@SQCurrency,@SQPPCurrency)", cn, ltran)
                cmdCurr.Parameters.AddWithValue("@SQCurrency", Mid(CStr(flxMapCurrCodes(cnt, 2)), 1, 10))
                cmdCurr.Parameters.AddWithValue("@SQPPCurrency", Mid(CStr(flxMapCurrCodes(cnt, 1)), 1, 10))
                cmdCurr.ExecuteNonQuery()
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Projects are replaced in full in one transaction, using the same delete-then-insert pattern
    ''' as the other saves.
    ''' </summary>
    Private Sub SaveWizardProjects()
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityProjects", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            For cnt As Integer = 1 To flxProjects.Rows.Count - 1
                Dim cmdProj As New SqlCommand("INSERT INTO tblUtilityProjects (strProjNumber, strProjName, strCustName, strCustDesc, strCenter, bitInactive) VALUES (@SQProjNumber,@SQProjName,@SQCustName,@SQCustDesc,@SQCenter,@SQInactive)", cn, ltran)
                ' Cut to the staging lengths: 50 characters for the number and 255 for each text
                ' column.
                cmdProj.Parameters.AddWithValue("@SQProjNumber", Mid(CStr(flxProjects(cnt, 1)), 1, 50))
                cmdProj.Parameters.AddWithValue("@SQProjName", Mid(CStr(flxProjects(cnt, 2)), 1, 255))
                ' The customer column keeps only the code of a picked "code<Tab>description"
                ' entry.
                cmdProj.Parameters.AddWithValue("@SQCustName", Mid(CodeOf(flxProjects(cnt, 3)), 1, 255))
                cmdProj.Parameters.AddWithValue("@SQCustDesc", Mid(CStr(flxProjects(cnt, 4)), 1, 255))
                cmdProj.Parameters.AddWithValue("@SQCenter", Mid(CStr(flxProjects(cnt, 5)), 1, 255))
                cmdProj.Parameters.AddWithValue("@SQInactive", CBool(flxProjects(cnt, 6)))
                cmdProj.ExecuteNonQuery()
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ' Categories, locations and customers go back in the column order LoadWizardImportCustomers
    ' reads from tblUtilityCustomerCat, tblUtilityCustomerLoc and tblUtilityCustomers.
    Private Sub SaveWizardCustomers()
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityCustomerCat;DELETE FROM tblUtilityCustomerLoc;DELETE FROM tblUtilityCustomers", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            ' ListView items are zero-based and have no header, so this loop starts at 0, while
            ' the grid loops start at 1 to skip the header row.
            For cnt As Integer = 0 To lvwCustCategories.Items.Count - 1
                Dim cmdCat As New SqlCommand("INSERT INTO tblUtilityCustomerCat (strCustCategory, strDesc) VALUES (@SQCategory,@SQDesc)", cn, ltran)
                cmdCat.Parameters.AddWithValue("@SQCategory", Mid(lvwCustCategories.Items(cnt).Text, 1, 100))
                cmdCat.Parameters.AddWithValue("@SQDesc", Mid(lvwCustCategories.Items(cnt).SubItems(1).Text, 1, 255))
                cmdCat.ExecuteNonQuery()
            Next
            For cnt As Integer = 0 To lvwCustLocations.Items.Count - 1
                ' Every subitem of a location row, starting with the item text, becomes one
                ' positional insert value in display order.
                SaveWizardRow(ltran, "tblUtilityCustomerLoc", (From s As ListViewItem.ListViewSubItem In lvwCustLocations.Items(cnt).SubItems Select CObj(s.Text)).ToArray())
            Next
            For cnt As Integer = 1 To flxImportCustomers.Rows.Count - 1
                ' Indexes 0 to 25 hold grid columns 1 to 26.
                Dim objValues(25) As Object
                For intCol As Integer = 1 To 26
                    objValues(intCol - 1) = flxImportCustomers(cnt, intCol)
                Next
                ' Grid column 3 may hold a picked "code<Tab>description" entry, so only its code
                ' is stored.
                objValues(2) = CodeOf(objValues(2))
                SaveWizardRow(ltran, "tblUtilityCustomers", objValues)
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ' Categories and vendors go back in the column order LoadWizardImportVendors reads from
    ' tblUtilityVendorCat and tblUtilityVendors.
    Private Sub SaveWizardVendors()
        Dim ltran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ltran = cn.BeginTransaction
            Dim cmdDeleteAll As New SqlCommand("DELETE FROM tblUtilityVendorCat;DELETE FROM tblUtilityVendors", cn, ltran)
            cmdDeleteAll.ExecuteNonQuery()

            For cnt As Integer = 0 To lvwVendCategories.Items.Count - 1
                Dim cmdCat As New SqlCommand("INSERT INTO tblUtilityVendorCat (strVendCategory, strDesc) VALUES (@SQCategory,@SQDesc)", cn, ltran)
                cmdCat.Parameters.AddWithValue("@SQCategory", Mid(lvwVendCategories.Items(cnt).Text, 1, 100))
                cmdCat.Parameters.AddWithValue("@SQDesc", Mid(lvwVendCategories.Items(cnt).SubItems(1).Text, 1, 255))
                cmdCat.ExecuteNonQuery()
            Next
            For cnt As Integer = 1 To flxImportVendors.Rows.Count - 1
                ' Indexes 0 to 24 hold grid columns 1 to 25, one fewer than for customers.
                Dim objValues(24) As Object
                For intCol As Integer = 1 To 25
                    objValues(intCol - 1) = flxImportVendors(cnt, intCol)
                Next
                ' As for customers, grid column 3 is reduced to its code.
                objValues(2) = CodeOf(objValues(2))
                SaveWizardRow(ltran, "tblUtilityVendors", objValues)
            Next
            ltran.Commit()
        Catch ex As Exception
            Try
                If Not ltran Is Nothing Then : ltran.Rollback() : End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch
            End Try
        End Try
    End Sub

    ' One staging row, its values in the table's column order.
    Private Sub SaveWizardRow(ByVal ltran As SqlTransaction, ByVal strTable As String, ByVal objValues() As Object)
        ' The command text is set only after the parameter list has been built.
        Dim cmdRow As New SqlCommand("", cn, ltran)
        Dim strParams As String = ""
        For i As Integer = 0 To objValues.Length - 1
            ' Parameters are named by position, so three values give "@SQ0,@SQ1,@SQ2".
            strParams = strParams & If(i = 0, "", ",") & "@SQ" & i
            ' A Nothing cell is sent as DBNull, so that column is written as NULL.
            cmdRow.Parameters.AddWithValue("@SQ" & i, If(objValues(i) Is Nothing, CObj(DBNull.Value), objValues(i)))
        Next
        ' The INSERT has no column list, so the number and order of the values must match the
        ' table's columns exactly.
        cmdRow.CommandText = "INSERT INTO " & strTable & " VALUES (" & strParams & ")"
        cmdRow.ExecuteNonQuery()
    End Sub

#End Region

#Region "Import"

    ''' <summary>
    ''' Runs on the caller's connection and transaction and does not commit. A failure sets
    ''' bitStepFailed instead of throwing, so the caller must check that flag.
    ''' </summary>
    Private Sub ImportTaxCodes(ByVal Trans As SqlTransaction)
        Try
            ' The progress bar moves one step whether or not anything is imported.
            proStatusBar.Value += 1
            Application.DoEvents()

            ' The step runs when either tax grid has at least one data row.
            If flxTaxCodes.Rows.Count > 1 Or flxMapTaxCodes.Rows.Count > 1 Then
                ' Example: 5 rows in flxTaxCodes and 4 in flxMapTaxCodes, headers included, give 4
                ' + 3 = 7.
                Dim intTCTotCount As Integer = flxTaxCodes.Rows.Count - 1 + flxMapTaxCodes.Rows.Count - 1
                lblStatus.Text = "Importing Tax Codes (" & intTCTotCount & ")"
                Application.DoEvents()

                Dim strTcImportResults As String = ""
                Dim dtTcImportData As DataTable = dal.Conversion_ImportTaxCodes(txtTaxName.Text, NorreLio.Palladium.Common.Tax.PL_TaxStatus.Taxable, NorreLio.Palladium.Common.Tax.PL_TaxStatus.Exempt, NorreLio.Palladium.Common.Tax.PL_TaxStatus.NonTaxable, Trans, cn)
                For Each drCvs As DataRow In dtTcImportData.Rows
                    ' The result is assigned rather than appended, so only the last returned row
                    ' is reported.
                    strTcImportResults = "Imported (" & drCvs("intTAXRecCount") & ") Tax Codes" & vbNewLine
                Next
                lblMsgImportMasterfiles.Text += strTcImportResults
                Application.DoEvents()
            Else
                lblStatus.Text = "No Tax Codes to Import"
                Application.DoEvents()
            End If

            ' The step is marked done even when there were no tax codes to import.
            chkWizTaxCodeImported.Checked = True

        Catch ex As Exception
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    Private Sub ImportVendors(ByVal Trans As SqlTransaction)
        Try
            proStatusBar.Value += 1
            Application.DoEvents()

            ' The category count comes from the ListView, which has no header row. The vendor
            ' count subtracts the grid's header row.
            Dim intVendCatTotCount As Integer = lvwVendCategories.Items.Count
            Dim intVendTotCount As Integer = flxImportVendors.Rows.Count - 1

            lblStatus.Text = "Importing " & PL_NameVendors & "s"
            Application.DoEvents()

            Dim strImportResults As String = ""
            For Each drCvs As DataRow In dal.Conversion_ImportVendors(Trans, cn).Rows
                ' Each returned row overwrites the message, so with several rows only the last
                ' one's counts are shown.
                strImportResults = "Imported (" & drCvs("intVENDCATRecCount") & ") of (" & intVendCatTotCount & ") " & PL_NameVendors & " Categories" & vbNewLine
                strImportResults += "Imported (" & drCvs("intVENDRecCount") & ") of (" & intVendTotCount & ") " & PL_NameVendors & "s" & vbNewLine
            Next
            lblMsgImportMasterfiles.Text += strImportResults
            Application.DoEvents()

        Catch ex As Exception
            ' A failure is recorded rather than rethrown, so the caller decides whether to roll
            ' back the transaction.
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

#End Region

End Class
End Namespace
