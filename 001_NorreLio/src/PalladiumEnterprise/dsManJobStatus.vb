' Creates, on construction, a data set holding two empty tables, one of fourteen job columns and
' one of eight serial and lot columns, each exposed through its own read-only property. Both
' tables carry strJBDocID and strPartNumber, the values that can tie a serial or lot row to its
' job row. No DataRelation or key is declared, so that matching is left to whoever reads the set.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the manufacturing job status report (arManJobStatus with its serial and lot sub-
''' report arManJobStatusSR): table tblManJob, one row per job by-product in the column order
''' frmRptManJobStatus fills it, and tblManJobSerialNumbers with the columns of the serial and lot
''' query it fills.
''' </summary>
Public Class dsManJobStatus
    Inherits System.Data.DataSet

    Private ReadOnly _tblManJob As System.Data.DataTable
    ''' <summary>
    ''' Both fields are ReadOnly and set only in the constructor, so each property returns the same
    ''' table that sits in Tables.
    ''' </summary>
    Private ReadOnly _tblManJobSerialNumbers As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManJobStatus"
        _tblManJob = New System.Data.DataTable("tblManJob")
        _tblManJob.Columns.Add("strJBDocID", GetType(String))
        _tblManJob.Columns.Add("dteDate", GetType(Date))
        _tblManJob.Columns.Add("strUserName", GetType(String))
        _tblManJob.Columns.Add("lngJourID", GetType(Long))
        _tblManJob.Columns.Add("intType", GetType(Integer))
        _tblManJob.Columns.Add("strReference", GetType(String))
        _tblManJob.Columns.Add("strCustName", GetType(String))
        _tblManJob.Columns.Add("strCustDesc", GetType(String))
        _tblManJob.Columns.Add("strWCCode", GetType(String))
        _tblManJob.Columns.Add("strWCDesc", GetType(String))
        _tblManJob.Columns.Add("decJobQty", GetType(Decimal))
        _tblManJob.Columns.Add("decManQty", GetType(Decimal))
        _tblManJob.Columns.Add("strPartNumber", GetType(String))
        _tblManJob.Columns.Add("decManUnitCost", GetType(Decimal))
        Me.Tables.Add(_tblManJob)
        _tblManJobSerialNumbers = New System.Data.DataTable("tblManJobSerialNumbers")
        ' The second table opens with the same two identifying columns as the first, in the same
        ' order, ahead of its serial, location, quantity and expiry fields.
        _tblManJobSerialNumbers.Columns.Add("strJBDocID", GetType(String))
        _tblManJobSerialNumbers.Columns.Add("strPartNumber", GetType(String))
        _tblManJobSerialNumbers.Columns.Add("strSerialNumber", GetType(String))
        _tblManJobSerialNumbers.Columns.Add("strLocName", GetType(String))
        _tblManJobSerialNumbers.Columns.Add("decQty", GetType(Decimal))
        ' A Date column that allows DBNull, so a row without an expiry can leave it unset.
        _tblManJobSerialNumbers.Columns.Add("dteExpiryDate", GetType(Date))
        _tblManJobSerialNumbers.Columns.Add("bitDimensionExist", GetType(Boolean))
        _tblManJobSerialNumbers.Columns.Add("strDimension", GetType(String))
        Me.Tables.Add(_tblManJobSerialNumbers)
    End Sub

    Public ReadOnly Property tblManJob As System.Data.DataTable
        Get
            Return _tblManJob
        End Get
    End Property

    Public ReadOnly Property tblManJobSerialNumbers As System.Data.DataTable
        Get
            Return _tblManJobSerialNumbers
        End Get
    End Property
End Class
End Namespace
