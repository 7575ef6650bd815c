Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Data set of a journal's financial report preview (clFinancialReportPreview: arFinancialPreview,
''' arFinancialPreviewBalsheet, arFinancialPreviewTrialBal): table dtFinancialReportPreview, one row
''' per account filled by position: account number and description, type, group code, balance, its
''' debit and credit, class name and id, sub-account total flag and balance, the group sequence, the
''' previewed journal's debit and credit, the debit and credit with it, and the sub-account balance
''' with it; tblSubAcctDetails holds the sub-account segments the segment filter chose.
''' </summary>
Public Class dsFinancialReportPreview
    Inherits System.Data.DataSet

    Private ReadOnly _dtFinancialReportPreview As System.Data.DataTable
    Private ReadOnly _tblSubAcctDetails As System.Data.DataTable

    Public Sub New()
        Me.DataSetName = "dsFinancialReportPreview"
        _dtFinancialReportPreview = New System.Data.DataTable("dtFinancialReportPreview")
        With _dtFinancialReportPreview.Columns
            .Add("intGLNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("Type", GetType(Integer))
            .Add("GroupCode", GetType(Integer))
            .Add("Balance", GetType(Decimal))
            .Add("Debits", GetType(Decimal))
            .Add("Credits", GetType(Decimal))
            .Add("AccountClass", GetType(String))
            .Add("intAccClass", GetType(Integer))
            .Add("SubAccTotal", GetType(Integer))
            .Add("SubAccBalance", GetType(Decimal))
            .Add("GroupSeq", GetType(Integer))
            .Add("decJDebit", GetType(Decimal))
            .Add("decJCredit", GetType(Decimal))
            .Add("decSumDebit", GetType(Decimal))
            .Add("decSumCredit", GetType(Decimal))
            .Add("SubAccJourBalance", GetType(Decimal))
        End With
        Me.Tables.Add(_dtFinancialReportPreview)
        _tblSubAcctDetails = New System.Data.DataTable("tblSubAcctDetails")
        With _tblSubAcctDetails.Columns
            .Add("SubAcctNumber", GetType(String))
            .Add("Description", GetType(String))
            .Add("SegmentID", GetType(Integer))
        End With
        Me.Tables.Add(_tblSubAcctDetails)
    End Sub

    Public ReadOnly Property dtFinancialReportPreview As System.Data.DataTable
        Get
            Return _dtFinancialReportPreview
        End Get
    End Property

    Public ReadOnly Property tblSubAcctDetails As System.Data.DataTable
        Get
            Return _tblSubAcctDetails
        End Get
    End Property
End Class
End Namespace
