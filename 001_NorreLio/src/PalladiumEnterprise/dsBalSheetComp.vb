Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of the comparative balance sheet (arBalSheetComp): table tblBalSheet, one row per
''' balance-sheet account filled by position by frmRptBalSheetComp and ucRptBalSheetComp (account
''' number and description, type, group code, the balance at each of the two dates, class name and
''' id, the sub-account total flag and balance for each date; ucRptBalSheetComp also the drill-down
''' account list); tblSubAcctDetails holds the sub-account segments the segment filter chose, as
''' in dsBalSheet.
''' </summary>
Public Class dsBalSheetComp
    Inherits System.Data.DataSet

    Private ReadOnly _tblBalSheet As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsBalSheetComp"
        _tblBalSheet = New System.Data.DataTable("tblBalSheet")
        With _tblBalSheet.Columns
            .Add("GLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("BalancePer2", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("SubAccTotal", GetType(Integer))
            .Add("SubAccBalance", GetType(Decimal))
            .Add("SubAccTotal2", GetType(Integer))
            .Add("SubAccBalance2", GetType(Decimal))
            .Add("GLNumber2", GetType(String))
        End With
        Me.Tables.Add(_tblBalSheet)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property tblBalSheet As System.Data.DataTable
        Get
            Return _tblBalSheet
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
