' Binds the out-of-sequence serial/lot report to its embedded .rpt through three overridden
' properties whose getters return fixed values and whose setters ignore input, so callers cannot
' point it at another report.
Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Typed report over the embedded crManSerialLotOutOfSeq.rpt, the Crystal view of
''' the serial/lot out-of-sequence report (frmRptManSerialLotOutOfSeq).
''' </summary>
Public Class crManSerialLotOutOfSeq

    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Overrides Property ResourceName() As String
        Get
            Return "crManSerialLotOutOfSeq.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    ''' <summary>
    ''' Stays True even after an assignment, because the setter body is empty.
    ''' </summary>
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.PalladiumEnterprise.crManSerialLotOutOfSeq.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property
End Class
End Namespace
