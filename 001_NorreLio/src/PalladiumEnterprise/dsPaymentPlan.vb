Imports System.Data

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The payment plan agreement report's data: the invoice lines in tblPaymentPlanItems, with the
''' columns frmPaymentPlan and the receivables browser fill and import by name.
''' </summary>
Public Class dsPaymentPlan
    Inherits System.Data.DataSet

    Private ReadOnly _tblPaymentPlanItems As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsPaymentPlan"
        _tblPaymentPlanItems = New System.Data.DataTable("tblPaymentPlanItems")
        _tblPaymentPlanItems.Columns.Add("intLineNo", GetType(Integer))
        _tblPaymentPlanItems.Columns.Add("strPartNumber", GetType(String))
        _tblPaymentPlanItems.Columns.Add("strPartDesc", GetType(String))
        _tblPaymentPlanItems.Columns.Add("decQty", GetType(Decimal))
        _tblPaymentPlanItems.Columns.Add("strUnit", GetType(String))
        _tblPaymentPlanItems.Columns.Add("decPriceEaInc", GetType(Decimal))
        _tblPaymentPlanItems.Columns.Add("decLineDiscount", GetType(Decimal))
        _tblPaymentPlanItems.Columns.Add("decVat", GetType(Decimal))
        _tblPaymentPlanItems.Columns.Add("decLineTotalInc", GetType(Decimal))
        Me.Tables.Add(_tblPaymentPlanItems)
    End Sub

    Public ReadOnly Property tblPaymentPlanItems As System.Data.DataTable
        Get
            Return _tblPaymentPlanItems
        End Get
    End Property
End Class
End Namespace
