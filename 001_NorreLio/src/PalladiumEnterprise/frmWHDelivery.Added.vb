' Declares the designer-made controls that are not declared in any other part of the form, and a
' constructor that builds them through InitializeComponent. It also holds a helper that turns a
' billing method name, as shown in the rates grid, into its stored enum number.
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmWHDelivery

    ''' <summary>
    ''' The controls that InitializeComponent (frmWHDelivery.Designer.vb) makes and no other part
    ''' declares.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grpServiceTypeSettings As System.Windows.Forms.GroupBox
    Friend WithEvents btnAddServiceType As System.Windows.Forms.Button
    Friend WithEvents cmdTestConnection As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbTest As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents gbxDisplay As System.Windows.Forms.GroupBox
    Friend WithEvents optDetail As System.Windows.Forms.RadioButton
    Friend WithEvents optSummary As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' The WithEvents control fields are assigned only by InitializeComponent, so they are Nothing
    ''' until this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The stored intBillingMethod (mEnums.PL_DeliveryCostBillingMethod) of a billing method name
    ''' as the rates grid shows it, e.g. "Fixed Rate" 0 or "Weight" 1; -1 for none.
    ''' </summary>
    Private Function BillingMethodNameToIndex(ByVal BillingMethod As String) As Integer
        Dim intMethod As PL_DeliveryCostBillingMethod
        ' The name is tried case-insensitively, first with spaces removed and then with spaces
        ' turned into underscores. For example, "Fixed Rate" is tried as "FixedRate" and then as
        ' "Fixed_Rate". Nothing, or a name matching neither form, gives -1. A numeric string also
        ' parses through Enum.TryParse.
        If BillingMethod IsNot Nothing AndAlso ([Enum].TryParse(BillingMethod.Replace(" ", ""), True, intMethod) OrElse [Enum].TryParse(BillingMethod.Replace(" ", "_"), True, intMethod)) Then Return intMethod
        Return -1
    End Function

End Class
End Namespace
