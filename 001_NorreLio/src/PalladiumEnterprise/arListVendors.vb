' Labels each vendor group in the report as Inventory or Expense from its bitInventoryVendor field
' whenever that group's header is formatted.
Namespace NorreLio.PalladiumEnterprise
Public Class arListVendors

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub GroupHeaderSection1_Format(sender As Object, e As EventArgs) Handles GroupHeaderSection1.Format

        ' Only a value equal to True gives Inventory, and False gives Expense.
        If Me.Fields("bitInventoryVendor").Value = True Then
            Me.GroupNamebitInventoryVendor1.Text = "Inventory"
        Else
            Me.GroupNamebitInventoryVendor1.Text = "Expense"
        End If

    End Sub
End Class
End Namespace
