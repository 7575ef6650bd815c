' Holds state for a linked-accounts form: two clLinkedAccounts objects, two Boolean flags, a set
' of per-account label strings and a data-access object.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccountsLinked
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Dim oLinkedAccounts As clLinkedAccounts
    ''' <summary>
    ''' A second, separate instance of the same type, so the form can hold both sets at once.
    ''' </summary>
    Dim oLinkedAccountsLY As clLinkedAccounts

    Dim blnLastYearExists As Boolean
    ''' <summary>
    ''' The only public field, so code outside the form can set it.
    ''' </summary>
    Public blnDisplayDA As Boolean

    'Language labels
    Dim lblRetainedAccount As String
    ''' <summary>
    ''' These are plain strings rather than Label controls, despite the lbl prefix.
    ''' </summary>
    Dim lblCurrentAccount As String
    Dim lblDefaultBank As String
    Dim lblCurrencyExchange As String
    Dim lblAccountPayable As String
    Dim lblPurDisc As String
    Dim lblAccountReceivable As String
    Dim lblSalesDisc As String
    Dim lblDeposits As String
    Dim lblDeliveryAccrual As String
    Dim lblPrePayment As String
    Dim lblAddCost As String
    Dim lblAssCost As String
    Dim lblAdjWriteOff As String
    Dim lblReceivedVouchers As String
    Dim lblWIP As String
    Dim lblCostVariance As String

    ''' <summary>
    ''' The Global. prefix resolves Palladium from the root namespace, not from inside
    ''' NorreLio.PalladiumEnterprise.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL

End Class
End Namespace
