' Imports the selected master files (currency codes, GL accounts, sales persons, customers,
' projects, vendors, account sets, inventory) into the database as the wizard's master-file step,
' and fills the sales-person list shown before it. The button handler opens one transaction and
' passes it to each import step in a fixed order. Each step calls a data-layer conversion routine
' with that transaction and the shared connection, then appends a result line to the results
' label. A step that fails shows its error and sets the shared failure flag instead of throwing.
' The handler reads that flag once all steps have run to decide between commit and rollback.
Imports C1.Win.C1FlexGrid
Imports Palladium.DAL
Imports System.Data.SqlClient
Imports C1.C1Excel

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by any import step whose work threw; cleared at the start of each import run and read by
    ''' the button handler after all steps to choose rollback over commit.
    ''' </summary>
    Private bitStepFailed As Boolean

#Region ": Load Procedure and Subroutines :"

    ''' <summary>
    ''' Fills the sales-person list from the first source that has rows: the utility staging table,
    ''' then existing non-technician sales persons, then the source system's salesman master table.
    ''' </summary>
    Private Sub LoadWizardImportSalesPersons()

        Try

            ' Every Exit Sub below still runs the Finally block, so the list update is always
            ' ended and the connection always closed.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate suspends list repainting while rows are added; the Finally block's
            ' EndUpdate balances it on every path, including errors.
            lvwSalesPersons.BeginUpdate()
            lvwSalesPersons.Items.Clear()

            Dim cmdImportRData As SqlCommand
            Dim lstImportData As ListViewItem

            ' The staging table wins whenever it holds at least one code, so rows already edited
            ' in the utility steps are shown rather than reloaded from the sources.
            If CInt(New SqlCommand("SELECT COUNT(strCode) FROM tblUtilitySalesPersons", cn).ExecuteScalar) > 0 Then
                lblWizImportSalesPersonData.Text = "Data Loaded From Utility Steps"

                cmdImportRData = New SqlCommand("SELECT * FROM tblUtilitySalesPersons ORDER BY strCode", cn)
                cmdImportRData.CommandTimeout = 900
                Using drImportRData As SqlDataReader = cmdImportRData.ExecuteReader()
                    While drImportRData.Read()
                        lstImportData = lvwSalesPersons.Items.Add(CStr(drImportRData(0)))
                        lstImportData.SubItems.Add(CStr(drImportRData(1)))
                        ' The Boolean flag is added as a subitem, so it appears in the list as its
                        ' text form.
                        lstImportData.SubItems.Add(CBool(drImportRData(2)))
                    End While
                    drImportRData.Close()
                End Using

                Exit Sub
            End If

            If CInt(New SqlCommand("SELECT COUNT(strSalesName) FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0", cn).ExecuteScalar) > 0 Then
                lblWizImportSalesPersonData.Text = "Data Loaded From Palladium"

                ' This table has no code column, so an empty string is selected in its place to
                ' keep the same three-column layout as the other two queries.
                cmdImportRData = New SqlCommand("SELECT '',strSalesName,bitInactive FROM tblSalesPersons WHERE bitIsWorkshopTechnician = 0 ORDER BY strSalesName", cn)
                cmdImportRData.CommandTimeout = 900
                Using drImportRData As SqlDataReader = cmdImportRData.ExecuteReader()
                    While drImportRData.Read()
                        lstImportData = lvwSalesPersons.Items.Add(CStr(drImportRData(0)))
                        lstImportData.SubItems.Add(CStr(drImportRData(1)))
                        lstImportData.SubItems.Add(CBool(drImportRData(2)))
                    End While
                    drImportRData.Close()
                End Using

                Exit Sub
            Else
                ' The flag only changes the label text; the same source table is read either way.
                If bitEvo Then
                    lblWizImportSalesPersonData.Text = "Data Loaded From Evolution"
                Else
                    lblWizImportSalesPersonData.Text = "Data Loaded From Pastel Partner"
                End If
                cmdImportRData = New SqlCommand("SELECT Code, Description, ISNULL(Blocked,0) FROM tblUtilityPervSalesmanMaster ORDER BY Description", cn)
                cmdImportRData.CommandTimeout = 900
                Using drImportRData As SqlDataReader = cmdImportRData.ExecuteReader()
                    While drImportRData.Read()
                        lstImportData = lvwSalesPersons.Items.Add(Trim(drImportRData(0)))
                        ' Codes and descriptions are trimmed, and descriptions are cut to at most
                        ' 50 characters; for example, a 60-character description keeps its first
                        ' 50.
                        lstImportData.SubItems.Add(Mid(Trim(drImportRData(1)), 1, 50))
                        lstImportData.SubItems.Add(CBool(drImportRData(2)))
                    End While
                    drImportRData.Close()
                End Using

                Exit Sub

            End If

        Catch ex As Exception
            ' On a load error the list is emptied, so a partial list is never shown.
            lvwSalesPersons.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            lvwSalesPersons.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region ": Button Events :"

    ''' <summary>
    ''' Runs every checked master-file import inside one transaction, committing only if no step set
    ''' the failure flag.
    ''' </summary>
    Private Sub btnImportMasterfiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportMasterfiles.Click

        Dim Trans As SqlTransaction = Nothing
        ' The two "already imported" check boxes are captured here because ImportCurrencyCodes
        ' ticks its box during the run; on rollback they are put back so a later run imports the
        ' codes again.
        Dim bitCurrencyImported As Boolean = chkWizCurrencyImported.Checked
        Dim bitTaxCodeImported As Boolean = chkWizTaxCodeImported.Checked
        bitStepFailed = False

        ' Navigation and import buttons are disabled first because the DoEvents calls during the
        ' import keep the form responsive to clicks.
        btnImportMasterfiles.Enabled = False
        Cancel_Button.Enabled = False
        btnPrevious.Enabled = False
        btnSkip.Visible = False

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            Trans = cn.BeginTransaction

            proStatusBar.Value = 0
            proStatusBar.Maximum = 18

            lblStatus.Text = "Importing Process Started"
            Application.DoEvents()

            ' Unchecked groups still advance the bar by as many steps as they would have used, so
            ' the bar moves the same way whether a group runs or is skipped.
            If chkGLAccounts.Checked = True Then
                ' The box is read live, not from the saved value: once ImportCurrencyCodes has run
                ' it ticks the box, so the customer and vendor groups below only advance the bar
                ' and currency codes are imported at most once per run.
                If chkWizCurrencyImported.Checked = False Then
                    ImportCurrencyCodes(Trans)
                Else
                    proStatusBar.Value += 1
                    Application.DoEvents()
                End If
                ImportGLAccounts(Trans)
            Else
                proStatusBar.Value += 2
                Application.DoEvents()
            End If

            If chkSalesPersons.Checked = True Then
                ImportSalesPersons(Trans)
            Else
                proStatusBar.Value += 1
                Application.DoEvents()
            End If

            If chkCustomers.Checked = True Then
                If chkWizCurrencyImported.Checked = False Then
                    ImportCurrencyCodes(Trans)
                Else
                    proStatusBar.Value += 1
                    Application.DoEvents()
                End If
                If chkWizTaxCodeImported.Checked = False Then
                    ImportTaxCodes(Trans)
                Else
                    proStatusBar.Value += 1
                    Application.DoEvents()
                End If
                ImportCustomers(Trans)
                ' Projects are imported right after customers and only when customers are
                ' selected.
                ImportProjects(Trans)
            Else
                proStatusBar.Value += 4
                Application.DoEvents()
            End If

            If chkVendors.Checked = True Then
                If chkWizCurrencyImported.Checked = False Then
                    ImportCurrencyCodes(Trans)
                Else
                    proStatusBar.Value += 1
                    Application.DoEvents()
                End If
                If chkWizTaxCodeImported.Checked = False Then
                    ImportTaxCodes(Trans)
                Else
                    proStatusBar.Value += 1
                    Application.DoEvents()
                End If
                ImportVendors(Trans)
            Else
                proStatusBar.Value += 3
                Application.DoEvents()
            End If

            If chkInventory.Checked = True Then
                ' Account sets are imported before inventory, and both run only when inventory is
                ' selected.
                ImportAccountSets(Trans)
                ImportInventory(Trans)
            Else
                proStatusBar.Value += 2
                Application.DoEvents()
            End If

            lblStatus.Text = "Importing Process Ended"
            Application.DoEvents()

            ' The import steps show their own errors and do not rethrow them; a failed step sets
            ' bitStepFailed, and the whole import is then rolled back instead of committed.
            If bitStepFailed Then
                Trans.Rollback()
                chkWizCurrencyImported.Checked = bitCurrencyImported
                chkWizTaxCodeImported.Checked = bitTaxCodeImported
                btnImportMasterfiles.Enabled = True
                lblStatus.Text = ""
                proStatusBar.Value = 0
                Exit Sub
            End If
            ' Reached only when no step flagged a failure, so the commit covers every selected
            ' import at once.
            Trans.Commit()

            ' Next is enabled only if at least one transaction-level import (customer invoices,
            ' vendor invoices, GL transactions or open items) is still selected.
            If chkCustomerInvoices.Checked = False And chkVendorInvoices.Checked = False And chkGLTransactions.Checked = False And chkOpenItems.Checked = False Then
                btnNext.Enabled = False
            Else
                btnNext.Enabled = True
            End If

            chkWizMasterfiles.Checked = True

            Cancel_Button.Text = "Finish"
            lblStatus.Text = ""
            proStatusBar.Value = 0

        Catch ex As Exception
            ' Errors thrown outside the steps (opening the connection, starting the transaction,
            ' or committing) land here; the rollback is wrapped in its own Try so a failed
            ' rollback cannot hide the original error.
            btnImportMasterfiles.Enabled = True
            Try
                If Trans IsNot Nothing Then
                    Trans.Rollback()
                End If
            Catch
            End Try
            chkWizCurrencyImported.Checked = bitCurrencyImported
            chkWizTaxCodeImported.Checked = bitTaxCodeImported
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        Finally
            ' Cancel is re-enabled on every path, but the import button only on failure, so a
            ' successful import cannot be run twice.
            Cancel_Button.Enabled = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region ": Import Functions :"

    ''' <summary>
    ''' Maps a journal description to a number: All Journals gives 0, Sales Journals 1, Purchase
    ''' Journals 2; any other text matches no case, so the function returns the Integer default 0.
    ''' </summary>
    Public Function FetchAllowedJournal(ByVal strDesc As String) As Integer

        Select Case strDesc

            Case "All Journals"
                Return 0

            Case "Sales Journals"
                Return 1

            Case "Purchase Journals"
                Return 2

        End Select

    End Function

    ''' <summary>
    ''' Imports account sets when either the inventory or the service account-set grid has data
    ''' rows.
    ''' </summary>
    Private Sub ImportAccountSets(ByVal Trans As SqlTransaction)
        Try
            proStatusBar.Value += 1
            Application.DoEvents()

            If flxAccountSetInv.Rows.Count > 1 Or flxAccountSetServ.Rows.Count > 1 Then

                ' Each grid's count excludes its first row, so grids of 4 and 3 rows give (4 - 1)
                ' + (3 - 1) = 5 account sets.
                Dim intAsTotCount As Integer = flxAccountSetInv.Rows.Count - 1 + flxAccountSetServ.Rows.Count - 1
                lblStatus.Text = "Importing Account Sets (" & intAsTotCount & ")"
                Application.DoEvents()

                Try
                    Dim strAsImportResults As String = ""
                    Dim dtAsImportData As DataTable = dal.Conversion_ImportAccountSets(Trans, cn)

                    ' The result string is reassigned, not appended, on each row, so only the last
                    ' row returned contributes to the message.
                    For Each drCvs As DataRow In dtAsImportData.Rows
                        strAsImportResults = "Imported (" & drCvs("intASRecCount") & ") of (" & intAsTotCount & ") Account Sets" & vbNewLine
                    Next

                    lblMsgImportMasterfiles.Text += strAsImportResults
                    Application.DoEvents()

                Catch ex As Exception
                    Throw ex
                End Try
            Else
                lblStatus.Text = "No Account Sets to Import"
                Application.DoEvents()
            End If

        Catch ex As Exception
            ' The error is shown and recorded in the flag rather than rethrown, so the remaining
            ' steps still run before the handler rolls back.
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Imports mapped currency codes and marks currency as imported, even when the grid has no data
    ''' rows.
    ''' </summary>
    Private Sub ImportCurrencyCodes(ByVal Trans As SqlTransaction)
        Try

            proStatusBar.Value += 1
            Application.DoEvents()

            ' A count above 1 means at least one row beyond the grid's first row; the total shown
            ' excludes that row.
            If flxMapCurrCodes.Rows.Count > 1 Then

                Dim intCCTotCount As Integer = flxMapCurrCodes.Rows.Count - 1
                lblStatus.Text = "Importing Currency Codes (" & intCCTotCount & ")"
                Application.DoEvents()

                Try
                    Dim strAcImportResults As String = ""
                    Dim dtCcImportData As DataTable = dal.Conversion_ImportCurrencyCodes(Trans, cn)

                    For Each drCvs As DataRow In dtCcImportData.Rows
                        strAcImportResults = "Imported (" & drCvs("intCCRecCount") & ") of (" & intCCTotCount & ") Currency Codes" & vbNewLine
                        Application.DoEvents()
                    Next

                    lblMsgImportMasterfiles.Text += strAcImportResults
                    Application.DoEvents()

                Catch ex As Exception
                    Throw ex
                End Try
            Else
                lblStatus.Text = "No Currency Codes to Import"
                Application.DoEvents()
            End If

            ' Reached only when the import did not throw; the handler relies on this tick to skip
            ' repeat currency imports in the same run.
            chkWizCurrencyImported.Checked = True

        Catch ex As Exception
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Imports projects / job costings, passing the current financial year's start date to the data
    ''' layer along with the open transaction.
    ''' </summary>
    Private Sub ImportProjects(ByVal Trans As SqlTransaction)
        Try

            proStatusBar.Value += 1
            Application.DoEvents()

            If flxProjects.Rows.Count > 1 Then

                Dim intPJTotCount As Integer = flxProjects.Rows.Count - 1
                lblStatus.Text = "Importing Projects / Job Costings (" & intPJTotCount & ")"
                Application.DoEvents()

                Try
                    Dim strPJImportResults As String = ""
                    Dim dtPJImportData As DataTable = dal.Conversion_ImportProjects(1, 2, 21, NorreLio.Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan, Trans, cn)

                    For Each drCvs As DataRow In dtPJImportData.Rows
                        strPJImportResults = "Imported (" & drCvs("intPRJRecCount") & ") of (" & intPJTotCount & ") Projects / Job Costings" & vbNewLine
                    Next

                    lblMsgImportMasterfiles.Text += strPJImportResults
                    Application.DoEvents()

                Catch ex As Exception
                    Throw ex
                End Try
            Else
                lblStatus.Text = "No Projects / Job Costings to Import"
                Application.DoEvents()
            End If

        Catch ex As Exception
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Imports customer categories, customers and customer locations in one data-layer call; unlike
    ''' the other steps it has no empty check and always calls it.
    ''' </summary>
    Private Sub ImportCustomers(ByVal Trans As SqlTransaction)

        Try

            proStatusBar.Value += 1
            Application.DoEvents()

            ' Category and location totals come from list views with no header row, so they are
            ' not reduced by one; the customer total is the grid's row count minus its first row.
            Dim intCustCatTotCount As Integer = lvwCustCategories.Items.Count
            Dim intCustTotCount As Integer = flxImportCustomers.Rows.Count - 1
            Dim intCustLocTotCount As Integer = lvwCustLocations.Items.Count

            lblStatus.Text = "Importing " & PL_NameCustomer & "s"
            Application.DoEvents()

            Try
                Dim strImportResults As String = ""
                Dim dtImportData As DataTable = dal.Conversion_ImportCustomers(0, Trans, cn)

                For Each drCvs As DataRow In dtImportData.Rows
                    strImportResults = "Imported (" & drCvs("intCUSTCATRecCount") & ") of (" & intCustCatTotCount & ") " & PL_NameCustomer & " Categories" & vbNewLine
                    strImportResults += "Imported (" & drCvs("intCUSTRecCount") & ") of (" & intCustTotCount & ") " & PL_NameCustomer & "s" & vbNewLine
                    strImportResults += "Imported (" & drCvs("intCUSTLOCRecCount") & ") of (" & intCustLocTotCount & ") " & PL_NameCustomer & " Locations" & vbNewLine
                Next

                lblMsgImportMasterfiles.Text += strImportResults
                Application.DoEvents()

            Catch ex As Exception
                Throw ex
            End Try

        Catch ex As Exception
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Imports GL accounts and journal codes, passing the home currency code and the Evolution flag
    ''' to the data layer.
    ''' </summary>
    Private Sub ImportGLAccounts(ByVal Trans As SqlTransaction)
        Try

            proStatusBar.Value += 1
            Application.DoEvents()

            If flxImportGLAccounts.Rows.Count > 1 Then

                Dim intGLTotCount As Integer = flxImportGLAccounts.Rows.Count - 1
                lblStatus.Text = "Importing General Ledger Accounts (" & intGLTotCount & ")"
                Application.DoEvents()

                Try
                    Dim strAcImportResults As String = ""
                    Dim dtAcImportData As DataTable = dal.Conversion_ImportGeneralLedgerAccounts(2, 1, PL_HomeCurrencyCode, bitEvo, 5, Trans, cn)


                    For Each drCvs As DataRow In dtAcImportData.Rows
                        strAcImportResults = "Imported (" & drCvs("intACCRecCount") & ") of (" & intGLTotCount & ") General Ledger Accounts" & vbNewLine
                        ' The journal-code total comes from the returned row, not from a grid on
                        ' this form.
                        strAcImportResults &= "Imported (" & drCvs("intJCRecCount") & ") of (" & drCvs("intJCTotCount") & ") Journal Codes" & vbNewLine
                    Next

                    lblMsgImportMasterfiles.Text += strAcImportResults
                    Application.DoEvents()

                Catch ex As Exception
                    Throw ex
                End Try
            Else
                ' The bar is advanced a second time when there is nothing to import.
                proStatusBar.Value += 1
                lblStatus.Text = "No General Ledger Accounts or Journal Codes to Import"
                Application.DoEvents()
            End If

        Catch ex As Exception
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Sub

    ''' <summary>
    ''' Imports inventory categories, locations and items in one data-layer call, with no check for
    ''' empty grids first.
    ''' </summary>
    Private Sub ImportInventory(ByVal Trans As SqlTransaction)

        Try

            proStatusBar.Value += 1
            Application.DoEvents()

            Dim intInvCatTotCount As Integer = lvwInvCategories.Items.Count
            Dim intInvLocTotCount As Integer = lvwInvLocations.Items.Count
            ' Items are totalled across the inventory and service grids, each less its first row:
            ' grids of 10 and 4 rows give 9 + 3 = 12.
            Dim intInvTotCount As Integer = flxImportInvItem.Rows.Count - 1 + flxImportInvService.Rows.Count - 1

            lblStatus.Text = "Importing Inventory"
            Application.DoEvents()

            Try
                Dim strImportResults As String = ""
                Dim dtImportData As DataTable = dal.Conversion_ImportInventory(Trans, cn)

                For Each drCvs As DataRow In dtImportData.Rows
                    strImportResults = "Imported (" & drCvs("intINVCATRecCount") & ") of (" & intInvCatTotCount & ") Inventory Categories" & vbNewLine
                    strImportResults += "Imported (" & drCvs("intINVLOCRecCount") & ") of (" & intInvLocTotCount & ") Inventory Locations" & vbNewLine
                    strImportResults += "Imported (" & drCvs("intINVLOCRecCount") & ") of (" & intInvTotCount & ") Inventory Items" & vbNewLine
                Next

                lblMsgImportMasterfiles.Text += strImportResults
                Application.DoEvents()

            Catch ex As Exception
                Throw ex
            End Try

        Catch ex As Exception
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

    ''' <summary>
    ''' Imports sales persons when the list filled by LoadWizardImportSalesPersons holds any rows.
    ''' </summary>
    Private Sub ImportSalesPersons(ByVal Trans As SqlTransaction)
        Try
            proStatusBar.Value += 1
            Application.DoEvents()
            If lvwSalesPersons.Items.Count > 0 Then
                ' List-view items have no header row, so the item count is the total used
                ' directly.
                Dim intSPTotCount As Integer = lvwSalesPersons.Items.Count
                lblStatus.Text = "Importing Sales Persons (" & intSPTotCount & ")"
                Application.DoEvents()

                Try
                    Dim strSpImportResults As String = ""
                    Dim dtSpImportData As DataTable = dal.Conversion_ImportSalesPersons(Trans, cn)

                    For Each drCvs As DataRow In dtSpImportData.Rows
                        strSpImportResults = "Imported (" & drCvs("intSPRecCount") & ") of (" & intSPTotCount & ") Sales Persons" & vbNewLine
                    Next

                    lblMsgImportMasterfiles.Text += strSpImportResults
                    Application.DoEvents()

                Catch ex As Exception
                    Throw ex
                End Try
            Else
                lblStatus.Text = "No Sales Persons to Import"
                Application.DoEvents()
            End If
        Catch ex As Exception
            ' As in the other steps, a failure is recorded for the handler's rollback rather than
            ' stopping the remaining imports.
            bitStepFailed = True
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try

    End Sub

#End Region

End Class
End Namespace
