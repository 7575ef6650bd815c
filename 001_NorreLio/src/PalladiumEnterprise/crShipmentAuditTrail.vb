' Typed wrapper over the embedded crShipmentAuditTrail.rpt layout that exposes its sections and
' parameter fields as named properties. The resource name properties tell the ReportClass base
' which embedded resource holds the layout, and their setters ignore assignments, so the names
' cannot be redirected. Each section and parameter property looks up its target by fixed position.
' They therefore match only while the .rpt keeps the same order, and reordering sections or
' parameters in the layout silently remaps these names.
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

Namespace NorreLio.PalladiumEnterprise
Public Class crShipmentAuditTrail
    Inherits ReportClass

    ''' <summary>
    ''' Nothing is set up here; the layout is located through the overridden resource name
    ''' properties below.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The bare file name; its setter discards assignments, like every setter in this class.
    ''' </summary>
    Public Overrides Property ResourceName As String
        Get
            Return "crShipmentAuditTrail.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Always reports True, and a value assigned from outside is dropped.
    ''' </summary>
    Public Overrides Property NewGenerator As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Namespace plus file name, which has to equal the manifest name of the embedded .rpt
    ''' resource; if the file or namespace is renamed without updating this string, the layout can
    ''' no longer be found.
    ''' </summary>
    Public Overrides Property FullResourceName As String
        Get
            Return "NorreLio.PalladiumEnterprise.crShipmentAuditTrail.rpt"
        End Get
        Set(ByVal value As String)
            'Do nothing
        End Set
    End Property

    ''' <summary>
    ''' Browsable(False) hides these accessors from the property grid, and Hidden serialization
    ''' keeps the designer from writing them into generated code; the same pair repeats on every
    ''' accessor below. Section1 is position 0 of the eight positions, 0 to 7, read by this class.
    ''' </summary>
    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property Section1 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(0)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property Section2 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(1)
        End Get
    End Property

    ''' <summary>
    ''' Names do not follow positions: GroupHeaderSection1 is index 2, between Section2 at 1 and
    ''' Section3 at 3, so check the index rather than the name when changing section code.
    ''' </summary>
    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property GroupHeaderSection1 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(2)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property Section3 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(3)
        End Get
    End Property

    ''' <summary>
    ''' Index 4; together with GroupHeaderSection1 at index 2, this footer brackets Section3 at
    ''' index 3 in the section order.
    ''' </summary>
    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property GroupFooterSection1 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(4)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property Section4 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(5)
        End Get
    End Property

    ''' <summary>
    ''' Index 6, just before Section5 at index 7, the last section position this class reads.
    ''' </summary>
    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property ReportFooterSection2 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(6)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
     Public ReadOnly Property Section5 As CrystalDecisions.CrystalReports.Engine.Section
        Get
            Return Me.ReportDefinition.Sections(7)
        End Get
    End Property

    ''' <summary>
    ''' Parameter accessors read DataDefinition.ParameterFields by position, 0 through 12 for
    ''' thirteen fields, and Parameter_CoName is index 0. Each returns whatever field holds that
    ''' slot, so a parameter added or moved in the .rpt shifts every accessor after it.
    ''' </summary>
    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoName() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(0)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoAddress1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(1)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoAddress2() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(2)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoCity() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(3)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoProvince() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(4)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoPostal() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(5)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoPhone1() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(6)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoFax() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(7)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoEmail() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(8)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoCK() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(9)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_CoVAT() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(10)
        End Get
    End Property

    ''' <summary>
    ''' FromDate at 11 and ToDate at 12 are the last two slots. If a parameter were inserted before
    ''' them in the layout, FromDate would move to 12 and ToDate to 13, so Parameter_FromDate would
    ''' read the inserted field and Parameter_ToDate would read FromDate.
    ''' </summary>
    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_FromDate() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(11)
        End Get
    End Property

    <Browsable(False)> _
     <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property Parameter_ToDate() As CrystalDecisions.Shared.IParameterField
        Get
            Return Me.DataDefinition.ParameterFields(12)
        End Get
    End Property


End Class
End Namespace
