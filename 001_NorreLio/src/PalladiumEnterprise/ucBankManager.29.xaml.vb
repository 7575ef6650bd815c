' Declares a private class nested in the ucBankManager user control that groups one payment plan's
' values as plain fields with no logic, so only code inside ucBankManager can create, fill and
' read it.
Imports System.Data.SqlClient

Imports DevExpress.Xpf.Grid
Imports DevExpress.Xpf.Editors
Imports DevExpress.Xpf.Editors.Settings

Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.BusinessService

Imports RennoLia


Namespace NorreLio.PalladiumEnterprise

    Partial Public Class ucBankManager
        Inherits System.Windows.Controls.UserControl
        ' UserControl class handling the GUI Bank Manager

        ' Def: class variables for the payment plan
        Private Class clPaymentPlan
            ''' <summary>
            ''' Starts as Nothing until assigned, so readers must handle a missing value.
            ''' </summary>
            Friend strInvoiceNr As String
            ''' <summary>
            ''' The amount fields are Decimal rather than Double, so sums keep exact decimal digits,
            ''' and each starts at 0 when unset.
            ''' </summary>
            Friend decTotal As Decimal
            Friend decInsurance As Decimal
            Friend decDeposit As Decimal
            Friend decInterestRate As Decimal
            Friend intInstalmentPeriod As Integer
            Friend decInstalmentAmount As Decimal
            ''' <summary>
            ''' If never set, this holds Date's default value, 1 January of year 1, rather than an
            ''' empty marker.
            ''' </summary>
            Friend firstInstallmentDate As Date
            Friend decLastInstalmentAmount As Decimal
            Friend decFcPrtn As Decimal
            Friend decFcLastPrtn As Decimal
            Friend decOverdueInterest As Decimal
        End Class

    End Class
End Namespace
