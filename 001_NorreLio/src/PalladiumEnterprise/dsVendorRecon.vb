' Builds an empty data set with one table, tblVendorRecon, of eleven typed columns, and hands that
' table out through a read-only property. The columns exist from construction, so callers can add
' rows at once. Rows are filled by position, so reordering, inserting or removing a column shifts
' every value that follows it.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the vendor recon worksheet (clFormVendorReconReport): table tblVendorRecon, filled
''' by position from SPRptVendorReconLoadQuery's rows; columns 4, 8 and 9 are filled by nothing.
''' </summary>
Public Class dsVendorRecon
    Inherits System.Data.DataSet

    Private ReadOnly _tblVendorRecon As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsVendorRecon"
        _tblVendorRecon = New System.Data.DataTable("tblVendorRecon")
        _tblVendorRecon.Columns.Add("VendorNo", GetType(String))
        _tblVendorRecon.Columns.Add("VendorName", GetType(String))
        _tblVendorRecon.Columns.Add("OpenBalanceDr", GetType(Decimal))
        _tblVendorRecon.Columns.Add("OpenBalanceCr", GetType(Decimal))
        _tblVendorRecon.Columns.Add("Column4", GetType(Decimal))
        _tblVendorRecon.Columns.Add("IsReconciled", GetType(Boolean))
        ' intIndex is typed String, so its values are kept and sorted as text: "10" sorts before
        ' "9".
        _tblVendorRecon.Columns.Add("intIndex", GetType(String))
        _tblVendorRecon.Columns.Add("TransTotal", GetType(Decimal))
        _tblVendorRecon.Columns.Add("Column8", GetType(Decimal))
        _tblVendorRecon.Columns.Add("Column9", GetType(Decimal))
        _tblVendorRecon.Columns.Add("Column10", GetType(String))
        Me.Tables.Add(_tblVendorRecon)
    End Sub

    Public ReadOnly Property tblVendorRecon As System.Data.DataTable
        Get
            Return _tblVendorRecon
        End Get
    End Property
End Class
End Namespace
