' Titles this dialog with the application's product name once it loads.
Imports System.Windows
Namespace NorreLio.PalladiumEnterprise
Public Class frmProgressDialog


    Private Sub frmProgressDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Forms resolves through the System.Windows import above.
        Me.Text = Forms.Application.ProductName
    End Sub
End Class
End Namespace
