''' <summary>
''' Data set of the aged analysis (arAgedAnalysis.rdlx): one row per company and customer, filled
''' by position: company name, customer name, balance and the balance split over the four ageing
''' periods.
''' </summary>
Public Class dsAged
    Inherits System.Data.DataSet

    Private ReadOnly _tblAged As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsAged"
        _tblAged = New System.Data.DataTable("tblAged")
        With _tblAged.Columns
            .Add("CoName", GetType(String))
            .Add("CustName", GetType(String))
            .Add("Balance", GetType(Decimal))
            .Add("Period1", GetType(Decimal))
            .Add("Period2", GetType(Decimal))
            .Add("Period3", GetType(Decimal))
            .Add("Period4", GetType(Decimal))
        End With
        Me.Tables.Add(_tblAged)
    End Sub

    Public ReadOnly Property tblAged As System.Data.DataTable
        Get
            Return _tblAged
        End Get
    End Property
End Class
