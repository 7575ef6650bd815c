' Fills the company options form from its settings tables and supplies the small helpers that do
' the filling. LoadTheForm opens the shared connection cn and fills the look-up combos first. It
' then reads one row from each single-row option table through ReadRow and passes each value to a
' setter (SetNud, SetOpt, SetIndex, SetFirstChar, AirtimeText) that copes with NULL and
' out-of-range numbers, before filling the list views and grids with their own readers. Every
' query runs on cn, and each reader is closed by its Using block before the next command starts.
' CountRows and the Fetch helpers open and close cn themselves, and the two CheckedChanged
' handlers enable or disable a whole tab page from one check box.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the tables SaveSettings writes (tblCoOpts, tblSMSControl, tblLastIDs,
    ''' tblOptFields, tblPOSOpts, tblCoOptsN, the denominations, line fields, account class labels
    ''' and bag sizes), each control from the column its save writes, so that saving again keeps
    ''' what is stored. The counters show the next number, one above the stored last number.
    ''' </summary>
    Private Sub LoadTheForm()
        ' Raised before any control is touched, so code reacting to control changes can tell the
        ' fill from a user's edit; the Finally block lowers it again even when a read throws.
        blnLoadingForm = True
        Try
            ' Opened only when not already open, but the Finally block closes it in every case, so
            ' a caller that had cn open finds it closed after the load.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The combos are filled before any option row is read, because the country code from
            ' tblSMSControl is chosen further down with SelectedItem, which can only pick an item
            ' already in the list. NULL codes are filtered out because FillCombo converts each
            ' value with CStr, which throws on DBNull.
            FillCombo(cboCountry, "SELECT DISTINCT strTelCode FROM tblCountries WHERE strTelCode IS NOT NULL ORDER BY strTelCode")
            ' Both price-list combos get the same distinct names; the stored price lists are put
            ' in later through Text rather than SelectedItem.
            FillCombo(cboPosPricelist, "SELECT DISTINCT strPricelist FROM tblPricelists ORDER BY strPricelist")
            FillCombo(cboPricelist, "SELECT DISTINCT strPricelist FROM tblPricelists ORDER BY strPricelist")

            ' Reused for each table; Nothing means the table had no row, and that table's controls
            ' then keep whatever values they already had.
            Dim o As Dictionary(Of String, Object)

            ' Column names are looked up without regard to case. A name the row lacks throws
            ' KeyNotFoundException, which ends the whole load in the Catch below and leaves every
            ' later control, table and grid unfilled.
            o = ReadRow("SELECT * FROM tblCoOpts")
            If o IsNot Nothing Then
                ' The row values are Object and are converted on assignment: a NULL bit column
                ' arrives as Nothing and reads as unchecked, since CBool(Nothing) is False.
                chkEmailReadReceipt.Checked = o("bitReadReceipt")
                chkEmailHighPriority.Checked = o("bitHighPriority")
                optNoPreview.Checked = o("bitSendDirect")
                ' The ageing periods go through SetNud, so a NULL leaves the box at its current
                ' value and a number outside the box's range is shown clamped.
                SetNud(nudR1, o("intRecPeriod1"))
                SetNud(nudR2, o("intRecPeriod2"))
                SetNud(nudR3, o("intRecPeriod3"))
                SetNud(nudP1, o("intPayPeriod1"))
                SetNud(nudP2, o("intPayPeriod2"))
                SetNud(nudP3, o("intPayPeriod3"))
                ' A NULL text column assigns Nothing, which a TextBox shows as an empty string.
                txtAutoInvoices.Text = o("strAutoINV")
                txtAutoSO.Text = o("strAutoSO")
                txtAutoQuotes.Text = o("strAutoQU")
                txtAutoPI.Text = o("strAutoPI")
                txtAutoPO.Text = o("strAutoPO")
                SetNud(nudPayReq, o("intReqPay"))
                SetNud(nudRecReq, o("intReqRec"))
                chkAllowTransInFuture.Checked = o("bitTransFuture")
                chkAllowSessionInFuture.Checked = o("bitSessionFuture")
                chkAutoSMSSendReceive.Checked = o("bitSMSAuto")
                chkAutoSMSQuote.Checked = o("butAutoSMSQu")
                txtAutoSMSQuote.Text = o("strAutoSMSQu")
                chkAutoSMSSO.Checked = o("bitAutoSMSSO")
                txtAutoSMSSO.Text = o("strAutoSMSSO")
                chkAutoSMSInv.Checked = o("bitAutoSMSInv")
                txtAutoSMSInv.Text = o("strAutoSMSInv")
                chkInvReceipts.Checked = o("bitInvRec")
                chkInvPayments.Checked = o("bitInvPay")
                ' Three options share intCashStatus. Each SetOpt compares the same stored number
                ' with its own enum value, so the matching option is checked and the others
                ' cleared; a NULL counts as 0.
                SetOpt(optCBBoth, o("intCashStatus"), mSystemVariables.PL_CashBookStatus.EnableBoth)
                SetOpt(optCBOnly, o("intCashStatus"), mSystemVariables.PL_CashBookStatus.CashBookOnly)
                SetOpt(optCBDisabled, o("intCashStatus"), mSystemVariables.PL_CashBookStatus.CashBookDisabled)
                chkNegInventory.Checked = o("bitNegInv")
                ' Reference checking and blank-reference handling are two three-way groups on
                ' intRefChk and intRefReq; the payables pair further down reads intAPRefChk and
                ' intAPRefReq against the same enum values.
                SetOpt(optRefCkDisabled, o("intRefChk"), mEnums.PL_RefCheck.RefCkDisabled)
                SetOpt(optRefCkWarning, o("intRefChk"), mEnums.PL_RefCheck.RefCkWarning)
                SetOpt(optRefCkError, o("intRefChk"), mEnums.PL_RefCheck.RefCkError)
                SetOpt(optRefBlankAllow, o("intRefReq"), mEnums.PL_RefReq.RefReqAllow)
                SetOpt(optRefBlankWarning, o("intRefReq"), mEnums.PL_RefReq.RefReqWarning)
                SetOpt(optRefBlankError, o("intRefReq"), mEnums.PL_RefReq.RefReqError)
                optInvSortDesc.Checked = o("bitSortInvDesc")
                txtAutoRQ.Text = o("strAutoRQ")
                chkUseCredControl.Checked = o("bitUseCredit")
                SetNud(nudCreditLimit, o("decCreditAmt"))
                optSendMailOutlook.Checked = o("bitSendOutlook")
                txtEmailFrom.Text = o("strEmailFrom")
                txtEmailSMTPServer.Text = o("strSMTP")
                chkAuthenticate.Checked = o("bitSMTPAuth")
                txtEmailUser.Text = o("strSMTPUser")
                txtEmailPwd.Text = o("strSMTPPwd")
                chkCenterJournal.Checked = o("bitPCJournal")
                chkCenterInvAdj.Checked = o("bitPCInvAdj")
                chkCenterSales.Checked = o("bitPCSales")
                chkCenterPurchases.Checked = o("bitPCPurch")
                chkJEAllowLinked.Checked = o("bitJELinked")
                chkInvBlockSession.Checked = o("bitInvSessOnly")
                SetNud(nudAPR, o("decRecIntRate"))
                optQSMarkup.Checked = o("bitQSUseMarkup")
                SetNud(nudQSPct, o("decQSPct"))
                ' SetIndex treats the stored number as a position in the combo's item list.
                ' Inserting or reordering items in cboGLConsolidation or cboSpellMode shifts which
                ' item a stored number selects.
                SetIndex(cboGLConsolidation, o("intGLMode"))
                SetIndex(cboSpellMode, o("intSpellMode"))
                ' Normal and quick processing are four options over the one column intProcessDocs,
                ' so one stored number decides all four. The group below reads intProcessDocsP the
                ' same way.
                SetOpt(optNormalProcessingYes, o("intProcessDocs"), mEnums.PL_Processing.Yes)
                SetOpt(optNormalProcessingNo, o("intProcessDocs"), mEnums.PL_Processing.No)
                SetOpt(optQuickProcessingYes, o("intProcessDocs"), mEnums.PL_Processing.Quick_Yes)
                SetOpt(optQuickProcessingNo, o("intProcessDocs"), mEnums.PL_Processing.Quick_No)
                chkCreditRequest.Checked = o("bitCreditRequestActive")
                SetOpt(optNormalProcessingYesP, o("intProcessDocsP"), mEnums.PL_Processing.Yes)
                SetOpt(optNormalProcessingNoP, o("intProcessDocsP"), mEnums.PL_Processing.No)
                SetOpt(optQuickProcessingYesP, o("intProcessDocsP"), mEnums.PL_Processing.Quick_Yes)
                SetOpt(optQuickProcessingNoP, o("intProcessDocsP"), mEnums.PL_Processing.Quick_No)
                chkAutoApplyCreditNotes.Checked = o("bitAutoApplyCreditNotes")
                SetOpt(optCNBlankAllow, o("intCNReasonReq"), mEnums.PL_CreditNoteReasonReq.Allow)
                SetOpt(optCNBlankWarning, o("intCNReasonReq"), mEnums.PL_CreditNoteReasonReq.Warning)
                SetOpt(optCNBlankError, o("intCNReasonReq"), mEnums.PL_CreditNoteReasonReq.Xerror)
                SetOpt(optSPBlankAllow, o("intSalesPersonReq"), mEnums.PL_SalesPersonReq.SalesPersonAllow)
                SetOpt(optSPBlankWarning, o("intSalesPersonReq"), mEnums.PL_SalesPersonReq.SalesPersonWarning)
                SetOpt(optSPBlankError, o("intSalesPersonReq"), mEnums.PL_SalesPersonReq.SalesPersonError)
                chkVendStockCodes.Checked = o("bitVendStockCodes")
                chkItemNumConv.Checked = o("bitItemNumConvActive")
                SetOpt(optAPDeptBlankAllow, o("intPDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqAllow)
                SetOpt(optAPDeptBlankWarning, o("intPDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqWarning)
                SetOpt(optAPDeptBlankError, o("intPDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqError)
                SetOpt(optARDeptBlankAllow, o("intRDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqAllow)
                SetOpt(optARDeptBlankWarning, o("intRDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqWarning)
                SetOpt(optARDeptBlankError, o("intRDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqError)
                chkInvokeSplitPayment.Checked = o("bitARSplitPmtOnCOD")
                SetOpt(optAPPartDelAllow, o("intAPPartDeliveries"), mEnums.PL_APPartDeliveriesReq.Allow)
                SetOpt(optAPPartDelWarning, o("intAPPartDeliveries"), mEnums.PL_APPartDeliveriesReq.Warning)
                SetOpt(optAPPartDelError, o("intAPPartDeliveries"), mEnums.PL_APPartDeliveriesReq.Xerror)
                SetOpt(optAPOverRecAllow, o("intAPOverReceiving"), mEnums.PL_APOverReceivingReq.Allow)
                SetOpt(optAPOverRecWarning, o("intAPOverReceiving"), mEnums.PL_APOverReceivingReq.Warning)
                SetOpt(optAPOverRecError, o("intAPOverReceiving"), mEnums.PL_APOverReceivingReq.Xerror)
                chkBlockOrigInvReprint.Checked = o("bitBlockOrigInvReprint")
                optWHBRDefZero.Checked = o("bitGRVBlindReceive")
                SetOpt(optAPRefCkDisabled, o("intAPRefChk"), mEnums.PL_RefCheck.RefCkDisabled)
                SetOpt(optAPRefCkWarning, o("intAPRefChk"), mEnums.PL_RefCheck.RefCkWarning)
                SetOpt(optAPRefCkError, o("intAPRefChk"), mEnums.PL_RefCheck.RefCkError)
                SetOpt(optAPRefBlankAllow, o("intAPRefReq"), mEnums.PL_RefReq.RefReqAllow)
                SetOpt(optAPRefBlankWarning, o("intAPRefReq"), mEnums.PL_RefReq.RefReqWarning)
                SetOpt(optAPRefBlankError, o("intAPRefReq"), mEnums.PL_RefReq.RefReqError)
                chkARAutoPrintInv.Checked = o("bitARAutoPrintInv")
                ' Three authorisation groups, over intAPAuthReq, intARAuthReq and intPOSAuthReq,
                ' use the same PL_AuthorizationReq values; the intManAuthReq group further down
                ' does too.
                SetOpt(optAPAuthRCBlankAllow, o("intAPAuthReq"), mEnums.PL_AuthorizationReq.Allow)
                SetOpt(optAPAuthRCBlankWarning, o("intAPAuthReq"), mEnums.PL_AuthorizationReq.Warning)
                SetOpt(optAPAuthRCBlankError, o("intAPAuthReq"), mEnums.PL_AuthorizationReq.Xerror)
                SetOpt(optARAuthRCBlankAllow, o("intARAuthReq"), mEnums.PL_AuthorizationReq.Allow)
                SetOpt(optARAuthRCBlankWarning, o("intARAuthReq"), mEnums.PL_AuthorizationReq.Warning)
                SetOpt(optARAuthRCBlankError, o("intARAuthReq"), mEnums.PL_AuthorizationReq.Xerror)
                SetOpt(optPOSAuthRCBlankAllow, o("intPOSAuthReq"), mEnums.PL_AuthorizationReq.Allow)
                SetOpt(optPOSAuthRCBlankWarning, o("intPOSAuthReq"), mEnums.PL_AuthorizationReq.Warning)
                SetOpt(optPOSAuthRCBlankError, o("intPOSAuthReq"), mEnums.PL_AuthorizationReq.Xerror)
                chkDSValidateDailySales.Checked = o("bitDSValidateDailySales")
                chkARClearDocs.Checked = o("bitARClearDocs")
                chkAPClearDocs.Checked = o("bitAPClearDocs")
                chkAPAutoPrintInv.Checked = o("bitAPAutoPrintInv")
                chkWHAutoPrintInv.Checked = o("bitWHAutoPrintInv")
                chkDSAutoPrintInv.Checked = o("bitDSAutoPrintInv")
                optStockActual.Checked = o("bitStockTakeMethod")
                SetOpt(optARCreateCNInv, o("intARCreateReturn"), mEntEnums.PL_CreateReturn.Invoice)
                SetOpt(optARCreateCNIcon, o("intARCreateReturn"), mEntEnums.PL_CreateReturn.Screen_Icon)
                SetOpt(optARCreateCNBoth, o("intARCreateReturn"), mEntEnums.PL_CreateReturn.Both)
                SetOpt(optAPCreateRTInv, o("intAPCreateReturn"), mEntEnums.PL_CreateReturn.Invoice)
                SetOpt(optAPCreateRTIcon, o("intAPCreateReturn"), mEntEnums.PL_CreateReturn.Screen_Icon)
                SetOpt(optAPCreateRTBoth, o("intAPCreateReturn"), mEntEnums.PL_CreateReturn.Both)
                chkARAllowProcessTotal.Checked = o("bitARAllowProcessTotal")
                chkAPAllowProcessTotal.Checked = o("bitAPAllowProcessTotal")
                chkCenterRecPayJnl.Checked = o("bitPCRecPayJnl")
                chkProjectSales.Checked = o("bitProjSales")
                chkProjectFHQuotes.Checked = o("bitProjFHQuotes")
                chkProjectPurchases.Checked = o("bitProjPurch")
                chkProjectGRV.Checked = o("bitProjGRV")
                chkProjAllowPosts.Checked = o("bitProjAllowPostInactive")
                SetIndex(cboDefUpdateBank, o("intDefUpdateBank"))
                chkProjectRecPayJnl.Checked = o("bitProjRecPayJnl")
                optAPPmtRequiresApprovalY.Checked = o("bitAPPmtRequiresApprovals")
                SetOpt(optAROverdueInvoicesAllow, o("intBlockOnOverdueINV"), mEnums.PL_ARCreditBlockOnOverdueINV.Allow)
                SetOpt(optAROverdueInvoicesWarn, o("intBlockOnOverdueINV"), mEnums.PL_ARCreditBlockOnOverdueINV.Warning)
                SetOpt(optAROverdueInvoicesBlock, o("intBlockOnOverdueINV"), mEnums.PL_ARCreditBlockOnOverdueINV.XError)
                chkFHQRequireApproval.Checked = o("bitFHQRequireApproval")
                ' The segment counts and character types below are loaded whichever code
                ' convention is stored, so switching the convention on the form keeps them.
                SetOpt(optRecCodeConFreeFormat, o("intRecCodeConvention"), mEntEnums.PL_AccountNumberCodeCon.FreeForm)
                SetOpt(optRecCodeConManual, o("intRecCodeConvention"), mEntEnums.PL_AccountNumberCodeCon.Manual)
                SetOpt(optRecCodeConSystemGenerated, o("intRecCodeConvention"), mEntEnums.PL_AccountNumberCodeCon.SystemGenerated)
                SetNud(nudRecCodeConSeg1CharCount, o("intRecCodeConSeg1CharCount"))
                SetFirstChar(cboRecCodeConSeg1CharType, o("strRecCodeConSeg1CharType"))
                SetNud(nudRecCodeConSeg2CharCount, o("intRecCodeConSeg2CharCount"))
                SetFirstChar(cboRecCodeConSeg2CharType, o("strRecCodeConSeg2CharType"))
                SetOpt(optPayCodeConFreeFormat, o("intPayCodeConvention"), mEntEnums.PL_AccountNumberCodeCon.FreeForm)
                SetOpt(optPayCodeConManual, o("intPayCodeConvention"), mEntEnums.PL_AccountNumberCodeCon.Manual)
                SetOpt(optPayCodeConSystemGenerated, o("intPayCodeConvention"), mEntEnums.PL_AccountNumberCodeCon.SystemGenerated)
                SetNud(nudPayCodeConSeg1CharCount, o("intPayCodeConSeg1CharCount"))
                SetFirstChar(cboPayCodeConSeg1CharType, o("strPayCodeConSeg1CharType"))
                SetNud(nudPayCodeConSeg2CharCount, o("intPayCodeConSeg2CharCount"))
                SetFirstChar(cboPayCodeConSeg2CharType, o("strPayCodeConSeg2CharType"))
                cboPricelist.Text = o("strFHQPricelist")
                chkWithholdingAR.Checked = o("bitWithholdingTaxAR")
                chkWithholdingAP.Checked = o("bitWithholdingTaxAP")
                ' These list items are addressed by position. In lvwImagesOnDocuments index 0
                ' takes bitInvImgOnSI, 1 bitInvImgOnSO, 2 bitInvImgOnCR (set a few lines down), 3
                ' bitInvImgOnSQ and 4 bitInvImgOnSFHQ, and lvwExtDescOnSalesDocs uses the same
                ' order. The designer's item order must stay as it is; a list with fewer items
                ' throws and ends the load.
                lvwImagesOnDocuments.Items(0).Checked = o("bitInvImgOnSI")
                lvwImagesOnDocuments.Items(1).Checked = o("bitInvImgOnSO")
                lvwImagesOnDocuments.Items(3).Checked = o("bitInvImgOnSQ")
                lvwImagesOnDocuments.Items(4).Checked = o("bitInvImgOnSFHQ")
                chkAdjustWHTransferCost.Checked = o("bitInvAdjustWHTransferCost")
                chkProjectJournal.Checked = o("bitProjJournal")
                lvwImagesOnDocuments.Items(2).Checked = o("bitInvImgOnCR")
                SetNud(nudReportTimeout, o("intReportTimeout"))
                SetNud(nudReportTimeoutVPN, o("intReportTimeoutVPN"))
                chkAutoInvokeGRV.Checked = o("bitAutoInvokeGRV")
                chkCenterAllocPerc.Checked = o("bitPCAllocPerc")
                chkARIncludeOpenOrdersInCL.Checked = o("bitARIncludeOpenOrdersInCreditLimit")
                optSPLineLevel.Checked = o("bitARSalesPersonLevel")
                ' The purchase lists are also addressed by position: 0 PI, 1 PO, 2 PQ here, and 3
                ' BRQ further down, in both lvwImagesOnPurchaseDocuments and
                ' lvwExtDescOnPurchaseDocs.
                lvwImagesOnPurchaseDocuments.Items(0).Checked = o("bitInvImgOnPI")
                lvwImagesOnPurchaseDocuments.Items(1).Checked = o("bitInvImgOnPO")
                lvwImagesOnPurchaseDocuments.Items(2).Checked = o("bitInvImgOnPQ")
                ' Checked means airtime is on, so the box shows the negation of the stored disable
                ' flag.
                chkAirtimeDisable.Checked = Not o("bitDisableAirtime")
                SetIndex(cboAirProviders, o("intAirProvider"))
                txtAirURL.Text = o("strAirURL")
                txtAirAccNo.Text = o("strAirAccNo")
                txtAirUsername.Text = o("strAirUsername")
                chkLotOverUnder.Checked = o("bitInvLotsOverUnder")
                chkEmailSMTPEnableSSL.Checked = o("bitSMTPRequireSSL")
                SetNud(nudEmailSMTPPort, o("intSMTPPort"))
                lvwExtDescOnSalesDocs.Items(0).Checked = o("bitInvExtDescOnSI")
                lvwExtDescOnSalesDocs.Items(1).Checked = o("bitInvExtDescOnSO")
                lvwExtDescOnSalesDocs.Items(2).Checked = o("bitInvExtDescOnCR")
                lvwExtDescOnSalesDocs.Items(3).Checked = o("bitInvExtDescOnSQ")
                lvwExtDescOnSalesDocs.Items(4).Checked = o("bitInvExtDescOnSFHQ")
                lvwExtDescOnPurchaseDocs.Items(0).Checked = o("bitInvExtDescOnPI")
                lvwExtDescOnPurchaseDocs.Items(1).Checked = o("bitInvExtDescOnPO")
                lvwExtDescOnPurchaseDocs.Items(2).Checked = o("bitInvExtDescOnPQ")
                optARDefSPUser.Checked = o("bitARDefSP")
                optARDefDeptUser.Checked = o("bitARDefDept")
                optAPDefDeptUser.Checked = o("bitAPDefDept")
                chkVoucherAllowCrediting.Checked = o("bitAirAllowDocumentCrediting")
                chkCenterPOS.Checked = o("bitCentersPOS")
                chkPOSCenters.Checked = o("bitPOSEnableCenters")
                chkPOSUDF.Checked = o("bitPOSEnableUDF")
                chkPOSUpsell.Checked = o("bitPOSEnableUpsell")
                optARCompoundedInt.Checked = o("bitARCompoundedInt")
                ' Two independent groups: intGPCalcInvLevel picks location or company level, and
                ' intGPCalcLPP picks one of four cost bases.
                SetOpt(optGPLocation, o("intGPCalcInvLevel"), mEntEnums.PL_GPCalcInvLevel.Location)
                SetOpt(optGPCompany, o("intGPCalcInvLevel"), mEntEnums.PL_GPCalcInvLevel.Company)
                SetOpt(optGPStanCost, o("intGPCalcLPP"), mEntEnums.PL_GPCalcLPP.StandardCost)
                SetOpt(optGPLPP, o("intGPCalcLPP"), mEntEnums.PL_GPCalcLPP.LastReceivedPrice)
                SetOpt(optGPHighest, o("intGPCalcLPP"), mEntEnums.PL_GPCalcLPP.Highest)
                SetOpt(optGPMoveAvgCost, o("intGPCalcLPP"), mEntEnums.PL_GPCalcLPP.MovingAverageCost)
                SetOpt(optAROverCreditAllow, o("intOverCreditLimit"), mEnums.PL_AROverCreditLimit.Allow)
                SetOpt(optAROverCreditWarn, o("intOverCreditLimit"), mEnums.PL_AROverCreditLimit.Warning)
                SetOpt(optAROverCreditBlock, o("intOverCreditLimit"), mEnums.PL_AROverCreditLimit.Block)
                SetOpt(optAROverdueOrdersAllow, o("intBlockOnOverdueORD"), mEnums.PL_ARCreditBlockOnOverdueORD.Allow)
                SetOpt(optAROverdueOrdersWarn, o("intBlockOnOverdueORD"), mEnums.PL_ARCreditBlockOnOverdueORD.Warning)
                SetOpt(optAROverdueOrdersBlock, o("intBlockOnOverdueORD"), mEnums.PL_ARCreditBlockOnOverdueORD.Block)
                chkAROverueOrdersConvertSQ.Checked = o("bitBlockOnOverdueORDConvert")
                chkAROverCreditConvertSQ.Checked = o("bitOverCreditLimitConvert")
                SetNud(nudCreditBlockSI, o("decCreditBlockSILimit"))
                SetNud(nudCreditBlockSO, o("decCreditBlockSOLimit"))
                chkWHAutoAssignPT.Checked = o("bitWHAutoAssignPT")
                chkAPToMDaP.Checked = o("bitAPToMDaP")
                chkWHAutoIssuePT.Checked = o("bitWHAutoIssuePT")
                chkWHAutoPrintPT.Checked = o("bitWHAutoPrintPT")
                chkProjectDelAdvice.Checked = o("bitProjDelAdvice")
                chkARDelAdvSO.Checked = o("bitARDelAdvSO")
                chkAutoInvokeDA.Checked = o("bitAutoInvokeDA")
                chkARShowPricesDAProcess.Checked = o("bitARShowPricesDAProcess")
                chkARShowPricesDAPrint.Checked = o("bitARShowPricesDAPrint")
                chkARRequestVAT.Checked = o("blnARRequestVAT")
                SetNud(nudARMinValueForVAT, o("decARMinValueForVAT"))
                optNegInvLastRecCost.Checked = o("bitNegInvMovingAvg")
                chkAddSignature.Checked = o("bitAddSignature")
                optPeriodic.Checked = o("bitNonIntegrated")
                chkInvIntChanged.Checked = o("bitNonIntegratedChanged")
                SetOpt(rdbDepreicationMonthly, o("intDepreciationCalculationMethod"), mEnums.PL_DepreciationCalculationMethod.Monthly)
                SetOpt(rdbDepreicationDaily, o("intDepreciationCalculationMethod"), mEnums.PL_DepreciationCalculationMethod.Daily)
                ' SelectedItem finds the item with Equals, so the stored value selects an item
                ' only if the list holds an equal value of the same type; a string item "2" does
                ' not equal an integer 2.
                cboDecimalQuantity.SelectedItem = o("intDecimalQuantity")
                chkMFActivateScale.Checked = o("bitManScaleRead")
                txtMFImportFolder.Text = o("strManScaleFolder")
                chkMFOverUnder.Checked = o("bitManOverUnder")
                SetOpt(optManAuthRCBlankAllow, o("intManAuthReq"), mEnums.PL_AuthorizationReq.Allow)
                SetOpt(optManAuthRCBlankWarning, o("intManAuthReq"), mEnums.PL_AuthorizationReq.Warning)
                SetOpt(optManAuthRCBlankError, o("intManAuthReq"), mEnums.PL_AuthorizationReq.Xerror)
                SetOpt(optGLRPJDeptBlankAllow, o("intGLRPJDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqAllow)
                SetOpt(optGLRPJDeptBlankWarning, o("intGLRPJDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqWarning)
                SetOpt(optGLRPJDeptBlankError, o("intGLRPJDepartmentReq"), mEnums.PL_DepartmentReq.DeptReqError)
                chkCenterInvIssReq.Checked = o("bitPCInvIssReq")
                chkProjectInvAdj.Checked = o("bitProjInvAdj")
                chkProjectInvIssReq.Checked = o("bitProjInvIssReq")
                chkProjectInvIntReq.Checked = o("bitProjInvIntReq")
                mskAccountNumberFormat.Text = o("strGLAccountSegment")
                chkPOApprovals.Checked = o("blnPOApprovalsEnable")
                chkPOApprovalDocLimit.Checked = o("blnPOApprovalsDocLimitEnable")
                chkPOApprovalVenLimit.Checked = o("blnPOApprovalsVenLimitEnable")
                SetNud(numDocLimit, o("decPODefaultDocLimit"))
                SetNud(numVendorLimit, o("decPODefaultVenLimit"))
                lvwExtDescOnPurchaseDocs.Items(3).Checked = o("bitInvExtDescOnBRQ")
                lvwImagesOnPurchaseDocuments.Items(3).Checked = o("bitInvImgOnBRQ")
                chkWHRecSerialLotNum.Checked = o("bitWHRecSerialLotNum")
                optManCloseJobSC.Checked = o("bitManStandardCost")
                chkPurchaseCostVariance.Checked = o("bitPurchCostVar")
                chkWarnPurchaseOver.Checked = o("bitWarnPurchOver")
                SetNud(numWarnPurchaseOver, o("decWarnPurchOverPerc"))
                SetOpt(optSOUnavailableAllow, o("intSOUnavailable"), mEntEnums.PL_SOUnavailable.Allow)
                SetOpt(optSOUnavailableWarning, o("intSOUnavailable"), mEntEnums.PL_SOUnavailable.Warning)
                SetOpt(optSOUnavailableError, o("intSOUnavailable"), mEntEnums.PL_SOUnavailable.XError)
                SetNud(nudFactorCL, o("decDimensionFactor"))
                chkActivateProcessingDocCL.Checked = o("bitActivateProcessingDocument")
                txtUnitofMeasureCL.Text = o("strDimUnitOfMeasure")
                SetOpt(optAROverCreditLimitAllow, o("intBlockOverCreditLimitINV"), mEnums.PL_AROverCreditLimitINV.Allow)
                SetOpt(optAROverCreditLimitWarn, o("intBlockOverCreditLimitINV"), mEnums.PL_AROverCreditLimitINV.Warning)
                SetOpt(optAROverCreditLimitBlock, o("intBlockOverCreditLimitINV"), mEnums.PL_AROverCreditLimitINV.XError)
                SetNud(nudAROverCreditLimitSI, o("decBlockOverCreditLimitINV"))
                SetNud(nudAROverCreditLimitSO, o("decBlockOverCreditLimitSO"))
                chkProjectInvRepack.Checked = o("bitProjInvRepack")
                optAPPRApprove.Checked = o("blnPROApprovalsPR")
                SetNud(nudSSPPercent, o("decSSPPercentage"))
                SetIndex(cboSSPMargMark, o("intSSPMargMark"))
                ' The price update source and the rounding rule (intSSPRound, below) are separate
                ' groups, and each is set from its own column.
                SetOpt(optSSPLPP, o("intSSPUpdate"), mEntEnums.PL_SetSystemPricingUpdate.LastPurchasePrice)
                SetOpt(optSSPVLC, o("intSSPUpdate"), mEntEnums.PL_SetSystemPricingUpdate.ItemValueLastCost)
                SetOpt(optSSPNLC, o("intSSPUpdate"), mEntEnums.PL_SetSystemPricingUpdate.NewLastCost)
                SetOpt(optSSPNIC, o("intSSPUpdate"), mEntEnums.PL_SetSystemPricingUpdate.NewItemCost)
                SetOpt(optSSPZeroOne, o("intSSPRound"), mEntEnums.PL_SetSystemPricingRound.First_decimal_place)
                SetOpt(optSSPOne, o("intSSPRound"), mEntEnums.PL_SetSystemPricingRound.No_change)
                SetOpt(optSSPFive, o("intSSPRound"), mEntEnums.PL_SetSystemPricingRound.Multiple_of_five)
                SetOpt(optSSPFifty, o("intSSPRound"), mEntEnums.PL_SetSystemPricingRound.Multiple_of_fifty)
                SetOpt(optSSPWhole, o("intSSPRound"), mEntEnums.PL_SetSystemPricingRound.Whole_number)
                chkARDropShipments.Checked = o("bitARDropShipments")
                SetOpt(optAPGRVAccrual, o("intAccrualProcess"), mEnums.PL_AccrualProcessing.GRV)
                SetOpt(optAPVendorInvoiceAccrual, o("intAccrualProcess"), mEnums.PL_AccrualProcessing.VendorInvoice)
                chkCenterBM.Checked = o("bitCenterBM")
                chkProjectBM.Checked = o("bitProjBM")
                chkActivatePromptek.Checked = o("bitManPromtekRead")
                txtPrompLocation.Text = o("strManPromtekLoc")
                txtbinlocation.Text = o("strManPromtekBinLoc")
                chkBinLocations.Checked = o("bitAllowBin")
                txtCompCode.Text = o("strCompCode")
                txtPalladiumFTPUserID.Text = o("strPalladiumFTPUserId")
                txtPalladiumFTPPassword.Text = o("strPalladiumFTPPassword")
                txtPromtekFTPPath.Text = o("strPromtekFTPPath")
                txtPromtekFTPUserId.Text = o("strPromtekFTPUserID")
                txtPromtekFTPPassword.Text = o("strPromtekFTPPassword")
                SetOpt(optCBItemExclusion, o("intCBDefaultItem"), mEntEnums.PL_ValueBased.Item_Exclusion)
                SetOpt(optAPVendorInvoiceAccrual, o("intCBDefaultItem"), mEntEnums.PL_ValueBased.Value_Based)
                SetOpt(optARConfDelDtOnSaleAllow, o("intARConfirmDelDtOnSaleDoc"), mEnums.PL_ARConfirmDeliveryDateOnSale.Allow)
                SetOpt(optARConfDelDtOnSaleWarning, o("intARConfirmDelDtOnSaleDoc"), mEnums.PL_ARConfirmDeliveryDateOnSale.Warning)
                SetOpt(optARConfDelDtOnSaleIgnore, o("intARConfirmDelDtOnSaleDoc"), mEnums.PL_ARConfirmDeliveryDateOnSale.Ignore)
                chkARDeliveryAdvice.Checked = o("bitARDeliveryAdvice")
                chkPODRequired.Checked = o("bitPODRequired")
                chkIRApprovalDocLimit.Checked = o("blnIRApprovalsDocLimitEnable")
                chkIRApprovalEmpLimit.Checked = o("blnIRApprovalsEmpLimitEnable")
                SetNud(numIRDocLimit, o("decIRDefaultDocLimit"))
                SetNud(numIREmpLimit, o("decIRDefaultEmpLimit"))
                optEmpLineLevel.Checked = o("bitInvEmpLevel")
                txtERServerName.Text = o("strEasyRosterServerName")
                txtERUsername.Text = o("strEasyRosterUsername")
                txtERPassword.Text = o("strEasyRosterPassword")
                txtERDatabase.Text = o("strEasyRosterDatabase")
                chkTrackBudgetsonPurchaseRequisitions.Checked = o("bitTrackBudgetsonPurchaseRequisitions")
                ' The decimal flag selects by position: True selects index 1, while False (or
                ' NULL, through CBool(Nothing)) selects index 0, so the combo needs at least two
                ' items.
                cboCurrencyDecimal.SelectedIndex = If(CBool(o("bitCurrencyHasDecimal")), 1, 0)
                ' The password and key go through AirtimeText, so a value that decryption rejects
                ' is still shown instead of stopping the load.
                txtAirPassword.Text = AirtimeText(o("strAirPassword"))
                txtAirKey.Text = AirtimeText(o("strAirKey"))
            End If

            o = ReadRow("SELECT * FROM tblSMSControl")
            If o IsNot Nothing Then
                txtUser.Text = o("strSMSUser")
                txtPassword.Text = o("strSMSPwd")
                ' Checked is the negation of bitDisable. The change raises
                ' chkDisableSMS_CheckedChanged, which enables or disables the SMS page to match.
                ' When the stored state equals the box's current state, no event fires and the
                ' page keeps its existing enabled state.
                chkDisableSMS.Checked = Not o("bitDisable")
                txtSender.Text = o("strSender")
                ' The receive ID is kept in the field lngSMSRecID rather than on a control; a NULL
                ' reads as 0 through CLng(Nothing).
                lngSMSRecID = CLng(o("lngReceiveID"))
                ' The provider string is compared with two fixed names. A NULL compares as an
                ' empty string, and a value that matches neither leaves both options unchecked.
                optPalladiumOld.Checked = (o("strProvider") = "SMSPortal")
                optPalladiumNew.Checked = (o("strProvider") = "Infobip")
                ' Skipped for NULL so the current selection stays; SelectedItem can only pick a
                ' code that FillCombo put in the list.
                If o("strCountryTelCode") IsNot Nothing Then cboCountry.SelectedItem = o("strCountryTelCode")
            End If

            o = ReadRow("SELECT * FROM tblLastIDs")
            If o IsNot Nothing Then
                ' The counters show the next number, so a stored lngInvNumber of 1045 puts 1046 in
                ' nudInvoices. Because SetNud clamps, a next number above a box's Maximum shows as
                ' the Maximum.
                SetNud(nudInvoices, o("lngInvNumber") + 1)
                SetNud(nudSalesOrders, o("lngSONumber") + 1)
                SetNud(nudQuotes, o("lngQuoteNumber") + 1)
                SetNud(nudPurchaseInvoices, o("lngPINumber") + 1)
                SetNud(nudPurchaseOrders, o("lngPONumber") + 1)
                SetNud(nudReceipts, o("lngRCNumber") + 1)
                SetNud(nudDepositSlip, o("lngDPNumber") + 1)
                SetNud(nudJournalJE, o("lngJENumber") + 1)
                SetNud(nudCreditNotes, o("lngCNNumber") + 1)
                SetNud(nudDebitNotes, o("lngDNNumber") + 1)
                SetNud(nudRequisition, o("lngRQNumber") + 1)
                SetNud(nudQuoteSys, o("lngQuSysNumber") + 1)
                SetNud(nudGRV, o("lngGVNumber") + 1)
                SetNud(nudTK, o("lngTKNumber") + 1)
                SetNud(nudSH, o("lngSHNumber") + 1)
                SetNud(nudMS, o("lngMSNumber") + 1)
                SetNud(nudCreditRequest, o("lngCRNumber") + 1)
                SetNud(nudBulkRFQ, o("lngRFQNumber") + 1)
                SetNud(nudProductionSchedule, o("lngPSNumber") + 1)
                SetNud(nudDeliveryAdvice, o("lngDANumber") + 1)
                SetNud(nudMFWorkOrder, o("lngWONumber") + 1)
                SetNud(nudMFJob, o("lngJBNumber") + 1)
                SetNud(nudMFWIP, o("lngWPNumber") + 1)
                SetNud(nudInvWorkOrder, o("lngIWONumber") + 1)
                SetNud(nudPayments, o("lngPYNumber") + 1)
                SetNud(nudContractBilling, o("lngCBNumber") + 1)
                SetNud(nudPurchaseReorder, o("lngPRONumber") + 1)
                SetNud(nudBM, o("lngBMNumber") + 1)
                SetNud(nudBMImport, o("lngBMINumber") + 1)
                SetNud(nudInventoryServices, o("lngATNumber") + 1)
                SetNud(nudInventoryTransfers, o("lngRXNumber") + 1)
                SetNud(nudProcessJobs, o("lngOXNumber") + 1)
            End If

            o = ReadRow("SELECT * FROM tblOptFields")
            If o IsNot Nothing Then
                ' Each text box takes the column with the same stem and number, for example
                ' txtRec13 from strRec13 and txtDocPay7 from strPayDoc7. A new field needs its
                ' text line here and its check-box line below with the matching suffix.
                txtGL2.Text = o("strGL2")
                txtGL3.Text = o("strGL3")
                txtGL4.Text = o("strGL4")
                txtGL5.Text = o("strGL5")
                txtGL6.Text = o("strGL6")
                txtPay1.Text = o("strPay1")
                txtPay2.Text = o("strPay2")
                txtPay3.Text = o("strPay3")
                txtPay4.Text = o("strPay4")
                txtPay5.Text = o("strPay5")
                txtPay6.Text = o("strPay6")
                txtRec1.Text = o("strRec1")
                txtRec2.Text = o("strRec2")
                txtRec3.Text = o("strRec3")
                txtRec4.Text = o("strRec4")
                txtRec5.Text = o("strRec5")
                txtRec6.Text = o("strRec6")
                txtInv1.Text = o("strInv1")
                txtInv2.Text = o("strInv2")
                txtInv3.Text = o("strInv3")
                txtInv4.Text = o("strInv4")
                txtInv5.Text = o("strInv5")
                txtInv6.Text = o("strInv6")
                txtDocPay1.Text = o("strPayDoc1")
                txtDocPay2.Text = o("strPayDoc2")
                txtDocPay3.Text = o("strPayDoc3")
                txtDocPay4.Text = o("strPayDoc4")
                txtDocPay5.Text = o("strPayDoc5")
                txtDocPay6.Text = o("strPayDoc6")
                txtDocPay7.Text = o("strPayDoc7")
                txtDocPay8.Text = o("strPayDoc8")
                txtDocPay9.Text = o("strPayDoc9")
                txtDocPay10.Text = o("strPayDoc10")
                txtDocPay11.Text = o("strPayDoc11")
                txtDocPay12.Text = o("strPayDoc12")
                txtDocRec1.Text = o("strRecDoc1")
                txtDocRec2.Text = o("strRecDoc2")
                txtDocRec3.Text = o("strRecDoc3")
                txtDocRec4.Text = o("strRecDoc4")
                txtDocRec5.Text = o("strRecDoc5")
                txtDocRec6.Text = o("strRecDoc6")
                txtDocRec7.Text = o("strRecDoc7")
                txtDocRec8.Text = o("strRecDoc8")
                txtDocRec9.Text = o("strRecDoc9")
                txtDocRec10.Text = o("strRecDoc10")
                txtDocRec11.Text = o("strRecDoc11")
                txtDocRec12.Text = o("strRecDoc12")
                txtPay7.Text = o("strPay7")
                txtPay8.Text = o("strPay8")
                txtPay9.Text = o("strPay9")
                txtPay10.Text = o("strPay10")
                txtPay11.Text = o("strPay11")
                txtPay12.Text = o("strPay12")
                txtRec7.Text = o("strRec7")
                txtRec8.Text = o("strRec8")
                txtRec9.Text = o("strRec9")
                txtRec10.Text = o("strRec10")
                txtRec11.Text = o("strRec11")
                txtRec12.Text = o("strRec12")
                txtProj1.Text = o("strProj1")
                txtProj2.Text = o("strProj2")
                txtProj3.Text = o("strProj3")
                txtProj4.Text = o("strProj4")
                txtProj5.Text = o("strProj5")
                txtProj6.Text = o("strProj6")
                txtProj7.Text = o("strProj7")
                txtProj8.Text = o("strProj8")
                txtProj9.Text = o("strProj9")
                txtProj10.Text = o("strProj10")
                txtProj11.Text = o("strProj11")
                txtProj12.Text = o("strProj12")
                txtDocRec13.Text = o("strRecDoc13")
                txtDocRec14.Text = o("strRecDoc14")
                txtDelRoute1.Text = o("strDelRoute1")
                txtDelRoute2.Text = o("strDelRoute2")
                txtDelRoute3.Text = o("strDelRoute3")
                txtDelRoute4.Text = o("strDelRoute4")
                txtDelRoute5.Text = o("strDelRoute5")
                txtDelRoute6.Text = o("strDelRoute6")
                txtDelVehicle1.Text = o("strDelVehicle1")
                txtDelVehicle2.Text = o("strDelVehicle2")
                txtDelVehicle3.Text = o("strDelVehicle3")
                txtDelVehicle4.Text = o("strDelVehicle4")
                txtDelVehicle5.Text = o("strDelVehicle5")
                txtDelVehicle6.Text = o("strDelVehicle6")
                txtDelDriver1.Text = o("strDelDriver1")
                txtDelDriver2.Text = o("strDelDriver2")
                txtDelDriver3.Text = o("strDelDriver3")
                txtDelDriver4.Text = o("strDelDriver4")
                txtDelDriver5.Text = o("strDelDriver5")
                txtDelDriver6.Text = o("strDelDriver6")
                ' The check boxes follow in the same order, each from the bit column with its text
                ' box's stem and number; a NULL bit reads as unchecked.
                chkGL1.Checked = o("bitGL1")
                chkGL2.Checked = o("bitGL2")
                chkGL3.Checked = o("bitGL3")
                chkGL4.Checked = o("bitGL4")
                chkGL5.Checked = o("bitGL5")
                chkGL6.Checked = o("bitGL6")
                chkPay1.Checked = o("bitPay1")
                chkPay2.Checked = o("bitPay2")
                chkPay3.Checked = o("bitPay3")
                chkPay4.Checked = o("bitPay4")
                chkPay5.Checked = o("bitPay5")
                chkPay6.Checked = o("bitPay6")
                chkRec1.Checked = o("bitRec1")
                chkRec2.Checked = o("bitRec2")
                chkRec3.Checked = o("bitRec3")
                chkRec4.Checked = o("bitRec4")
                chkRec5.Checked = o("bitRec5")
                chkRec6.Checked = o("bitRec6")
                chkInv1.Checked = o("bitInv1")
                chkInv2.Checked = o("bitInv2")
                chkInv3.Checked = o("bitInv3")
                chkInv4.Checked = o("bitInv4")
                chkInv5.Checked = o("bitInv5")
                chkInv6.Checked = o("bitInv6")
                chkDocPay1.Checked = o("bitPayDoc1")
                chkDocPay2.Checked = o("bitPayDoc2")
                chkDocPay3.Checked = o("bitPayDoc3")
                chkDocPay4.Checked = o("bitPayDoc4")
                chkDocPay5.Checked = o("bitPayDoc5")
                chkDocPay6.Checked = o("bitPayDoc6")
                chkDocPay7.Checked = o("bitPayDoc7")
                chkDocPay8.Checked = o("bitPayDoc8")
                chkDocPay9.Checked = o("bitPayDoc9")
                chkDocPay10.Checked = o("bitPayDoc10")
                chkDocPay11.Checked = o("bitPayDoc11")
                chkDocPay12.Checked = o("bitPayDoc12")
                chkDocRec1.Checked = o("bitRecDoc1")
                chkDocRec2.Checked = o("bitRecDoc2")
                chkDocRec3.Checked = o("bitRecDoc3")
                chkDocRec4.Checked = o("bitRecDoc4")
                chkDocRec5.Checked = o("bitRecDoc5")
                chkDocRec6.Checked = o("bitRecDoc6")
                chkDocRec7.Checked = o("bitRecDoc7")
                chkDocRec8.Checked = o("bitRecDoc8")
                chkDocRec9.Checked = o("bitRecDoc9")
                chkDocRec10.Checked = o("bitRecDoc10")
                chkDocRec11.Checked = o("bitRecDoc11")
                chkDocRec12.Checked = o("bitRecDoc12")
                chkPay7.Checked = o("bitPay7")
                chkPay8.Checked = o("bitPay8")
                chkPay9.Checked = o("bitPay9")
                chkPay10.Checked = o("bitPay10")
                chkPay11.Checked = o("bitPay11")
                chkPay12.Checked = o("bitPay12")
                chkRec7.Checked = o("bitRec7")
                chkRec8.Checked = o("bitRec8")
                chkRec9.Checked = o("bitRec9")
                chkRec10.Checked = o("bitRec10")
                chkRec11.Checked = o("bitRec11")
                chkRec12.Checked = o("bitRec12")
                chkProj1.Checked = o("bitProj1")
                chkProj2.Checked = o("bitProj2")
                chkProj3.Checked = o("bitProj3")
                chkProj4.Checked = o("bitProj4")
                chkProj5.Checked = o("bitProj5")
                chkProj6.Checked = o("bitProj6")
                chkProj7.Checked = o("bitProj7")
                chkProj8.Checked = o("bitProj8")
                chkProj9.Checked = o("bitProj9")
                chkProj10.Checked = o("bitProj10")
                chkProj11.Checked = o("bitProj11")
                chkProj12.Checked = o("bitProj12")
                chkDocRec13.Checked = o("bitRecDoc13")
                chkDocRec14.Checked = o("bitRecDoc14")
                chkDelRoute1.Checked = o("bitDelRoute1")
                chkDelRoute2.Checked = o("bitDelRoute2")
                chkDelRoute3.Checked = o("bitDelRoute3")
                chkDelRoute4.Checked = o("bitDelRoute4")
                chkDelRoute5.Checked = o("bitDelRoute5")
                chkDelRoute6.Checked = o("bitDelRoute6")
                chkDelVehicle1.Checked = o("bitDelVehicle1")
                chkDelVehicle2.Checked = o("bitDelVehicle2")
                chkDelVehicle3.Checked = o("bitDelVehicle3")
                chkDelVehicle4.Checked = o("bitDelVehicle4")
                chkDelVehicle5.Checked = o("bitDelVehicle5")
                chkDelVehicle6.Checked = o("bitDelVehicle6")
                chkDelDriver1.Checked = o("bitDelDriver1")
                chkDelDriver2.Checked = o("bitDelDriver2")
                chkDelDriver3.Checked = o("bitDelDriver3")
                chkDelDriver4.Checked = o("bitDelDriver4")
                chkDelDriver5.Checked = o("bitDelDriver5")
                chkDelDriver6.Checked = o("bitDelDriver6")
                txtFA1.Text = o("strFA1")
                txtFA2.Text = o("strFA2")
                txtFA3.Text = o("strFA3")
                txtFA4.Text = o("strFA4")
                txtFA5.Text = o("strFA5")
                txtFA6.Text = o("strFA6")
                txtFA7.Text = o("strFA7")
                txtFA8.Text = o("strFA8")
                txtFA9.Text = o("strFA9")
                txtFA10.Text = o("strFA10")
                txtFA11.Text = o("strFA11")
                txtFA12.Text = o("strFA12")
                chkFA1.Checked = o("bitFA1")
                chkFA2.Checked = o("bitFA2")
                chkFA3.Checked = o("bitFA3")
                chkFA4.Checked = o("bitFA4")
                chkFA5.Checked = o("bitFA5")
                chkFA6.Checked = o("bitFA6")
                chkFA7.Checked = o("bitFA7")
                chkFA8.Checked = o("bitFA8")
                chkFA9.Checked = o("bitFA9")
                chkFA10.Checked = o("bitFA10")
                chkFA11.Checked = o("bitFA11")
                chkFA12.Checked = o("bitFA12")
                txtDelMethod1.Text = o("strDelMethod1")
                txtDelMethod2.Text = o("strDelMethod2")
                txtDelMethod3.Text = o("strDelMethod3")
                txtDelMethod4.Text = o("strDelMethod4")
                txtDelMethod5.Text = o("strDelMethod5")
                txtDelMethod6.Text = o("strDelMethod6")
                chkDelMethod1.Checked = o("bitDelMethod1")
                chkDelMethod2.Checked = o("bitDelMethod2")
                chkDelMethod3.Checked = o("bitDelMethod3")
                chkDelMethod4.Checked = o("bitDelMethod4")
                chkDelMethod5.Checked = o("bitDelMethod5")
                chkDelMethod6.Checked = o("bitDelMethod6")
                txtRec13.Text = o("strRec13")
                txtRec14.Text = o("strRec14")
                txtRec15.Text = o("strRec15")
                txtRec16.Text = o("strRec16")
                txtRec17.Text = o("strRec17")
                txtRec18.Text = o("strRec18")
                chkRec13.Checked = o("bitRec13")
                chkRec14.Checked = o("bitRec14")
                chkRec15.Checked = o("bitRec15")
                chkRec16.Checked = o("bitRec16")
                chkRec17.Checked = o("bitRec17")
                chkRec18.Checked = o("bitRec18")
            End If

            o = ReadRow("SELECT * FROM tblPOSOpts")
            If o IsNot Nothing Then
                ' As on the SMS page, the box shows the negated bitDisablePOS, and its
                ' CheckedChanged handler enables or disables the POS page when the value changes.
                chkDisablePOS.Checked = Not o("bitDisablePOS")
                chkPOSAllowDiscounts.Checked = o("bitAllowDisc")
                chkPOSAllowAcctSales.Checked = o("bitAllowAcctSales")
                chkPOSAllowReturns.Checked = o("bitAllowReturns")
                chkPOSAllowVoids.Checked = o("bitAllowVoids")
                SetOpt(optPOSNoPrcChange, o("intPOSPrcOpts"), mEntEnums.PL_POSPriceOpts.No_price_change)
                SetOpt(optPOSReqMgr, o("intPOSPrcOpts"), mEntEnums.PL_POSPriceOpts.Manager_required)
                SetOpt(optPOSReqAdmin, o("intPOSPrcOpts"), mEntEnums.PL_POSPriceOpts.Administrator_Auth)
                SetOpt(optPOSUseItemDef, o("intPOSPrcOpts"), mEntEnums.PL_POSPriceOpts.Use_item_definition)
                ' optPOSCashSales is set here from bitCashMode and again from intProcessingMode
                ' below, and the later SetOpt call decides its final state.
                optPOSCashSales.Checked = o("bitCashMode")
                txtCustName.Text = o("strCustName")
                chkPOSDropWarn.Checked = o("bitWarn")
                SetNud(nudPOSWarn, o("decWarnVal"))
                chkPOSDropReq.Checked = o("bitReq")
                SetNud(nudPOSReq, o("decReqVal"))
                chkPOSAllowChequeSales.Checked = o("bitAllowCheque")
                chkPOSAllowCreditCardSales.Checked = o("bitAllowCC")
                chkPOSAllowGiftCouponSales.Checked = o("bitAllowGC")
                chkAutoPrint.Checked = o("bitAutoPrint")
                chkPOSEEnabled.Checked = o("bitEmbeddedEnabled")
                txtPOSEFlag.Text = o("strEmbFlag")
                SetNud(nudPOSEBarStart, o("intEmbBarSt"))
                SetNud(nudPOSEBarEnd, o("intEmbBarEnd"))
                SetOpt(optPOSEBoth, o("intEmbType"), mEntEnums.PL_POSEmbeddingType.Both)
                SetOpt(optPOSEPriceOnly, o("intEmbType"), mEntEnums.PL_POSEmbeddingType.PriceOnly)
                SetOpt(optPOSEQuantityOnly, o("intEmbType"), mEntEnums.PL_POSEmbeddingType.QuantityOnly)
                SetNud(nudPOSEQtyStart, o("intEmbQtySt"))
                SetNud(nudPOSEQtyEnd, o("intEmbQtyEnd"))
                SetNud(nudPOSEQtyDecimals, o("intEmbQtyDec"))
                SetNud(nudPOSEPriceStart, o("intEmbPriceSt"))
                SetNud(nudPOSEPriceEnd, o("intEmbPriceEnd"))
                SetNud(nudPOSEPriceDecimals, o("intEmbPriceDec"))
                ' chkPOSDCRounding is also set twice; its final state comes from decDCRounding
                ' being non-zero further down.
                chkPOSDCRounding.Checked = o("bitDCRounding")
                SetOpt(optPOSRefDisable, o("intRefReq"), mEntEnums.PL_POSReferenceReq.No)
                SetOpt(optPOSRefEnable, o("intRefReq"), mEntEnums.PL_POSReferenceReq.Yes)
                SetOpt(optPOSRefMandatory, o("intRefReq"), mEntEnums.PL_POSReferenceReq.Mandatory)
                SetOpt(optPOSCashSales, o("intProcessingMode"), mEntEnums.PL_POSProcessingMode.CashSales)
                SetOpt(optPOSCustAcct, o("intProcessingMode"), mEntEnums.PL_POSProcessingMode.CustomerAccounts)
                SetOpt(optPOSMixedMode, o("intProcessingMode"), mEntEnums.PL_POSProcessingMode.MixedMode)
                SetOpt(optPOSCNBlankAllow, o("intCNReasonReq"), mEnums.PL_CreditNoteReasonReq.Allow)
                SetOpt(optPOSCNBlankWarn, o("intCNReasonReq"), mEnums.PL_CreditNoteReasonReq.Warning)
                SetOpt(optPOSCNBlankBlock, o("intCNReasonReq"), mEnums.PL_CreditNoteReasonReq.Xerror)
                chkPOSReturnRequiresInvoice.Checked = o("bitReturnsRequireInvoice")
                chkPOSTouchscreen.Checked = o("bitTouchscreenPOS")
                chkPOSAIBC.Checked = o("bitPOSAIBC")
                cboPosPricelist.Text = o("strPosPricelist")
                chkUsePosPricelist.Checked = o("bitUsePosPricelist")
                chkActivateERPIntegration.Checked = o("bitActivateERPIntegration")
                chkERPAR.Checked = o("bitERPAR")
                chkERPPOS.Checked = o("bitERPPOS")
                cboERPSystem.SelectedItem = o("strERPSystem")
                txtERPUrl.Text = o("strERPURL")
                txtERPAcconuntNo.Text = o("strERPUser")
                txtERPPassword.Text = o("strERPPassword")
                SetNud(nudHoursFromLastSynch, o("intNumberOfHoursFromLastSynch"))
                ' CDec(Nothing) is 0, so a NULL rounding amount leaves the box unchecked.
                chkPOSDCRounding.Checked = (CDec(o("decDCRounding")) <> 0)
                ' Selects the item whose numeric value equals the stored amount. With items "0.05"
                ' and "0.10" and a stored 0.1, CDec("0.10") is 0.1, so the second item is chosen.
                ' Non-numeric items are skipped, the item text is parsed with the current culture,
                ' and if nothing matches, the previous selection stays.
                For i As Integer = 0 To cboPOSDCRounding.Items.Count - 1
                    If IsNumeric(cboPOSDCRounding.Items(i)) AndAlso CDec(cboPOSDCRounding.Items(i)) = CDec(o("decDCRounding")) Then cboPOSDCRounding.SelectedIndex = i
                Next
                ' Never synchronised: the earliest date the column can hold.
                dteLastUpdatedSynchTime = If(o("dteLastUpdatedSynchTime") Is Nothing, Data.SqlTypes.SqlDateTime.MinValue.Value, CDate(o("dteLastUpdatedSynchTime")))
            End If

            o = ReadRow("SELECT * FROM tblCoOptsN")
            If o IsNot Nothing Then
                txtNamePostal.Text = o("strPostal")
                txtNameBusiness.Text = o("strBusinessNo")
                txtNameCheque.Text = o("strCheque")
                txtNameCustomers.Text = o("strCustomers")
                txtNameVendors.Text = o("strVendors")
                txtNameRecord.Text = o("strRecord")
                txtNameOpen.Text = o("strOpen")
                txtNameVendInv.Text = o("strVendInv")
                txtNameVoucher.Text = o("strVoucher")
                txtNameDepMethod1.Text = o("strDepreciationMethod1")
                txtNameDepMethod2.Text = o("strDepreciationMethod2")
                txtNameDepMethod3.Text = o("strDepreciationMethod3")
                txtNameDepMethod4.Text = o("strDepreciationMethod4")
                txtNameDepMethod5.Text = o("strDepreciationMethod5")
                chkStateProvMandatory.Checked = o("bitStateProvMandatory")
                chkPostalMandatory.Checked = o("bitPostalMandatory")
                chkBusinessNoMandatory.Checked = o("bitBusinessNoMandatory")
                txtContact.Text = o("strContact")
                txtContact2.Text = o("strContact2")
                txtBuyoutCostEdit.Text = o("strBuyoutCostEdit")
                txtUnitCost.Text = o("strUnitCost")
                txtAssetLocationLabel1.Text = o("strAssetLocationLabel1")
                txtAssetLocationLabel2.Text = o("strAssetLocationLabel2")
                txtAssetLocationLabel3.Text = o("strAssetLocationLabel3")
                txtProfitLossAfterTaxLabel.Text = o("strRptProfitLossAfterTaxLabel")
                txtProfitLossBeforeTaxLabel.Text = o("strRptProfitLossBeforeTaxLabel")
                txtGrossProfitLabel.Text = o("strRptGrossProfitLabel")
                txtOperatingProfitLabel.Text = o("strRptOperatingProfitLabel")
                txtNameCity.Text = o("strCityProv")
                chkCityProvMandatory.Checked = o("bitCityProvMandatory")
                txtNameBuyer.Text = o("strBuyer")
            End If

            'Denominations
            lvwDenominations.Items.Clear()
            ' Runs only after ReadRow's reader has closed, because a SqlConnection without
            ' multiple active result sets takes one open reader at a time. Each amount is shown
            ' with two decimals in the current culture (5 becomes "5.00"), and a NULL name becomes
            ' an empty sub-item.
            Using rdr As SqlDataReader = New SqlCommand("SELECT decDemon, txtDenomName FROM tblDepositSlipsD ORDER BY decDemon", cn).ExecuteReader
                While rdr.Read
                    lvwDenominations.Items.Add(CDec(rdr(0)).ToString("0.00")).SubItems.Add(If(IsDBNull(rdr(1)), "", CStr(rdr(1))))
                End While
            End Using

            'Optional line fields
            LoadLineFields(flxDocOptFieldsAP, mEntEnums.PL_DocLineOptModule.Accounts_Payable)
            ' Each grid is filled from the same tables, filtered by its module value, and
            ' LoadLineFields empties the grid first.
            LoadLineFields(flxDocOptFieldsAR, mEntEnums.PL_DocLineOptModule.Accounts_Receivable)
            LoadLineFields(flxPrjChkFields, mEntEnums.PL_DocLineOptModule.Projects)

            'Bag sizes
            flxBagSizes.Rows.Count = flxBagSizes.Rows.Fixed
            ' The grid was cut back to its fixed rows just above, so loading again replaces the
            ' rows rather than appending them. lngID goes into column 0 as text, and a NULL size
            ' becomes an empty string.
            Using rdr As SqlDataReader = New SqlCommand("SELECT lngID, strBagSize FROM tblOptBagSize ORDER BY lngID", cn).ExecuteReader
                While rdr.Read
                    Dim objRow As Row = flxBagSizes.Rows.Add
                    objRow(0) = CStr(rdr(0))
                    objRow(1) = If(IsDBNull(rdr(1)), "", CStr(rdr(1)))
                End While
            End Using

            'Account class labels
            AccountClassNamingConvenion()
        Catch ex As Exception
            ' Any failure in the reads above lands here: the dialog reports it, and the form keeps
            ' whatever was filled before the failing line.
            ErrorDialog.Show(ex, Me, False)
        Finally
            ' Runs on success and failure alike, so the flag never stays raised. The inner Try
            ' swallows an error from Close so it cannot replace the exception already reported.
            blnLoadingForm = False
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' The first row of a query as column name and value, NULL as Nothing; Nothing when there is
    ''' no row.
    ''' </summary>
    Private Function ReadRow(ByVal strSQL As String) As Dictionary(Of String, Object)
        ' One reader per call, closed by the Using block even on the early Return, so the next
        ' command on cn can run.
        Using rdr As SqlDataReader = New SqlCommand(strSQL, cn).ExecuteReader
            If Not rdr.Read Then Return Nothing
            ' Case-insensitive keys let callers write a column name in any case. If the query
            ' returns two columns with the same name, the later one's value is kept, because the
            ' indexer overwrites.
            Dim o As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For i As Integer = 0 To rdr.FieldCount - 1
                ' DBNull becomes Nothing here, which lets the setters and the checks in
                ' LoadTheForm test values with Is Nothing.
                o(rdr.GetName(i)) = If(rdr.IsDBNull(i), Nothing, rdr(i))
            Next
            Return o
        End Using
    End Function

    ''' <summary>
    ''' Replaces the items with the first column of each row, in query order; a NULL in that column
    ''' throws in CStr and ends the caller's load.
    ''' </summary>
    Private Sub FillCombo(ByVal cbo As ComboBox, ByVal strSQL As String)
        cbo.Items.Clear()
        Using rdr As SqlDataReader = New SqlCommand(strSQL, cn).ExecuteReader
            While rdr.Read
                cbo.Items.Add(CStr(rdr(0)))
            End While
        End Using
    End Sub

    ''' <summary>
    ''' An airtime password or key as the save stored it (uEncryptString); a value stored some other
    ''' way is shown as it is.
    ''' </summary>
    Private Function AirtimeText(ByVal value As Object) As String
        Try
            ' Only a FormatException or a CryptographicException falls back to the stored text;
            ' any other exception still reaches LoadTheForm's handler.
            Return oEnc.uDecryptString(value, "Airtime")
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is Security.Cryptography.CryptographicException
            Return CStr(value)
        End Try
    End Function

    ''' <summary>
    ''' A stored number kept within the box's range; the box keeps its default for none.
    ''' </summary>
    Private Sub SetNud(ByVal nud As NumericUpDown, ByVal value As Object)
        If value Is Nothing Then Exit Sub
        ' Clamping keeps the assignment from throwing, since NumericUpDown.Value rejects values
        ' outside Minimum to Maximum. With a range of 0 to 999, a stored 1500 shows as 999 and -3
        ' as 0, so the box can then show a value other than the stored one.
        nud.Value = Math.Max(nud.Minimum, Math.Min(nud.Maximum, CDec(value)))
    End Sub

    ''' <summary>
    ''' One option of a group that the save stores as one number; no value reads as 0, as the
    ''' data layer reads these columns.
    ''' </summary>
    Private Sub SetOpt(ByVal opt As RadioButton, ByVal value As Object, ByVal intValue As Integer)
        ' A non-matching option is set to False rather than left alone, so a group whose stored
        ' number matches none of its values ends with no option checked.
        opt.Checked = (If(value Is Nothing, 0, CInt(value)) = intValue)
    End Sub

    Private Sub SetIndex(ByVal cbo As ComboBox, ByVal value As Object)
        ' A number at or beyond the item count is ignored and the current selection stays, so the
        ' combo must already hold its items; a stored -1 passes the check and clears the
        ' selection.
        If value IsNot Nothing AndAlso CInt(value) < cbo.Items.Count Then cbo.SelectedIndex = CInt(value)
    End Sub

    ''' <summary>
    ''' The save keeps only the first letter of the character type (its item text).
    ''' </summary>
    Private Sub SetFirstChar(ByVal cbo As ComboBox, ByVal value As Object)
        ' NULL and empty values keep the current selection.
        If String.IsNullOrEmpty(value) Then Exit Sub
        For i As Integer = 0 To cbo.Items.Count - 1
            ' The first item whose text begins with the stored text is selected and the search
            ' stops; with items "Alpha" and "Numeric", a stored "N" selects "Numeric". The
            ' comparison is case-sensitive.
            If CStr(cbo.Items(i)).StartsWith(CStr(value)) Then cbo.SelectedIndex = i : Exit For
        Next
    End Sub

    ''' <summary>
    ''' One row per tblOptLineFields row of the module, as the save reads them back: field,
    ''' caption, mandatory, type name, type, sort key; the drop-down values as the row's UserData.
    ''' </summary>
    Private Sub LoadLineFields(ByVal flx As C1FlexGrid, ByVal intModule As mEntEnums.PL_DocLineOptModule)
        ' Cutting back to the fixed rows drops rows from an earlier load.
        flx.Rows.Count = flx.Rows.Fixed
        ' The module is passed as a parameter. The query has no ORDER BY, so rows arrive in
        ' whatever order the database returns; column 5 holds a sort key.
        Dim cmd As New SqlCommand("SELECT strField, strCaption, bitMandatory, intType FROM tblOptLineFields WHERE intModule = @SQintModule", cn)
        cmd.Parameters.AddWithValue("@SQintModule", intModule)
        Using rdr As SqlDataReader = cmd.ExecuteReader
            While rdr.Read
                Dim objRow As Row = flx.Rows.Add
                objRow(0) = CStr(rdr(0))
                objRow(1) = If(IsDBNull(rdr(1)), "", CStr(rdr(1)))
                ' A NULL mandatory flag reads as False rather than failing in CBool.
                objRow(2) = Not IsDBNull(rdr(2)) AndAlso CBool(rdr(2))
                ' A type number other than the date and drop-list values is shown as free text,
                ' while column 4 keeps the raw number; a NULL type throws in CInt.
                Select Case CInt(rdr(3))
                    Case mEntEnums.PL_DocLineOptType.Date_Box : objRow(3) = "Date"
                    Case mEntEnums.PL_DocLineOptType.Drop_List : objRow(3) = "Drop-down List"
                    Case Else : objRow(3) = "Free Text"
                End Select
                objRow(4) = CInt(rdr(3))
                ' The sort key is the number in the field name, written as two digits: "Field7"
                ' gives "07" and "Field12" gives "12", so text order matches numeric order up to
                ' 99. A name with no leading digits after "Field" is removed gives Val 0, so its
                ' key is "00".
                objRow(5) = String.Format("{0:00}", Val(CStr(rdr(0)).Replace("Field", "").Trim()))
                ' Each row starts with an empty list so the second pass can add values without a
                ' null check.
                objRow.UserData = New List(Of String)
            End While
        End Using
        ' The drop-down values are read in a second pass, after the first reader has closed,
        ' because cn holds one reader at a time.
        Dim cmdList As New SqlCommand("SELECT strField, strValue FROM tblOptLineFieldLists WHERE intModule = @SQintModule", cn)
        cmdList.Parameters.AddWithValue("@SQintModule", intModule)
        Using rdr As SqlDataReader = cmdList.ExecuteReader
            While rdr.Read
                ' Each value goes to every row whose column 0 exactly equals its strField, and a
                ' value whose field has no row in the grid is dropped. The scan runs over all rows
                ' for each value.
                For i As Integer = flx.Rows.Fixed To flx.Rows.Count - 1
                    If CStr(flx(i, 0)) = CStr(rdr(0)) Then CType(flx.Rows(i).UserData, List(Of String)).Add(CStr(rdr(1)))
                Next
            End While
        End Using
    End Sub

    ''' <summary>
    ''' The number of rows in a list the option needs before warning or error can be chosen.
    ''' </summary>
    Private Function CountRows(ByVal strTable As String) As Int32
        ' Opens and closes cn by itself, so calling it while LoadTheForm has the connection open
        ' would close cn in the middle of the fill.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The table name is joined into the SQL text because a SQL parameter cannot stand for
            ' a table name.
            Return CInt(New SqlCommand("SELECT COUNT(*) FROM " & strTable, cn).ExecuteScalar)
        Finally
            ' Errors from Close are swallowed so they cannot hide a failure from the query itself.
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Function

    ''' <summary>
    ''' Each Fetch helper counts one list table through CountRows, and each call opens and closes
    ''' the connection.
    ''' </summary>
    Private Function FetchAuthReasonCount() As Int32
        Return CountRows("tblAuthorizeReasons")
    End Function

    Private Function FetchDepartmentCount() As Int32
        Return CountRows("tblDepartments")
    End Function

    Private Function FetchSalesPersonCount() As Int32
        Return CountRows("tblSalesPersons")
    End Function

    Private Function FetchCNReasonCount() As Int32
        Return CountRows("tblCreditNoteReasons")
    End Function

    ''' <summary>
    ''' Checked switches SMS on (the save stores the negation as bitDisable): the page's settings
    ''' follow it.
    ''' </summary>
    Private Sub chkDisableSMS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisableSMS.CheckedChanged
        ' Only the page's direct children are walked; controls inside a group box or panel follow
        ' their container, because a disabled parent disables its children. The check box itself
        ' is skipped so the page can be switched back on.
        For Each ctl As Control In TabPage4.Controls
            If ctl IsNot chkDisableSMS Then ctl.Enabled = chkDisableSMS.Checked
        Next
    End Sub

    ''' <summary>
    ''' Checked switches the point of sale on (stored negated as bitDisablePOS): the page's settings
    ''' follow it.
    ''' </summary>
    Private Sub chkDisablePOS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDisablePOS.CheckedChanged
        ' Same pattern as the SMS page: every direct child except the check box follows its state.
        For Each ctl As Control In TabPage9.Controls
            If ctl IsNot chkDisablePOS Then ctl.Enabled = chkDisablePOS.Checked
        Next
    End Sub

End Class
End Namespace
