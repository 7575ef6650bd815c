Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The requisition and order report's data: the document's header (first table, tblOrderDocP),
''' its lines, its vendor and the company logo, filled by frmPurchases.uFillData.
''' </summary>
Partial Public Class dsPurchases
    Inherits Global.System.Data.DataSet

    Public Sub New()
        DataSetName = "dsPurchases"
        For Each strTable As String In {"tblOrderDocP", "tblOrderDocPDT", "tblVendors", "tblCompany"}
            Tables.Add(strTable)
        Next
    End Sub

End Class
End Namespace
