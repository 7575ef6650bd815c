Option Explicit On
Option Infer Off

Imports NorreLio.PalladiumEnterprise.ViewModels
Imports DevExpress.Xpf.LayoutControl
Imports System.Windows.Markup
Imports System.Data.SqlClient

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

End Class
End Namespace
