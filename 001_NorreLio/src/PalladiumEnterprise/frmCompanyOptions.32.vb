Imports System.ComponentModel
Imports Palladium.Entities
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports Palladium.ViewModels
Imports Palladium.Controls


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents gbPalladiumFTP As System.Windows.Forms.GroupBox
    Friend WithEvents txtPalladiumFTPPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPalladiumFTPPath As System.Windows.Forms.Label

    'for crediting invoices simultaneously toggle

    'Easy Roster Database authentication was successful

    'User defined finacial ratio is entered 



    ' encryption object

    ' public flag to tell compoption to exit once this is loaded for the linked accounts

    'data access layer

    Private dteLastUpdatedSynchTime As DateTime



End Class
End Namespace
