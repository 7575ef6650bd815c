' Builds an empty data set with one table of purchase order lines over budget. The constructor
' fixes the columns, and the read-only property returns the instance registered in Tables, so rows
' added through it travel with the data set.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the purchase budget exceptions report (arInvPurchaseBudget): table tblInvPurchaseTargets,
''' one row per purchase order line over its budget, in the column order frmRptInvPurchaseBudget fills it
''' by position.
''' </summary>
Public Class dsInvPurchaseTargets
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvPurchaseTargets As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvPurchaseTargets"
        _tblInvPurchaseTargets = New System.Data.DataTable("tblInvPurchaseTargets")
        _tblInvPurchaseTargets.Columns.Add("PartNumber", GetType(String))
        _tblInvPurchaseTargets.Columns.Add("Description", GetType(String))
        _tblInvPurchaseTargets.Columns.Add("VendorName", GetType(String))
        _tblInvPurchaseTargets.Columns.Add("Date", GetType(Date))
        _tblInvPurchaseTargets.Columns.Add("DocNumber", GetType(String))
        ' A filler writing by position must supply the four budget figures in this sequence. All
        ' four are Decimal, so swapping two Add calls would silently exchange their values with no
        ' type error.
        _tblInvPurchaseTargets.Columns.Add("YearToDateBudget", GetType(Decimal))
        _tblInvPurchaseTargets.Columns.Add("PeriodBudget", GetType(Decimal))
        _tblInvPurchaseTargets.Columns.Add("PeriodCommitment", GetType(Decimal))
        _tblInvPurchaseTargets.Columns.Add("PeriodVariance", GetType(Decimal))
        _tblInvPurchaseTargets.Columns.Add("Amount", GetType(Decimal))
        _tblInvPurchaseTargets.Columns.Add("Reference", GetType(String))
        _tblInvPurchaseTargets.Columns.Add("ApprovedBy", GetType(String))
        _tblInvPurchaseTargets.Columns.Add("ReasonCode", GetType(String))
        ' strVendDesc is the last column, so a new column appended after it keeps every existing
        ' position intact.
        _tblInvPurchaseTargets.Columns.Add("strVendDesc", GetType(String))
        Me.Tables.Add(_tblInvPurchaseTargets)
    End Sub

    Public ReadOnly Property tblInvPurchaseTargets As System.Data.DataTable
        Get
            Return _tblInvPurchaseTargets
        End Get
    End Property
End Class
End Namespace
