Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The lines a vendor's e-commerce site answers a submitted order with, one row a line in the
''' order the form fills them: document, ordered quantity, line status, line number, our and the
''' vendor's item codes, description, quantity asked, price, quantity supplied, price with tax,
''' item status and supplied price.
''' </summary>
Partial Public Class dsEComPOSubmit
    Inherits Global.System.Data.DataSet

    Private ReadOnly tabletblEComPOSubmit As Global.System.Data.DataTable

    Public Sub New()
        DataSetName = "dsEComPOSubmit"
        tabletblEComPOSubmit = Tables.Add("tblEComPOSubmit")
        With tabletblEComPOSubmit.Columns
            .Add("strDocNo", GetType(String))
            .Add("intOrigQtyOrder", GetType(Integer))
            .Add("strLineStatus", GetType(String))
            .Add("intLineNo", GetType(Integer))
            .Add("strCustItemNo", GetType(String))
            .Add("strVendItemNo", GetType(String))
            .Add("strDesc", GetType(String))
            .Add("decQtyReq", GetType(Decimal))
            .Add("decPrice", GetType(Decimal))
            .Add("decQtySupp", GetType(Decimal))
            .Add("decPriceIncTax", GetType(Decimal))
            .Add("strItemStatus", GetType(String))
            .Add("decPriceSupp", GetType(Decimal))
        End With
    End Sub

    Public ReadOnly Property tblEComPOSubmit As Global.System.Data.DataTable
        Get
            Return tabletblEComPOSubmit
        End Get
    End Property

End Class
End Namespace
