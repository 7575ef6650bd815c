' Holds the per-instance state of a WPF user control; implementing IComponentConnector lets WPF's
' XAML loader hook named elements to this instance.
Imports System.Windows.Controls
Imports DevExpress.LookAndFeel
Imports DevExpress.Pdf.Native
Imports GrapeCity.ActiveReports
Imports Palladium.BusinessService
Imports Palladium.DAL
Imports Palladium.DataAccess.Repository
Imports Palladium.ViewModels
Imports PalladiumControls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

    Dim dal As DAL
    Private parentForm As Form

    Private dtePickerStartDate As Date
    ''' <summary>
    ''' Date and DateTime are the same type in Visual Basic, so the start and end values compare and
    ''' subtract directly.
    ''' </summary>
    Private dtePickerEndDate As DateTime
    Private dicMandatoryFields As Dictionary(Of String, Boolean)
    Private depreciationAmount As Double

    ' The controls are declared by this control's XAML (ucAssets.xaml, whose x:Class is ucAsset).

End Class
End Namespace
