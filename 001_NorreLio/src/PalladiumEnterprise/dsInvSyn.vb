Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory valuation detail (arInvSyn): tblInvSyn, one row per item and location
''' filled by position by frmRptInvSyn (part number, description, location, available, allocated, on
''' hand, unit cost, value, grouping, manufacture).
''' </summary>
Public Class dsInvSyn
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSyn As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSyn"
        _tblInvSyn = New System.Data.DataTable("tblInvSyn")
        With _tblInvSyn.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Location", GetType(String))
            .Add("Available", GetType(Decimal))
            .Add("Allocated", GetType(Decimal))
            .Add("OnHand", GetType(Decimal))
            .Add("UnitCost", GetType(Decimal))
            .Add("Value", GetType(Decimal))
            .Add("Grouping", GetType(String))
            .Add("Manufacture", GetType(Decimal))
        End With
        Me.Tables.Add(_tblInvSyn)
    End Sub

    Public ReadOnly Property tblInvSyn As System.Data.DataTable
        Get
            Return _tblInvSyn
        End Get
    End Property
End Class
End Namespace
