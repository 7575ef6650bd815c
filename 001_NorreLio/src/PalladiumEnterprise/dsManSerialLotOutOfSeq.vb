Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the serial/lot out-of-sequence report (crManSerialLotOutOfSeq): frmRptManSerialLotOutOfSeq
''' fills the issued serial and lot numbers from its query (the adapter adds the selected columns).
''' </summary>
Public Class dsManSerialLotOutOfSeq
    Inherits System.Data.DataSet

    Private ReadOnly _tblManWIPCompInvSerialOutSeq As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsManSerialLotOutOfSeq"
        _tblManWIPCompInvSerialOutSeq = New System.Data.DataTable("tblManWIPCompInvSerialOutSeq")
        Me.Tables.Add(_tblManWIPCompInvSerialOutSeq)
    End Sub

    Public ReadOnly Property tblManWIPCompInvSerialOutSeq As System.Data.DataTable
        Get
            Return _tblManWIPCompInvSerialOutSeq
        End Get
    End Property
End Class
End Namespace
