' Carries code, description, switch, FTP address, username, password and inactive values in public
' fields for other code to set or read. It also exposes shared Add and Remove routed commands, and
' on load shows the current company name in tslCoName.
Imports System.Windows.Input

Namespace NorreLio.PalladiumEnterprise
Public Class frmSalesOrderEDI
    Public strCode As String = ""
    Public strDescription As String = ""
    Public strSwitch As String = ""
    Public strFTPAddress As String = ""
    Public strFTPUsername As String = ""
    Public strFTPPassword As String = ""
    Public blnInactive As Boolean = False
    ''' <summary>
    ''' Being Shared, each command is a single instance for the type, bound by every open copy of
    ''' the form.
    ''' </summary>
    Public Shared Remove As RoutedUICommand = New RoutedUICommand("Remove", "Remove", GetType(frmSalesOrderEDI))
    Public Shared Add As RoutedUICommand = New RoutedUICommand("Add", "Add", GetType(frmSalesOrderEDI))

    Private Sub frmSalesOrderEDI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
    End Sub

End Class
End Namespace
