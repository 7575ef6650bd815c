Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crManWCTransfer.rpt, the Crystal view of
''' the work centre transfer report (frmRptManWCTransfer).
''' </summary>
Public Class crManWCTransfer

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crManWCTransfer.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crManWCTransfer.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
