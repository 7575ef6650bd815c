Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crVendorTran.rpt, the Crystal view of
''' the vendor transactions report (frmRptVendorTrans).
''' </summary>
Public Class crVendorTran

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crVendorTran.rpt"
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
            Return "NorreLio.PalladiumEnterprise.crVendorTran.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
