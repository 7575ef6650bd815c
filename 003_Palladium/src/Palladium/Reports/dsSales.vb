' Typed data set dsSales: SalesViewModel creates it while printing sales orders, lay-bys and quotes; the page reports read their data
' through their own connection string, so 008 reads no table of it. The tables of 001's dsSales stay in 001.
Namespace Palladium.Reports
Public Class dsSales
    Inherits Global.System.Data.DataSet

    Public Sub New()
        MyBase.New
        Me.DataSetName = "dsSales"
    End Sub

End Class
End Namespace
