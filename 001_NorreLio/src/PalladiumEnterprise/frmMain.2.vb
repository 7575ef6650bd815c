#Region "Imports"
Imports C1.Win.C1SplitContainer
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.IO.Directory
Imports System.IO.File
Imports System.ComponentModel
Imports DevComponents
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports C1.Win.C1SuperTooltip
Imports System.Drawing.Drawing2D
Imports NorreLio.Common
Imports Palladium.ViewModels
#End Region
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Form Designer Properties"

#End Region

End Class
End Namespace
