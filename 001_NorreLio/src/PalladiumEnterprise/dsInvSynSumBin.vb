Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the bin stock listing (arInvSynBinSum with its serial and lot subreport
''' arInvSynSumSRBin): tblInvSynBin, one row per item and bin filled by position by winRptInvSynBin
''' in the order of the inventory synopsis table (part number, description, available, allocated,
''' on hand, unit cost, value, location, grouping, a line count, bin code, item description);
''' tblInvSynSerialNumbers, the serial and lot numbers winRptInvSynBin's query fills by name.
''' </summary>
Public Class dsInvSynSumBin
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSynBin As System.Data.DataTable
    Private ReadOnly _tblInvSynSerialNumbers As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSynSumBin"
        _tblInvSynBin = New System.Data.DataTable("tblInvSynBin")
        With _tblInvSynBin.Columns
            .Add("PartNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Available", GetType(Decimal))
            .Add("Allocated", GetType(Decimal))
            .Add("OnHand", GetType(Decimal))
            .Add("UnitCost", GetType(Decimal))
            .Add("Value", GetType(Decimal))
            .Add("LocName", GetType(String))
            .Add("Grouping", GetType(String))
            .Add("intCount", GetType(Integer))
            .Add("strBinCode", GetType(String))
            .Add("ItemDescription", GetType(String))
        End With
        Me.Tables.Add(_tblInvSynBin)
        _tblInvSynSerialNumbers = New System.Data.DataTable("tblInvSynSerialNumbers")
        With _tblInvSynSerialNumbers.Columns
            .Add("PartNumber", GetType(String))
            .Add("SerialNumber", GetType(String))
            .Add("LocName", GetType(String))
            .Add("decQty", GetType(Decimal))
            .Add("ExpiryDate", GetType(Date))
            .Add("DimensionExist", GetType(Boolean))
            .Add("Dimension", GetType(String))
            .Add("strBinCode", GetType(String))
        End With
        Me.Tables.Add(_tblInvSynSerialNumbers)
    End Sub

    Public ReadOnly Property tblInvSynBin As System.Data.DataTable
        Get
            Return _tblInvSynBin
        End Get
    End Property

    Public ReadOnly Property tblInvSynSerialNumbers As System.Data.DataTable
        Get
            Return _tblInvSynSerialNumbers
        End Get
    End Property
End Class
End Namespace
