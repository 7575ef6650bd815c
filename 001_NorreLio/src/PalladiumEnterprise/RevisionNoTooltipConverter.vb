' Turns a bound revision number into tooltip text for WPF bindings: revision 1 becomes the fixed
' label "Original Document", other values pass through unchanged, and null stays null. ConvertBack
' always throws, so only one-way bindings can use it.
Imports System
Imports System.Windows.Data

Namespace NorreLio.PalladiumEnterprise
Public Class RevisionNoTooltipConverter
    Implements IValueConverter

    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert
        If value IsNot Nothing Then
            ' CInt also accepts numeric strings, so "1" gets the label too. A value CInt cannot
            ' convert raises an exception here.
            If CInt(value) = 1 Then
                Return "Original Document"
            Else
                Return value
            End If
        Else
            Return Nothing
        End If
    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New Exception("The method or operation is not implemented.")
    End Function
End Class
End Namespace
