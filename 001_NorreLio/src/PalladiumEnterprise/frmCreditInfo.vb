Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' How an account's available credit is made up: its credit limit (a temporary one with its
''' expiry date), less its balance and its open orders, for a customer or a vendor.
''' </summary>
Public Class frmCreditInfo

    Public Enum ModuleType
        AR
        AP
    End Enum

    Public Sub LoadCreditInfo(ByVal Type As ModuleType, ByVal AccountNumber As String, ByVal CreditLimit As String,
                              ByVal Balance As String, ByVal OpenOrders As String, ByVal CreditAvailable As String,
                              ByVal TemporaryLimit As Boolean, ByVal LimitExpires As Date)
        lblAccount.Text = If(Type = ModuleType.AP, mSystemVariables.PL_NameVendors, mSystemVariables.PL_NameCustomer) & ":"
        txtAccount.Text = AccountNumber
        txtCreditLimit.Text = CreditLimit
        txtBalance.Text = Balance
        txtOpenOrders.Text = OpenOrders
        txtCreditAvailable.Text = CreditAvailable
        lblTemporary.Visible = TemporaryLimit
        lblTemporary.Text = "Temporary limit, expires " & LimitExpires.ToShortDateString()
    End Sub

End Class
End Namespace
