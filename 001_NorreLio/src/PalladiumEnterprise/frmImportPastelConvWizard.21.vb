' Runs a numbered import wizard on a Windows form: RefreshForm shows the panel for the current
' value of intWizardStep, and SaveWizard stores what the user entered on that step's panel. Each
' step from 2 on depends on the selection checkboxes, such as chkGLAccounts, chkCustomers,
' chkVendors and chkInventory. When none of a step's checkboxes is ticked, RefreshForm raises a
' click on Next or Previous instead of showing the step's panel. For steps 2 to 11, SaveWizard
' tests the same checkbox conditions as RefreshForm and then ticks a per-step chkWiz checkbox;
' RefreshForm reads chkWizGLAcc to decide whether Previous is allowed. Both methods branch on the
' shared intWizardStep, so SaveWizard has to run while that field still holds the step being left.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmImportPastelConvWizard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ticked by SaveWizard at step 2 whether or not GL accounts were selected or saved.
    ''' RefreshForm steps 1 and 2 then disable Previous, so the user cannot return to those screens
    ''' once the GL step has been passed.
    ''' </summary>
    Friend WithEvents chkWizGLAcc As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The opening step list. Only step 0 shows it; the visible branch of every later step hides
    ''' it.
    ''' </summary>
    Friend WithEvents pnlWizSteps As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shrunk to a height of 60 at step 0 when bitEvo is set, after the eleven labels below are
    ''' hidden.
    ''' </summary>
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkMasterfiles As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSalesPersons As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWizSetupCon As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shown at step 1 only when LoadWizardDataTransfers returns 0. In that case Next is also
    ''' disabled, so the wizard cannot get past the setup screen.
    ''' </summary>
    Friend WithEvents lblTransferNotDone As System.Windows.Forms.Label
    Friend WithEvents pnlWizCreateProjects As System.Windows.Forms.Panel
    ''' <summary>
    ''' Filled by LoadWizardMapCurrencyCodes at step 6. Its row count after loading decides whether
    ''' the currency step is shown or passed over.
    ''' </summary>
    Friend WithEvents flxMapCurrCodes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkWizCurrencyCodes As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWizCreateAccountSets As System.Windows.Forms.Panel
    Friend WithEvents chkWizAccountSets As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWizImportVendors As System.Windows.Forms.Panel
    Friend WithEvents chkWizImportVend As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWizImportMasterfiles As System.Windows.Forms.Panel
    Friend WithEvents pnlWizHistoryVendInv As System.Windows.Forms.Panel
    Friend WithEvents pnlWizImportInventory As System.Windows.Forms.Panel
    Friend WithEvents chkWizImportInv As System.Windows.Forms.CheckBox
    Friend WithEvents pnlWizImportSalesPersons As System.Windows.Forms.Panel
    ''' <summary>
    ''' Filled by LoadWizardImportSalesPersons at step 11. If the list is still empty after loading,
    ''' that step passes itself over.
    ''' </summary>
    Friend WithEvents lvwSalesPersons As System.Windows.Forms.ListView
    Friend WithEvents chkWizImportSalesPerson As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Made visible together with the step panel at each of steps 12 to 16.
    ''' </summary>
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    ''' <summary>
    ''' Made visible at steps 12 to 15, but only when a later history step is selected and
    ''' CheckMasterfilesImported returns True.
    ''' </summary>
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    ''' <summary>
    ''' Its caption changes to "Finish" when the open-items step (16) is shown.
    ''' </summary>
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' RefreshForm also calls PerformClick on this button to pass over steps that do not apply.
    ''' WinForms PerformClick raises Click only when the button can be selected, which means enabled
    ''' and visible, so its Enabled state at that moment decides whether the click happens.
    ''' </summary>
    Friend WithEvents btnNext As System.Windows.Forms.Button
    ''' <summary>
    ''' Like btnNext, RefreshForm clicks this button in code. When blnPrevious is True, this is how
    ''' an inapplicable step is passed over while moving backwards.
    ''' </summary>
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label

    ''' <summary>
    ''' Shows the screen for intWizardStep. Each applicable case hides every other step panel, docks
    ''' its own panel to Fill, sets Previous and Next, loads the data and makes the panel visible
    ''' last. When a step does not apply, the case clicks Previous if blnPrevious is True and Next
    ''' otherwise. Example: at step 3 with customers, vendors and both invoice checkboxes clear and
    ''' blnPrevious False, only btnNext.PerformClick runs and no panel visibility changes.
    ''' </summary>
    Private Sub RefreshForm(Optional ByVal blnPrevious As Boolean = False)
        ' Clears any message left by the previous screen before the new one is set up.
        lblStatus.Text = ""

        ' Each case lists every panel except its own, so a new panel must be added to the hide
        ' list of every case, or it can stay visible underneath another step.
        Select Case intWizardStep
            Case 0 'initial screen
                pnlWizSetupCon.Visible = False
                pnlWizMapGLAcc.Visible = False
                pnlWizMapTaxCodes.Visible = False
                pnlWizCreateAccountSets.Visible = False
                pnlWizMapCurrencyCodes.Visible = False
                pnlWizMapTerms.Visible = False
                pnlWizCreateProjects.Visible = False
                pnlWizImportCustomers.Visible = False
                pnlWizImportVendors.Visible = False
                pnlWizImportInventory.Visible = False
                pnlWizImportSalesPersons.Visible = False
                pnlWizImportMasterfiles.Visible = False
                pnlWizHistoryCustInv.Visible = False
                pnlWizHistoryVendInv.Visible = False
                pnlWizHistoryGLTran.Visible = False
                pnlWizOpenItems.Visible = False
                ' Step 0 is the first screen, so Previous is disabled here and the step list fills
                ' the form.
                pnlWizSteps.Dock = DockStyle.Fill
                btnPrevious.Enabled = False
                pnlWizSteps.Visible = True
                ' With bitEvo set, Label4 gets a new caption, eleven labels are hidden and the
                ' group box is shortened to 60 so that the remaining content fits.
                If bitEvo Then
                    Label4.Text = "01 - Data Imported Process"
                    Label34.Visible = False
                    Label43.Visible = False
                    Label17.Visible = False
                    Label45.Visible = False
                    Label19.Visible = False
                    Label39.Visible = False
                    Label21.Visible = False
                    Label18.Visible = False
                    Label33.Visible = False
                    Label46.Visible = False
                    Label31.Visible = False
                    GroupBox11.Height = 60
                End If
                ' Runs after the panel and labels are set up, so it sees the step-list screen in
                ' its final layout.
                CheckRequiredSteps()
            Case 1 'setup which company and where directory is
                pnlWizSteps.Visible = False
                pnlWizMapGLAcc.Visible = False
                pnlWizMapTaxCodes.Visible = False
                pnlWizCreateAccountSets.Visible = False
                pnlWizMapCurrencyCodes.Visible = False
                pnlWizMapTerms.Visible = False
                pnlWizCreateProjects.Visible = False
                pnlWizImportCustomers.Visible = False
                pnlWizImportVendors.Visible = False
                pnlWizImportInventory.Visible = False
                pnlWizImportSalesPersons.Visible = False
                pnlWizImportMasterfiles.Visible = False
                pnlWizHistoryCustInv.Visible = False
                pnlWizHistoryVendInv.Visible = False
                pnlWizHistoryGLTran.Visible = False
                pnlWizOpenItems.Visible = False
                pnlWizSetupCon.Dock = DockStyle.Fill
                ' chkWizGLAcc is ticked once SaveWizard has handled step 2. After that, Previous
                ' stays disabled here, which keeps the user from going back to the opening screen.
                If chkWizGLAcc.Checked Then
                    btnPrevious.Enabled = False
                Else
                    btnPrevious.Enabled = True
                End If

                ' A return value of 0 blocks Next and shows the warning label. Any other value
                ' enables Next and hides the label, so revisiting this step after a transfer has
                ' been loaded clears the warning.
                If LoadWizardDataTransfers() = 0 Then
                    btnNext.Enabled = False
                    lblTransferNotDone.Visible = True
                Else
                    btnNext.Enabled = True
                    lblTransferNotDone.Visible = False
                End If
                pnlWizSetupCon.Visible = True
            Case 2 'map gl accounts input grid
                ' The GL mapping screen appears only when chkGLAccounts is ticked. Previous
                ' follows chkWizGLAcc in the same way as step 1.
                If chkGLAccounts.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizMapGLAcc.Dock = DockStyle.Fill
                    If Not chkWizGLAcc.Checked Then
                        btnPrevious.Enabled = True
                    Else
                        btnPrevious.Enabled = False
                    End If

                    ' Next starts disabled on this screen, unlike step 1 where the load result
                    ' decides it.
                    btnNext.Enabled = False
                    LoadWizardMapGLAccounts()
                    pnlWizMapGLAcc.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    ' Even when GL accounts are not selected, the mapping is loaded before the
                    ' step is passed over going forward, although its panel is never shown.
                    LoadWizardMapGLAccounts()
                    btnNext.PerformClick()
                End If
            Case 3 'tax codes mapping
                ' Steps 3 and 4 share this condition: any of customers, vendors, customer invoices
                ' or vendor invoices. SaveWizard cases 3 and 4 test the same four checkboxes, so a
                ' change here must be made there too.
                If chkCustomers.Checked Or chkVendors.Checked Or chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizMapTaxCodes.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False
                    ' The GL accounts combo is built before the tax-code mapping is loaded. Step
                    ' 13 uses the same order before loading its control accounts.
                    BuildGLAccountsComboBox()
                    LoadWizardMapTaxCodes()
                    pnlWizMapTaxCodes.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 4 'terms mapping
                If chkCustomers.Checked Or chkVendors.Checked Or chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False

                    pnlWizMapTerms.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True

                    ' The account-sets list is built before the terms mapping is loaded, and Next
                    ' is disabled between the two calls.
                    BuildAccountSetsComboList()
                    btnNext.Enabled = False
                    LoadWizardMapTerms()
                    pnlWizMapTerms.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 5 'create new account sets if applicable
                ' Only inventory brings up the account-sets screen, which matches SaveWizard case
                ' 5.
                If chkInventory.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False

                    pnlWizCreateAccountSets.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True

                    ' This is BuildGLAccountsComboList, a different call from the
                    ' BuildGLAccountsComboBox used at steps 3 and 13.
                    BuildGLAccountsComboList()

                    btnNext.Enabled = False
                    LoadWizardAccountSets()
                    pnlWizCreateAccountSets.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 6 'map currency codes
                ' Any of six checkboxes brings up the currency step. Inventory or salespersons
                ' alone do not, and SaveWizard case 6 uses the same six.
                If chkGLAccounts.Checked Or chkCustomers.Checked Or chkVendors.Checked Or _
                                chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Or chkGLTransactions.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizMapCurrencyCodes.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False
                    LoadWizardMapCurrencyCodes()
                    ' C1FlexGrid counts fixed rows in Rows.Count, so a count of 1 leaves at most a
                    ' header row and nothing to map. Going forward, Next is enabled first because
                    ' it was disabled just above, and PerformClick on a disabled button raises no
                    ' Click. At this point every panel is hidden, since the panel's own Visible is
                    ' set only in the Else branch.
                    If flxMapCurrCodes.Rows.Count = 1 Then
                        If blnPrevious Then
                            btnPrevious.PerformClick()
                        Else
                            btnNext.Enabled = True
                            btnNext.PerformClick()
                        End If
                    Else
                        ' Only a grid with data rows makes the currency panel visible.
                        pnlWizMapCurrencyCodes.Visible = True
                    End If
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 7 'map projects codes
                ' Projects use a narrower condition than steps 3 and 4: vendors alone do not bring
                ' this step up. SaveWizard case 7 matches.
                If chkCustomers.Checked Or chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizCreateProjects.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False
                    LoadWizardProjects()
                    pnlWizCreateProjects.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 8 'import customers
                If chkCustomers.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizImportCustomers.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    ' Steps 8 and 9 both rebuild the tax-codes list before loading their import
                    ' grids.
                    BuildTaxCodesComboList()

                    btnNext.Enabled = False
                    LoadWizardImportCustomers()
                    pnlWizImportCustomers.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 9 'import vendors
                If chkVendors.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizImportVendors.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    BuildTaxCodesComboList()
                    btnNext.Enabled = False
                    LoadWizardImportVendors()
                    pnlWizImportVendors.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 10 'import inventory
                If chkInventory.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    ' Unlike steps 8 and 9, inventory builds no combo list before its loader runs.
                    pnlWizImportInventory.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False
                    LoadWizardImportInventory()
                    pnlWizImportInventory.Visible = True
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 11 'import salespersons
                If chkSalesPersons.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizImportSalesPersons.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    ' Next is enabled before the load, unlike the other steps. This lets the
                    ' PerformClick below raise Click when the list comes back empty.
                    btnNext.Enabled = True
                    LoadWizardImportSalesPersons()
                    ' An empty salespersons list is passed over in the current direction, even
                    ' though chkSalesPersons is ticked.
                    If lvwSalesPersons.Items.Count = 0 Then
                        If blnPrevious Then
                            btnPrevious.PerformClick()
                        Else
                            btnNext.PerformClick()
                        End If
                    Else
                        pnlWizImportSalesPersons.Visible = True
                    End If
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 12 'import masterfiles
                ' The masterfiles step calls no loader. It shows its panel and the progress panel
                ' with Next disabled.
                If chkMasterfiles.Checked Then

                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizImportMasterfiles.Dock = DockStyle.Fill
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False
                    pnlWizImportMasterfiles.Visible = True
                    pnlProgress.Visible = True

                    ' Skip is offered only when at least one later history step (13 to 16) is
                    ' selected and CheckMasterfilesImported returns True. Example: with only
                    ' chkOpenItems ticked besides masterfiles and a True result, btnSkip becomes
                    ' visible.
                    If chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Or chkGLTransactions.Checked Or chkOpenItems.Checked Then
                        If CheckMasterfilesImported() = True Then
                            btnSkip.Visible = True
                        End If
                    End If
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 13 'history gl transactions
                If chkGLTransactions.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizHistoryGLTran.Dock = DockStyle.Fill
                    ' Step 13 starts with the import button, Previous and Next all disabled.
                    btnImportGLTranHist.Enabled = False
                    btnPrevious.Enabled = False
                    btnNext.Enabled = False

                    BuildGLAccountsComboBox()
                    LoadWizardGLControlAccounts()
                    ' Under bitEvo the GL history range has three options, otherwise two.
                    ' SelectedIndex 0 therefore selects "All Years" under bitEvo and "Current Year
                    ' & Previous Year" otherwise.
                    If bitEvo Then
                        cboGL.Items.Add("All Years")
                        cboGL.Items.Add("Current Year & Previous Year")
                        cboGL.Items.Add("Current Year")
                    Else
                        cboGL.Items.Add("Current Year & Previous Year")
                        cboGL.Items.Add("Current Year")
                    End If

                    cboGL.SelectedIndex = 0

                    pnlWizHistoryGLTran.Visible = True
                    pnlProgress.Visible = True

                    ' Same Skip rule as step 12, narrowed to the steps that follow this one:
                    ' customer invoices, vendor invoices and open items.
                    If chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Or chkOpenItems.Checked Then
                        If CheckMasterfilesImported() = True Then
                            btnSkip.Visible = True
                        End If
                    End If
                ElseIf blnPrevious Then
                    btnPrevious.PerformClick()
                Else
                    btnNext.PerformClick()
                End If
            Case 14 'history customer invoices
                If chkCustomerInvoices.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizHistoryCustInv.Dock = DockStyle.Fill
                    ' Step 14 keeps Previous enabled, unlike steps 13, 15 and 16.
                    btnPrevious.Enabled = True
                    btnNext.Enabled = False

                    pnlWizHistoryCustInv.Visible = True
                    pnlProgress.Visible = True

                    ' Skip is offered here only if vendor invoices or open items are still to
                    ' come.
                    If chkVendorInvoices.Checked Or chkOpenItems.Checked Then
                        If CheckMasterfilesImported() = True Then
                            btnSkip.Visible = True
                        End If
                    End If
                Else
                    ' Steps 14 and 15 have no blnPrevious branch, so when their checkbox is clear,
                    ' Next is clicked whatever the direction.
                    btnNext.PerformClick()
                End If
            Case 15 'history vendor invoices
                If chkVendorInvoices.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    pnlWizOpenItems.Visible = False
                    pnlWizHistoryVendInv.Dock = DockStyle.Fill
                    ' Previous is disabled on the vendor-invoice history screen.
                    btnPrevious.Enabled = False
                    btnNext.Enabled = False

                    pnlWizHistoryVendInv.Visible = True
                    pnlProgress.Visible = True
                    ' Only open items remain after this step, so it alone decides whether Skip is
                    ' offered.
                    If chkOpenItems.Checked Then
                        If CheckMasterfilesImported() = True Then
                            btnSkip.Visible = True
                        End If
                    End If
                Else
                    btnNext.PerformClick()
                End If
            Case 16 'open items
                If chkOpenItems.Checked Then
                    pnlWizSteps.Visible = False
                    pnlWizSetupCon.Visible = False
                    pnlWizMapGLAcc.Visible = False
                    pnlWizMapTaxCodes.Visible = False
                    pnlWizCreateAccountSets.Visible = False
                    pnlWizMapTerms.Visible = False
                    pnlWizMapCurrencyCodes.Visible = False
                    pnlWizCreateProjects.Visible = False
                    pnlWizImportCustomers.Visible = False
                    pnlWizImportVendors.Visible = False
                    pnlWizImportInventory.Visible = False
                    pnlWizImportSalesPersons.Visible = False
                    pnlWizImportMasterfiles.Visible = False
                    pnlWizHistoryCustInv.Visible = False
                    pnlWizHistoryVendInv.Visible = False
                    pnlWizHistoryGLTran.Visible = False
                    ' Open items is the last case, so Previous is disabled and the cancel button
                    ' becomes the way out.
                    pnlWizOpenItems.Dock = DockStyle.Fill
                    btnPrevious.Enabled = False
                    btnNext.Enabled = False
                    pnlWizOpenItems.Visible = True
                    pnlProgress.Visible = True
                    ' The cancel button is relabelled because no later step exists after this one.
                    Cancel_Button.Text = "Finish"
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Branches on intWizardStep, so it must run before that field moves to another step. For steps
    ''' 2 to 11, each case saves only under the same checkbox condition RefreshForm uses to show the
    ''' step, and then ticks that step's chkWiz checkbox whether or not anything was saved. Other
    ''' step numbers match no case and nothing happens.
    ''' </summary>
    Private Sub SaveWizard(ByVal intScreen As Integer)
        Select Case intWizardStep
            Case 2 'save gl account mapping
                If chkGLAccounts.Checked Then
                    ' GL accounts are saved only if CheckWizardGLAccCompleted(True) returns True.
                    ' chkWizGLAcc is still ticked below either way, which disables Previous on
                    ' RefreshForm steps 1 and 2.
                    If CheckWizardGLAccCompleted(True) = True Then SaveWizardGLAccounts()
                End If
                chkWizGLAcc.Checked = True
            Case 3 'save tax codes mapping
                ' Same four-checkbox rule as RefreshForm step 3. With none ticked, only the
                ' done-marker is set.
                If chkCustomers.Checked Or chkVendors.Checked Or chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Then SaveWizardTaxCodes()
                chkWizTaxCodes.Checked = True
            Case 4 'save terms mapping
                ' Same rule as RefreshForm step 4, so the terms mapping is saved exactly when its
                ' screen could have been shown.
                If chkCustomers.Checked Or chkVendors.Checked Or chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Then SaveWizardTerms()
                chkWizTerms.Checked = True
            Case 5 'save new account sets if applicable
                ' Account sets are saved only when inventory is selected, which matches
                ' RefreshForm step 5.
                If chkInventory.Checked Then SaveWizardAccountSets()
                chkWizAccountSets.Checked = True
            Case 6 'save currency codes
                ' The six-checkbox rule from RefreshForm step 6. The save runs even when that step
                ' was passed over because the currency grid held a single row.
                If chkGLAccounts.Checked Or chkCustomers.Checked Or chkVendors.Checked Or _
                        chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Or chkGLTransactions.Checked Then
                    SaveWizardCurrencyCodes()
                End If
                chkWizCurrencyCodes.Checked = True
            Case 7 'save project codes
                ' Projects are saved under the three-checkbox rule of RefreshForm step 7, which
                ' leaves out vendors.
                If chkCustomers.Checked Or chkCustomerInvoices.Checked Or chkVendorInvoices.Checked Then SaveWizardProjects()
                chkWizProjects.Checked = True
            Case 8 'save customers
                If chkCustomers.Checked Then SaveWizardCustomers()
                chkWizImportCust.Checked = True
            Case 9 'save vendors
                ' Vendors are saved only when chkVendors is ticked. chkWizImportVend is ticked
                ' either way.
                If chkVendors.Checked Then SaveWizardVendors()
                chkWizImportVend.Checked = True
            Case 10 'save inventory
                If chkInventory.Checked Then
                    ' Inventory is saved only if CheckWizardImportInventoryCompleted(True) returns
                    ' True. chkWizImportInv is ticked either way.
                    If CheckWizardImportInventoryCompleted(True) = True Then SaveWizardInventory()
                End If
                chkWizImportInv.Checked = True
            Case 11 'save salespersons
                ' Salespersons are saved whenever chkSalesPersons is ticked, including when
                ' RefreshForm step 11 passed over an empty list.
                If chkSalesPersons.Checked Then SaveWizardSalesPersons()
                chkWizImportSalesPerson.Checked = True
        End Select
    End Sub

End Class
End Namespace
