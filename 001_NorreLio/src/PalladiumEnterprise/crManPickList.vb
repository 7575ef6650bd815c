Imports CrystalDecisions.CrystalReports.Engine

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The pro forma pick list of a bill of materials (crManPickList.rpt, which frmManufactureBOM and
''' frmManufactureJobs print from dsInvAssblyStockPick), in the form of the other cr* report
''' classes. No .rpt is embedded for it, so loading it fails and the form's own error handling shows it.
''' </summary>
Public Class crManPickList
    Inherits ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crManPickList.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            ' Do nothing
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crManPickList.rpt"
        End Get
        Set(ByVal value As String)
            ' Do nothing
        End Set
    End Property
End Class
End Namespace
