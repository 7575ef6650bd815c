Namespace NorreLio.PalladiumEnterprise
Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdCustLookup As System.Windows.Forms.Button
    Friend WithEvents lblCustAcct As System.Windows.Forms.Label
    Friend WithEvents chkPOSAllowReturns As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS2 As System.Windows.Forms.GroupBox
    Friend WithEvents optPOSReqMgr As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSNoPrcChange As System.Windows.Forms.RadioButton
    Friend WithEvents optPOSUseItemDef As System.Windows.Forms.RadioButton
    Friend WithEvents chkPOSAllowVoids As System.Windows.Forms.CheckBox
    Friend WithEvents optPOSReqAdmin As System.Windows.Forms.RadioButton
    Friend WithEvents gbxPOS4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents nudPOSReq As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPOSDropReq As System.Windows.Forms.CheckBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents nudPOSWarn As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkPOSDropWarn As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOS5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPOSAllowGiftCouponSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSAllowCreditCardSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkPOSAllowChequeSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoPrint As System.Windows.Forms.CheckBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents nudDepositSlip As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents nudJournalJE As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents nudCreditNotes As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudDebitNotes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents nudRequisition As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents txtAutoRQ As System.Windows.Forms.TextBox
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents optSendMailOutlook As System.Windows.Forms.RadioButton
    Friend WithEvents optSendMailDirect As System.Windows.Forms.RadioButton
    Friend WithEvents gbxOutlook As System.Windows.Forms.GroupBox
    Friend WithEvents gbxDirect As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmailPwd As System.Windows.Forms.TextBox
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents txtEmailUser As System.Windows.Forms.TextBox
    Friend WithEvents Label80 As System.Windows.Forms.Label
    Friend WithEvents chkAuthenticate As System.Windows.Forms.CheckBox
    Friend WithEvents txtEmailSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label82 As System.Windows.Forms.Label
    Friend WithEvents txtEmailFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents Label81 As System.Windows.Forms.Label
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents gbxCenterEntry As System.Windows.Forms.GroupBox
    Friend WithEvents chkCenterPurchases As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterSales As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterInvAdj As System.Windows.Forms.CheckBox
    Friend WithEvents chkCenterJournal As System.Windows.Forms.CheckBox
    Friend WithEvents Label83 As System.Windows.Forms.Label
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents chkPOSEEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents gbxPOSEEmbedded As System.Windows.Forms.GroupBox
    Friend WithEvents Label85 As System.Windows.Forms.Label

End Class
End Namespace
