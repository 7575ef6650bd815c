' Binds the embedded crInvAssbly.rpt layout to a strongly typed ReportClass and exposes its eight
' sections and nine parameter fields as named properties. Callers can reach fields such as CoName,
' DocDate and the totals without string lookups. Every accessor reads the loaded definition by
' position. The names therefore stay correct only while the sections and parameters keep their
' order in the .rpt file, and reordering them in the designer silently points each property at a
' different object. The resource-name properties tell the engine where to load the layout from.
Namespace NorreLio.PalladiumEnterprise
Public Class crInvAssbly
Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

Public Sub New()
  MyBase.New
End Sub

''' <summary>
''' The short file name of the layout. Like the other overridden properties here, its setter
''' discards the value.
''' </summary>
Public Overrides Property ResourceName() As String
Get
    Return "crInvAssbly.rpt"
End Get
Set
    'Do nothing
End Set
End Property

''' <summary>
''' Fixed at True, and assignments are ignored.
''' </summary>
Public Overrides Property NewGenerator() As Boolean
Get
    Return True
End Get
Set
    'Do nothing
End Set
End Property

''' <summary>
''' Namespace-qualified name of the embedded .rpt. It must match the manifest name the file is
''' compiled under for the engine to locate the layout.
''' </summary>
Public Overrides Property FullResourceName() As String
Get
    Return "NorreLio.PalladiumEnterprise.crInvAssbly.rpt"
End Get
Set
    'Do nothing
End Set
End Property


''' <summary>
''' The section accessors map to indices 0 through 7 of ReportDefinition.Sections in layout order.
''' Each is hidden from the property grid and from designer code serialization, because its value
''' comes from the loaded report rather than from stored state.
''' </summary>
<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
Get
    Return Me.ReportDefinition.Sections(0)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
Get
    Return Me.ReportDefinition.Sections(1)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
Get
    ' Index 2: two sections, Section1 and Section2, precede the group header in the layout.
    Return Me.ReportDefinition.Sections(2)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
Get
    Return Me.ReportDefinition.Sections(3)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
Get
    ' Index 4 places the detail section between the group header at 2, with Section3 at 3, and the
    ' group footer at 5.
    Return Me.ReportDefinition.Sections(4)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
Get
    Return Me.ReportDefinition.Sections(5)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
Get
    ' Section4 and Section5 at indices 6 and 7 follow the group footer and are the last two
    ' sections. Inserting a section earlier in the layout would shift both.
    Return Me.ReportDefinition.Sections(6)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
Get
    Return Me.ReportDefinition.Sections(7)
End Get
End Property

''' <summary>
''' Parameter accessors follow ParameterFields order from index 0 to 8. CoName is the first field,
''' so adding a parameter ahead of it in the layout would move every property below by one.
''' </summary>
<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_CoName() As CrystalDecisions.Shared.IParameterField
Get
    Return Me.DataDefinition.ParameterFields(0)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_DocDate() As CrystalDecisions.Shared.IParameterField
Get
    Return Me.DataDefinition.ParameterFields(1)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_Reference() As CrystalDecisions.Shared.IParameterField
Get
    Return Me.DataDefinition.ParameterFields(2)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_TotalAssembly() As CrystalDecisions.Shared.IParameterField
Get
    ' TotalAssembly, TotalAdd and TotalCompWAdd sit at consecutive indices 3, 4 and 5. Swapping
    ' their order in the .rpt would hand callers the wrong total without any error.
    Return Me.DataDefinition.ParameterFields(3)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_TotalAdd() As CrystalDecisions.Shared.IParameterField
Get
    Return Me.DataDefinition.ParameterFields(4)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_TotalCompWAdd() As CrystalDecisions.Shared.IParameterField
Get
    Return Me.DataDefinition.ParameterFields(5)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_DocNumber() As CrystalDecisions.Shared.IParameterField
Get
    ' DocNumber is index 6 even though DocDate and Reference come earlier. The position follows
    ' the layout's parameter order, not the grouping of related fields.
    Return Me.DataDefinition.ParameterFields(6)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_IsUnitCost() As CrystalDecisions.Shared.IParameterField
Get
    Return Me.DataDefinition.ParameterFields(7)
End Get
End Property

<System.ComponentModel.Browsable(false)> _
<System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
Public ReadOnly Property Parameter_rptBOMSummary_IsUnitCostSub() As CrystalDecisions.Shared.IParameterField
Get
    ' Index 8 is the last parameter field. This accessor and IsUnitCost at 7 both depend on no
    ' field being inserted before them in the layout.
    Return Me.DataDefinition.ParameterFields(8)
End Get
End Property

End Class
End Namespace
