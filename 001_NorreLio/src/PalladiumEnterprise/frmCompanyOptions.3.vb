' Declares part of the company options dialog's controls and handles its Load, OK and Cancel
' events. Load builds the data-access object, rewrites captions with the environment's configured
' names for customers, vendors, vouchers and record actions, and seeds combo defaults. It then
' syncs dependent controls and calls LoadTheForm, and only after that sets up spell checking and
' DPI-based font resizing. OK copies control values into the shared mSystemVariables and
' mSysVariables objects, but only after SaveSettings reports success. Cancel closes without
' touching them.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach event handlers to these controls.
    ''' </summary>
    Friend WithEvents btnPrjChkDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrjChkCancel As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtbinlocation As System.Windows.Forms.TextBox
    Friend WithEvents btnBinlocPicker As System.Windows.Forms.Button
    Friend WithEvents Label299 As System.Windows.Forms.Label
    Friend WithEvents chkPODRequired As System.Windows.Forms.CheckBox
    Friend WithEvents gbxEasyRoster As System.Windows.Forms.GroupBox
    Friend WithEvents ERConnection_Button As System.Windows.Forms.Button
    Friend WithEvents txtERDatabase As System.Windows.Forms.TextBox
    Friend WithEvents Label300 As System.Windows.Forms.Label
    Friend WithEvents chkERDatabaseUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents txtERPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label301 As System.Windows.Forms.Label
    Friend WithEvents txtERUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label302 As System.Windows.Forms.Label
    Friend WithEvents txtERServerName As System.Windows.Forms.TextBox
    Friend WithEvents Label303 As System.Windows.Forms.Label
    Friend WithEvents GroupBox111 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox112 As System.Windows.Forms.GroupBox
    Friend WithEvents optEmpDocLevel As System.Windows.Forms.RadioButton
    Friend WithEvents optEmpLineLevel As System.Windows.Forms.RadioButton
    Friend WithEvents chkIRApprovalEmpLimit As System.Windows.Forms.CheckBox
    Friend WithEvents chkIRApprovalDocLimit As System.Windows.Forms.CheckBox
    Friend WithEvents numIREmpLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents numIRDocLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkIRApprovals As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrackBudgetsonPurchaseRequisitions As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox90 As System.Windows.Forms.GroupBox

    Private Sub frmCompanyOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intScreenDPI As Integer

        ' Created first on each load from the connection string current at that moment, ahead of
        ' LoadTheForm.
        dal = New Global.Palladium.DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        'Modify forms based on Palladium environment
        gbARCustVAT.Text = String.Format("{0} VAT No Per Document", mSystemVariables.PL_NameCustomer)
        chkPOSAllowChequeSales.Text = "Allow " & mSystemVariables.PL_NameCheque

        gbxCreditControl.Text = "Default Credit Control for New " & mSystemVariables.PL_NameCustomer & "s"

        gbxPOS3.Text = mSystemVariables.PL_NameCustomer & " Processing"
        optPOSCustAcct.Text = mSystemVariables.PL_NameCustomer & "'s Account"
        lblCustAcct.Text = mSystemVariables.PL_NameCustomer & ":"

        optARDefSPCust.Text = mSystemVariables.PL_NameCustomer
        optARDefDeptCust.Text = mSystemVariables.PL_NameCustomer

        optAPDefDeptVend.Text = mSystemVariables.PL_NameVendors

        chkVendStockCodes.Text = "Display " & mSystemVariables.PL_NameVendors & " Item Code and Description on Purchase Documents"
        chkCustStockCodes.Text = "Display " & mSystemVariables.PL_NameCustomer & " Item Code and Description on Sales Documents"

        chkARAutoPrintInv.Text = "Auto Print Invoices on " & mSystemVariables.PL_NameRecord
        chkAPAutoPrintInv.Text = "Auto Print Invoices on " & mSystemVariables.PL_NameRecord
        chkWHAutoPrintInv.Text = "Auto Print GRV on " & mSystemVariables.PL_NameRecord
        chkDSAutoPrintInv.Text = "Auto Print Deposit Slip on " & mSystemVariables.PL_NameRecord

        chkAPClearDocs.Text = "Clear Document on " & mSystemVariables.PL_NameRecord
        chkARClearDocs.Text = "Clear Document on " & mSystemVariables.PL_NameRecord

        gbVendorCodeCon.Text = mSystemVariables.PL_NameVendors & " Account Number Coding Convention"
        gbCustomerCodeCon.Text = mSystemVariables.PL_NameCustomer & " Account Number Coding Convention"
        ' Swaps the "#Vend#" placeholder in the designer caption; if the placeholder is absent the
        ' text stays unchanged.
        optSSPVLC.Text = optSSPVLC.Text.Replace("#Vend#", mSystemVariables.PL_NameVendors)

        ' Setting SelectedIndex to 0 throws if a combo has no items, so each must already be
        ' populated.
        cboRecCodeConSeg1CharType.SelectedIndex = 0
        cboRecCodeConSeg2CharType.SelectedIndex = 0
        cboPayCodeConSeg1CharType.SelectedIndex = 0
        cboPayCodeConSeg2CharType.SelectedIndex = 0

        cboSSPMargMark.SelectedIndex = 0

        ' A new ToolTip is created per control and not kept in a field; the bounds in the text are
        ' only displayed, not enforced here.
        With New ToolTip
            .SetToolTip(nudReportTimeout, "Default: 90 | Minimum: 90 | Maximum: 600")
        End With

        With New ToolTip
            .SetToolTip(nudReportTimeoutVPN, "Default: 120 | Minimum: 120 | Maximum: 600")
        End With

        tpgAirtime.Text = mSystemVariables.PL_NameVoucher
        ' Same placeholder approach as the vendor caption, using "#Air#" and the voucher name.
        chkAirtimeDisable.Text = chkAirtimeDisable.Text.Replace("#Air#", mSystemVariables.PL_NameVoucher)
        chkVoucherAllowCrediting.Text = chkVoucherAllowCrediting.Text.Replace("#Air#", mSystemVariables.PL_NameVoucher)
        Label135.Text = Label135.Text.Replace("#Air#", mSystemVariables.PL_NameVoucher)

        ' The handlers are called directly with a Nothing sender so dependent controls match the
        ' checkboxes' designer state before loading. Each handler must therefore work without
        ' relying on sender.
        chkAirtimeDisable_CheckedChanged(Nothing, EventArgs.Empty)
        chkDisablePOS_CheckedChanged(Nothing, EventArgs.Empty)
        chkDisableSMS_CheckedChanged(Nothing, EventArgs.Empty)

        ' Runs before LoadTheForm and clears the project delivery-advice box whenever delivery
        ' advice from sales orders is off.
        If mSystemVariables.PL_DAFromSO = False Then
            chkProjectDelAdvice.Checked = False
        End If

        optAPVendorInvoiceAccrual.Text = String.Format("Use {0} Invoice Cost (Full GRV Conversion only)", mSystemVariables.PL_NameVendors)

        flxBagSizes.Enabled = False

        ' Runs after captions and default selections are set and before spell checking and font
        ' resizing.
        Call LoadTheForm()

        'Enable Spell check for all text boxes with autotext
        Try 'Might error if no dictionaries are saved
            ' With the empty Catch, a failure part-way leaves spell checking active on only the
            ' boxes reached before the error, and loading carries on.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> 1 Then ' Not SAEnum.PL_SpellCheckMode.None
                C1SpellChecker1.SetActiveSpellChecking(txtAutoInvoices, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoPI, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoPO, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoQuotes, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoRQ, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoSMSInv, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoSMSQuote, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoSMSSO, True)
                C1SpellChecker1.SetActiveSpellChecking(txtAutoSO, True)

                ' The main dictionary comes from the application folder; the user dictionary is
                ' CustomDict.dct under the local application data folder.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        End Try

        ' Font resizing.
        ' get your screen resolution in DPI
        Using grfx As Graphics = Me.CreateGraphics()
            ' Only the horizontal DPI drives the resize decision below.
            intScreenDPI = CInt(grfx.DpiX)
            Dim ver = CInt(grfx.DpiY)
        End Using

        ' Both bounds are exclusive. For example, 120 DPI triggers the resize, while 96 and 144 do
        ' not. The list passed in is empty.
        If ((intScreenDPI > 100) And (intScreenDPI < 125)) Then
            Dim ChngFnt As List(Of String) = New List(Of String)
            Dim resize As New FontResize
            FontResize.ChangeFontSize(Me, ChngFnt)
        End If


    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' If SaveSettings returns False the dialog stays open and none of the in-memory values
        ' below change.
        If SaveSettings() Then
            mSysVariables.PL_JournalConsolidation = cboGLConsolidation.SelectedIndex
            ' Stores the inverse of the checkbox: an unchecked box sets the Disabled flag to True.
            mSystemVariables.PL_SMSDisabled = (chkDisableSMS.Checked = False)
            mSystemVariables.PL_POSDisabled = (chkDisablePOS.Checked = False)
            mSystemVariables.PL_POSAIBC = chkPOSAIBC.Checked
            mSystemVariables.PL_PosPricelist = cboPosPricelist.Text
            mSystemVariables.PL_UsePosPricelist = chkUsePosPricelist.Checked


            mSystemVariables.PL_InvSortDescription = optInvSortDesc.Checked

            ' The combo index is stored directly, so the combo's item order must match the numeric
            ' modes; 1 is the value load treats as no spell checking.
            mSysVariables.PL_CurrentSpellCheckDictionary = cboSpellMode.SelectedIndex
            mSystemVariables.PL_AutoApplyCreditNotes = chkAutoApplyCreditNotes.Checked
            mSystemVariables.PL_CreditRequestActive = chkCreditRequest.Checked

            mSystemVariables.PL_ItemNumConvention = chkItemNumConv.Checked
            mSystemVariables.PL_CompoundedInterest = optARCompoundedInt.Checked

            ' Credit Notes do not affect the invoice balance
            If optARCreateCNIcon.Checked = True Then
                ' Maps the option buttons to 1 for the icon option, 2 for both, and 0 when neither
                ' is checked.
                mSystemVariables.PL_ARCreateReturn = 1
            ElseIf optARCreateCNBoth.Checked = True Then
                mSystemVariables.PL_ARCreateReturn = 2
            Else
                mSystemVariables.PL_ARCreateReturn = 0
            End If

            ' Returns do not affect the purchase invoice balance
            If optAPCreateRTIcon.Checked = True Then
                ' Uses the same 1, 2, 0 mapping as the receivables setting above.
                mSystemVariables.PL_APCreateReturn = 1
            ElseIf optAPCreateRTBoth.Checked = True Then
                mSystemVariables.PL_APCreateReturn = 2
            Else
                mSystemVariables.PL_APCreateReturn = 0
            End If

            ' Only the spinner matching the current VPN mode is copied; the other spinner's value
            ' is ignored. Convert.ToInt32 rounds a decimal to the nearest integer, with halves
            ' going to even.
            If mSysVariables.PL_VPNModeOn = True Then
                mSystemVariables.PL_ReportTimeout = Convert.ToInt32(nudReportTimeoutVPN.Value)
            Else
                mSystemVariables.PL_ReportTimeout = Convert.ToInt32(nudReportTimeout.Value)
            End If

            mSystemVariables.PL_StateProvMandatory = chkStateProvMandatory.Checked
            mSystemVariables.PL_PostalMandatory = chkPostalMandatory.Checked
            mSystemVariables.PL_BusinessNoMandatory = chkBusinessNoMandatory.Checked

            mSystemVariables.PL_DAFromSO = chkARDelAdvSO.Checked
            mSystemVariables.PL_NonIntegratedStock = optPeriodic.Checked
            mSystemVariables.PL_ManStandardCost = optManCloseJobSC.Checked

            ' With no country selected, the previous telephone code stays in place.
            If Not IsNothing(cboCountry.SelectedItem) Then
                mSystemVariables.PL_SMSTelCode = cboCountry.SelectedItem
            End If

            ' The first = assigns and the second compares, so this also stores the inverse of the
            ' checkbox.
            mSystemVariables.PL_VoucherIntegrationDisabled = chkAirtimeDisable.Checked = False

            mSystemVariables.PL_BinAllow = chkBinLocations.Checked


            ' Setting DialogResult gives ShowDialog callers OK only on the success path.
            DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel saves nothing, leaves the in-memory variables unchanged and clears
        ' blnLaunchLinkAcc.
        blnLaunchLinkAcc = False
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
End Namespace
