' Pairs a strongly typed Crystal Reports class for the crInvTransfer report with a component that
' gives the report cache a new instance of it on request. crInvTransfer inherits ReportClass and
' names the embedded .rpt resource that the engine loads. It then exposes its sections and
' parameter fields as properties that index into the loaded definition by position.
' CachedcrInvTransfer implements ICachedReport: the caching layer calls CreateReport to get a new
' document and reads fixed answers for cacheability, logon sharing and timeout. The positional
' properties match the .rpt only while its section and parameter order stays the same.
Namespace NorreLio.PalladiumEnterprise

    ''' <summary>
    ''' The class keeps no fields of its own, so every section or parameter read goes back to
    ''' ReportDefinition or DataDefinition on the loaded report.
    ''' </summary>
    Public Class crInvTransfer
        Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

        ''' <summary>
        ''' Short name of the embedded report file; the setter ignores any value, so the name cannot
        ''' be changed at run time.
        ''' </summary>
        Public Overrides Property ResourceName() As String
            Get
                Return "crInvTransfer.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' NewGenerator always reads True, and assignments are dropped like those of the other
        ''' overridden properties.
        ''' </summary>
        Public Overrides Property NewGenerator() As Boolean
            Get
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Do nothing
            End Set
        End Property

        ''' <summary>
        ''' The namespace prefix plus the file name must match the embedded resource's full name
        ''' exactly; if the .rpt moves to another namespace or folder, this string must change with
        ''' it or the engine will not find the report.
        ''' </summary>
        Public Overrides Property FullResourceName() As String
            Get
                Return "NorreLio.PalladiumEnterprise.crInvTransfer.rpt"
            End Get
            Set(ByVal value As String)
                ' Do nothing
            End Set
        End Property

#Region " Report Sections "

        ''' <summary>
        ''' Browsable(False) keeps the section out of the property grid, and Hidden stops the
        ''' designer from writing code for it; every section and parameter property below carries
        ''' the same pair.
        ''' </summary>
        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Sections are picked by zero-based position, so Section1 is index 0 and Section5
                ' is index 5; inserting a section into the .rpt shifts every later property onto a
                ' different section.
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

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section3() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(2)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property DetailSection1() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                ' Index 3 falls between Section3 at index 2 and Section4 at index 4, so the names
                ' here do not follow the index numbers one to one.
                Return Me.ReportDefinition.Sections(3)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section4() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(4)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Section5() As CrystalDecisions.CrystalReports.Engine.Section
            Get
                Return Me.ReportDefinition.Sections(5)
            End Get
        End Property

#End Region

#Region " Report Parameters "


        ''' <summary>
        ''' Parameters are also read by position from ParameterFields, running from CoName at 0 to
        ''' DocNumber at 5, so this order must match the order of the fields in the .rpt.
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
        Public ReadOnly Property Parameter_DocDate() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(1)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Reference() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(2)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_Location() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(3)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_LocationTo() As CrystalDecisions.[Shared].IParameterField
            Get
                ' LocationTo at index 4 follows Location at index 3; if their order in the report
                ' is swapped, these two properties swap what they return and no error is raised.
                Return Me.DataDefinition.ParameterFields(4)
            End Get
        End Property

        <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public ReadOnly Property Parameter_DocNumber() As CrystalDecisions.[Shared].IParameterField
            Get
                Return Me.DataDefinition.ParameterFields(5)
            End Get
        End Property

#End Region

    End Class



    ''' <summary>
    ''' Component that the report cache uses as a factory for crInvTransfer documents; its
    ''' properties return constants, and their setters exist only to satisfy the interface.
    ''' </summary>
    <System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")> _
        Public Class CachedcrInvTransfer
        Inherits System.ComponentModel.Component
        Implements CrystalDecisions.ReportSource.ICachedReport


        ''' <summary>
        ''' Builds a new crInvTransfer on each call and does not return a shared instance, so two
        ''' callers never hold the same document.
        ''' </summary>
        Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport

            ' Create a new report object. 
            Dim report As New crInvTransfer()
            ' Copying the component's Site gives the report the same container; when the component
            ' is not sited, Site is Nothing and the report gets Nothing too.
            report.Site = Me.Site

            Return report


        End Function

        ''' <summary>
        ''' The request is never read, so every call returns the same result whatever the request
        ''' holds.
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
        ''' Always reports True, so the caching layer may keep and reuse instances of this report;
        ''' assigning False has no effect.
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

        ''' <summary>
        ''' Reports False to the caching layer, and the setter discards any change.
        ''' </summary>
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
        ''' Returns the library's default timeout constant; assigned values are dropped, so a
        ''' different lifetime means editing this getter.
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
