''' <summary>
''' Types the receipts form names ("created in mSystemVariables"): the form's POS drawer and receipt
''' options, which it declares and reads no member of, and the customer document kinds
''' (tblCustTrans.intTransType) its printing tells apart.
''' </summary>
Public Class POS_Drawer
End Class

Public Class RCOptions
End Class

''' <summary>tblCustTrans.intTransType: 2 is the deposit (unapplied cash) a receipt leaves on the account.</summary>
Public Enum PL_CustTrans_Stage_TransType
    ReceiptDepositInvoice = 2
End Enum
