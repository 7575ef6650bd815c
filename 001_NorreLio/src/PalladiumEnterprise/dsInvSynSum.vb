Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory valuation summaries (arInvSynSum with its serial and lot subreport
''' arInvSynSumSR): tblInvSyn, one row per item (frmRptInvSyn) or item and location (frmRptInvSynLoc),
''' filled by position (part number, description, available, allocated, on hand, unit cost, value,
''' location, grouping, serial/lot type, manufacture); tblInvSynSerialNumbers, the serial and lot
''' numbers frmRptInvSynLoc's query fills by name.
''' </summary>
Public Class dsInvSynSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSyn As System.Data.DataTable
    Private ReadOnly _tblInvSynSerialNumbers As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSynSum"
        _tblInvSyn = New System.Data.DataTable("tblInvSyn")
        With _tblInvSyn.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Available", GetType(Decimal))
            .Add("Allocated", GetType(Decimal))
            .Add("OnHand", GetType(Decimal))
            .Add("UnitCost", GetType(Decimal))
            .Add("Value", GetType(Decimal))
            .Add("LocName", GetType(String))
            .Add("Grouping", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("Manufacture", GetType(Decimal))
        End With
        Me.Tables.Add(_tblInvSyn)
        _tblInvSynSerialNumbers = New System.Data.DataTable("tblInvSynSerialNumbers")
        With _tblInvSynSerialNumbers.Columns
            .Add("PartNumber", GetType(String))
            .Add("SerialNumber", GetType(String))
            .Add("LocName", GetType(String))
            .Add("decQty", GetType(Decimal))
            .Add("ExpiryDate", GetType(String))
            .Add("DimensionExist", GetType(Boolean))
            .Add("Dimension", GetType(String))
            .Add("Value", GetType(Decimal))
            .Add("Type", GetType(Integer))
        End With
        Me.Tables.Add(_tblInvSynSerialNumbers)
    End Sub

    Public ReadOnly Property tblInvSyn As System.Data.DataTable
        Get
            Return _tblInvSyn
        End Get
    End Property

    Public ReadOnly Property tblInvSynSerialNumbers As System.Data.DataTable
        Get
            Return _tblInvSynSerialNumbers
        End Get
    End Property
End Class
End Namespace
