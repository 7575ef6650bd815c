Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory corrections summary (arInvNeg): table tblInvCorrections, one row per
''' part and group, in the column order frmRptInvNeg fills it by position.
''' </summary>
Public Class dsInvNeg
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvCorrections As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvNeg"
        _tblInvCorrections = New System.Data.DataTable("tblInvCorrections")
        _tblInvCorrections.Columns.Add("Part", GetType(String))
        _tblInvCorrections.Columns.Add("Desc", GetType(String))
        _tblInvCorrections.Columns.Add("QtyIn", GetType(Decimal))
        _tblInvCorrections.Columns.Add("ValueIn", GetType(Decimal))
        _tblInvCorrections.Columns.Add("COGS", GetType(Decimal))
        _tblInvCorrections.Columns.Add("Grouping", GetType(String))
        Me.Tables.Add(_tblInvCorrections)
    End Sub

    Public ReadOnly Property tblInvCorrections As System.Data.DataTable
        Get
            Return _tblInvCorrections
        End Get
    End Property
End Class
End Namespace
