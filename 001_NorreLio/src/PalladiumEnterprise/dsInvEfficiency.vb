Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory efficiency report (arInvEfficiency): table tblInvEfficiency, one row per
''' item that frmRptInvEfficiency fills by position: opening, on-order and on-hand quantities, the
''' daily sales rate, the reorder quantity, days until reorder, days of stock, stock value and the
''' grouping the report sorts on.
''' </summary>
Public Class dsInvEfficiency
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvEfficiency As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvEfficiency"
        _tblInvEfficiency = New System.Data.DataTable("tblInvEfficiency")
        With _tblInvEfficiency.Columns
            .Add("strNumber", GetType(String))
            .Add("strDescription", GetType(String))
            .Add("decOpenQty", GetType(Decimal))
            .Add("decOnOrder", GetType(Decimal))
            .Add("decOnHand", GetType(Decimal))
            .Add("decDailySalesQty", GetType(Decimal))
            .Add("intReorderQty", GetType(Decimal))
            .Add("decReorderDays", GetType(Decimal))
            .Add("decDaysSalesInSock", GetType(Decimal))
            .Add("decOnHandValue", GetType(Decimal))
            .Add("Grouping", GetType(String))
        End With
        Me.Tables.Add(_tblInvEfficiency)
    End Sub

    Public ReadOnly Property tblInvEfficiency As System.Data.DataTable
        Get
            Return _tblInvEfficiency
        End Get
    End Property
End Class
End Namespace
