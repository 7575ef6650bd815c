Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the detailed profit-centre allocation report (arCenterAllocDT): table tblCenterAlloc,
''' one row per allocated journal line filled by position by ucRptCenterAllocSetup and frmRptCenterAlloc
''' from SPRptCenterAllocSetupLoadQuery_2 (centre, account number and description, journal date,
''' source, comment, journal number, amount). tblSubAcctDetails holds the sub-account segments the
''' segment filter chose, as in dsBalSheet.
''' </summary>
Public Class dsCenterAlloc
    Inherits System.Data.DataSet

    Private ReadOnly _tblCenterAlloc As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsCenterAlloc"
        _tblCenterAlloc = New System.Data.DataTable("tblCenterAlloc")
        With _tblCenterAlloc.Columns
            .Add("Center", GetType(String))
            .Add("Account", GetType(String))
            .Add("AcctDesc", GetType(String))
            .Add("Date", GetType(Date))
            .Add("Source", GetType(String))
            .Add("Comment", GetType(String))
            .Add("JournalNo", GetType(Long))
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
