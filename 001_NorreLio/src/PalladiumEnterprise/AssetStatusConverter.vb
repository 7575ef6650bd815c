' Turns a Boolean inactive flag into display text for a one-way WPF binding: True gives
' "InActive", False gives "Active", and a null source gives Nothing. Reverse conversion is
' unsupported because ConvertBack always throws.
Imports System.Globalization

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The AssetStatusConverter evaluates the IsInActive status and converts it to a string Status
''' </summary>
Public Class AssetStatusConverter
    Implements System.Windows.Data.IValueConverter
    Public Function Convert(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.Convert

        If (Not value Is Nothing) Then
            ' CType on an Object uses Visual Basic conversion rules, so a boxed Boolean, a string
            ' such as "True" or a number (non-zero counts as True) are accepted, while other
            ' values throw InvalidCastException.
            If CType(value, Boolean) = True Then
                Return "InActive"
            Else
                Return "Active"
            End If

        End If
        Return Nothing

    End Function

    Public Function ConvertBack(ByVal value As Object, ByVal targetType As System.Type, ByVal parameter As Object, ByVal culture As System.Globalization.CultureInfo) As Object Implements System.Windows.Data.IValueConverter.ConvertBack
        Throw New Exception("The method or operation is not implemented.")
    End Function
End Class
End Namespace
