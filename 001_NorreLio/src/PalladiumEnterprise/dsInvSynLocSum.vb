Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the inventory value by location (arInvSynLocSum): tblInvSyn, each location with its
''' stock value.
''' </summary>
Public Class dsInvSynLocSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblInvSyn As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsInvSynLocSum"
        _tblInvSyn = New System.Data.DataTable("tblInvSyn")
        With _tblInvSyn.Columns
            .Add("Location", GetType(String))
            .Add("Value", GetType(Decimal))
        End With
        Me.Tables.Add(_tblInvSyn)
    End Sub

    Public ReadOnly Property tblInvSyn As System.Data.DataTable
        Get
            Return _tblInvSyn
        End Get
    End Property
End Class
End Namespace
