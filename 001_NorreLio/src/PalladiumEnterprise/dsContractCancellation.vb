' Builds a data set with one contract-line table, defined and added to Tables in the constructor;
' the read-only property returns that same table, so rows added through it belong to this data
' set.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the contract cancellation (Ent_ContractCancelledReport): table
''' tblContractCancellation, one row per contract line.
''' </summary>
Public Class dsContractCancellation
    Inherits System.Data.DataSet

    Private ReadOnly _tblContractCancellation As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsContractCancellation"
        _tblContractCancellation = New System.Data.DataTable("tblContractCancellation")
        _tblContractCancellation.Columns.Add("strContDocID", GetType(String))
        _tblContractCancellation.Columns.Add("strCustName", GetType(String))
        _tblContractCancellation.Columns.Add("strContractTo", GetType(String))
        _tblContractCancellation.Columns.Add("strShipTo", GetType(String))
        _tblContractCancellation.Columns.Add("strContBillType", GetType(String))
        ' The line number is the only Integer column, while quantity and VAT below are Decimal.
        _tblContractCancellation.Columns.Add("intLineNo", GetType(Integer))
        _tblContractCancellation.Columns.Add("strPartNumber", GetType(String))
        _tblContractCancellation.Columns.Add("strPartDesc", GetType(String))
        _tblContractCancellation.Columns.Add("strUnit", GetType(String))
        _tblContractCancellation.Columns.Add("decQty", GetType(Decimal))
        _tblContractCancellation.Columns.Add("decVAT", GetType(Decimal))
        ' Subtotal and total are stored as already formatted text rather than Decimal, so the
        ' report shows them as given and cannot sum or reformat them.
        _tblContractCancellation.Columns.Add("strSubFormated", GetType(String))
        _tblContractCancellation.Columns.Add("strTotFormatted", GetType(String))
        Me.Tables.Add(_tblContractCancellation)
    End Sub

    Public ReadOnly Property tblContractCancellation As System.Data.DataTable
        Get
            Return _tblContractCancellation
        End Get
    End Property
End Class
End Namespace
