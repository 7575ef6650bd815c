Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the cash-up report (arCashUp): table tblCashUp, one row per receipt or payment
''' that frmRptCashUp reads, grouped by payment type, with its total and document number.
''' </summary>
Public Class dsCashUp
    Inherits System.Data.DataSet

    Private ReadOnly _tblCashUp As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCashUp"
        _tblCashUp = New System.Data.DataTable("tblCashUp")
        With _tblCashUp.Columns
            .Add("PaymentType", GetType(String))
            .Add("Source", GetType(String))
            .Add("Entry Date", GetType(Date))
            .Add("Document Date", GetType(Date))
            .Add("User Name", GetType(String))
            .Add("Journal", GetType(Long))
            .Add("CustVend Name", GetType(String))
            .Add("Total", GetType(Decimal))
            .Add("Document Number", GetType(String))
        End With
        Me.Tables.Add(_tblCashUp)
    End Sub

    Public ReadOnly Property tblCashUp As System.Data.DataTable
        Get
            Return _tblCashUp
        End Get
    End Property
End Class
End Namespace
