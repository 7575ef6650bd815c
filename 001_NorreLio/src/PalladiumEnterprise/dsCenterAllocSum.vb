Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the summary profit-centre allocation report (arCenterAllocSum): table tblCenterAlloc,
''' one row per centre and account filled by position by ucRptCenterAllocSetup and frmRptCenterAlloc
''' (centre, account number and description, amount). tblSubAcctDetails holds the sub-account
''' segments the segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsCenterAllocSum
    Inherits System.Data.DataSet

    Private ReadOnly _tblCenterAlloc As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCenterAllocSum"
        _tblCenterAlloc = New System.Data.DataTable("tblCenterAlloc")
        With _tblCenterAlloc.Columns
            .Add("Center", GetType(String))
            .Add("Account", GetType(String))
            .Add("AcctDesc", GetType(String))
            .Add("Amount", GetType(Decimal))
        End With
        Me.Tables.Add(_tblCenterAlloc)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblCenterAlloc As System.Data.DataTable
        Get
            Return _tblCenterAlloc
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
