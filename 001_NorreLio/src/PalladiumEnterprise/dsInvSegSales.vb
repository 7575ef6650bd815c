Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the sales by item segment (arInvSegSales, arInvSegSalesSum), filled by position by
''' frmRptInvSegSales: tblInvSegSalesSum (part number, description, quantity, unit price, line
''' total) and tblInvSegSales (part number, description, source, date, quantity, unit price, line
''' total, customer).
''' </summary>
Public Class dsInvSegSales
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSegSalesSum As System.Data.DataTable
    Private ReadOnly _tblInvSegSales As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSegSales"
        _tblInvSegSalesSum = New System.Data.DataTable("tblInvSegSalesSum")
        With _tblInvSegSalesSum.Columns
            .Add("strPartNumber", GetType(String))
            .Add("strPartDesc", GetType(String))
            .Add("decQty", GetType(Decimal))
            .Add("decUnitPrice", GetType(Decimal))
            .Add("decLineTotal", GetType(Decimal))
        End With
        Me.Tables.Add(_tblInvSegSalesSum)
        _tblInvSegSales = New System.Data.DataTable("tblInvSegSales")
        With _tblInvSegSales.Columns
            .Add("strPartNumber", GetType(String))
            .Add("strPartDesc", GetType(String))
            .Add("strSource", GetType(String))
            .Add("dteJournalDate", GetType(Date))
            .Add("decQty", GetType(Decimal))
            .Add("decUnitPrice", GetType(Decimal))
            .Add("decLineTotal", GetType(Decimal))
            .Add("strCustDesc", GetType(String))
        End With
        Me.Tables.Add(_tblInvSegSales)
    End Sub

    Public ReadOnly Property tblInvSegSalesSum As System.Data.DataTable
        Get
            Return _tblInvSegSalesSum
        End Get
    End Property

    Public ReadOnly Property tblInvSegSales As System.Data.DataTable
        Get
            Return _tblInvSegSales
        End Get
    End Property
End Class
End Namespace
