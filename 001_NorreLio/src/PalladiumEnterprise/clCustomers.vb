Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' A customer row of the EDI customer list (ucSalesOrderEDI): account number, name and the
''' customer's GLN for that EDI link ("" when none is set).
''' </summary>
Public Class clCustomers
    Public Property Name As String
    Public Property Description As String
    Public Property GLN As String
End Class
End Namespace
