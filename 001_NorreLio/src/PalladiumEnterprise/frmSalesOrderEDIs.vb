' Declares one shared Edit routed command owned by this form type, and on load shows the current
' company name in tslCoName.
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesOrderEDIs
    Public Shared Edit As RoutedUICommand = New RoutedUICommand("Edit", "Edit", GetType(frmSalesOrderEDIs))

    Private Sub frmSalesOrderEDIs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
    End Sub

End Class
End Namespace
