Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The map window of an address: it shows the address it is given (its parts joined, blanks left out).
''' </summary>
Public Class frmGoogleMaps

    Public Sub SetLocation(ByVal ParamArray AddressParts() As String)
        txtAddress.Text = String.Join(", ", AddressParts.Where(Function(s) Not String.IsNullOrWhiteSpace(s)).Select(Function(s) s.Trim()))
    End Sub

End Class
End Namespace
