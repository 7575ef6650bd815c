Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the document transactions report (arDocTrans): table tblDocTrans, one row per
''' invoice, receipt, purchase or payment as frmRptDocTrans fills it by index (kind, document,
''' entry date, document date, user, journal, customer/vendor, total).
''' </summary>
Public Class dsDocTrans
    Inherits System.Data.DataSet

    Private ReadOnly _tblDocTrans As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsDocTrans"
        _tblDocTrans = New System.Data.DataTable("tblDocTrans")
        _tblDocTrans.Columns.Add("Source", GetType(String))
        _tblDocTrans.Columns.Add("Document", GetType(String))
        _tblDocTrans.Columns.Add("Entry Date", GetType(Date))
        _tblDocTrans.Columns.Add("Document Date", GetType(Date))
        _tblDocTrans.Columns.Add("User Name", GetType(String))
        _tblDocTrans.Columns.Add("Journal", GetType(Long))
        _tblDocTrans.Columns.Add("CustVend Name", GetType(String))
        _tblDocTrans.Columns.Add("Total", GetType(Decimal))
        Me.Tables.Add(_tblDocTrans)
    End Sub

    Public ReadOnly Property tblDocTrans As System.Data.DataTable
        Get
            Return _tblDocTrans
        End Get
    End Property
End Class
End Namespace
