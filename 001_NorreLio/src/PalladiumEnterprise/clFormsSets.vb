' Keeps, per document type, a layout path, an email value and a printer name, stored in the SQL
' Server tables tblForms and tblFormsP and reached through the connection cn. Each setting has a
' resolving property that picks a value across tiers and an Update and a Read property that touch
' one tier's raw field; printers have a plain read-write property instead. Construction fills the
' fields with three SELECT * queries read by column ordinal. SaveSet writes the fields back with
' INSERT statements that name no columns, so each VALUES position must match the ordinal the
' constructor reads, and the two change together. SaveSet and the three Delete methods each run
' their commands in one SqlTransaction on cn.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Holds, for each document type, a layout path, an email value and a printer name. Forms and
''' emails have three tiers: this machine's value, a global value, and a built-in default path. The
''' constructor loads the global row and this machine's rows. The resolving properties check local
''' first, then global, then the default. Nothing reaches the database until SaveSet is called.
''' </summary>
Friend Class clFormsSets
    Inherits Object
#Region "Declarations - Default forms in case no form is defined globally or locally"
    ''' <summary>
    ''' The default paths are built once per instance from Application.StartupPath. Moving the
    ''' install folder therefore moves every default without touching the database. A default is
    ''' used only when both the local and the global value are empty.
    ''' </summary>
    Private PL_DefFormPO As String = Application.StartupPath & "\Forms\Ent_PurchOrder.rpt"
    Private PL_DefFormPI As String = Application.StartupPath & "\Forms\Ent_PurchInvoice.rpt"
    Private PL_DefFormRQ As String = Application.StartupPath & "\Forms\Ent_Requisition.rpt"
    Private PL_DefFormRFQ As String = Application.StartupPath & "\Forms\Ent_PurchBulkRFQ.rpt"
    ''' <summary>
    ''' QU returns this path only when LCLFormQU and FormQU are both empty; QUDefault returns it
    ''' whatever the tiers hold.
    ''' </summary>
    Private PL_DefFormQU As String = Application.StartupPath & "\Forms\Ent_SalesQuote.rpt"
    ''' <summary>
    ''' QS and QSDefault share this path. QS2 to QS5 have no built-in path here, so only the first
    ''' QS form can fall back to a file.
    ''' </summary>
    Private PL_DefFormQS As String = Application.StartupPath & "\Forms\Ent_SalesQuoteSystem.rpt"
    ''' <summary>
    ''' SO falls back to this path when both SO fields are empty; SODefault returns it
    ''' unconditionally.
    ''' </summary>
    Private PL_DefFormSO As String = Application.StartupPath & "\Forms\Ent_SalesOrder.rpt"
    ''' <summary>
    ''' CR falls back to this path when both CR fields are empty; CRDefault returns it
    ''' unconditionally.
    ''' </summary>
    Private PL_DefFormCR As String = Application.StartupPath & "\Forms\Ent_CreditRequest.rpt"
    ''' <summary>
    ''' INV returns this path when LCLFormIN and FormIN are both empty; INDefault returns it without
    ''' looking at either tier.
    ''' </summary>
    Private PL_DefFormIN As String = Application.StartupPath & "\Forms\Ent_Invoice.rpt"
    ''' <summary>
    ''' This default and the two Reports-folder defaults at the end end in .rdlx while the rest end
    ''' in .rpt. A resolved path can therefore carry either extension.
    ''' </summary>
    Private PL_DefFormCT As String = Application.StartupPath & "\Forms\EntContractInvoiceReport.rdlx"
    ''' <summary>
    ''' DN falls back to this path; its tier values sit in column 5 of tblForms.
    ''' </summary>
    Private PL_DefFormDN As String = Application.StartupPath & "\Forms\Ent_DeliveryNote.rpt"
    Private PL_DefFormDA As String = Application.StartupPath & "\Forms\Ent_DeliveryAdvice.rpt"
    ''' <summary>
    ''' HP falls back to this path when neither tier holds an HP form; its tier values sit in column
    ''' 73 of tblForms.
    ''' </summary>
    Private PL_DefFormHP As String = Application.StartupPath & "\Forms\Ent_InstallmentSaleContract.rpt"
    Private PL_DefFormST As String = Application.StartupPath & "\Forms\Ent_Statement.rpt"
    Private PL_DefFormHPST As String = Application.StartupPath & "\Forms\Ent_HPStatement.rpt"
    ''' <summary>
    ''' RC falls back to this path. The copy layout on the next line has no tier fields and is
    ''' returned only by RCCopyDefault.
    ''' </summary>
    Private PL_DefFormRC As String = Application.StartupPath & "\Forms\Ent_Receipts.rpt"
    Private PL_DefFormRCCopy As String = Application.StartupPath & "\Forms\Ent_CopyReceipts.rpt"
    Private PL_DefFormRM As String = Application.StartupPath & "\Forms\Ent_Remittance.rpt"
    ''' <summary>
    ''' INVCOPY falls back to this path, and INCopyDefault returns it unconditionally.
    ''' </summary>
    Private PL_DefFormCopy As String = Application.StartupPath & "\Forms\Ent_CopyInvoice.rpt"
    ''' <summary>
    ''' POS falls back to this path; its tier values sit in column 15 of tblForms.
    ''' </summary>
    Private PL_DefFormPOS As String = Application.StartupPath & "\Forms\Ent_Invoice80mmPOSncust.rpt"
    ''' <summary>
    ''' STBBF and STSLS fall back to this path and the next one; their tier values sit in tblForms
    ''' columns 19 and 21.
    ''' </summary>
    Private PL_DefFormSTBBF As String = Application.StartupPath & "\Forms\Ent_StatementBalForward.rpt"
    Private PL_DefFormSTSLS As String = Application.StartupPath & "\Forms\Ent_StatementSales.rpt"
    ''' <summary>
    ''' OSOS falls back to this path. There is no OSOSDefault property, so callers reach it only
    ''' through OSOS.
    ''' </summary>
    Private PL_DefFormOSOS As String = Application.StartupPath & "\Forms\Ent_SalesOrderSUM.rpt"

    ''' <summary>
    ''' The eight paths from here to PL_DefFormMSLBL back GR, LBL, TK, SP, SH, MS, SHLBL and MSLBL,
    ''' whose tier values sit in tblForms columns 22 to 29 in that order.
    ''' </summary>
    Private PL_DefFormGR As String = Application.StartupPath & "\Forms\Ent_GRV.rpt"
    Private PL_DefFormLBL As String = Application.StartupPath & "\Forms\Ent_ProdLabel.rpt"
    Private PL_DefFormTK As String = Application.StartupPath & "\Forms\Ent_PickTicket.rpt"
    Private PL_DefFormSP As String = Application.StartupPath & "\Forms\Ent_StockPick.rpt"
    Private PL_DefFormSH As String = Application.StartupPath & "\Forms\Ent_PackSlip.rpt"
    Private PL_DefFormMS As String = Application.StartupPath & "\Forms\Ent_Manifest.rpt"
    Private PL_DefFormSHLBL As String = Application.StartupPath & "\Forms\Ent_ShipLabel.rpt"
    Private PL_DefFormMSLBL As String = Application.StartupPath & "\Forms\Ent_ContainerLabel.rpt"

    ''' <summary>
    ''' Collection1 to Collection3 fall back to these three paths; their tier values sit in tblForms
    ''' columns 30 to 32.
    ''' </summary>
    Private PL_DefFormCol1 As String = Application.StartupPath & "\Forms\Ent_CollectionLtrRem.rpt"
    Private PL_DefFormCol2 As String = Application.StartupPath & "\Forms\Ent_CollectionLtrDem.rpt"
    Private PL_DefFormCol3 As String = Application.StartupPath & "\Forms\Ent_CollectionLtrLgl.rpt"

    ''' <summary>
    ''' The Inv* resolving properties fall back to this group. Their tier values sit at tblForms
    ''' columns 38 (InvPL), 62 (InvADJ), 63 (InvTRF), 70 (InvWO), 71 (InvIntReq), 72 (InvIssReq) and
    ''' 85 to 87 (InvBT, InvBTO, InvBTR).
    ''' </summary>
    Private PL_DefFormInvPL As String = Application.StartupPath & "\Forms\Ent_InvPickList.rpt"
    Private PL_DefFormInvADJ As String = Application.StartupPath & "\Forms\Ent_InvAdjustment.rpt"
    Private PL_DefFormInvIntReq As String = Application.StartupPath & "\Forms\Ent_InvInternalRequisition.rpt"
    ''' <summary>
    ''' The file name here contains parentheses, and PL_DefFormInvTRF names a different file, so
    ''' InvBT and InvTRF resolve to distinct layouts while both tiers are empty.
    ''' </summary>
    Private PL_DefFormInvBT As String = Application.StartupPath & "\Forms\Ent_InvBranchTransfer(GIT).rpt"
    Private PL_DefFormInvBTO As String = Application.StartupPath & "\Forms\Ent_InvBranchTransferOrder.rpt"
    Private PL_DefFormInvBTR As String = Application.StartupPath & "\Forms\Ent_InvBranchTransferReceipt.rpt"
    Private PL_DefFormInvIssReq As String = Application.StartupPath & "\Forms\Ent_InvIssueRequisition.rpt"
    Private PL_DefFormInvTRF As String = Application.StartupPath & "\Forms\Ent_InvBranchTransfer.rpt"
    Private PL_DefFormInvWO As String = Application.StartupPath & "\Forms\Ent_InvWorkOrder.rpt"

    ''' <summary>
    ''' RMApproved falls back to this path; its tier values sit in tblForms column 39.
    ''' </summary>
    Private PL_DefFormRMApproved As String = Application.StartupPath & "\Forms\Ent_RemittanceApproved.rpt"
    ''' <summary>
    ''' Voucher falls back to this path; its tier values sit in tblForms column 64.
    ''' </summary>
    Private PL_DefFormVoucher As String = Application.StartupPath & "\Forms\Ent_InvoiceVouch.rpt"
    ''' <summary>
    ''' ManJob and ManWIP fall back to this path and the next one; their tier values sit in tblForms
    ''' columns 68 and 69.
    ''' </summary>
    Private PL_DefFormManJob As String = Application.StartupPath & "\Forms\Ent_ManufactureJobs.rpt"
    Private PL_DefFormManWIP As String = Application.StartupPath & "\Forms\Ent_ManufactureWIP.rpt"
    ''' <summary>
    ''' No tier field or Update property exists for this path; PmtPlanAgrDefault is the only member
    ''' that returns it.
    ''' </summary>
    Private PL_DefFormPmtPlanAgreement As String = Application.StartupPath & "\Forms\Ent_PmtPlanAgreement.rpt"
    ''' <summary>
    ''' PL_DefFormHPCS names the same file as PL_DefFormHPST. HPCS and HPST print the same layout
    ''' until one of them is set in a tier.
    ''' </summary>
    Private PL_DefFormHPCS As String = Application.StartupPath & "\Forms\Ent_HPStatement.rpt"
    ''' <summary>
    ''' PL_DefFormPRO and PL_DefFormPOSCD sit under Reports rather than Forms. PRO has no local or
    ''' global field and is exposed only through the PRO property.
    ''' </summary>
    Private PL_DefFormPRO As String = Application.StartupPath & "\Reports\arEnt_PurchReOrder.rdlx"
    Private PL_DefFormPOSCD As String = Application.StartupPath & "\Reports\arEntCashDrop_CPL.rdlx"
#End Region
#Region "Declarations - Global Forms"
    ''' <summary>
    ''' These are loaded from the tblForms row with bitGlobal = 1. An empty string means the tier is
    ''' unset and lets the built-in default apply. SaveSet writes these raw values, never the
    ''' resolved ones.
    ''' </summary>
    Private FormIN As String = ""
    ''' <summary>
    ''' Read by INV1 and ReadINV1 and written by UpdateINV1; it is a separate field from FormIN, so
    ''' changing one does not change the other.
    ''' </summary>
    Private FormCT As String = ""
    ''' <summary>
    ''' Column 11 of the global row. INVCOPY falls back from this field to PL_DefFormCopy.
    ''' </summary>
    Private FormCopy As String = ""
    ''' <summary>
    ''' FormDup, FormCarbon and FormOtherInv come from columns 12 to 14. Their resolving properties
    ''' have no built-in path, so they return "" when both tiers are empty.
    ''' </summary>
    Private FormDup As String = ""
    Private FormCarbon As String = ""
    Private FormOtherInv As String = ""
    Private FormPO As String = ""
    Private FormPI As String = ""
    ''' <summary>
    ''' Column 16 of the global row, the last form before the bitGlobal and strMachine positions.
    ''' </summary>
    Private FormRQ As String = ""
    ''' <summary>
    ''' Column 61, the first column after the two ShowTotalsOnDoc flags.
    ''' </summary>
    Private FormRFQ As String = ""
    Private FormQU As String = ""
    ''' <summary>
    ''' Column 20, between STBBF at 19 and STSLS at 21 rather than beside QS2 to QS5 at 33 to 36.
    ''' </summary>
    Private FormQS As String = ""
    Private FormSO As String = ""
    ''' <summary>
    ''' Column 37, near the end of the form block rather than beside SO at column 3.
    ''' </summary>
    Private FormCR As String = ""
    Private FormDN As String = ""
    ''' <summary>
    ''' Column 65; the DA email value follows it at column 66.
    ''' </summary>
    Private FormDA As String = ""
    Private FormHP As String = ""
    Private FormST As String = ""
    Private FormHPST As String = ""
    ''' <summary>
    ''' STBBF, STSLS and OSOS come from columns 19, 21 and 74.
    ''' </summary>
    Private FormSTBBF As String = ""
    Private FormSTSLS As String = ""
    Private FormOSOS As String = ""
    ''' <summary>
    ''' RC, RM and POS come from columns 7, 8 and 15.
    ''' </summary>
    Private FormRC As String = ""
    Private FormRM As String = ""
    Private FormPOS As String = ""

    ''' <summary>
    ''' The Rec*, Pay* and WH* fields have no built-in value. RecEmailSI sits apart at column 9,
    ''' next to PayEmailPI at 10; the other Rec* values run from column 40 to 48, plus 66, 67 and
    ''' 75.
    ''' </summary>
    Private RecEmailSI As String = ""
    Private RecEmailSO As String = ""
    Private RecEmailSQ As String = ""
    Private RecEmailFQ As String = ""
    Private RecEmailCN As String = ""
    Private RecEmailCR As String = ""
    Private RecEmailRC As String = ""
    Private RecEmailCL As String = ""
    Private RecEmailPL As String = ""
    Private RecEmailST As String = ""
    Private RecEmailDA As String = ""
    Private RecEmailOverdueInvoices = ""
    Private RecEmailOSOS = ""
    ''' <summary>
    ''' PayEmailPI is column 10; the Pay* fields after it are columns 49 to 53 in declaration order.
    ''' </summary>
    Private PayEmailPI As String = ""
    Private PayEmailPO As String = ""
    Private PayEmailPQ As String = ""
    Private PayEmailDN As String = ""
    Private PayEmailPY As String = ""
    Private PayEmailPYA As String = ""
    ''' <summary>
    ''' The five WH* email fields are columns 54 to 58 in declaration order.
    ''' </summary>
    Private WHEmailGRV As String = ""
    Private WHEmailSP As String = ""
    Private WHEmailPS As String = ""
    Private WHEmailMF As String = ""
    Private WHEmailBL As String = ""
    ''' <summary>
    ''' FormGR to FormMSLBL are columns 22 to 29 in declaration order.
    ''' </summary>
    Private FormGR As String = ""
    Private FormLBL As String = ""
    Private FormTK As String = ""
    Private FormSP As String = ""
    Private FormSH As String = ""
    Private FormMS As String = ""
    Private FormSHLBL As String = ""
    Private FormMSLBL As String = ""

    ''' <summary>
    ''' FormCol1 to FormCol3 are columns 30 to 32, and FormQS2 to FormQS5 follow at 33 to 36.
    ''' </summary>
    Private FormCol1 As String = ""
    Private FormCol2 As String = ""
    Private FormCol3 As String = ""
    ''' <summary>
    ''' QS2 to QS5 have no built-in path, so clearing these in both tiers makes their resolving
    ''' properties return "".
    ''' </summary>
    Private FormQS2 As String = ""
    Private FormQS3 As String = ""
    Private FormQS4 As String = ""
    Private FormQS5 As String = ""

    ''' <summary>
    ''' Among these, FormInvPL is column 38, FormInvADJ 62, FormInvTRF 63, FormInvWO 70,
    ''' FormInvIntReq 71, FormInvIssReq 72 and FormInvBT to FormInvBTR 85 to 87.
    ''' </summary>
    Private FormInvPL As String = ""
    Private FormInvADJ As String = ""
    Private FormInvIntReq As String = ""
    Private FormInvIssReq As String = ""
    Private FormInvBT As String = ""
    Private FormInvBTO As String = ""
    Private FormInvBTR As String = ""
    Private FormInvRepackaging As String = ""
    Private FormInvTRF As String = ""
    Private FormInvWO As String = ""

    ''' <summary>
    ''' RMApproved, Voucher, HPCS, ManJob, ManWIP and POSCD come from columns 39, 64, 76, 68, 69 and
    ''' 91.
    ''' </summary>
    Private FormRMApproved As String = ""
    Private FormVoucher As String = ""
    Private FormHPCS As String = ""
    Private FormManJob As String = ""
    Private FormManWIP As String = ""
    Private FormPOSCD As String = ""
    ''' <summary>
    ''' These flags go with the TK and SP forms. TKShowTotalsOnDoc and SPShowTotalsOnDoc decide
    ''' which tier's flag counts.
    ''' </summary>
    Private ShowTotalsOnDocTK As Boolean = False
    Private ShowTotalsOnDocSP As Boolean = False
#End Region
#Region "Declarations - Local Forms" 'All local forms have empty string by default, don't try to limit space for default global form. If you do, validate against empty adding "". 
    ''' <summary>
    ''' These are loaded from this machine's tblForms row (bitGlobal = 0, strMachine =
    ''' Environment.MachineName). Every getter tests Len(...) &gt; 0. Len returns 0 for both "" and
    ''' Nothing, so either one falls through to the global value.
    ''' </summary>
    Private LCLFormIN As String = ""
    Private LCLFormCT As String = ""
    Private LCLFormCopy As String = ""
    Private LCLFormDup As String = ""
    Private LCLFormCarbon As String = ""
    Private LCLFormOtherInv As String = ""
    ''' <summary>
    ''' Each LCL field mirrors the global field with the same suffix and uses the same tblForms
    ''' column, taken from this machine's row instead of the bitGlobal = 1 row.
    ''' </summary>
    Private LCLFormPO As String = ""
    Private LCLFormPI As String = ""
    Private LCLFormRQ As String = ""
    Private LCLFormRFQ As String = ""
    Private LCLFormQU As String = ""
    Private LCLFormQS As String = ""
    Private LCLFormSO As String = ""
    Private LCLFormCR As String = ""
    Private LCLFormDN As String = ""
    Private LCLFormDA As String = ""
    Private LCLFormHP As String = ""
    Private LCLFormST As String = ""
    Private LCLFormHPST As String = ""
    Private LCLFormOSOS As String = ""
    Private LCLFormSTBBF As String = ""
    Private LCLFormSTSLS As String = ""
    Private LCLFormRC As String = ""
    Private LCLFormRM As String = ""
    Private LCLFormPOS As String = ""

    ''' <summary>
    ''' The LCL email fields are checked before the global email fields; when both are empty the
    ''' email properties return "".
    ''' </summary>
    Private LCLRecEmailSI As String = ""
    Private LCLRecEmailSO As String = ""
    Private LCLRecEmailSQ As String = ""
    Private LCLRecEmailFQ As String = ""
    Private LCLRecEmailCN As String = ""
    Private LCLRecEmailCR As String = ""
    Private LCLRecEmailRC As String = ""
    Private LCLRecEmailCL As String = ""
    Private LCLRecEmailPL As String = ""
    Private LCLRecEmailST As String = ""
    Private LCLRecEmailDA As String = ""
    Private LCLRecEmailOSOS As String = ""
    Private LCLRecEmailOverdueInvoices As String = ""
    Private LCLPayEmailPI As String = ""
    Private LCLPayEmailPO As String = ""
    Private LCLPayEmailPQ As String = ""
    Private LCLPayEmailDN As String = ""
    Private LCLPayEmailPY As String = ""
    Private LCLPayEmailPYA As String = ""
    Private LCLWHEmailGRV As String = ""
    Private LCLWHEmailSP As String = ""
    Private LCLWHEmailPS As String = ""
    Private LCLWHEmailMF As String = ""
    Private LCLWHEmailBL As String = ""
    ''' <summary>
    ''' Local GR to MSLBL use columns 22 to 29 of this machine's row, the same positions as their
    ''' global counterparts.
    ''' </summary>
    Private LCLFormGR As String = ""
    Private LCLFormLBL As String = ""
    Private LCLFormTK As String = ""
    Private LCLFormSP As String = ""
    Private LCLFormSH As String = ""
    Private LCLFormMS As String = ""
    Private LCLFormSHLBL As String = ""
    Private LCLFormMSLBL As String = ""

    Private LCLFormCol1 As String = ""
    Private LCLFormCol2 As String = ""
    Private LCLFormCol3 As String = ""
    Private LCLFormQS2 As String = ""
    Private LCLFormQS3 As String = ""
    Private LCLFormQS4 As String = ""
    Private LCLFormQS5 As String = ""

    Private LCLFormInvPL As String = ""
    Private LCLFormInvADJ As String = ""
    Private LCLFormInvIntReq As String = ""
    Private LCLFormInvIssReq As String = ""
    Private LCLFormInvBT As String = ""
    Private LCLFormInvBTO As String = ""
    Private LCLFormInvBTR As String = ""
    Private LCLFormInvRepackaging As String = ""
    Private LCLFormInvTRF As String = ""
    Private LCLFormInvWO As String = ""

    Private LCLFormRMApproved As String = ""
    Private LCLFormVoucher As String = ""
    Private LCLFormHPCS As String = ""
    Private LCLFormManJob As String = ""
    Private LCLFormManWIP As String = ""
    Private LCLFormPOSCD As String = ""
    ''' <summary>
    ''' Loaded from bit column 59 of this machine's row. With no local row it stays False, so in the
    ''' OR branch of TKShowTotalsOnDoc the global flag alone decides.
    ''' </summary>
    Private LCLShowTotalsOnDocTK As Boolean = False
    Private LCLShowTotalsOnDocSP As Boolean = False
#End Region
#Region "Declarations - Local printers"
    ''' <summary>
    ''' Printers exist only per machine and are loaded from tblFormsP. There is no global printer
    ''' tier and no default printer, so an unset printer stays "".
    ''' </summary>
    Private LCLPrinterIN As String = ""
    ''' <summary>
    ''' Copy, Dup, Carbon and OtherInv printers are tblFormsP columns 9 to 12, two lower than the
    ''' matching forms in tblForms because tblFormsP has no email columns 9 and 10.
    ''' </summary>
    Private LCLPrinterCopy As String = ""
    Private LCLPrinterDup As String = ""
    Private LCLPrinterCarbon As String = ""
    Private LCLPrinterOtherInv As String = ""
    ''' <summary>
    ''' PO, PI and QU printers are tblFormsP columns 0, 1 and 2, the same indices those forms have
    ''' in tblForms.
    ''' </summary>
    Private LCLPrinterPO As String = ""
    Private LCLPrinterPI As String = ""
    Private LCLPrinterRQ As String = ""
    Private LCLPrinterRFQ As String = ""
    Private LCLPrinterQU As String = ""
    ''' <summary>
    ''' The QS printer is tblFormsP column 17, three lower than the QS form at tblForms column 20.
    ''' </summary>
    Private LCLPrinterQS As String = ""
    Private LCLPrinterSO As String = ""
    ''' <summary>
    ''' The CR printer is tblFormsP column 34, three lower than the CR form at 37.
    ''' </summary>
    Private LCLPrinterCR As String = ""
    Private LCLPrinterDN As String = ""
    ''' <summary>
    ''' The DA printer is tblFormsP column 41, while the DA form is column 65 of tblForms.
    ''' </summary>
    Private LCLPrinterDA As String = ""
    ''' <summary>
    ''' The HP printer is tblFormsP column 47, while the HP form is column 73 of tblForms.
    ''' </summary>
    Private LCLPrinterHP As String = ""
    'FormST 6
    Private LCLPrinterST As String = ""
    ''' <summary>
    ''' STBBF and STSLS printers are tblFormsP columns 16 and 18, with QS at 17 between them.
    ''' </summary>
    Private LCLPrinterSTBBF As String = ""
    Private LCLPrinterSTSLS As String = ""
    ''' <summary>
    ''' LCLPrinterSTORD has no matching form field in this class. It is loaded from and saved to
    ''' tblFormsP column 48 like the other printers.
    ''' </summary>
    Private LCLPrinterSTORD As String = ""
    ''' <summary>
    ''' The HPCS printer is tblFormsP column 49, directly after STORD at 48.
    ''' </summary>
    Private LCLPrinterHPCS As String = ""
    'Form RC
    Private LCLPrinterRC As String = ""
    ''' <summary>
    ''' RM is tblFormsP column 8 and POS is column 13.
    ''' </summary>
    Private LCLPrinterRM As String = ""
    Private LCLPrinterPOS As String = ""
    'Form TK
    Private LCLPrinterGR As String = ""
    ''' <summary>
    ''' GR to MSLBL printers are tblFormsP columns 19 to 26 in declaration order.
    ''' </summary>
    Private LCLPrinterLBL As String = ""
    Private LCLPrinterTK As String = ""
    Private LCLPrinterSP As String = ""
    Private LCLPrinterSH As String = ""
    Private LCLPrinterMS As String = ""
    Private LCLPrinterSHLBL As String = ""
    Private LCLPrinterMSLBL As String = ""

    ''' <summary>
    ''' Collection printers are tblFormsP columns 27 to 29, exposed as PrinterCollection1 to
    ''' PrinterCollection3.
    ''' </summary>
    Private LCLPrinterFormCol1 As String = ""
    Private LCLPrinterFormCol2 As String = ""
    Private LCLPrinterFormCol3 As String = ""
    ''' <summary>
    ''' QS2 to QS5 printers are tblFormsP columns 30 to 33, exposed as PrinterQS2 to PrinterQS5.
    ''' </summary>
    Private LCLPrinterFormQS2 As String = ""
    Private LCLPrinterFormQS3 As String = ""
    Private LCLPrinterFormQS4 As String = ""
    Private LCLPrinterFormQS5 As String = ""

    ''' <summary>
    ''' InvPL is tblFormsP column 35 and InvADJ column 38.
    ''' </summary>
    Private LCLPrinterInvPL As String = ""
    Private LCLPrinterInvADJ As String = ""
    ''' <summary>
    ''' InvIntReq and InvIssReq printers are tblFormsP columns 45 and 46.
    ''' </summary>
    Private LCLPrinterInvIntReq As String = ""
    Private LCLPrinterInvIssReq As String = ""
    ''' <summary>
    ''' InvBT, InvBTO and InvBTR printers are tblFormsP columns 58 to 60, after the eight positions
    ''' SaveSet fills with empty literals.
    ''' </summary>
    Private LCLPrinterInvBT As String = ""
    Private LCLPrinterInvBTO As String = ""
    Private LCLPrinterInvBTR As String = ""
    ''' <summary>
    ''' InvTRF is tblFormsP column 39 and InvWO column 44.
    ''' </summary>
    Private LCLPrinterInvTRF As String = ""
    Private LCLPrinterInvWO As String = ""
    ''' <summary>
    ''' RMApproved is tblFormsP column 36, the last of the block that starts with GR at 19.
    ''' </summary>
    Private LCLPrinterRMApproved As String = ""

    ''' <summary>
    ''' Voucher, ManJob and ManWIP printers are tblFormsP columns 40, 42 and 43.
    ''' </summary>
    Private LCLPrinterVoucher As String = ""
    Private LCLPrinterManJob As String = ""
    Private LCLPrinterManWIP As String = ""
    ''' <summary>
    ''' Loaded from tblFormsP column 64.
    ''' </summary>
    Private LCLPrinterPOSCD As String = ""
#End Region
    ''' <summary>
    ''' Chooses which tier an Update or Read property touches. Each of those properties tests only
    ''' for GlobalSet, so any other value, including an out-of-range cast, is treated as the local
    ''' tier.
    ''' </summary>
    Friend Enum FormsSet
        ''' <summary>
        ''' GlobalSet has the underlying value 0, so a FormsSet variable left at its default selects
        ''' the global tier.
        ''' </summary>
        GlobalSet
        ''' <summary>
        ''' LocalSet has the value 1 and is the value the local rows are read and written under.
        ''' </summary>
        LocalSet
    End Enum
    ''' <summary>The document kinds of tblFormsDocs.intType a form's sets are listed by (receipts are 10).</summary>
    Friend Enum [Module]
        RC = 10
    End Enum
#Region "Constructor"
    ''' <summary>
    ''' Loads the global row, this machine's local row and this machine's printer row, in that
    ''' order. A missing row leaves its fields at "" or False, so the resolving properties fall
    ''' through to the next tier. Any failure is passed on to the caller.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        Dim ConnectionOpen As Boolean = False
        ' One command variable is reassigned for each of the three queries. None of them runs
        ' under a transaction, so the three reads can see rows committed between them.
        Dim CommandSQL As SqlClient.SqlCommand
        ' ConnectionOpen records whether this call opened cn. The Finally block then leaves a
        ' connection the caller already had open as it found it.
        Try
            'Checking if connection to server is open
            If cn.State <> ConnectionState.Open Then
                ' cn is opened only when it was not already open, and ConnectionOpen then makes
                ' the Finally block close it again.
                cn.Open()
                ConnectionOpen = True
            End If

            'Reading Globals
            CommandSQL = New SqlClient.SqlCommand("SELECT * FROM tblForms WHERE bitGlobal = 1", cn)
            ' SELECT * is read by ordinal, so each Item index below depends on the physical column
            ' order of tblForms. Adding, dropping or reordering a column shifts every later index.
            ' The same change must be made in both INSERT statements in SaveSet, which list no
            ' column names.
            Using SQLDataReader As SqlClient.SqlDataReader = CommandSQL.ExecuteReader()
                ' Only the first row is read. If several global rows existed, the query has no
                ' ORDER BY, so which one is read would not be defined. SaveSet deletes every
                ' global row before inserting, which keeps there being one.
                If SQLDataReader.HasRows Then
                    SQLDataReader.Read()

                    ' Each assignment converts the column value implicitly to String or Boolean. A
                    ' NULL column (DBNull) cannot be converted, so it throws and ends the whole
                    ' load. The INSERT statements in SaveSet put NULL only in column 18, which is
                    ' not read here.
                    FormPO = SQLDataReader.Item(0)
                    FormPI = SQLDataReader.Item(1)
                    FormQU = SQLDataReader.Item(2)
                    FormSO = SQLDataReader.Item(3)
                    ' Column 4 is the position SaveSet fills from @SQstrIN.
                    FormIN = SQLDataReader.Item(4)
                    FormCT = SQLDataReader.Item(4)
                    FormDN = SQLDataReader.Item(5)
                    ' ST is column 6, while STBBF and STSLS sit much later at 19 and 21.
                    FormST = SQLDataReader.Item(6)
                    FormRC = SQLDataReader.Item(7)
                    FormRM = SQLDataReader.Item(8)

                    ' Columns 9 and 10 hold the SI and PI email values, set between form columns.
                    ' The email columns are therefore not contiguous.
                    RecEmailSI = SQLDataReader.Item(9)
                    PayEmailPI = SQLDataReader.Item(10)

                    ' Columns 11 to 16 are the Copy, Dup, Carbon, OtherInv, POS and RQ forms,
                    ' matching @SQCopy to @SQRQ in SaveSet.
                    FormCopy = SQLDataReader.Item(11)
                    FormDup = SQLDataReader.Item(12)
                    FormCarbon = SQLDataReader.Item(13)
                    FormOtherInv = SQLDataReader.Item(14)
                    ' POS is column 15 here but column 13 in tblFormsP, because the two email
                    ' columns 9 and 10 exist only in tblForms.
                    FormPOS = SQLDataReader.Item(15)
                    FormRQ = SQLDataReader.Item(16)

                    ' Columns 17 and 18 are skipped. SaveSet writes the bitGlobal flag (1 or 0)
                    ' and strMachine (NULL or the machine name) into those positions.
                    FormSTBBF = SQLDataReader.Item(19)
                    ' QS is column 20, away from QS2 to QS5 at 33 to 36, so the QS forms are not
                    ' contiguous.
                    FormQS = SQLDataReader.Item(20)
                    FormSTSLS = SQLDataReader.Item(21)

                    ' Columns 22 to 39 are forms in the same order as @SQstrGR to @SQstrRMApproved
                    ' in SaveSet.
                    FormGR = SQLDataReader.Item(22)
                    FormLBL = SQLDataReader.Item(23)
                    ' The TK form is column 24. Its flag comes separately from column 59, and
                    ' TKShowTotalsOnDoc compares both to decide which tier's flag counts.
                    FormTK = SQLDataReader.Item(24)
                    FormSP = SQLDataReader.Item(25)
                    FormSH = SQLDataReader.Item(26)
                    FormMS = SQLDataReader.Item(27)
                    FormSHLBL = SQLDataReader.Item(28)
                    FormMSLBL = SQLDataReader.Item(29)
                    FormCol1 = SQLDataReader.Item(30)
                    FormCol2 = SQLDataReader.Item(31)
                    FormCol3 = SQLDataReader.Item(32)
                    FormQS2 = SQLDataReader.Item(33)
                    FormQS3 = SQLDataReader.Item(34)
                    FormQS4 = SQLDataReader.Item(35)
                    FormQS5 = SQLDataReader.Item(36)
                    ' CR is column 37, near the end of the form block and not beside SO at column
                    ' 3.
                    FormCR = SQLDataReader.Item(37)
                    FormInvPL = SQLDataReader.Item(38)
                    FormRMApproved = SQLDataReader.Item(39)
                    ' Columns 40 to 58 hold the receivable, payable and warehouse email values in
                    ' that order. They match the @SQRMsg, @SQPMsg and @SQWHMsg positions in
                    ' SaveSet.
                    RecEmailSO = SQLDataReader.Item(40)
                    RecEmailSQ = SQLDataReader.Item(41)
                    RecEmailFQ = SQLDataReader.Item(42)
                    RecEmailCN = SQLDataReader.Item(43)
                    RecEmailCR = SQLDataReader.Item(44)
                    RecEmailRC = SQLDataReader.Item(45)
                    RecEmailCL = SQLDataReader.Item(46)
                    RecEmailPL = SQLDataReader.Item(47)
                    RecEmailST = SQLDataReader.Item(48)
                    ' PayEmailPO starts the Pay* run at column 49; PayEmailPI alone sits early at
                    ' column 10.
                    PayEmailPO = SQLDataReader.Item(49)
                    PayEmailPQ = SQLDataReader.Item(50)
                    PayEmailDN = SQLDataReader.Item(51)
                    PayEmailPY = SQLDataReader.Item(52)
                    PayEmailPYA = SQLDataReader.Item(53)
                    WHEmailGRV = SQLDataReader.Item(54)
                    WHEmailSP = SQLDataReader.Item(55)
                    WHEmailPS = SQLDataReader.Item(56)
                    WHEmailMF = SQLDataReader.Item(57)
                    WHEmailBL = SQLDataReader.Item(58)
                    ' Columns 59 and 60 are the bit flags and convert to Boolean rather than
                    ' String.
                    ShowTotalsOnDocTK = SQLDataReader.Item(59)
                    ShowTotalsOnDocSP = SQLDataReader.Item(60)
                    ' Columns 61 to 76 mix forms and email values. Each index must stay paired
                    ' with the same position in the INSERT VALUES list.
                    FormRFQ = SQLDataReader.Item(61)
                    FormInvADJ = SQLDataReader.Item(62)
                    FormInvTRF = SQLDataReader.Item(63)
                    FormVoucher = SQLDataReader.Item(64)
                    FormDA = SQLDataReader.Item(65)
                    RecEmailDA = SQLDataReader.Item(66)
                    RecEmailOverdueInvoices = CStr(SQLDataReader.Item(67))
                    FormManJob = SQLDataReader.Item(68)
                    FormManWIP = SQLDataReader.Item(69)
                    FormInvWO = SQLDataReader.Item(70)
                    FormInvIntReq = SQLDataReader.Item(71)
                    FormInvIssReq = SQLDataReader.Item(72)
                    ' HP is column 73 in tblForms but column 47 in tblFormsP.
                    FormHP = SQLDataReader.Item(73)
                    FormOSOS = SQLDataReader.Item(74)
                    RecEmailOSOS = CStr(SQLDataReader.Item(75))
                    ' HPCS is column 76 here and column 49 in tblFormsP.
                    FormHPCS = SQLDataReader.Item(76)
                    ' Columns 77 to 84 are skipped. Both INSERT statements fill those eight
                    ' positions with empty string literals, and no field in this class maps to
                    ' them.
                    FormInvBT = SQLDataReader.Item(85)
                    FormInvBTO = SQLDataReader.Item(86)
                    FormInvBTR = SQLDataReader.Item(87)
                    ' POSCD is read from column 91; columns 88 to 90 are not read into any field.
                    FormPOSCD = SQLDataReader.Item(91)
                End If
                ' The Using block would also close the reader on Dispose. It must be closed before
                ' cn runs the next query, since a SqlConnection without multiple active result
                ' sets allows one open reader at a time.
                SQLDataReader.Close()
            End Using

            'Reading Locals
            CommandSQL = New SqlClient.SqlCommand("SELECT * FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachName", cn)
            ' Local rows are keyed only by the machine name. If the computer is renamed, its old
            ' row is no longer read and the machine falls back to the global row and the defaults.
            CommandSQL.Parameters.AddWithValue("@SQMachName", Environment.MachineName)
            Using SQLDataReader As SqlClient.SqlDataReader = CommandSQL.ExecuteReader()
                If SQLDataReader.HasRows Then
                    ' Only the first row for this machine is read. SaveSet deletes this machine's
                    ' local row before inserting a new one, which keeps it to one row.
                    SQLDataReader.Read()

                    ' This block uses the same column layout as the global block and must stay
                    ' index-for-index identical to it. SaveSet writes both rows through the same
                    ' VALUES order.
                    LCLFormPO = SQLDataReader.Item(0)
                    LCLFormPI = SQLDataReader.Item(1)
                    LCLFormQU = SQLDataReader.Item(2)
                    LCLFormSO = SQLDataReader.Item(3)
                    ' LCLFormIN takes column 4 of this machine's row, the value SaveSet sends back
                    ' as @SQstrIN when saving the local set.
                    LCLFormIN = SQLDataReader.Item(4)
                    LCLFormCT = SQLDataReader.Item(4)
                    LCLFormDN = SQLDataReader.Item(5)
                    LCLFormST = SQLDataReader.Item(6)
                    LCLFormRC = SQLDataReader.Item(7)
                    LCLFormRM = SQLDataReader.Item(8)

                    ' The local SI and PI email values also sit at columns 9 and 10, between the
                    ' form columns.
                    LCLRecEmailSI = SQLDataReader.Item(9)
                    LCLPayEmailPI = SQLDataReader.Item(10)

                    LCLFormCopy = SQLDataReader.Item(11)
                    LCLFormDup = SQLDataReader.Item(12)
                    LCLFormCarbon = SQLDataReader.Item(13)
                    LCLFormOtherInv = SQLDataReader.Item(14)
                    LCLFormPOS = SQLDataReader.Item(15)
                    LCLFormRQ = SQLDataReader.Item(16)

                    ' Columns 17 and 18 (flag and machine name) are skipped here as well.
                    LCLFormSTBBF = SQLDataReader.Item(19)
                    LCLFormQS = SQLDataReader.Item(20)
                    LCLFormSTSLS = SQLDataReader.Item(21)

                    LCLFormGR = SQLDataReader.Item(22)
                    LCLFormLBL = SQLDataReader.Item(23)
                    LCLFormTK = SQLDataReader.Item(24)
                    LCLFormSP = SQLDataReader.Item(25)
                    LCLFormSH = SQLDataReader.Item(26)
                    LCLFormMS = SQLDataReader.Item(27)
                    LCLFormSHLBL = SQLDataReader.Item(28)
                    LCLFormMSLBL = SQLDataReader.Item(29)
                    LCLFormCol1 = SQLDataReader.Item(30)
                    LCLFormCol2 = SQLDataReader.Item(31)
                    LCLFormCol3 = SQLDataReader.Item(32)
                    LCLFormQS2 = SQLDataReader.Item(33)
                    LCLFormQS3 = SQLDataReader.Item(34)
                    LCLFormQS4 = SQLDataReader.Item(35)
                    LCLFormQS5 = SQLDataReader.Item(36)
                    LCLFormCR = SQLDataReader.Item(37)
                    LCLFormInvPL = SQLDataReader.Item(38)
                    LCLFormRMApproved = SQLDataReader.Item(39)

                    LCLRecEmailSO = SQLDataReader.Item(40)
                    LCLRecEmailSQ = SQLDataReader.Item(41)
                    LCLRecEmailFQ = SQLDataReader.Item(42)
                    LCLRecEmailCN = SQLDataReader.Item(43)
                    LCLRecEmailCR = SQLDataReader.Item(44)
                    LCLRecEmailRC = SQLDataReader.Item(45)
                    LCLRecEmailCL = SQLDataReader.Item(46)
                    LCLRecEmailPL = SQLDataReader.Item(47)
                    LCLRecEmailST = SQLDataReader.Item(48)
                    LCLPayEmailPO = SQLDataReader.Item(49)
                    LCLPayEmailPQ = SQLDataReader.Item(50)
                    LCLPayEmailDN = SQLDataReader.Item(51)
                    LCLPayEmailPY = SQLDataReader.Item(52)
                    LCLPayEmailPYA = SQLDataReader.Item(53)
                    LCLWHEmailGRV = SQLDataReader.Item(54)
                    LCLWHEmailSP = SQLDataReader.Item(55)
                    LCLWHEmailPS = SQLDataReader.Item(56)
                    LCLWHEmailMF = SQLDataReader.Item(57)
                    LCLWHEmailBL = SQLDataReader.Item(58)
                    ' The local flags convert from bit columns 59 and 60; with no row for this
                    ' machine they stay False.
                    LCLShowTotalsOnDocTK = SQLDataReader.Item(59)
                    LCLShowTotalsOnDocSP = SQLDataReader.Item(60)
                    LCLFormRFQ = SQLDataReader.Item(61)
                    LCLFormInvADJ = SQLDataReader.Item(62)
                    LCLFormInvTRF = SQLDataReader.Item(63)
                    LCLFormVoucher = SQLDataReader.Item(64)
                    LCLFormDA = SQLDataReader.Item(65)
                    LCLRecEmailDA = SQLDataReader.Item(66)
                    ' This assignment has no CStr, unlike the global block. The conversion into
                    ' the String field is implicit and gives the same string for any non-NULL
                    ' column.
                    LCLRecEmailOverdueInvoices = SQLDataReader.Item(67)
                    LCLFormManJob = SQLDataReader.Item(68)
                    LCLFormManWIP = SQLDataReader.Item(69)
                    LCLFormInvWO = SQLDataReader.Item(70)
                    LCLFormInvIntReq = SQLDataReader.Item(71)
                    LCLFormInvIssReq = SQLDataReader.Item(72)
                    LCLFormHP = SQLDataReader.Item(73)
                    LCLFormOSOS = SQLDataReader.Item(74)
                    LCLRecEmailOSOS = SQLDataReader.Item(75)
                    LCLFormHPCS = SQLDataReader.Item(76)
                    ' Columns 77 to 84 are skipped, as in the global block.
                    LCLFormInvBT = SQLDataReader.Item(85)
                    LCLFormInvBTO = SQLDataReader.Item(86)
                    LCLFormInvBTR = SQLDataReader.Item(87)
                    ' The local POSCD value also comes from column 91.
                    LCLFormPOSCD = SQLDataReader.Item(91)
                End If
                ' The reader is closed before the printer query opens a new one on cn.
                SQLDataReader.Close()
            End Using

            ' tblFormsP has its own column order, unrelated to tblForms. It is filtered by machine
            ' name only, because it holds no global rows.
            CommandSQL = New SqlClient.SqlCommand("SELECT * FROM tblFormsP WHERE strMachine = @SQMachName", cn)
            ' The filter value is the one SaveSet writes into tblFormsP position 15.
            CommandSQL.Parameters.AddWithValue("@SQMachName", Environment.MachineName)
            Using SQLDataReader As SqlClient.SqlDataReader = CommandSQL.ExecuteReader()
                If SQLDataReader.HasRows Then
                    ' Only the first printer row for this machine is read. SaveSet deletes this
                    ' machine's printer row before inserting a new one, so there is normally one.
                    SQLDataReader.Read()

                    ' Printer indices follow the tblForms document order but without the two email
                    ' columns, so the same document can have a different number in each table.
                    ' Example: the IN form is column 4 in both tables, but Copy is column 11 in
                    ' tblForms and column 9 in tblFormsP.
                    LCLPrinterPO = SQLDataReader.Item(0)
                    LCLPrinterPI = SQLDataReader.Item(1)
                    LCLPrinterQU = SQLDataReader.Item(2)
                    LCLPrinterSO = SQLDataReader.Item(3)
                    LCLPrinterIN = SQLDataReader.Item(4)
                    LCLPrinterDN = SQLDataReader.Item(5)
                    LCLPrinterST = SQLDataReader.Item(6)
                    LCLPrinterRC = SQLDataReader.Item(7)
                    LCLPrinterRM = SQLDataReader.Item(8)
                    LCLPrinterCopy = SQLDataReader.Item(9)
                    LCLPrinterDup = SQLDataReader.Item(10)
                    LCLPrinterCarbon = SQLDataReader.Item(11)
                    LCLPrinterOtherInv = SQLDataReader.Item(12)
                    ' POS and RQ are columns 13 and 14 here and 15 and 16 in tblForms.
                    LCLPrinterPOS = SQLDataReader.Item(13)
                    LCLPrinterRQ = SQLDataReader.Item(14)

                    ' Column 15 holds the machine name and is skipped.
                    LCLPrinterSTBBF = SQLDataReader.Item(16)
                    LCLPrinterQS = SQLDataReader.Item(17)
                    LCLPrinterSTSLS = SQLDataReader.Item(18)
                    LCLPrinterGR = SQLDataReader.Item(19)
                    LCLPrinterLBL = SQLDataReader.Item(20)
                    ' TK is column 21 here and 24 in tblForms, the same offset of three.
                    LCLPrinterTK = SQLDataReader.Item(21)
                    LCLPrinterSP = SQLDataReader.Item(22)
                    LCLPrinterSH = SQLDataReader.Item(23)
                    LCLPrinterMS = SQLDataReader.Item(24)
                    LCLPrinterSHLBL = SQLDataReader.Item(25)
                    LCLPrinterMSLBL = SQLDataReader.Item(26)
                    LCLPrinterFormCol1 = SQLDataReader.Item(27)
                    LCLPrinterFormCol2 = SQLDataReader.Item(28)
                    LCLPrinterFormCol3 = SQLDataReader.Item(29)
                    LCLPrinterFormQS2 = SQLDataReader.Item(30)
                    LCLPrinterFormQS3 = SQLDataReader.Item(31)
                    LCLPrinterFormQS4 = SQLDataReader.Item(32)
                    LCLPrinterFormQS5 = SQLDataReader.Item(33)
                    ' CR is column 34 here and 37 in tblForms.
                    LCLPrinterCR = SQLDataReader.Item(34)
                    LCLPrinterInvPL = SQLDataReader.Item(35)
                    LCLPrinterRMApproved = SQLDataReader.Item(36)

                    ' From RFQ on, the offset grows to 24, because tblForms also carries the 19
                    ' email columns 40 to 58 and the two flags 59 and 60: RFQ is 61 there and 37
                    ' here.
                    LCLPrinterRFQ = SQLDataReader.Item(37)
                    LCLPrinterInvADJ = SQLDataReader.Item(38)
                    LCLPrinterInvTRF = SQLDataReader.Item(39)
                    LCLPrinterVoucher = SQLDataReader.Item(40)
                    ' DA is column 41 here and 65 in tblForms, the same offset of 24 as RFQ.
                    LCLPrinterDA = SQLDataReader.Item(41)
                    LCLPrinterManJob = SQLDataReader.Item(42)
                    LCLPrinterManWIP = SQLDataReader.Item(43)
                    LCLPrinterInvWO = SQLDataReader.Item(44)
                    LCLPrinterInvIntReq = SQLDataReader.Item(45)
                    LCLPrinterInvIssReq = SQLDataReader.Item(46)
                    ' HP is column 47 here and 73 in tblForms; the offset is 26, because the email
                    ' columns 66 and 67 come before HP in tblForms.
                    LCLPrinterHP = SQLDataReader.Item(47)
                    ' Column 48 holds the STORD printer, which has no column in tblForms.
                    LCLPrinterSTORD = SQLDataReader.Item(48)
                    ' HPCS is column 49 here and 76 in tblForms; the OSOS email at 75 adds one
                    ' more to the offset, giving 27.
                    LCLPrinterHPCS = SQLDataReader.Item(49)
                    ' Columns 50 to 57 are skipped; SaveSet writes eight empty literals there.
                    LCLPrinterInvBT = SQLDataReader.Item(58)
                    LCLPrinterInvBTO = SQLDataReader.Item(59)
                    LCLPrinterInvBTR = SQLDataReader.Item(60)
                    ' POSCD is column 64 here and 91 in tblForms, the same offset of 27 as InvBT.
                    LCLPrinterPOSCD = SQLDataReader.Item(64)
                End If
                SQLDataReader.Close()
            End Using

        Catch ex As Exception
            ' Throw ex passes the same exception object on to the caller, with its stack trace
            ' restarted at this point.
            Throw ex
        Finally
            'Checking if connection was open to close it
            If ConnectionOpen Then
                ' A failure while closing cn is swallowed, so it cannot replace an exception
                ' already leaving the Try block.
                Try
                    If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
                Catch : End Try
            End If
        End Try
    End Sub
#End Region
#Region "Properties - Default"
    Friend ReadOnly Property PRO() As String
        Get
            ' PRO always returns the built-in path; no stored setting can override it.
            Return PL_DefFormPRO
        End Get
    End Property
#End Region
#Region "Properties - Reading global and/or local form"
    ''' <summary>
    ''' Every form property in this region resolves the same way. This machine's value is used if it
    ''' is non-empty, else the global value if non-empty, else the built-in path. Example: local ""
    ''' and global "X.rpt" give "X.rpt". Local "Y.rpt" gives "Y.rpt" whatever the global tier holds.
    ''' </summary>
    Friend ReadOnly Property PO() As String
        Get
            ' A value of only spaces has a length above 0, so it counts as set and is returned
            ' unchanged; nothing here trims it.
            If Len(LCLFormPO) > 0 Then
                Return LCLFormPO
            ElseIf Len(FormPO) > 0 Then
                Return FormPO
            Else
                ' Example: no local row and "" in column 0 of the global row make both lengths 0,
                ' so PO returns StartupPath & "\Forms\Ent_PurchOrder.rpt".
                Return PL_DefFormPO 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Resolves LCLFormPI, then FormPI (column 1 in both rows), then the Ent_PurchInvoice.rpt
    ''' default. UpdatePI and ReadPI touch the same two fields.
    ''' </summary>
    Friend ReadOnly Property PI() As String
        Get
            If Len(LCLFormPI) > 0 Then
                Return LCLFormPI
            ElseIf Len(FormPI) > 0 Then
                Return FormPI
            Else
                Return PL_DefFormPI 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both QU fields come from column 2. When both are empty the result equals what QUDefault
    ''' returns.
    ''' </summary>
    Friend ReadOnly Property QU() As String
        Get
            If Len(LCLFormQU) > 0 Then
                Return LCLFormQU
            ElseIf Len(FormQU) > 0 Then
                Return FormQU
            Else
                Return PL_DefFormQU 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' The *Default properties ignore every stored setting and always return the built-in path for
    ''' their type.
    ''' </summary>
    Friend ReadOnly Property INDefault() As String
        Get
            Return PL_DefFormIN
        End Get
    End Property
    ''' <summary>
    ''' Returns the .rdlx path INV1 falls back to, whatever LCLFormCT or FormCT hold.
    ''' </summary>
    Friend ReadOnly Property CTDefault() As String
        Get
            Return PL_DefFormCT
        End Get
    End Property
    ''' <summary>
    ''' Returns PL_DefFormCopy, the same path INVCOPY resolves to when both Copy fields are empty.
    ''' </summary>
    Friend ReadOnly Property INCopyDefault() As String
        Get
            Return PL_DefFormCopy
        End Get
    End Property
    ''' <summary>
    ''' Returns the path QS resolves to when both QS fields are empty.
    ''' </summary>
    Friend ReadOnly Property QSDefault() As String
        Get
            Return PL_DefFormQS
        End Get
    End Property
    ''' <summary>
    ''' Returns the path SO resolves to when both SO fields are empty.
    ''' </summary>
    Friend ReadOnly Property SODefault() As String
        Get
            Return PL_DefFormSO
        End Get
    End Property
    ''' <summary>
    ''' Returns the path CR resolves to when both CR fields are empty.
    ''' </summary>
    Friend ReadOnly Property CRDefault() As String
        Get
            Return PL_DefFormCR
        End Get
    End Property
    ''' <summary>
    ''' Returns the path QU resolves to when both QU fields are empty.
    ''' </summary>
    Friend ReadOnly Property QUDefault() As String
        Get
            Return PL_DefFormQU
        End Get
    End Property
    ''' <summary>
    ''' The only member that exposes PL_DefFormPmtPlanAgreement; no resolving, Update or Read
    ''' property exists for it.
    ''' </summary>
    Friend ReadOnly Property PmtPlanAgrDefault() As String
        Get
            Return PL_DefFormPmtPlanAgreement
        End Get
    End Property
    ''' <summary>
    ''' Both QS fields come from column 20. QS is the only QS form with a built-in fallback; QS2 to
    ''' QS5 return "" instead.
    ''' </summary>
    Friend ReadOnly Property QS() As String
        Get
            If Len(LCLFormQS) > 0 Then
                Return LCLFormQS
            ElseIf Len(FormQS) > 0 Then
                Return FormQS
            Else
                Return PL_DefFormQS 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' QS2 to QS5 have no built-in path, so an empty result means neither tier defines that form.
    ''' </summary>
    Friend ReadOnly Property QS2() As String
        Get
            ' Both QS2 fields come from column 33; QS3, QS4 and QS5 follow at 34, 35 and 36.
            If Len(LCLFormQS2) > 0 Then
                Return LCLFormQS2
            ElseIf Len(FormQS2) > 0 Then
                Return FormQS2
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both QS3 fields come from column 34. Like QS2, this returns "" when neither tier is set.
    ''' </summary>
    Friend ReadOnly Property QS3() As String
        Get
            If Len(LCLFormQS3) > 0 Then
                Return LCLFormQS3
            ElseIf Len(FormQS3) > 0 Then
                Return FormQS3
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both QS4 fields come from column 35. Like QS2, this returns "" when neither tier is set.
    ''' </summary>
    Friend ReadOnly Property QS4() As String
        Get
            If Len(LCLFormQS4) > 0 Then
                Return LCLFormQS4
            ElseIf Len(FormQS4) > 0 Then
                Return FormQS4
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both QS5 fields come from column 36. Like QS2, this returns "" when neither tier is set.
    ''' </summary>
    Friend ReadOnly Property QS5() As String
        Get
            If Len(LCLFormQS5) > 0 Then
                Return LCLFormQS5
            ElseIf Len(FormQS5) > 0 Then
                Return FormQS5
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SO fields come from column 3; the fallback is the path SODefault returns.
    ''' </summary>
    Friend ReadOnly Property SO() As String
        Get
            If Len(LCLFormSO) > 0 Then
                Return LCLFormSO
            ElseIf Len(FormSO) > 0 Then
                Return FormSO
            Else
                Return PL_DefFormSO 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both CR fields come from column 37; the fallback is the path CRDefault returns.
    ''' </summary>
    Friend ReadOnly Property CR() As String
        Get
            If Len(LCLFormCR) > 0 Then
                Return LCLFormCR
            ElseIf Len(FormCR) > 0 Then
                Return FormCR
            Else
                Return PL_DefFormCR 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' INV resolves the FormIN fields and falls back to PL_DefFormIN.
    ''' </summary>
    Friend ReadOnly Property INV() As String
        Get
            ' Example: local "" and global "A.rpt" give "A.rpt"; both "" give the Ent_Invoice.rpt
            ' path that INDefault returns.
            If Len(LCLFormIN) > 0 Then
                Return LCLFormIN
            ElseIf Len(FormIN) > 0 Then
                Return FormIN
            Else
                Return PL_DefFormIN 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' INV1 resolves the FormCT and LCLFormCT fields and falls back to PL_DefFormCT, which is an
    ''' .rdlx file.
    ''' </summary>
    Friend ReadOnly Property INV1() As String
        Get
            ' Only the CT pair is consulted, so a value set through UpdateINV does not change this
            ' result.
            If Len(LCLFormCT) > 0 Then
                Return LCLFormCT
            ElseIf Len(FormCT) > 0 Then
                Return FormCT
            Else
                Return PL_DefFormCT 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both DN fields come from column 5; the DN printer is column 5 of tblFormsP as well.
    ''' </summary>
    Friend ReadOnly Property DN() As String
        Get
            If Len(LCLFormDN) > 0 Then
                Return LCLFormDN
            ElseIf Len(FormDN) > 0 Then
                Return FormDN
            Else
                Return PL_DefFormDN 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both DA fields come from column 65; the DA email value beside it is resolved separately by
    ''' ReceivablesEmailDA.
    ''' </summary>
    Friend ReadOnly Property DA() As String
        Get
            If Len(LCLFormDA) > 0 Then
                Return LCLFormDA
            ElseIf Len(FormDA) > 0 Then
                Return FormDA
            Else
                Return PL_DefFormDA 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both HP fields come from column 73; the fallback is the Ent_InstallmentSaleContract.rpt
    ''' path.
    ''' </summary>
    Friend ReadOnly Property HP() As String
        Get
            If Len(LCLFormHP) > 0 Then
                Return LCLFormHP
            ElseIf Len(FormHP) > 0 Then
                Return FormHP
            Else
                Return PL_DefFormHP 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both ST fields come from column 6; STBBF and STSLS are resolved by their own properties.
    ''' </summary>
    Friend ReadOnly Property ST() As String
        Get
            If Len(LCLFormST) > 0 Then
                Return LCLFormST
            ElseIf Len(FormST) > 0 Then
                Return FormST
            Else
                Return PL_DefFormST 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Resolves only the HPST pair. UpdateHPCS changes the HPCS pair and leaves this result as it
    ''' was.
    ''' </summary>
    Friend ReadOnly Property HPST() As String
        Get
            If Len(LCLFormHPST) > 0 Then
                Return LCLFormHPST
            ElseIf Len(FormHPST) > 0 Then
                Return FormHPST
            Else
                Return PL_DefFormHPST 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both STBBF fields come from column 19.
    ''' </summary>
    Friend ReadOnly Property STBBF() As String
        Get
            If Len(LCLFormSTBBF) > 0 Then
                Return LCLFormSTBBF
            ElseIf Len(FormSTBBF) > 0 Then
                Return FormSTBBF
            Else
                Return PL_DefFormSTBBF 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both STSLS fields come from column 21.
    ''' </summary>
    Friend ReadOnly Property STSLS() As String
        Get
            If Len(LCLFormSTSLS) > 0 Then
                Return LCLFormSTSLS
            ElseIf Len(FormSTSLS) > 0 Then
                Return FormSTSLS
            Else
                Return PL_DefFormSTSLS 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both OSOS fields come from column 74; the OSOS email value is resolved by
    ''' ReceivablesEmailOSOS.
    ''' </summary>
    Friend ReadOnly Property OSOS() As String
        Get
            If Len(LCLFormOSOS) > 0 Then
                Return LCLFormOSOS
            ElseIf Len(FormOSOS) > 0 Then
                Return FormOSOS
            Else
                Return PL_DefFormOSOS 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both RC fields come from column 7; the copy layout for RC is reachable only through
    ''' RCCopyDefault.
    ''' </summary>
    Friend ReadOnly Property RC() As String
        Get
            If Len(LCLFormRC) > 0 Then
                Return LCLFormRC
            ElseIf Len(FormRC) > 0 Then
                Return FormRC
            Else
                Return PL_DefFormRC 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Ignores both tiers. No field stores a copy layout for RC, so this path is the only one this
    ''' class offers for it.
    ''' </summary>
    Friend ReadOnly Property RCCopyDefault() As String
        Get
            Return PL_DefFormRCCopy
        End Get
    End Property
    ''' <summary>
    ''' Both RM fields come from column 8; RMApproved is resolved separately from column 39.
    ''' </summary>
    Friend ReadOnly Property RM() As String
        Get
            If Len(LCLFormRM) > 0 Then
                Return LCLFormRM
            ElseIf Len(FormRM) > 0 Then
                Return FormRM
            Else
                Return PL_DefFormRM 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' The email properties use the same local-then-global order. They have no built-in value, so
    ''' "" means neither tier has one.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailSI() As String
        Get
            ' Both SI fields come from column 9. Example: local "" and global "text" give "text";
            ' both "" give "".
            If Len(LCLRecEmailSI) > 0 Then
                Return LCLRecEmailSI
            ElseIf Len(RecEmailSI) > 0 Then
                Return RecEmailSI
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SO email fields come from column 40, the first of the nine Rec* columns that end at 48.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailSO() As String
        Get
            If Len(LCLRecEmailSO) > 0 Then
                Return LCLRecEmailSO
            ElseIf Len(RecEmailSO) > 0 Then
                Return RecEmailSO
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SQ email fields come from column 41.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailSQ() As String
        Get
            If Len(LCLRecEmailSQ) > 0 Then
                Return LCLRecEmailSQ
            ElseIf Len(RecEmailSQ) > 0 Then
                Return RecEmailSQ
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both FQ email fields come from column 42.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailFQ() As String
        Get
            If Len(LCLRecEmailFQ) > 0 Then
                Return LCLRecEmailFQ
            ElseIf Len(RecEmailFQ) > 0 Then
                Return RecEmailFQ
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both CN email fields come from column 43.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailCN() As String
        Get
            If Len(LCLRecEmailCN) > 0 Then
                Return LCLRecEmailCN
            ElseIf Len(RecEmailCN) > 0 Then
                Return RecEmailCN
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' RecEmailCR is column 44 and is unrelated to the CR form at column 37.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailCR() As String
        Get
            If Len(LCLRecEmailCR) > 0 Then
                Return LCLRecEmailCR
            ElseIf Len(RecEmailCR) > 0 Then
                Return RecEmailCR
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' RecEmailRC is column 45 and is unrelated to the RC form at column 7.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailRC() As String
        Get
            If Len(LCLRecEmailRC) > 0 Then
                Return LCLRecEmailRC
            ElseIf Len(RecEmailRC) > 0 Then
                Return RecEmailRC
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both CL email fields come from column 46.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailCL() As String
        Get
            If Len(LCLRecEmailCL) > 0 Then
                Return LCLRecEmailCL
            ElseIf Len(RecEmailCL) > 0 Then
                Return RecEmailCL
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PL email fields come from column 47.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailPL() As String
        Get
            If Len(LCLRecEmailPL) > 0 Then
                Return LCLRecEmailPL
            ElseIf Len(RecEmailPL) > 0 Then
                Return RecEmailPL
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' RecEmailST is column 48, the last of the Rec* run that starts at 40.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailST() As String
        Get
            If Len(LCLRecEmailST) > 0 Then
                Return LCLRecEmailST
            ElseIf Len(RecEmailST) > 0 Then
                Return RecEmailST
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both OSOS email fields come from column 75, between the OSOS form at 74 and the HPCS form at
    ''' 76.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailOSOS() As String
        Get
            If Len(LCLRecEmailOSOS) > 0 Then
                Return LCLRecEmailOSOS
            ElseIf Len(RecEmailOSOS) > 0 Then
                Return RecEmailOSOS
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both DA email fields come from column 66, right after the DA form at 65.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailDA() As String
        Get
            If Len(LCLRecEmailDA) > 0 Then
                Return LCLRecEmailDA
            ElseIf Len(RecEmailDA) > 0 Then
                Return RecEmailDA
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both overdue-invoice fields come from column 67.
    ''' </summary>
    Friend ReadOnly Property ReceivablesEmailOverdueInvoices() As String
        Get
            If Len(LCLRecEmailOverdueInvoices) > 0 Then
                Return LCLRecEmailOverdueInvoices
            ElseIf Len(RecEmailOverdueInvoices) > 0 Then
                Return RecEmailOverdueInvoices
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PI email fields come from column 10, beside the SI email value at 9.
    ''' </summary>
    Friend ReadOnly Property PayablesEmailPI() As String
        Get
            If Len(LCLPayEmailPI) > 0 Then
                Return LCLPayEmailPI
            ElseIf Len(PayEmailPI) > 0 Then
                Return PayEmailPI
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PO email fields come from column 49, the start of the Pay* run that ends at 53.
    ''' </summary>
    Friend ReadOnly Property PayablesEmailPO() As String
        Get
            If Len(LCLPayEmailPO) > 0 Then
                Return LCLPayEmailPO
            ElseIf Len(PayEmailPO) > 0 Then
                Return PayEmailPO
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PQ email fields come from column 50.
    ''' </summary>
    Friend ReadOnly Property PayablesEmailPQ() As String
        Get
            If Len(LCLPayEmailPQ) > 0 Then
                Return LCLPayEmailPQ
            ElseIf Len(PayEmailPQ) > 0 Then
                Return PayEmailPQ
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' PayEmailDN is column 51 and is unrelated to the DN form at column 5.
    ''' </summary>
    Friend ReadOnly Property PayablesEmailDN() As String
        Get
            If Len(LCLPayEmailDN) > 0 Then
                Return LCLPayEmailDN
            ElseIf Len(PayEmailDN) > 0 Then
                Return PayEmailDN
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PY email fields come from column 52.
    ''' </summary>
    Friend ReadOnly Property PayablesEmailPY() As String
        Get
            If Len(LCLPayEmailPY) > 0 Then
                Return LCLPayEmailPY
            ElseIf Len(PayEmailPY) > 0 Then
                Return PayEmailPY
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PYA email fields come from column 53.
    ''' </summary>
    Friend ReadOnly Property PayablesEmailPYA() As String
        Get
            If Len(LCLPayEmailPYA) > 0 Then
                Return LCLPayEmailPYA
            ElseIf Len(PayEmailPYA) > 0 Then
                Return PayEmailPYA
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both GRV email fields come from column 54, the first of the WH* run that ends at 58.
    ''' </summary>
    Friend ReadOnly Property WarehouseEmailGRV() As String
        Get
            If Len(LCLWHEmailGRV) > 0 Then
                Return LCLWHEmailGRV
            ElseIf Len(WHEmailGRV) > 0 Then
                Return WHEmailGRV
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SP email fields come from column 55 and are unrelated to the SP form at 25.
    ''' </summary>
    Friend ReadOnly Property WarehouseEmailSP() As String
        Get
            If Len(LCLWHEmailSP) > 0 Then
                Return LCLWHEmailSP
            ElseIf Len(WHEmailSP) > 0 Then
                Return WHEmailSP
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both PS email fields come from column 56.
    ''' </summary>
    Friend ReadOnly Property WarehouseEmailPS() As String
        Get
            If Len(LCLWHEmailPS) > 0 Then
                Return LCLWHEmailPS
            ElseIf Len(WHEmailPS) > 0 Then
                Return WHEmailPS
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both MF email fields come from column 57.
    ''' </summary>
    Friend ReadOnly Property WarehouseEmailMF() As String
        Get
            If Len(LCLWHEmailMF) > 0 Then
                Return LCLWHEmailMF
            ElseIf Len(WHEmailMF) > 0 Then
                Return WHEmailMF
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both BL email fields come from column 58, the last email column before the two flags.
    ''' </summary>
    Friend ReadOnly Property WarehouseEmailBL() As String
        Get
            If Len(LCLWHEmailBL) > 0 Then
                Return LCLWHEmailBL
            ElseIf Len(WHEmailBL) > 0 Then
                Return WHEmailBL
            Else
                Return "" 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' INVCOPY falls back to PL_DefFormCopy. INVDUPLICATE, INVCARBON and INVOTHER below have no
    ''' default and return "" when unset.
    ''' </summary>
    Friend ReadOnly Property INVCOPY() As String
        Get
            ' Both Copy fields come from column 11; the Copy printer is column 9 of tblFormsP.
            If Len(LCLFormCopy) > 0 Then
                Return LCLFormCopy
            ElseIf Len(FormCopy) > 0 Then
                Return FormCopy
            Else
                Return PL_DefFormCopy 'Returning default form in case no global is set, added after local for performance issues
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both Dup fields come from column 12; the Dup printer is tblFormsP column 10.
    ''' </summary>
    Friend ReadOnly Property INVDUPLICATE() As String
        Get
            If Len(LCLFormDup) > 0 Then
                Return LCLFormDup
            ElseIf Len(FormDup) > 0 Then
                Return FormDup
            Else
                ' An empty result means neither tier defines a duplicate form.
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both Carbon fields come from column 13; the Carbon printer is tblFormsP column 11.
    ''' </summary>
    Friend ReadOnly Property INVCARBON() As String
        Get
            If Len(LCLFormCarbon) > 0 Then
                Return LCLFormCarbon
            ElseIf Len(FormCarbon) > 0 Then
                Return FormCarbon
            Else
                ' An empty result means neither tier defines a carbon form.
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both OtherInv fields come from column 14; the OtherInv printer is tblFormsP column 12.
    ''' </summary>
    Friend ReadOnly Property INVOTHER() As String
        Get
            If Len(LCLFormOtherInv) > 0 Then
                Return LCLFormOtherInv
            ElseIf Len(FormOtherInv) > 0 Then
                Return FormOtherInv
            Else
                ' An empty result means neither tier defines an other-invoice form.
                Return ""
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both POS fields come from column 15; the fallback is the Ent_Invoice80mmPOSncust.rpt path.
    ''' </summary>
    Friend ReadOnly Property POS() As String
        Get
            If Len(LCLFormPOS) > 0 Then
                Return LCLFormPOS
            ElseIf Len(FormPOS) > 0 Then
                Return FormPOS
            Else
                Return PL_DefFormPOS
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both RQ fields come from column 16; the RQ printer is tblFormsP column 14.
    ''' </summary>
    Friend ReadOnly Property RQ() As String
        Get
            If Len(LCLFormRQ) > 0 Then
                Return LCLFormRQ
            ElseIf Len(FormRQ) > 0 Then
                Return FormRQ
            Else
                Return PL_DefFormRQ
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both RFQ fields come from column 61; the fallback is the Ent_PurchBulkRFQ.rpt path.
    ''' </summary>
    Friend ReadOnly Property RFQ() As String
        Get
            If Len(LCLFormRFQ) > 0 Then
                Return LCLFormRFQ
            ElseIf Len(FormRFQ) > 0 Then
                Return FormRFQ
            Else
                Return PL_DefFormRFQ
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both GR fields come from column 22.
    ''' </summary>
    Friend ReadOnly Property GR() As String
        Get
            If Len(LCLFormGR) > 0 Then
                Return LCLFormGR
            ElseIf Len(FormGR) > 0 Then
                Return FormGR
            Else
                Return PL_DefFormGR
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both LBL fields come from column 23.
    ''' </summary>
    Friend ReadOnly Property LBL() As String
        Get
            If Len(LCLFormLBL) > 0 Then
                Return LCLFormLBL
            ElseIf Len(FormLBL) > 0 Then
                Return FormLBL
            Else
                Return PL_DefFormLBL
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both TK fields come from column 24. Which of them is non-empty also decides the flag
    ''' TKShowTotalsOnDoc returns.
    ''' </summary>
    Friend ReadOnly Property TK() As String
        Get
            If Len(LCLFormTK) > 0 Then
                Return LCLFormTK
            ElseIf Len(FormTK) > 0 Then
                Return FormTK
            Else
                Return PL_DefFormTK
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SP fields come from column 25. Which of them is non-empty also decides the flag
    ''' SPShowTotalsOnDoc returns.
    ''' </summary>
    Friend ReadOnly Property SP() As String
        Get
            If Len(LCLFormSP) > 0 Then
                Return LCLFormSP
            ElseIf Len(FormSP) > 0 Then
                Return FormSP
            Else
                Return PL_DefFormSP
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SH fields come from column 26.
    ''' </summary>
    Friend ReadOnly Property SH() As String
        Get
            If Len(LCLFormSH) > 0 Then
                Return LCLFormSH
            ElseIf Len(FormSH) > 0 Then
                Return FormSH
            Else
                Return PL_DefFormSH
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both MS fields come from column 27.
    ''' </summary>
    Friend ReadOnly Property MS() As String
        Get
            If Len(LCLFormMS) > 0 Then
                Return LCLFormMS
            ElseIf Len(FormMS) > 0 Then
                Return FormMS
            Else
                Return PL_DefFormMS
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both SHLBL fields come from column 28.
    ''' </summary>
    Friend ReadOnly Property SHLBL() As String
        Get
            If Len(LCLFormSHLBL) > 0 Then
                Return LCLFormSHLBL
            ElseIf Len(FormSHLBL) > 0 Then
                Return FormSHLBL
            Else
                Return PL_DefFormSHLBL
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both MSLBL fields come from column 29.
    ''' </summary>
    Friend ReadOnly Property MSLBL() As String
        Get
            If Len(LCLFormMSLBL) > 0 Then
                Return LCLFormMSLBL
            ElseIf Len(FormMSLBL) > 0 Then
                Return FormMSLBL
            Else
                Return PL_DefFormMSLBL
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both Col1 fields come from column 30; the printer is PrinterCollection1.
    ''' </summary>
    Friend ReadOnly Property Collection1() As String
        Get
            If Len(LCLFormCol1) > 0 Then
                Return LCLFormCol1
            ElseIf Len(FormCol1) > 0 Then
                Return FormCol1
            Else
                Return PL_DefFormCol1
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both Col2 fields come from column 31; the printer is PrinterCollection2.
    ''' </summary>
    Friend ReadOnly Property Collection2() As String
        Get
            If Len(LCLFormCol2) > 0 Then
                Return LCLFormCol2
            ElseIf Len(FormCol2) > 0 Then
                Return FormCol2
            Else
                Return PL_DefFormCol2
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both Col3 fields come from column 32; the printer is PrinterCollection3.
    ''' </summary>
    Friend ReadOnly Property Collection3() As String
        Get
            If Len(LCLFormCol3) > 0 Then
                Return LCLFormCol3
            ElseIf Len(FormCol3) > 0 Then
                Return FormCol3
            Else
                Return PL_DefFormCol3
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvPL fields come from column 38.
    ''' </summary>
    Friend ReadOnly Property InvPL() As String
        Get
            If Len(LCLFormInvPL) > 0 Then
                Return LCLFormInvPL
            ElseIf Len(FormInvPL) > 0 Then
                Return FormInvPL
            Else
                Return PL_DefFormInvPL
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvADJ fields come from column 62.
    ''' </summary>
    Friend ReadOnly Property InvADJ() As String
        Get
            If Len(LCLFormInvADJ) > 0 Then
                Return LCLFormInvADJ
            ElseIf Len(FormInvADJ) > 0 Then
                Return FormInvADJ
            Else
                Return PL_DefFormInvADJ
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvIntReq fields come from column 71.
    ''' </summary>
    Friend ReadOnly Property InvIntReq() As String
        Get
            If Len(LCLFormInvIntReq) > 0 Then
                Return LCLFormInvIntReq
            ElseIf Len(FormInvIntReq) > 0 Then
                Return FormInvIntReq
            Else
                Return PL_DefFormInvIntReq
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvIssReq fields come from column 72.
    ''' </summary>
    Friend ReadOnly Property InvIssReq() As String
        Get
            If Len(LCLFormInvIssReq) > 0 Then
                Return LCLFormInvIssReq
            ElseIf Len(FormInvIssReq) > 0 Then
                Return FormInvIssReq
            Else
                Return PL_DefFormInvIssReq
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvBT fields come from column 85; the fallback file name contains "(GIT)".
    ''' </summary>
    Friend ReadOnly Property InvBT() As String
        Get
            If Len(LCLFormInvBT) > 0 Then
                Return LCLFormInvBT
            ElseIf Len(FormInvBT) > 0 Then
                Return FormInvBT
            Else
                Return PL_DefFormInvBT
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvBTO fields come from column 86.
    ''' </summary>
    Friend ReadOnly Property InvBTO() As String
        Get
            If Len(LCLFormInvBTO) > 0 Then
                Return LCLFormInvBTO
            ElseIf Len(FormInvBTO) > 0 Then
                Return FormInvBTO
            Else
                Return PL_DefFormInvBTO
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvBTR fields come from column 87.
    ''' </summary>
    Friend ReadOnly Property InvBTR() As String
        Get
            If Len(LCLFormInvBTR) > 0 Then
                Return LCLFormInvBTR
            ElseIf Len(FormInvBTR) > 0 Then
                Return FormInvBTR
            Else
                Return PL_DefFormInvBTR
            End If
        End Get
    End Property

    ''' <summary>
    ''' POSCD's fallback lies under Reports and is an .rdlx file.
    ''' </summary>
    Friend ReadOnly Property POSCD() As String
        Get
            ' Both POSCD fields come from column 91 of their row.
            If Len(LCLFormPOSCD) > 0 Then
                Return LCLFormPOSCD
            ElseIf Len(FormPOSCD) > 0 Then
                Return FormPOSCD
            Else
                Return PL_DefFormPOSCD
            End If
        End Get
    End Property

    ''' <summary>
    ''' Both InvTRF fields come from column 63; the fallback is a different file from InvBT's.
    ''' </summary>
    Friend ReadOnly Property InvTRF() As String
        Get
            If Len(LCLFormInvTRF) > 0 Then
                Return LCLFormInvTRF
            ElseIf Len(FormInvTRF) > 0 Then
                Return FormInvTRF
            Else
                Return PL_DefFormInvTRF
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both InvWO fields come from column 70.
    ''' </summary>
    Friend ReadOnly Property InvWO() As String
        Get
            If Len(LCLFormInvWO) > 0 Then
                Return LCLFormInvWO
            ElseIf Len(FormInvWO) > 0 Then
                Return FormInvWO
            Else
                Return PL_DefFormInvWO
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both RMApproved fields come from column 39.
    ''' </summary>
    Friend ReadOnly Property RMApproved() As String
        Get
            If Len(LCLFormRMApproved) > 0 Then
                Return LCLFormRMApproved
            ElseIf Len(FormRMApproved) > 0 Then
                Return FormRMApproved
            Else
                Return PL_DefFormRMApproved
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both Voucher fields come from column 64.
    ''' </summary>
    Friend ReadOnly Property Voucher() As String
        Get
            If Len(LCLFormVoucher) > 0 Then
                Return LCLFormVoucher
            ElseIf Len(FormVoucher) > 0 Then
                Return FormVoucher
            Else
                Return PL_DefFormVoucher
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both HPCS fields come from column 76. While both are empty the result names the same file as
    ''' HPST's fallback.
    ''' </summary>
    Friend ReadOnly Property HPCS() As String
        Get
            If Len(LCLFormHPCS) > 0 Then
                Return LCLFormHPCS
            ElseIf Len(FormHPCS) > 0 Then
                Return FormHPCS
            Else
                Return PL_DefFormHPCS
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both ManJob fields come from column 68.
    ''' </summary>
    Friend ReadOnly Property ManJob() As String
        Get
            If Len(LCLFormManJob) > 0 Then
                Return LCLFormManJob
            ElseIf Len(FormManJob) > 0 Then
                Return FormManJob
            Else
                Return PL_DefFormManJob
            End If
        End Get
    End Property
    ''' <summary>
    ''' Both ManWIP fields come from column 69.
    ''' </summary>
    Friend ReadOnly Property ManWIP() As String
        Get
            If Len(LCLFormManWIP) > 0 Then
                Return LCLFormManWIP
            ElseIf Len(FormManWIP) > 0 Then
                Return FormManWIP
            Else
                Return PL_DefFormManWIP
            End If
        End Get
    End Property
    ''' <summary>
    ''' The flag follows whichever tier supplies the TK form. If a local TK form is set, the local
    ''' flag applies. If only a global TK form is set, the global flag applies. If neither is set,
    ''' the two flags are ORed, so the default form shows totals if either tier asks for it.
    ''' Example: no TK form, local False, global True gives True. A local TK form with local False
    ''' gives False even when global is True.
    ''' </summary>
    Friend ReadOnly Property TKShowTotalsOnDoc() As Boolean
        Get
            ' Example: local TK "" and global TK "T.rpt" take the second branch, so only the
            ' global flag from column 59 counts and the local flag is ignored.
            If Len(LCLFormTK) > 0 Then
                Return LCLShowTotalsOnDocTK
            ElseIf Len(FormTK) > 0 Then
                Return ShowTotalsOnDocTK
            Else
                ' Neither tier names a TK form here, so PL_DefFormTK is used; the OR is True as
                ' soon as either row has its flag set.
                Return LCLShowTotalsOnDocTK Or ShowTotalsOnDocTK
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same rule as TKShowTotalsOnDoc, keyed on the SP form fields.
    ''' </summary>
    Friend ReadOnly Property SPShowTotalsOnDoc() As Boolean
        Get
            ' Example: a local SP form "S.rpt" returns the local flag even when the global row has
            ' both an SP form and a True flag.
            If Len(LCLFormSP) > 0 Then
                Return LCLShowTotalsOnDocSP
            ElseIf Len(FormSP) > 0 Then
                Return ShowTotalsOnDocSP
            Else
                ' Neither tier names an SP form, so the OR of both flags applies to PL_DefFormSP.
                Return LCLShowTotalsOnDocSP Or ShowTotalsOnDocSP
            End If
        End Get
    End Property
#End Region
#Region "Properties - Updating local only form"
    ''' <summary>
    ''' Update properties change only the in-memory field of the chosen tier; nothing is written
    ''' until SaveSet. Setting "" clears that tier, so the next tier applies again.
    ''' </summary>
    Friend WriteOnly Property UpdatePO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            ' Pass "" rather than Nothing to clear a tier. The resolving properties treat both
            ' alike, but SaveSet hands the field to AddWithValue, and a null value there is sent
            ' as a parameter that was not supplied, so the INSERT fails.
            If SetToUpdate = FormsSet.GlobalSet Then
                FormPO = value
            Else : LCLFormPO = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Example: UpdatePI(LocalSet) = "" makes PI fall back to FormPI or the default at once, while
    ''' tblForms keeps the old value until SaveSet(LocalSet).
    ''' </summary>
    Friend WriteOnly Property UpdatePI(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormPI = value
            Else : LCLFormPI = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateQU(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQU = value
            Else : LCLFormQU = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Writes only the QS pair; QS2 to QS5 have their own Update properties.
    ''' </summary>
    Friend WriteOnly Property UpdateQS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQS = value
            Else : LCLFormQS = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting "" here for both tiers makes QS2 return "", because QS2 has no fallback path.
    ''' </summary>
    Friend WriteOnly Property UpdateQS2(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQS2 = value
            Else : LCLFormQS2 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateQS3(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQS3 = value
            Else : LCLFormQS3 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateQS4(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQS4 = value
            Else : LCLFormQS4 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateQS5(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormQS5 = value
            Else : LCLFormQS5 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateSO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSO = value
            Else : LCLFormSO = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateCR(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCR = value
            Else : LCLFormCR = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateINV(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormIN = value
            Else
                LCLFormIN = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' UpdateINV1 writes the FormCT fields, the ones read by INV1.
    ''' </summary>
    Friend WriteOnly Property UpdateINV1(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            ' Writes the CT pair only, so INV keeps returning what the IN pair resolves to.
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCT = value
            Else
                LCLFormCT = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateDN(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormDN = value
            Else
                LCLFormDN = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateDA(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormDA = value
            Else
                LCLFormDA = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateHP(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormHP = value
            Else
                LCLFormHP = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateST(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormST = value
            Else
                LCLFormST = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateVoucher(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormVoucher = value
            Else
                LCLFormVoucher = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Changes only the HPCS pair, so HPST keeps resolving its own fields.
    ''' </summary>
    Friend WriteOnly Property UpdateHPCS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormHPCS = value
            Else
                LCLFormHPCS = value
            End If
        End Set
    End Property

    Friend WriteOnly Property UpdateSTBBF(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSTBBF = value
            Else
                LCLFormSTBBF = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateSTSLS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSTSLS = value
            Else
                LCLFormSTSLS = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateOSOS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormOSOS = value
            Else
                LCLFormOSOS = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateRC(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRC = value
            Else
                LCLFormRC = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateRM(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRM = value
            Else
                LCLFormRM = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailSI(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailSI = value
            Else
                LCLRecEmailSI = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailSO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailSO = value
            Else
                LCLRecEmailSO = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailSQ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailSQ = value
            Else
                LCLRecEmailSQ = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailFQ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailFQ = value
            Else
                LCLRecEmailFQ = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailCN(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailCN = value
            Else
                LCLRecEmailCN = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailCR(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailCR = value
            Else
                LCLRecEmailCR = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailRC(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailRC = value
            Else
                LCLRecEmailRC = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailCL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailCL = value
            Else
                LCLRecEmailCL = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailPL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailPL = value
            Else
                LCLRecEmailPL = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailST(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailST = value
            Else
                LCLRecEmailST = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailOSOS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailOSOS = value
            Else
                LCLRecEmailOSOS = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailDA(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailDA = value
            Else
                LCLRecEmailDA = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateReceivablesEmailOverdueInvoices(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                RecEmailOverdueInvoices = value
            Else
                LCLRecEmailOverdueInvoices = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePayablesEmailPI(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmailPI = value
            Else
                LCLPayEmailPI = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePayablesEmailPO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmailPO = value
            Else
                LCLPayEmailPO = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePayablesEmailPQ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmailPQ = value
            Else
                LCLPayEmailPQ = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePayablesEmailDN(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmailDN = value
            Else
                LCLPayEmailDN = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePayablesEmailPY(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmailPY = value
            Else
                LCLPayEmailPY = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePayablesEmailPYA(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                PayEmailPYA = value
            Else
                LCLPayEmailPYA = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateWarehouseEmailGRV(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                WHEmailGRV = value
            Else
                LCLWHEmailGRV = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateWarehouseEmailSP(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                WHEmailSP = value
            Else
                LCLWHEmailSP = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateWarehouseEmailPS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                WHEmailPS = value
            Else
                LCLWHEmailPS = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateWarehouseEmailMF(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                WHEmailMF = value
            Else
                LCLWHEmailMF = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateWarehouseEmailBL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                WHEmailBL = value
            Else
                LCLWHEmailBL = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting "" lets INVCOPY fall back to the other tier or to the Ent_CopyInvoice.rpt path.
    ''' </summary>
    Friend WriteOnly Property UpdateINVCOPY(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCopy = value
            Else
                LCLFormCopy = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting "" makes INVDUPLICATE return "" unless the other tier holds a value.
    ''' </summary>
    Friend WriteOnly Property UpdateINVDUPLICATE(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormDup = value
            Else
                LCLFormDup = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateINVCARBON(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCarbon = value
            Else
                LCLFormCarbon = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateINVOTHER(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormOtherInv = value
            Else
                LCLFormOtherInv = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdatePOS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormPOS = value
            Else : LCLFormPOS = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateRQ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRQ = value
            Else : LCLFormRQ = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateRFQ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRFQ = value
            Else : LCLFormRFQ = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateGR(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormGR = value
            Else : LCLFormGR = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateLBL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormLBL = value
            Else : LCLFormLBL = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Filling or clearing a TK form in a tier also changes which tier's flag TKShowTotalsOnDoc
    ''' returns.
    ''' </summary>
    Friend WriteOnly Property UpdateTK(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormTK = value
            Else : LCLFormTK = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Filling or clearing an SP form in a tier also changes which tier's flag SPShowTotalsOnDoc
    ''' returns.
    ''' </summary>
    Friend WriteOnly Property UpdateSP(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSP = value
            Else : LCLFormSP = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateSH(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSH = value
            Else : LCLFormSH = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateMS(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormMS = value
            Else : LCLFormMS = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateSHLBL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormSHLBL = value
            Else : LCLFormSHLBL = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateMSLBL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormMSLBL = value
            Else : LCLFormMSLBL = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateCollection1(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCol1 = value
            Else : LCLFormCol1 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateCollection2(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCol2 = value
            Else : LCLFormCol2 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateCollection3(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormCol3 = value
            Else : LCLFormCol3 = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvPL(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvPL = value
            Else : LCLFormInvPL = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvADJ(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvADJ = value
            Else : LCLFormInvADJ = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvIntReq(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvIntReq = value
            Else : LCLFormInvIntReq = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvIssReq(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvIssReq = value
            Else : LCLFormInvIssReq = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvBT(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvBT = value
            Else : LCLFormInvBT = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvBTO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvBTO = value
            Else : LCLFormInvBTO = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvBTR(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvBTR = value
            Else : LCLFormInvBTR = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvTRF(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvTRF = value
            Else : LCLFormInvTRF = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateInvWO(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormInvWO = value
            Else : LCLFormInvWO = value
            End If
        End Set
    End Property

    Friend WriteOnly Property UpdateRMApproved(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormRMApproved = value
            Else : LCLFormRMApproved = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateManJob(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormManJob = value
            Else : LCLFormManJob = value
            End If
        End Set
    End Property
    Friend WriteOnly Property UpdateManWIP(ByVal SetToUpdate As FormsSet) As String
        Set(ByVal value As String)
            If SetToUpdate = FormsSet.GlobalSet Then
                FormManWIP = value
            Else : LCLFormManWIP = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' This sets only the flag. Whether it takes effect depends on which tier supplies the TK form
    ''' (see TKShowTotalsOnDoc).
    ''' </summary>
    Friend WriteOnly Property UpdateTKShowTotalsOnDoc(ByVal SetToUpdate As FormsSet) As Boolean
        Set(ByVal value As Boolean)
            ' Example: with no TK form in either tier, setting the global flag True makes
            ' TKShowTotalsOnDoc True even though the local flag is False.
            If SetToUpdate = FormsSet.GlobalSet Then
                ShowTotalsOnDocTK = value
            Else : LCLShowTotalsOnDocTK = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Example: with no SP form in either tier, setting the local flag True makes SPShowTotalsOnDoc
    ''' True whatever the global flag is.
    ''' </summary>
    Friend WriteOnly Property UpdateSPShowTotalsOnDoc(ByVal SetToUpdate As FormsSet) As Boolean
        Set(ByVal value As Boolean)
            If SetToUpdate = FormsSet.GlobalSet Then
                ShowTotalsOnDocSP = value
            Else : LCLShowTotalsOnDocSP = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read properties return one tier's raw stored value with no fallback, so "" means that tier
    ''' is unset. SaveSet relies on these rather than the resolving properties. The resolving ones
    ''' would persist the built-in path or the other tier's value, which would then shadow later
    ''' changes to the global value or the defaults.
    ''' </summary>
    Friend ReadOnly Property ReadPO(ByVal SetToRead As FormsSet) As String
        Get
            ' Example: with only a global PO set, ReadPO(LocalSet) is "" while PO returns the
            ' global path.
            If SetToRead = FormsSet.GlobalSet Then
                Return FormPO
            Else : Return LCLFormPO
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPI(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormPI
            Else : Return LCLFormPI
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadQU(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQU
            Else : Return LCLFormQU
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadQS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQS
            Else : Return LCLFormQS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadQS2(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQS2
            Else : Return LCLFormQS2
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadQS3(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQS3
            Else : Return LCLFormQS3
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadQS4(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQS4
            Else : Return LCLFormQS4
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadQS5(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormQS5
            Else : Return LCLFormQS5
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSO
            Else : Return LCLFormSO
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadCR(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCR
            Else : Return LCLFormCR
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadINV(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormIN
            Else
                Return LCLFormIN
            End If
        End Get
    End Property
    ''' <summary>
    ''' ReadINV1 returns the FormCT fields, not FormIN.
    ''' </summary>
    Friend ReadOnly Property ReadINV1(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCT
            Else
                Return LCLFormCT
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadDN(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormDN
            Else
                Return LCLFormDN
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadDA(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormDA
            Else
                Return LCLFormDA
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadHP(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormHP
            Else
                Return LCLFormHP
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadVoucher(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormVoucher
            Else
                Return LCLFormVoucher
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadHPCS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormHPCS
            Else
                Return LCLFormHPCS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadST(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormST
            Else
                Return LCLFormST
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the raw HPST field of the tier, with no fallback to PL_DefFormHPST.
    ''' </summary>
    Friend ReadOnly Property ReadHPST(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormHPST
            Else
                Return LCLFormHPST
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadOSOS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormOSOS
            Else
                Return LCLFormOSOS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSTBBF(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSTBBF
            Else
                Return LCLFormSTBBF
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSTSLS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSTSLS
            Else
                Return LCLFormSTSLS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadRC(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRC
            Else
                Return LCLFormRC
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadRM(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRM
            Else
                Return LCLFormRM
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailSI(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailSI
            Else : Return LCLRecEmailSI
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailSO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailSO
            Else : Return LCLRecEmailSO
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailSQ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailSQ
            Else : Return LCLRecEmailSQ
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailFQ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailFQ
            Else : Return LCLRecEmailFQ
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailCN(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailCN
            Else : Return LCLRecEmailCN
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailCR(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailCR
            Else : Return LCLRecEmailCR
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailRC(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailRC
            Else : Return LCLRecEmailRC
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailCL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailCL
            Else : Return LCLRecEmailCL
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailPL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailPL
            Else : Return LCLRecEmailPL
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailST(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailST
            Else : Return LCLRecEmailST
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailDA(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailDA
            Else : Return LCLRecEmailDA
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailOverdueInvoices(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailOverdueInvoices
            Else : Return LCLRecEmailOverdueInvoices
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadReceivablesEmailOSOS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return RecEmailOSOS
            Else : Return LCLRecEmailOSOS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPayablesEmailPI(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmailPI
            Else : Return LCLPayEmailPI
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPayablesEmailPO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmailPO
            Else : Return LCLPayEmailPO
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPayablesEmailPQ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmailPQ
            Else : Return LCLPayEmailPQ
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPayablesEmailDN(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmailDN
            Else : Return LCLPayEmailDN
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPayablesEmailPY(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmailPY
            Else : Return LCLPayEmailPY
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPayablesEmailPYA(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return PayEmailPYA
            Else : Return LCLPayEmailPYA
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadWarehouseEmailGRV(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return WHEmailGRV
            Else : Return LCLWHEmailGRV
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadWarehouseEmailSP(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return WHEmailSP
            Else : Return LCLWHEmailSP
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadWarehouseEmailPS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return WHEmailPS
            Else : Return LCLWHEmailPS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadWarehouseEmailMF(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return WHEmailMF
            Else : Return LCLWHEmailMF
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadWarehouseEmailBL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return WHEmailBL
            Else : Return LCLWHEmailBL
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns "" for an unset tier, even though INVCOPY would resolve that case to PL_DefFormCopy.
    ''' </summary>
    Friend ReadOnly Property ReadINVCOPY(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCopy
            Else
                Return LCLFormCopy
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadINVDUPLICATE(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormDup
            Else
                Return LCLFormDup
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadINVCARBON(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCarbon
            Else
                Return LCLFormCarbon
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadINVOTHER(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormOtherInv
            Else
                Return LCLFormOtherInv
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadPOS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormPOS
            Else : Return LCLFormPOS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadRQ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRQ
            Else : Return LCLFormRQ
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadRFQ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRFQ
            Else : Return LCLFormRFQ
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadGR(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormGR
            Else : Return LCLFormGR
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadLBL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormLBL
            Else : Return LCLFormLBL
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the raw TK form of one tier; comparing both tiers' results shows which flag
    ''' TKShowTotalsOnDoc will use.
    ''' </summary>
    Friend ReadOnly Property ReadTK(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormTK
            Else : Return LCLFormTK
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSP(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSP
            Else : Return LCLFormSP
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSH(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSH
            Else : Return LCLFormSH
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadMS(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormMS
            Else : Return LCLFormMS
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSHLBL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormSHLBL
            Else : Return LCLFormSHLBL
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadMSLBL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormMSLBL
            Else : Return LCLFormMSLBL
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadCollection1(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCol1
            Else : Return LCLFormCol1
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadCollection2(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCol2
            Else : Return LCLFormCol2
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadCollection3(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormCol3
            Else : Return LCLFormCol3
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvPL(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvPL
            Else : Return LCLFormInvPL
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvADJ(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvADJ
            Else : Return LCLFormInvADJ
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvIntReq(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvIntReq
            Else : Return LCLFormInvIntReq
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvIssReq(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvIssReq
            Else : Return LCLFormInvIssReq
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvBT(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvBT
            Else : Return LCLFormInvBT
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvBTO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvBTO
            Else : Return LCLFormInvBTO
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvBTR(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvBTR
            Else : Return LCLFormInvBTR
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvTRF(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvTRF
            Else : Return LCLFormInvTRF
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadInvWO(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormInvWO
            Else : Return LCLFormInvWO
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadRMApproved(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormRMApproved
            Else : Return LCLFormRMApproved
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadManJob(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormManJob
            Else : Return LCLFormManJob
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadManWIP(ByVal SetToRead As FormsSet) As String
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return FormManWIP
            Else : Return LCLFormManWIP
            End If
        End Get
    End Property
    ''' <summary>
    ''' This returns one tier's stored flag, not the combined value from TKShowTotalsOnDoc.
    ''' </summary>
    Friend ReadOnly Property ReadTKShowTotalsOnDoc(ByVal SetToRead As FormsSet) As Boolean
        Get
            ' SaveSet binds this Boolean to @SQbitShowTotalsOnDocTK; AddWithValue infers a bit
            ' parameter from a Boolean value.
            If SetToRead = FormsSet.GlobalSet Then
                Return ShowTotalsOnDocTK
            Else : Return LCLShowTotalsOnDocTK
            End If
        End Get
    End Property
    Friend ReadOnly Property ReadSPShowTotalsOnDoc(ByVal SetToRead As FormsSet) As Boolean
        Get
            If SetToRead = FormsSet.GlobalSet Then
                Return ShowTotalsOnDocSP
            Else : Return LCLShowTotalsOnDocSP
            End If
        End Get
    End Property

#End Region
#Region "Properties - Local printers"
    ''' <summary>
    ''' Printer properties read and write only this machine's in-memory value. SaveSet persists them
    ''' to tblFormsP only when saving the local set.
    ''' </summary>
    Friend Property PrinterIN() As String
        Get
            ' Example: after PrinterIN = "P1", the getter returns "P1" at once, but column 4 of
            ' this machine's tblFormsP row changes only when SaveSet(LocalSet) runs.
            Return LCLPrinterIN
        End Get
        Set(ByVal value As String)
            LCLPrinterIN = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 9.
    ''' </summary>
    Friend Property PrinterCopy() As String
        Get
            Return LCLPrinterCopy
        End Get
        Set(ByVal value As String)
            LCLPrinterCopy = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 10.
    ''' </summary>
    Friend Property PrinterDup() As String
        Get
            Return LCLPrinterDup
        End Get
        Set(ByVal value As String)
            LCLPrinterDup = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 11.
    ''' </summary>
    Friend Property PrinterCarbon() As String
        Get
            Return LCLPrinterCarbon
        End Get
        Set(ByVal value As String)
            LCLPrinterCarbon = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 12.
    ''' </summary>
    Friend Property PrinterOtherInv() As String
        Get
            Return LCLPrinterOtherInv
        End Get
        Set(ByVal value As String)
            LCLPrinterOtherInv = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 0.
    ''' </summary>
    Friend Property PrinterPO() As String
        Get
            Return LCLPrinterPO
        End Get
        Set(ByVal value As String)
            LCLPrinterPO = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 1.
    ''' </summary>
    Friend Property PrinterPI() As String
        Get
            Return LCLPrinterPI
        End Get
        Set(ByVal value As String)
            LCLPrinterPI = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 14.
    ''' </summary>
    Friend Property PrinterRQ() As String
        Get
            Return LCLPrinterRQ
        End Get
        Set(ByVal value As String)
            LCLPrinterRQ = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 37, the first printer column after RMApproved.
    ''' </summary>
    Friend Property PrinterRFQ() As String
        Get
            Return LCLPrinterRFQ
        End Get
        Set(ByVal value As String)
            LCLPrinterRFQ = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 2.
    ''' </summary>
    Friend Property PrinterQU() As String
        Get
            Return LCLPrinterQU
        End Get
        Set(ByVal value As String)
            LCLPrinterQU = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 17, between the STBBF and STSLS printers.
    ''' </summary>
    Friend Property PrinterQS() As String
        Get
            Return LCLPrinterQS
        End Get
        Set(ByVal value As String)
            LCLPrinterQS = value
        End Set
    End Property
    ''' <summary>
    ''' PrinterQS2 to PrinterQS5 and the PrinterCollection properties use the fields named
    ''' LCLPrinterFormQS* and LCLPrinterFormCol*.
    ''' </summary>
    Friend Property PrinterQS2() As String
        Get
            ' Stored in tblFormsP column 30; QS3 to QS5 follow at 31 to 33.
            Return LCLPrinterFormQS2
        End Get
        Set(ByVal value As String)
            LCLPrinterFormQS2 = value
        End Set
    End Property
    Friend Property PrinterQS3() As String
        Get
            Return LCLPrinterFormQS3
        End Get
        Set(ByVal value As String)
            LCLPrinterFormQS3 = value
        End Set
    End Property
    Friend Property PrinterQS4() As String
        Get
            Return LCLPrinterFormQS4
        End Get
        Set(ByVal value As String)
            LCLPrinterFormQS4 = value
        End Set
    End Property
    Friend Property PrinterQS5() As String
        Get
            Return LCLPrinterFormQS5
        End Get
        Set(ByVal value As String)
            LCLPrinterFormQS5 = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 3.
    ''' </summary>
    Friend Property PrinterSO() As String
        Get
            Return LCLPrinterSO
        End Get
        Set(ByVal value As String)
            LCLPrinterSO = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 34.
    ''' </summary>
    Friend Property PrinterCR() As String
        Get
            Return LCLPrinterCR
        End Get
        Set(ByVal value As String)
            LCLPrinterCR = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 5.
    ''' </summary>
    Friend Property PrinterDN() As String
        Get
            Return LCLPrinterDN
        End Get
        Set(ByVal value As String)
            LCLPrinterDN = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 41.
    ''' </summary>
    Friend Property PrinterDA() As String
        Get
            Return LCLPrinterDA
        End Get
        Set(ByVal value As String)
            LCLPrinterDA = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 47.
    ''' </summary>
    Friend Property PrinterHP() As String
        Get
            Return LCLPrinterHP
        End Get
        Set(ByVal value As String)
            LCLPrinterHP = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 40.
    ''' </summary>
    Friend Property PrinterVoucher() As String
        Get
            Return LCLPrinterVoucher
        End Get
        Set(ByVal value As String)
            LCLPrinterVoucher = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in tblFormsP column 6.
    ''' </summary>
    Friend Property PrinterST() As String
        Get
            Return LCLPrinterST
        End Get
        Set(ByVal value As String)
            LCLPrinterST = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 16, right after the machine-name column.
    ''' </summary>
    Friend Property PrinterSTBBF() As String
        Get
            Return LCLPrinterSTBBF
        End Get
        Set(ByVal value As String)
            LCLPrinterSTBBF = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 18.
    ''' </summary>
    Friend Property PrinterSTSLS() As String
        Get
            Return LCLPrinterSTSLS
        End Get
        Set(ByVal value As String)
            LCLPrinterSTSLS = value
        End Set
    End Property
    ''' <summary>
    ''' The STORD printer has no form property here. It is saved in its own tblFormsP column like
    ''' the others.
    ''' </summary>
    Friend Property PrinterSTORD() As String
        Get
            ' Stored in tblFormsP column 48 and saved through @SQSTORD.
            Return LCLPrinterSTORD
        End Get
        Set(ByVal value As String)
            LCLPrinterSTORD = value
        End Set
    End Property
    Friend Property PrinterHPCS() As String
        Get
            Return LCLPrinterHPCS
        End Get
        Set(ByVal value As String)
            LCLPrinterHPCS = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in tblFormsP column 7.
    ''' </summary>
    Friend Property PrinterRC() As String
        Get
            Return LCLPrinterRC
        End Get
        Set(ByVal value As String)
            LCLPrinterRC = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 8.
    ''' </summary>
    Friend Property PrinterRM() As String
        Get
            Return LCLPrinterRM
        End Get
        Set(ByVal value As String)
            LCLPrinterRM = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 13.
    ''' </summary>
    Friend Property PrinterPOS() As String
        Get
            Return LCLPrinterPOS
        End Get
        Set(ByVal value As String)
            LCLPrinterPOS = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in tblFormsP column 19.
    ''' </summary>
    Friend Property PrinterGR() As String
        Get
            Return LCLPrinterGR
        End Get
        Set(ByVal value As String)
            LCLPrinterGR = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 20.
    ''' </summary>
    Friend Property PrinterLBL() As String
        Get
            Return LCLPrinterLBL
        End Get
        Set(ByVal value As String)
            LCLPrinterLBL = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in tblFormsP column 21.
    ''' </summary>
    Friend Property PrinterTK() As String
        Get
            Return LCLPrinterTK
        End Get
        Set(ByVal value As String)
            LCLPrinterTK = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 22.
    ''' </summary>
    Friend Property PrinterSP() As String
        Get
            Return LCLPrinterSP
        End Get
        Set(ByVal value As String)
            LCLPrinterSP = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 23.
    ''' </summary>
    Friend Property PrinterSH() As String
        Get
            Return LCLPrinterSH
        End Get
        Set(ByVal value As String)
            LCLPrinterSH = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 24.
    ''' </summary>
    Friend Property PrinterMS() As String
        Get
            Return LCLPrinterMS
        End Get
        Set(ByVal value As String)
            LCLPrinterMS = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 25.
    ''' </summary>
    Friend Property PrinterSHLBL() As String
        Get
            Return LCLPrinterSHLBL
        End Get
        Set(ByVal value As String)
            LCLPrinterSHLBL = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 26.
    ''' </summary>
    Friend Property PrinterMSLBL() As String
        Get
            Return LCLPrinterMSLBL
        End Get
        Set(ByVal value As String)
            LCLPrinterMSLBL = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 27.
    ''' </summary>
    Friend Property PrinterCollection1() As String
        Get
            Return LCLPrinterFormCol1
        End Get
        Set(ByVal value As String)
            LCLPrinterFormCol1 = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 28.
    ''' </summary>
    Friend Property PrinterCollection2() As String
        Get
            Return LCLPrinterFormCol2
        End Get
        Set(ByVal value As String)
            LCLPrinterFormCol2 = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 29.
    ''' </summary>
    Friend Property PrinterCollection3() As String
        Get
            Return LCLPrinterFormCol3
        End Get
        Set(ByVal value As String)
            LCLPrinterFormCol3 = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 35.
    ''' </summary>
    Friend Property PrinterInvPL() As String
        Get
            Return LCLPrinterInvPL
        End Get
        Set(ByVal value As String)
            LCLPrinterInvPL = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 38.
    ''' </summary>
    Friend Property PrinterInvADJ() As String
        Get
            Return LCLPrinterInvADJ
        End Get
        Set(ByVal value As String)
            LCLPrinterInvADJ = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 45.
    ''' </summary>
    Friend Property PrinterInvIntReq() As String
        Get
            Return LCLPrinterInvIntReq
        End Get
        Set(ByVal value As String)
            LCLPrinterInvIntReq = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 46.
    ''' </summary>
    Friend Property PrinterInvIssReq() As String
        Get
            Return LCLPrinterInvIssReq
        End Get
        Set(ByVal value As String)
            LCLPrinterInvIssReq = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 58.
    ''' </summary>
    Friend Property PrinterInvBT() As String
        Get
            Return LCLPrinterInvBT
        End Get
        Set(ByVal value As String)
            LCLPrinterInvBT = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 59.
    ''' </summary>
    Friend Property PrinterInvBTO() As String
        Get
            Return LCLPrinterInvBTO
        End Get
        Set(ByVal value As String)
            LCLPrinterInvBTO = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 60.
    ''' </summary>
    Friend Property PrinterInvBTR() As String
        Get
            Return LCLPrinterInvBTR
        End Get
        Set(ByVal value As String)
            LCLPrinterInvBTR = value
        End Set
    End Property

    ''' <summary>
    ''' Loaded from tblFormsP column 64 by the constructor.
    ''' </summary>
    Friend Property PrinterPOSCD() As String
        Get
            Return LCLPrinterPOSCD
        End Get
        Set(ByVal value As String)
            LCLPrinterPOSCD = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in tblFormsP column 39.
    ''' </summary>
    Friend Property PrinterInvTRF() As String
        Get
            Return LCLPrinterInvTRF
        End Get
        Set(ByVal value As String)
            LCLPrinterInvTRF = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 44.
    ''' </summary>
    Friend Property PrinterInvWO() As String
        Get
            Return LCLPrinterInvWO
        End Get
        Set(ByVal value As String)
            LCLPrinterInvWO = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 36.
    ''' </summary>
    Friend Property PrinterRMApproved() As String
        Get
            Return LCLPrinterRMApproved
        End Get
        Set(ByVal value As String)
            LCLPrinterRMApproved = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 42.
    ''' </summary>
    Friend Property PrinterManJob() As String
        Get
            Return LCLPrinterManJob
        End Get
        Set(ByVal value As String)
            LCLPrinterManJob = value
        End Set
    End Property
    ''' <summary>
    ''' Stored in tblFormsP column 43.
    ''' </summary>
    Friend Property PrinterManWIP() As String
        Get
            Return LCLPrinterManWIP
        End Get
        Set(ByVal value As String)
            LCLPrinterManWIP = value
        End Set
    End Property
#End Region
#Region "Methods, functions"
    ''' <summary>
    ''' Replaces the stored row of one tier with the current in-memory values. The delete and insert
    ''' run in one transaction, so on failure the previous row stays intact. Saving the local set
    ''' also replaces this machine's printer row; saving the global set leaves printers alone.
    ''' </summary>
    Friend Sub SaveSet(ByVal SetToSave As FormsSet)
        Dim ConnectionOpen As Boolean = False
        ' TRN stays Nothing if cn.Open throws before BeginTransaction, so the Catch block checks
        ' it before rolling back.
        Dim TRN As SqlClient.SqlTransaction = Nothing
        Dim CommandSQL As SqlClient.SqlCommand
        Try
            'Checking if connection open
            If cn.State <> ConnectionState.Open Then cn.Open() : ConnectionOpen = True

            ' The single-line If above opens cn and sets ConnectionOpen only when cn was not
            ' already open. Every command below must be given TRN, because SqlClient refuses a
            ' command on a connection with a pending local transaction unless the command is
            ' enlisted in it.
            TRN = cn.BeginTransaction("SavingForms")
            ' Example: SaveSet(FormsSet.GlobalSet) replaces only the bitGlobal = 1 row, while
            ' SaveSet(FormsSet.LocalSet) replaces this machine's tblForms and tblFormsP rows.
            If SetToSave = FormsSet.GlobalSet Then
                ' This removes every global row, not just one. After the insert exactly one
                ' remains, which is the row the constructor reads.
                CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 1", cn, TRN)
                ' If the INSERT below fails, the rollback brings the deleted rows back, so a
                ' failed save does not leave the global tier without a row.
                CommandSQL.ExecuteNonQuery()

                ' The VALUES list names no columns, so its order must match the tblForms columns
                ' and the Item indices in the constructor. Position 17 is the literal 1
                ' (bitGlobal) and 18 is NULL (strMachine). Positions 77 to 84 are eight empty
                ' literals, and InvBT, InvBTO and InvBTR fill 85 to 87.
                CommandSQL = New SqlClient.SqlCommand("INSERT INTO tblForms VALUES (@SQstrPO,@SQstrPI,@SQstrQu,@SQstrSO,@SQstrIN,@SQstrDN,@SQstrST,@SQstrRC,@SQstrRM,@SQRMsgSI,@SQPMsgPI,@SQCopy,@SQDup,@SQCarbon,@SQOther,@SQPOS,@SQRQ,1,NULL,@SQSTBBF,@SQQs,@SQSTSLS,@SQstrGR,@SQstrLBL,@SQstrTK,@SQstrSP,@SQstrSH,@SQstrMS,@SQstrSHLBL,@SQstrMSLBL,@SQstrColFrm1,@SQstrColFrm2,@SQstrColFrm3,@SQstrQs2,@SQstrQs3,@SQstrQs4,@SQstrQs5,@SQstrCR,@SQstrInvPL,@SQstrRMApproved,@SQRMsgSO,@SQRMsgSQ,@SQRMsgFQ,@SQRMsgCN,@SQRMsgCR,@SQRMsgRC,@SQRMsgCL,@SQRMsgPL,@SQRMsgST,@SQPMsgPO,@SQPMsgPQ,@SQPMsgDN,@SQPMsgPY,@SQPMsgPYA,@SQWHMsgGRV,@SQWHMsgSP,@SQWHMsgPS,@SQWHMsgMF,@SQWHMsgBL,@SQbitShowTotalsOnDocTK,@SQbitShowTotalsOnDocSP,@SQstrRFQ,@SQstrInvADJ,@SQstrInvTRF,@SQstrVoucher,@SQstrDA,@SQRMsgDA,@SQstrRecMsgOverdueInvoices,@SQstrManJob,@SQstrManWIP,@SQstrInvWO,@SQstrInvIntReq,@SQstrInvIssReq,@SQstrHP,@SQstrOSOS,@SQstrRecMsgOSOS, @SQstrHPCS,'','','','','','','','',@SQstrInvBT,@SQstrInvBTO,@SQstrInvBTR)", cn, TRN)
                ' Parameters are matched by name, so the AddWithValue calls need not follow the
                ' VALUES order; only the VALUES list itself is positional.
                With CommandSQL
                    ' The raw global values come from the Read* properties, so an unset type is
                    ' saved as "" and keeps falling back to its built-in path.
                    .Parameters.AddWithValue("@SQstrPO", ReadPO(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrPI", ReadPI(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrQu", ReadQU(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrSO", ReadSO(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrIN", ReadINV(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrDN", ReadDN(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrST", ReadST(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrRC", ReadRC(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrRM", ReadRM(FormsSet.GlobalSet))

                    ' The SI and PI email values go into positions 9 and 10, between the form
                    ' positions.
                    .Parameters.AddWithValue("@SQRMsgSI", ReadReceivablesEmailSI(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQPMsgPI", ReadPayablesEmailPI(FormsSet.GlobalSet))

                    ' Copy, Dup, Carbon, Other, POS and RQ fill positions 11 to 16.
                    .Parameters.AddWithValue("@SQCopy", ReadINVCOPY(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQDup", ReadINVDUPLICATE(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQCarbon", ReadINVCARBON(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQOther", ReadINVOTHER(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQPOS", ReadPOS(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRQ", ReadRQ(FormsSet.GlobalSet))
                    ' STBBF, QS and STSLS fill positions 19 to 21, after the literal 1 and NULL.
                    .Parameters.AddWithValue("@SQSTBBF", ReadSTBBF(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQQs", ReadQS(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQSTSLS", ReadSTSLS(FormsSet.GlobalSet))

                    ' GR through RMApproved fill positions 22 to 39, in the same order as the
                    ' constructor reads them.
                    .Parameters.AddWithValue("@SQstrGR", ReadGR(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrLBL", ReadLBL(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrTK", ReadTK(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrSP", ReadSP(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrSH", ReadSH(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrMS", ReadMS(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrSHLBL", ReadSHLBL(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrMSLBL", ReadMSLBL(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrColFrm1", ReadCollection1(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrColFrm2", ReadCollection2(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrColFrm3", ReadCollection3(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrQs2", ReadQS2(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrQs3", ReadQS3(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrQs4", ReadQS4(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrQs5", ReadQS5(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrCR", ReadCR(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvPL", ReadInvPL(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrRMApproved", ReadRMApproved(FormsSet.GlobalSet))

                    ' The Rec* values fill positions 40 to 48.
                    .Parameters.AddWithValue("@SQRMsgSO", ReadReceivablesEmailSO(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgSQ", ReadReceivablesEmailSQ(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgFQ", ReadReceivablesEmailFQ(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgCN", ReadReceivablesEmailCN(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgCR", ReadReceivablesEmailCR(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgRC", ReadReceivablesEmailRC(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgCL", ReadReceivablesEmailCL(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgPL", ReadReceivablesEmailPL(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgST", ReadReceivablesEmailST(FormsSet.GlobalSet))

                    ' The Pay* values fill positions 49 to 53.
                    .Parameters.AddWithValue("@SQPMsgPO", ReadPayablesEmailPO(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQPMsgPQ", ReadPayablesEmailPQ(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQPMsgDN", ReadPayablesEmailDN(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQPMsgPY", ReadPayablesEmailPY(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQPMsgPYA", ReadPayablesEmailPYA(FormsSet.GlobalSet))

                    ' The WH* values fill positions 54 to 58, just before the two flags.
                    .Parameters.AddWithValue("@SQWHMsgGRV", ReadWarehouseEmailGRV(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQWHMsgSP", ReadWarehouseEmailSP(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQWHMsgPS", ReadWarehouseEmailPS(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQWHMsgMF", ReadWarehouseEmailMF(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQWHMsgBL", ReadWarehouseEmailBL(FormsSet.GlobalSet))

                    ' The Boolean flags go into the bit columns at positions 59 and 60.
                    .Parameters.AddWithValue("@SQbitShowTotalsOnDocTK", ReadTKShowTotalsOnDoc(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQbitShowTotalsOnDocSP", ReadSPShowTotalsOnDoc(FormsSet.GlobalSet))

                    ' RFQ, InvADJ, InvTRF and Voucher fill positions 61 to 64.
                    .Parameters.AddWithValue("@SQstrRFQ", ReadRFQ(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvADJ", ReadInvADJ(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvTRF", ReadInvTRF(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrVoucher", ReadVoucher(FormsSet.GlobalSet))

                    ' The DA form and DA email value fill positions 65 and 66.
                    .Parameters.AddWithValue("@SQstrDA", ReadDA(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQRMsgDA", ReadReceivablesEmailDA(FormsSet.GlobalSet))

                    ' The overdue-invoice value, ManJob and ManWIP fill positions 67 to 69.
                    .Parameters.AddWithValue("@SQstrRecMsgOverdueInvoices", ReadReceivablesEmailOverdueInvoices(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrManJob", ReadManJob(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrManWIP", ReadManWIP(FormsSet.GlobalSet))

                    ' InvWO through HPCS fill positions 70 to 76, just before the eight empty
                    ' literals.
                    .Parameters.AddWithValue("@SQstrInvWO", ReadInvWO(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvIntReq", ReadInvIntReq(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvIssReq", ReadInvIssReq(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrHP", ReadHP(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrOSOS", ReadOSOS(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrRecMsgOSOS", ReadReceivablesEmailOSOS(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrHPCS", ReadHPCS(FormsSet.GlobalSet))

                    ' These three follow the eight empty literals, at positions 85 to 87.
                    .Parameters.AddWithValue("@SQstrInvBT", ReadInvBT(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvBTO", ReadInvBTO(FormsSet.GlobalSet))
                    .Parameters.AddWithValue("@SQstrInvBTR", ReadInvBTR(FormsSet.GlobalSet))

                    ' One row is inserted. If this fails, the rollback in the Catch block undoes
                    ' the DELETE above as well.
                    .ExecuteNonQuery()
                End With
            Else : 'Local set
                ' Only this machine's local row is deleted before its replacement is inserted;
                ' other machines' rows are untouched.
                CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachine", cn, TRN)
                ' The machine name is the only key for the local row; it also becomes strMachine
                ' in the INSERT below.
                CommandSQL.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
                ' Deleting zero rows is not an error, so the first save on a machine simply
                ' inserts its row.
                CommandSQL.ExecuteNonQuery()
                ' The column order is the same as in the global insert, except positions 17 and 18
                ' receive 0 and the machine name.
                CommandSQL = New SqlClient.SqlCommand("INSERT INTO tblForms VALUES (@SQstrPO,@SQstrPI,@SQstrQu,@SQstrSO,@SQstrIN,@SQstrDN,@SQstrST,@SQstrRC,@SQstrRM,@SQRMsgSI,@SQPMsgPI,@SQCopy,@SQDup,@SQCarbon,@SQOther,@SQPOS,@SQRQ,0,@SQMachine,@SQSTBBF,@SQQs,@SQSTSLS,@SQstrGR,@SQstrLBL,@SQstrTK,@SQstrSP,@SQstrSH,@SQstrMS,@SQstrSHLBL,@SQstrMSLBL,@SQstrColFrm1,@SQstrColFrm2,@SQstrColFrm3,@SQstrQs2,@SQstrQs3,@SQstrQs4,@SQstrQs5,@SQstrCR,@SQstrInvPL,@SQstrRMApproved,@SQRMsgSO,@SQRMsgSQ,@SQRMsgFQ,@SQRMsgCN,@SQRMsgCR,@SQRMsgRC,@SQRMsgCL,@SQRMsgPL,@SQRMsgST,@SQPMsgPO,@SQPMsgPQ,@SQPMsgDN,@SQPMsgPY,@SQPMsgPYA,@SQWHMsgGRV,@SQWHMsgSP,@SQWHMsgPS,@SQWHMsgMF,@SQWHMsgBL,@SQbitShowTotalsOnDocTK,@SQbitShowTotalsOnDocSP,@SQstrRFQ,@SQstrInvADJ,@SQstrInvTRF,@SQstrVoucher,@SQstrDA,@SQRMsgDA,@SQstrRecMsgOverdueInvoices,@SQstrManJob,@SQstrManWIP,@SQstrInvWO,@SQstrInvIntReq,@SQstrInvIssReq,@SQstrHP,@SQstrOSOS,@SQstrRecMsgOSOS,@SQstrHPCS,'','','','','','','','',@SQstrInvBT,@SQstrInvBTO,@SQstrInvBTR)", cn, TRN)
                ' Every parameter reads the LocalSet tier, so an unset local type is stored as ""
                ' and keeps deferring to the global row when loaded.
                With CommandSQL
                    .Parameters.AddWithValue("@SQstrPO", ReadPO(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrPI", ReadPI(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrQu", ReadQU(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrSO", ReadSO(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrIN", ReadINV(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrDN", ReadDN(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrST", ReadST(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrRC", ReadRC(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrRM", ReadRM(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQRMsgSI", ReadReceivablesEmailSI(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQPMsgPI", ReadPayablesEmailPI(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQCopy", ReadINVCOPY(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQDup", ReadINVDUPLICATE(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQCarbon", ReadINVCARBON(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQOther", ReadINVOTHER(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQPOS", ReadPOS(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRQ", ReadRQ(FormsSet.LocalSet))
                    ' The machine name is added again because this is a new command object; the
                    ' DELETE command's parameters do not carry over.
                    .Parameters.AddWithValue("@SQMachine", Environment.MachineName)
                    .Parameters.AddWithValue("@SQSTBBF", ReadSTBBF(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQQs", ReadQS(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQSTSLS", ReadSTSLS(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQstrGR", ReadGR(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrLBL", ReadLBL(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrTK", ReadTK(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrSP", ReadSP(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrSH", ReadSH(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrMS", ReadMS(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrSHLBL", ReadSHLBL(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrMSLBL", ReadMSLBL(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrColFrm1", ReadCollection1(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrColFrm2", ReadCollection2(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrColFrm3", ReadCollection3(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrQs2", ReadQS2(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrQs3", ReadQS3(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrQs4", ReadQS4(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrQs5", ReadQS5(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrCR", ReadCR(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrInvPL", ReadInvPL(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrRMApproved", ReadRMApproved(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQRMsgSO", ReadReceivablesEmailSO(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgSQ", ReadReceivablesEmailSQ(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgFQ", ReadReceivablesEmailFQ(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgCN", ReadReceivablesEmailCN(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgCR", ReadReceivablesEmailCR(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgRC", ReadReceivablesEmailRC(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgCL", ReadReceivablesEmailCL(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgPL", ReadReceivablesEmailPL(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgST", ReadReceivablesEmailST(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQPMsgPO", ReadPayablesEmailPO(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQPMsgPQ", ReadPayablesEmailPQ(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQPMsgDN", ReadPayablesEmailDN(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQPMsgPY", ReadPayablesEmailPY(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQPMsgPYA", ReadPayablesEmailPYA(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQWHMsgGRV", ReadWarehouseEmailGRV(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQWHMsgSP", ReadWarehouseEmailSP(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQWHMsgPS", ReadWarehouseEmailPS(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQWHMsgMF", ReadWarehouseEmailMF(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQWHMsgBL", ReadWarehouseEmailBL(FormsSet.LocalSet))

                    ' The local flags fill positions 59 and 60 of this machine's row.
                    .Parameters.AddWithValue("@SQbitShowTotalsOnDocTK", ReadTKShowTotalsOnDoc(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQbitShowTotalsOnDocSP", ReadSPShowTotalsOnDoc(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQstrRFQ", ReadRFQ(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrInvADJ", ReadInvADJ(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrInvTRF", ReadInvTRF(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrVoucher", ReadVoucher(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQstrDA", ReadDA(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQRMsgDA", ReadReceivablesEmailDA(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQstrRecMsgOverdueInvoices", ReadReceivablesEmailOverdueInvoices(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrManJob", ReadManJob(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrManWIP", ReadManWIP(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQstrInvWO", ReadInvWO(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrInvIntReq", ReadInvIntReq(FormsSet.LocalSet))
                    .Parameters.AddWithValue("SQstrInvIssReq", ReadInvIssReq(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrHP", ReadHP(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrOSOS", ReadOSOS(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrRecMsgOSOS", ReadReceivablesEmailOSOS(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrHPCS", ReadHPCS(FormsSet.LocalSet))

                    .Parameters.AddWithValue("@SQstrInvBT", ReadInvBT(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrInvBTO", ReadInvBTO(FormsSet.LocalSet))
                    .Parameters.AddWithValue("@SQstrInvBTR", ReadInvBTR(FormsSet.LocalSet))

                    ' The printer commands run only after both tblForms commands succeed, and all
                    ' of them share TRN.
                    .ExecuteNonQuery()
                End With

                'Delete/insert printers config
                CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsP WHERE strMachine = @SQMachine", cn, TRN)
                ' Printer rows are keyed only by machine name and are rewritten inside the same
                ' transaction as the local form row, so both commit or roll back together.
                CommandSQL.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
                ' As with tblForms, deleting zero rows here is not an error.
                CommandSQL.ExecuteNonQuery()
                ' The tblFormsP VALUES order matches the constructor's indices. The machine name
                ' is at position 15, STORD and HPCS at 48 and 49, eight empty literals at 50 to
                ' 57, then InvBT, InvBTO and InvBTR at 58 to 60. The parameter names repeat those
                ' used for tblForms but carry printer names.
                CommandSQL = New SqlClient.SqlCommand("INSERT INTO tblFormsP VALUES (@SQstrPO,@SQstrPI,@SQstrQu,@SQstrSO,@SQstrIN,@SQstrDN,@SQstrST,@SQstrRC,@SQstrRM,@SQCopy,@SQDup,@SQCarbon,@SQOther,@SQPOS,@SQRQ,@SQMachine,@SQSTBBF,@SQQs,@SQSTSLS,@SQstrGR,@SQstrLBL,@SQstrTK,@SQstrSP,@SQstrSH,@SQstrMS,@SQstrSHLBL,@SQstrMSLBL,@SQstrColFrm1,@SQstrColFrm2,@SQstrColFrm3,@SQstrQs2,@SQstrQs3,@SQstrQs4,@SQstrQs5,@SQstrCR,@SQstrInvPL,@SQstrRMApproved,@SQstrRFQ,@SQstrInvADJ,@SQstrInvTRF,@SQstrVoucher,@SQstrDA,@SQstrManJob,@SQstrManWIP,@SQstrInvWO,@SQstrInvIntReq,@SQstrInvIssReq,@SQstrHP,@SQSTORD,@SQHPCS,'','','','','','','','',@SQstrInvBT,@SQstrInvBTO,@SQstrInvBTR)", cn, TRN)

                With CommandSQL
                    ' Printer fields are written directly, since printers have only the local
                    ' tier.
                    .Parameters.AddWithValue("@SQstrPO", LCLPrinterPO)

                    .Parameters.AddWithValue("@SQstrPI", LCLPrinterPI)

                    .Parameters.AddWithValue("@SQstrQu", LCLPrinterQU)

                    .Parameters.AddWithValue("@SQstrSO", LCLPrinterSO)

                    ' @SQstrIN carries LCLPrinterIN into tblFormsP position 4, the index the
                    ' constructor reads it back from.
                    .Parameters.AddWithValue("@SQstrIN", LCLPrinterIN)
                    .Parameters.AddWithValue("@SQstrDN", LCLPrinterDN)

                    .Parameters.AddWithValue("@SQstrST", LCLPrinterST)

                    .Parameters.AddWithValue("@SQstrRC", LCLPrinterRC)
                    .Parameters.AddWithValue("@SQstrRM", LCLPrinterRM)

                    ' The Copy, Dup, Carbon and OtherInv printers fill positions 9 to 12.
                    .Parameters.AddWithValue("@SQCopy", LCLPrinterCopy)
                    .Parameters.AddWithValue("@SQDup", LCLPrinterDup)
                    .Parameters.AddWithValue("@SQCarbon", LCLPrinterCarbon)
                    .Parameters.AddWithValue("@SQOther", LCLPrinterOtherInv)

                    .Parameters.AddWithValue("@SQPOS", LCLPrinterPOS)

                    .Parameters.AddWithValue("@SQRQ", LCLPrinterRQ)

                    ' The machine name fills position 15, the key the constructor filters on.
                    .Parameters.AddWithValue("@SQMachine", Environment.MachineName)

                    ' STBBF, QS and STSLS printers fill positions 16 to 18, after the machine
                    ' name.
                    .Parameters.AddWithValue("@SQSTBBF", LCLPrinterSTBBF)
                    .Parameters.AddWithValue("@SQQs", LCLPrinterQS)
                    .Parameters.AddWithValue("@SQSTSLS", LCLPrinterSTSLS)

                    ' GR through RMApproved printers fill positions 19 to 36.
                    .Parameters.AddWithValue("@SQstrGR", LCLPrinterGR)
                    .Parameters.AddWithValue("@SQstrLBL", LCLPrinterLBL)
                    .Parameters.AddWithValue("@SQstrTK", LCLPrinterTK)
                    .Parameters.AddWithValue("@SQstrSP", LCLPrinterSP)
                    .Parameters.AddWithValue("@SQstrSH", LCLPrinterSH)
                    .Parameters.AddWithValue("@SQstrMS", LCLPrinterMS)
                    .Parameters.AddWithValue("@SQstrSHLBL", LCLPrinterSHLBL)
                    .Parameters.AddWithValue("@SQstrMSLBL", LCLPrinterMSLBL)
                    .Parameters.AddWithValue("@SQstrColFrm1", LCLPrinterFormCol1)
                    .Parameters.AddWithValue("@SQstrColFrm2", LCLPrinterFormCol2)
                    .Parameters.AddWithValue("@SQstrColFrm3", LCLPrinterFormCol3)
                    .Parameters.AddWithValue("@SQstrQs2", LCLPrinterFormQS2)
                    .Parameters.AddWithValue("@SQstrQs3", LCLPrinterFormQS3)
                    .Parameters.AddWithValue("@SQstrQs4", LCLPrinterFormQS4)
                    .Parameters.AddWithValue("@SQstrQs5", LCLPrinterFormQS5)
                    .Parameters.AddWithValue("@SQstrCR", LCLPrinterCR)
                    .Parameters.AddWithValue("@SQstrInvPL", LCLPrinterInvPL)
                    .Parameters.AddWithValue("@SQstrRMApproved", LCLPrinterRMApproved)

                    ' RFQ, InvADJ, InvTRF, Voucher and DA printers fill positions 37 to 41.
                    .Parameters.AddWithValue("@SQstrRFQ", LCLPrinterRFQ)
                    .Parameters.AddWithValue("@SQstrInvADJ", LCLPrinterInvADJ)
                    .Parameters.AddWithValue("@SQstrInvTRF", LCLPrinterInvTRF)
                    .Parameters.AddWithValue("@SQstrVoucher", LCLPrinterVoucher)

                    .Parameters.AddWithValue("@SQstrDA", LCLPrinterDA)

                    ' ManJob, ManWIP, InvWO, InvIntReq and InvIssReq printers fill positions 42 to
                    ' 46.
                    .Parameters.AddWithValue("@SQstrManJob", LCLPrinterManJob)
                    .Parameters.AddWithValue("@SQstrManWIP", LCLPrinterManWIP)

                    .Parameters.AddWithValue("@SQstrInvWO", LCLPrinterInvWO)
                    .Parameters.AddWithValue("@SQstrInvIntReq", LCLPrinterInvIntReq)
                    .Parameters.AddWithValue("@SQstrInvIssReq", LCLPrinterInvIssReq)

                    ' The HP printer fills position 47.
                    .Parameters.AddWithValue("@SQstrHP", LCLPrinterHP)
                    ' @SQSTORD and @SQHPCS fill positions 48 and 49.
                    .Parameters.AddWithValue("@SQSTORD", LCLPrinterSTORD)

                    .Parameters.AddWithValue("@SQHPCS", LCLPrinterHPCS)

                    .Parameters.AddWithValue("@SQstrInvBT", LCLPrinterInvBT)
                    .Parameters.AddWithValue("@SQstrInvBTO", LCLPrinterInvBTO)
                    .Parameters.AddWithValue("@SQstrInvBTR", LCLPrinterInvBTR)

                    ' If this insert fails, the rollback also restores this machine's old tblForms
                    ' and tblFormsP rows.
                    .ExecuteNonQuery()
                End With
            End If

            ' The commit is reached only after every command has succeeded.
            TRN.Commit()
        Catch ex As Exception
            Try
                ' A failure during rollback is swallowed, so the original exception is the one
                ' rethrown.
                If TRN IsNot Nothing Then TRN.Rollback()
            Catch : End Try
            ' The Finally block below still runs before the exception leaves this method.
            Throw ex
        Finally
            'Checking if connection was open to close it
            If ConnectionOpen Then
                ' cn is closed only if this call opened it, so a caller that already held it open
                ' keeps it open.
                Try
                    If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
                Catch : End Try
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Removes every per-machine setting for this computer from the four settings tables in one
    ''' transaction. This instance's LCL fields are not cleared, so its properties keep returning
    ''' the old local values until a new instance is constructed.
    ''' </summary>
    Friend Sub DeleteCurrentLocalSet()
        ' TRN stays Nothing if opening cn fails, and the Catch block checks for that before
        ' rolling back.
        Dim TRN As SqlClient.SqlTransaction = Nothing
        Dim CommandSQL As SqlClient.SqlCommand
        Try
            'Opening connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Unlike SaveSet, nothing records whether this method opened cn. The Finally block
            ' closes it in every case, including when the caller had it open.
            TRN = cn.BeginTransaction()
            ' Only this machine's local row goes; the global row stays, so a new instance on this
            ' machine resolves from global values and the defaults.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 0 AND strMachine = @SQMachine", cn, TRN)
            CommandSQL.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
            CommandSQL.ExecuteNonQuery()
            ' tblFormsP holds only per-machine rows, so filtering by machine name removes all of
            ' this machine's printers.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsP WHERE strMachine = @SQMachine", cn, TRN)
            CommandSQL.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
            CommandSQL.ExecuteNonQuery()
            ' tblFormsDocs and tblFormsLabelDocs are not read or written anywhere else in this
            ' class. Here only their local rows for this machine are removed.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsDocs WHERE bitGlobal = 0 AND strMachine = @SQMachine", cn, TRN)
            CommandSQL.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
            CommandSQL.ExecuteNonQuery()
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsLabelDocs WHERE bitGlobal = 0 AND strMachine = @SQMachine", cn, TRN)
            CommandSQL.Parameters.AddWithValue("@SQMachine", Environment.MachineName)
            CommandSQL.ExecuteNonQuery()

            ' All four deletes commit together; a failure in any of them rolls back the ones
            ' before it.
            TRN.Commit()
        Catch ex As Exception
            Try
                If TRN IsNot Nothing Then TRN.Rollback()
            Catch : End Try
            ' The exception is rethrown after the rollback attempt, and the Finally block closes
            ' cn.
            Throw ex
        Finally
            'Checking if connection was open to close it
            Try
                ' cn is closed whether or not this method opened it.
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Removes the local rows of every machine and keeps only the global rows. This instance's
    ''' fields are left as loaded.
    ''' </summary>
    Friend Sub DeleteAllLocalSets()
        ' TRN stays Nothing if opening cn fails, and the Catch block checks for that before
        ' rolling back.
        Dim TRN As SqlClient.SqlTransaction = Nothing
        Dim CommandSQL As SqlClient.SqlCommand
        Try
            'Opening connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            TRN = cn.BeginTransaction()

            ' Global rows stay, so every machine falls back to the global values and then the
            ' defaults.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblForms WHERE bitGlobal = 0", cn, TRN)
            CommandSQL.ExecuteNonQuery()
            ' tblFormsP is emptied without a filter because it holds no global rows; printers
            ' exist only per machine.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsP", cn, TRN)
            CommandSQL.ExecuteNonQuery()
            ' tblFormsDocs and tblFormsLabelDocs keep their global rows here, as tblForms does.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsDocs WHERE bitGlobal = 0", cn, TRN)
            CommandSQL.ExecuteNonQuery()
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsLabelDocs WHERE bitGlobal = 0", cn, TRN)
            CommandSQL.ExecuteNonQuery()

            ' The deletes across all machines commit together or not at all.
            TRN.Commit()
        Catch ex As Exception
            Try
                If TRN IsNot Nothing Then TRN.Rollback()
            Catch : End Try
            Throw ex
        Finally
            'Checking if connection was open to close it
            Try
                ' cn is closed whether or not this method opened it.
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch : End Try
        End Try
    End Sub
    ''' <summary>
    ''' Empties all four settings tables, global and local, and clears the per-customer document
    ''' names, so every type falls back to its built-in path. This instance's fields are left as
    ''' loaded.
    ''' </summary>
    Friend Sub DeleteAllSets()
        Dim TRN As SqlClient.SqlTransaction = Nothing
        Dim CommandSQL As SqlClient.SqlCommand
        Try
            'Opening connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' All five commands below share this transaction, so the tables are either all cleared
            ' or left as they were.
            TRN = cn.BeginTransaction()

            ' This includes the global row, so the next constructor finds no rows and every field
            ' stays "".
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblForms", cn, TRN)
            CommandSQL.ExecuteNonQuery()
            ' Printer rows of every machine are removed.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsP", cn, TRN)
            CommandSQL.ExecuteNonQuery()
            ' Both document tables lose their global and local rows alike.
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsDocs", cn, TRN)
            CommandSQL.ExecuteNonQuery()
            CommandSQL = New SqlClient.SqlCommand("DELETE FROM tblFormsLabelDocs", cn, TRN)
            CommandSQL.ExecuteNonQuery()

            ' The WHERE clause limits the update to customers with at least one non-empty name,
            ' since ISNULL(...,'') treats NULL and '' alike. A matching row gets both columns set
            ' to NULL, even if only one was set, and empty strings become NULL too.
            CommandSQL = New SqlClient.SqlCommand("UPDATE tblCustomers SET strINVFormDocName = NULL, strORDFormDocName = NULL WHERE ISNULL(strINVFormDocName,'') <> '' OR ISNULL(strORDFormDocName,'') <> ''", cn, TRN)
            ' This update runs in the same transaction, so if it fails the four table deletes are
            ' rolled back too.
            CommandSQL.ExecuteNonQuery()

            ' After this commit, a new instance finds no rows in tblForms or tblFormsP and
            ' resolves every form with a built-in path to that path.
            TRN.Commit()
        Catch ex As Exception
            Try
                If TRN IsNot Nothing Then TRN.Rollback()
            Catch : End Try
            Throw ex
        Finally
            'Checking if connection was open to close it
            Try
                ' cn is closed whether or not this method opened it.
                If cn.State <> ConnectionState.Closed Then : cn.Close() : End If
            Catch : End Try
        End Try
    End Sub

#End Region
End Class
End Namespace
