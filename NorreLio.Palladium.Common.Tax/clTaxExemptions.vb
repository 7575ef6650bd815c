''' <summary>
''' The taxes (tax definition names, tblTaxDef.strTaxName) a customer, vendor or item is exempt
''' from. Names compare without regard to case.
''' </summary>
<Serializable()>
Public Class clTaxExemptions

    Private ReadOnly lstNames As New List(Of String)

    Public Sub Add(ByVal TaxName As String)
        If Not Contains(TaxName) Then lstNames.Add(TaxName)
    End Sub

    Public Function Contains(ByVal TaxName As String) As Boolean
        Return lstNames.Exists(Function(n) String.Equals(n, TaxName, StringComparison.OrdinalIgnoreCase))
    End Function

End Class
