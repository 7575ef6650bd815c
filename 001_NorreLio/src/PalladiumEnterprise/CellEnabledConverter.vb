' Multi-value converter that reports whether a calendar day button's date appears in a collection
' of dates. The binding must supply the date collection first and the button second, and the
' result is a Boolean from Contains. Because it is a MarkupExtension whose ProvideValue returns
' itself, it can be written inline in XAML without declaring a resource.
Imports System.Windows.Markup
Imports System.Globalization
Imports System.Windows.Data
Imports System.Windows
Imports System.Collections.ObjectModel

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' This class determines whether a calendar button in DateEditExtended shows one of its disabled dates
''' </summary>
Public Class CellEnabledConverter
    Inherits MarkupExtension
    Implements IMultiValueConverter

    Public Function Convert(ByVal values() As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IMultiValueConverter.Convert

        For Each val As Object In values
            ' Bindings pass UnsetValue while a source is not yet resolved, so returning Nothing
            ' here avoids casting placeholders before both real inputs arrive.
            If val Is DependencyProperty.UnsetValue Then
                Return Nothing
            End If
        Next

        Dim col As ObservableCollection(Of Date) = TryCast(values(0), ObservableCollection(Of Date))
        Dim calenderButton As System.Windows.Controls.Button = CType(values(1), System.Windows.Controls.Button)
        Dim buttonDate As Date = DevExpress.Xpf.Editors.DateEditCalendarBase.GetDateTime(calenderButton)
        Return col.Contains(buttonDate)
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetTypes() As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object() Implements System.Windows.Data.IMultiValueConverter.ConvertBack
        Throw New NotImplementedException
    End Function

    Public Overrides Function ProvideValue(ByVal serviceProvider As System.IServiceProvider) As Object
        Return Me
    End Function
End Class
End Namespace
