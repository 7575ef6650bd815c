Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory and services listing (arListInventory): table tblInv, one row per item
''' and account set that frmRptListInvServ's query fills by name; the columns the report shows are
''' declared here, the query adds the rest of its columns as it fills.
''' </summary>
Public Class dsListInventory
    Inherits System.Data.DataSet

    Private ReadOnly _tblInv As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListInventory"
        _tblInv = New System.Data.DataTable("tblInv")
        With _tblInv.Columns
            .Add("strPartNumber", GetType(String))
            .Add("strDesc", GetType(String))
            .Add("intType", GetType(Integer))
            .Add("strCategory", GetType(String))
            .Add("strAcctSet", GetType(String))
            .Add("dteDateLastSale", GetType(Date))
            .Add("bitAutoBuild", GetType(Boolean))
            .Add("strBarCode", GetType(String))
            .Add("strBarCode2", GetType(String))
        End With
        Me.Tables.Add(_tblInv)
    End Sub

    Public ReadOnly Property tblInv As System.Data.DataTable
        Get
            Return _tblInv
        End Get
    End Property
End Class
End Namespace
