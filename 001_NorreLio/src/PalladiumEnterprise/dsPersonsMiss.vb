Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the invoices-without-sales-person report (arPersonsMiss): table tblPersonsMiss, one
''' row per current invoice with no sales person, in the column order frmRptPersonsMiss fills it.
''' </summary>
Public Class dsPersonsMiss
    Inherits System.Data.DataSet

    Private ReadOnly _tblPersonsMiss As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPersonsMiss"
        _tblPersonsMiss = New System.Data.DataTable("tblPersonsMiss")
        _tblPersonsMiss.Columns.Add("Invoice", GetType(String))
        _tblPersonsMiss.Columns.Add("Entry Date", GetType(Date))
        _tblPersonsMiss.Columns.Add("Actual Date", GetType(Date))
        _tblPersonsMiss.Columns.Add("User Name", GetType(String))
        _tblPersonsMiss.Columns.Add("Journal", GetType(Long))
        _tblPersonsMiss.Columns.Add("Customer Name", GetType(String))
        _tblPersonsMiss.Columns.Add("Total", GetType(Decimal))
        Me.Tables.Add(_tblPersonsMiss)
    End Sub

    Public ReadOnly Property tblPersonsMiss As System.Data.DataTable
        Get
            Return _tblPersonsMiss
        End Get
    End Property
End Class
End Namespace
