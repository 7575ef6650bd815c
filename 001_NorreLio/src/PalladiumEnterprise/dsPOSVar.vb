Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the POS variance report (arPOSVar): table tblPOSVar, one row per closed drawer
''' session with a variance (cashier, session date, drawer, terminal, the variance per tender and in
''' total), in the column order frmRptPOSVar fills it.
''' </summary>
Public Class dsPOSVar
    Inherits System.Data.DataSet

    Private ReadOnly _tblPOSVar As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPOSVar"
        _tblPOSVar = New System.Data.DataTable("tblPOSVar")
        _tblPOSVar.Columns.Add("Cashier", GetType(String))
        _tblPOSVar.Columns.Add("Session", GetType(Date))
        _tblPOSVar.Columns.Add("Drawer", GetType(String))
        _tblPOSVar.Columns.Add("Terminal", GetType(String))
        _tblPOSVar.Columns.Add("Cash", GetType(Decimal))
        _tblPOSVar.Columns.Add("Drops", GetType(Decimal))
        _tblPOSVar.Columns.Add("Cheque", GetType(Decimal))
        _tblPOSVar.Columns.Add("CreditCard", GetType(Decimal))
        _tblPOSVar.Columns.Add("GiftCoupon", GetType(Decimal))
        _tblPOSVar.Columns.Add("Account", GetType(Decimal))
        _tblPOSVar.Columns.Add("TotalVariance", GetType(Decimal))
        Me.Tables.Add(_tblPOSVar)
    End Sub

    Public ReadOnly Property tblPOSVar As System.Data.DataTable
        Get
            Return _tblPOSVar
        End Get
    End Property
End Class
End Namespace
