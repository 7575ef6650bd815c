' Wraps an embedded Crystal Reports layout as a typed report class plus a cache-aware factory for
' it. crBalSheet tells the engine which embedded resource holds the layout. It exposes the
' layout's nine sections and two parameter fields by fixed position, so these properties depend on
' the order of sections and parameters in the .rpt file. CachedcrBalSheet lets a viewer or report
' cache host the report: each CreateReport call builds a new crBalSheet that carries the
' component's Site. Every property setter in both classes discards the assigned value, so the
' constants they return cannot be changed at run time.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System
Imports System.ComponentModel

'''<summary>
'''Summary description for crBalSheet.
'''</summary>
Public Class crBalSheet
    Inherits ReportClass
	
	''' <summary>
	''' Only the base ReportClass constructor runs here; the base class finds the layout through the
	''' resource name properties below.
	''' </summary>
	Public Sub New()
		MyBase.New
	End Sub
	
    ''' <summary>
    ''' Returns the file name of the embedded layout; the setter ignores assignments, so the name
    ''' stays fixed.
    ''' </summary>
    Public Overrides Property ResourceName() As String
        Get
            Return "crBalSheet.rpt"
        End Get
        Set
            '... do nothing
        End Set
    End Property
	
	''' <summary>
	''' Always reports true, and assignments are ignored.
	''' </summary>
	Public Overloads Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            '... do nothing
        End Set
	End Property
	
	''' <summary>
	''' This must match the namespace-qualified name under which the .rpt file is embedded, or the
	''' layout cannot be located.
	''' </summary>
	Public Overrides Property FullResourceName() As String
        Get
            Return "NorreLio.GarmeTec.crBalSheet.rpt"
        End Get
        Set
            '... do nothing
        End Set
    End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			' Sections are fetched by zero-based position, 0 through 8 across these properties;
			' adding, removing or reordering sections in the layout means these indexes must be
			' updated, or a property returns the wrong section or fails.
			Return Me.ReportDefinition.Sections(0)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(1)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			' Group headers sit at positions 2 and 3, and their footers at 5 and 6 in reverse
			' order (GroupFooterSection2 before GroupFooterSection1), with Section3 at 4 between
			' them.
			Return Me.ReportDefinition.Sections(2)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupHeaderSection2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(3)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(4)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection2() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(5)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(6)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(7)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
		Get
			Return Me.ReportDefinition.Sections(8)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_CoName() As CrystalDecisions.Shared.IParameterField
		Get
			' Parameters are also addressed by position, with CoName at 0 and AsAt at 1, so the
			' parameter order in the layout must not change.
			Return Me.DataDefinition.ParameterFields(0)
		End Get
	End Property
	
	<Browsable(false),  _
	 DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
	Public ReadOnly Property Parameter_AsAt() As CrystalDecisions.Shared.IParameterField
		Get
			Return Me.DataDefinition.ParameterFields(1)
		End Get
	End Property
End Class

<ToolboxBitmapAttribute(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>  _
Public Class CachedcrBalSheet
    Inherits Component
    Implements ICachedReport
	
	Public Sub New()
		MyBase.New
	End Sub
	
	''' <summary>
	''' Always reports the report as cacheable, and assignments are ignored.
	''' </summary>
	Public Overridable Overloads Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
		Get
			Return True
		End Get
		Set
			'do nothing
		End Set
	End Property
	
	Public Overridable Overloads Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
		Get
			' False keeps database logon information separate for each cached instance instead of
			' sharing it.
			Return False
		End Get
		Set
			'do nothing
		End Set
	End Property
	
	Public Overridable Overloads Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
		Get
			' The timeout is fixed to the library's default constant.
			Return CachedReportConstants.DEFAULT_TIMEOUT
		End Get
		Set
			'do nothing
		End Set
	End Property
	
	Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
		' Each call yields a fresh report object; copying Site places it in the same hosting
		' container as this component.
		Dim rpt As crBalSheet = New crBalSheet
		rpt.Site = Me.Site
		Return rpt
	End Function
	
	Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
		'The GetCustomizedCacheKey enables you to specify
		'the cache key for a report.
		'By doing this, it is possible to customize
		'the behavior of loading reports from the cache.
		'
		'If the return value is null or empty string, then the default
		'cache key (ie, the report name) will be used.
		Return Nothing
	End Function
End Class
