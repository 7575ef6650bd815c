Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory corrections detail (arInvNegDT): table tblInvCorrections, one row per
''' tracking line, in the column order frmRptInvNeg fills it by position.
''' </summary>
Public Class dsInvNegDT
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvCorrections As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvNegDT"
        _tblInvCorrections = New System.Data.DataTable("tblInvCorrections")
        _tblInvCorrections.Columns.Add("Part", GetType(String))
        _tblInvCorrections.Columns.Add("Desc", GetType(String))
        _tblInvCorrections.Columns.Add("JournalDate", GetType(Date))
        _tblInvCorrections.Columns.Add("Source", GetType(String))
        _tblInvCorrections.Columns.Add("Location", GetType(String))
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
