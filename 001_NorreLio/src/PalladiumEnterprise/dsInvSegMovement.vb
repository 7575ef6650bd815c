Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the stock movement by item segment (arInvSegMovement): tblInvSegMovement, one row per
''' movement filled by position by frmRptInvSegMovement (part number, quantity received, the movement,
''' the running total, quantity sold, customer, on hand after it, date, source).
''' </summary>
Public Class dsInvSegMovement
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSegMovement As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSegMovement"
        _tblInvSegMovement = New System.Data.DataTable("tblInvSegMovement")
        With _tblInvSegMovement.Columns
            .Add("strPartNumber", GetType(String))
            .Add("decGRN_Qty", GetType(Decimal))
            .Add("decQty", GetType(Decimal))
            .Add("decAdjusted", GetType(Decimal))
            .Add("decSales_Qty", GetType(Decimal))
            .Add("strCustDesc", GetType(String))
            .Add("decOnHand", GetType(Decimal))
            .Add("dteJournalDate", GetType(Date))
            .Add("strSource", GetType(String))
        End With
        Me.Tables.Add(_tblInvSegMovement)
    End Sub

    Public ReadOnly Property tblInvSegMovement As System.Data.DataTable
        Get
            Return _tblInvSegMovement
        End Get
    End Property
End Class
End Namespace
