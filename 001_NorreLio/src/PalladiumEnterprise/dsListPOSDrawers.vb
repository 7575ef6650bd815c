' Creates, on construction, a data set with one empty table of twelve text columns and exposes it
' through a read-only property. After the drawer name and department, the columns come in pairs of
' an account and its description, one pair for each of five accounts.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the cash drawer list (arListPOSDrawers): table tblPOSDrawers, one row per drawer
''' with its accounts and their descriptions.
''' </summary>
Public Class dsListPOSDrawers
    Inherits System.Data.DataSet

    Private ReadOnly _tblPOSDrawers As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsListPOSDrawers"
        _tblPOSDrawers = New System.Data.DataTable("tblPOSDrawers")
        ' Column order fixes each column's ordinal, so any code that reads or writes by index
        ' depends on this sequence; inserting a column shifts every index after it.
        _tblPOSDrawers.Columns.Add("DrawerName", GetType(String))
        _tblPOSDrawers.Columns.Add("Department", GetType(String))
        _tblPOSDrawers.Columns.Add("CashChequeAcct", GetType(String))
        _tblPOSDrawers.Columns.Add("CashChequeDesc", GetType(String))
        _tblPOSDrawers.Columns.Add("CreditCardAcct", GetType(String))
        _tblPOSDrawers.Columns.Add("CreditCardDesc", GetType(String))
        _tblPOSDrawers.Columns.Add("GiftCouponAcct", GetType(String))
        _tblPOSDrawers.Columns.Add("GiftCouponDesc", GetType(String))
        _tblPOSDrawers.Columns.Add("OverShrtAcct", GetType(String))
        _tblPOSDrawers.Columns.Add("OverShrtDesc", GetType(String))
        _tblPOSDrawers.Columns.Add("PettyCashAcct", GetType(String))
        _tblPOSDrawers.Columns.Add("PettyCashDesc", GetType(String))
        Me.Tables.Add(_tblPOSDrawers)
    End Sub

    Public ReadOnly Property tblPOSDrawers As System.Data.DataTable
        Get
            Return _tblPOSDrawers
        End Get
    End Property
End Class
End Namespace
