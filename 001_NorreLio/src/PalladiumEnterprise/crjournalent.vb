' Defines the crJournalEnt strongly typed report and a cache component that creates it on demand.
' The report class names its embedded .rpt resource and exposes seven sections and three parameter
' fields, each fetched by fixed position from the definition the engine loads. CachedcrJournalEnt
' implements ICachedReport: CreateReport returns a new crJournalEnt sited like the component, and
' the other members return fixed values. Because the lookups go by position, any added, removed or
' reordered section, group or parameter in the .rpt means shifting the indexes here.
Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' The class holds no state of its own; each property reads from the report definition the base
    ''' class loads from the named resource.
    ''' </summary>
    Public Class crJournalEnt
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        ''' <summary>
        ''' Short resource file name; the setter ignores any value, so the report file cannot be
        ''' redirected by assignment.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                Return "crJournalEnt.rpt"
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

        ''' <summary>
        ''' Must equal the embedded resource's full name, namespace included; renaming the namespace
        ''' or moving the .rpt without updating this string stops the report from loading.
        ''' </summary>
        Public Overrides Property FullResourceName() As String
            Get
                Return "NorreLio.PalladiumEnterprise.crJournalEnt.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region " Report Sections "

        ''' <summary>
        ''' Section lookups are zero-based and positional, so Section1 through Section5 plus the two
        ''' group sections map to indexes 0 through 6 in definition order.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(0)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section2() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(1)
            End Get
        End Property

        ''' <summary>
        ''' The group header takes index 2, which pushes Section3 to index 3; Section3 here is not
        ''' the third section in the list.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property GroupHeaderSection1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property

        ''' <summary>
        ''' The group footer sits at index 4, right after Section3; adding a second group in the
        ''' .rpt would insert sections and shift this index and those after it.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property GroupFooterSection1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(6)
            End Get
        End Property

#End Region

#Region " Report Parameters "


        ''' <summary>
        ''' Parameters are fetched by position: CoName is 0, Period is 1 and DisplayComment is 2,
        ''' and that must stay the order of the fields in the .rpt.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_CoName() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(0)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Period() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property

        ''' <summary>
        ''' DisplayComment is the last field, at index 2; a parameter added to the report after it
        ''' needs no change to these indexes, but one added before it does.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_DisplayComment() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property

#End Region

    End Class



    ''' <summary>
    ''' Factory component for the report cache; apart from CreateReport, each member returns a
    ''' constant and drops assigned values.
    ''' </summary>
    <System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
        Public Class CachedcrJournalEnt
        Inherits System.ComponentModel.Component
        Implements CrystalDecisions.ReportSource.ICachedReport


        ''' <summary>
        ''' Returns a new crJournalEnt on every call, so each caller gets its own document.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport

            ' Create a new report object. 
            Dim report As New crJournalEnt()
            ' Passes the component's Site on to the report; an unsited component passes Nothing.
            report.Site = Me.Site

            Return report


        End Function

        ''' <summary>
        ''' The request is never read, so every call returns Nothing whatever the request holds.
        ''' </summary>
        Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey


            Dim key As String

            ' The following is the defalt cache key lookup logic. 
            ' By default we rely on the ReportClientDocument to create a key for caching.
            ' The ReportClientDocument cache key lookup includes the parameter values so there is no need
            ' to add them to a customized cache key.

            key = Nothing


            Return key

        End Function

        ''' <summary>
        ''' Always True, so the caching layer may store and reuse this report; assigning to it
        ''' changes nothing.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
          System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
          Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
            Get
                Return True
            End Get
            Set(ByVal value As Boolean)

                ' Do nothing
            End Set

        End Property

        <System.ComponentModel.Browsable(False), _
           System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
           Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
            Get
                Return False
            End Get
            Set(ByVal value As Boolean)

                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' Returns the library's default timeout constant; an assigned TimeSpan is ignored, so a
        ''' different lifetime means changing this getter.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
           System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
           Public Overridable Property CacheTimeOut() As System.TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
            Get
                Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
            End Get
            Set(ByVal value As System.TimeSpan)

                ' Do nothing
            End Set
        End Property

    End Class

End Namespace
