Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsManWIP"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsManWIP
    Inherits Global.System.Data.DataSet
    
    Private tabletblManWIP As tblManWIPDataTable
    
    Private tabletblManWIPCompInv As tblManWIPCompInvDataTable
    
    Private tabletblManWIPCompLab As tblManWIPCompLabDataTable
    
    Private tabletblManWIPCompMach As tblManWIPCompMachDataTable
    
    Private tabletblManWIPCompOverhead As tblManWIPCompOverheadDataTable
    
    Private tabletblManWIPCompInvSerial As tblManWIPCompInvSerialDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private tabletblManJob As tblManJobDataTable
    
    Private tabletblCustomers As tblCustomersDataTable
    
    Private tabletblManWIPCompInvTotals As tblManWIPCompInvTotalsDataTable
    
    Private relationtblManWIP_tblManWIPCompInv As Global.System.Data.DataRelation
    
    Private relationtblManWIP_tblManWIPCompLab As Global.System.Data.DataRelation
    
    Private relationtblManWIP_tblManWIPCompMach As Global.System.Data.DataRelation
    
    Private relationtblManWIP_tblManWIPCompOverhead As Global.System.Data.DataRelation
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblManWIP")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPDataTable(ds.Tables("tblManWIP")))
            End If
            If (Not (ds.Tables("tblManWIPCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompInvDataTable(ds.Tables("tblManWIPCompInv")))
            End If
            If (Not (ds.Tables("tblManWIPCompLab")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompLabDataTable(ds.Tables("tblManWIPCompLab")))
            End If
            If (Not (ds.Tables("tblManWIPCompMach")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompMachDataTable(ds.Tables("tblManWIPCompMach")))
            End If
            If (Not (ds.Tables("tblManWIPCompOverhead")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompOverheadDataTable(ds.Tables("tblManWIPCompOverhead")))
            End If
            If (Not (ds.Tables("tblManWIPCompInvSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompInvSerialDataTable(ds.Tables("tblManWIPCompInvSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblManJob")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobDataTable(ds.Tables("tblManJob")))
            End If
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblManWIPCompInvTotals")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompInvTotalsDataTable(ds.Tables("tblManWIPCompInvTotals")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIP() As tblManWIPDataTable
        Get
            Return Me.tabletblManWIP
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIPCompInv() As tblManWIPCompInvDataTable
        Get
            Return Me.tabletblManWIPCompInv
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIPCompLab() As tblManWIPCompLabDataTable
        Get
            Return Me.tabletblManWIPCompLab
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIPCompMach() As tblManWIPCompMachDataTable
        Get
            Return Me.tabletblManWIPCompMach
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIPCompOverhead() As tblManWIPCompOverheadDataTable
        Get
            Return Me.tabletblManWIPCompOverhead
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIPCompInvSerial() As tblManWIPCompInvSerialDataTable
        Get
            Return Me.tabletblManWIPCompInvSerial
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInv() As tblInvDataTable
        Get
            Return Me.tabletblInv
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJob() As tblManJobDataTable
        Get
            Return Me.tabletblManJob
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCustomers() As tblCustomersDataTable
        Get
            Return Me.tabletblCustomers
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManWIPCompInvTotals() As tblManWIPCompInvTotalsDataTable
        Get
            Return Me.tabletblManWIPCompInvTotals
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsManWIP = CType(MyBase.Clone,dsManWIP)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblManWIP")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPDataTable(ds.Tables("tblManWIP")))
            End If
            If (Not (ds.Tables("tblManWIPCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompInvDataTable(ds.Tables("tblManWIPCompInv")))
            End If
            If (Not (ds.Tables("tblManWIPCompLab")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompLabDataTable(ds.Tables("tblManWIPCompLab")))
            End If
            If (Not (ds.Tables("tblManWIPCompMach")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompMachDataTable(ds.Tables("tblManWIPCompMach")))
            End If
            If (Not (ds.Tables("tblManWIPCompOverhead")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompOverheadDataTable(ds.Tables("tblManWIPCompOverhead")))
            End If
            If (Not (ds.Tables("tblManWIPCompInvSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompInvSerialDataTable(ds.Tables("tblManWIPCompInvSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblManJob")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobDataTable(ds.Tables("tblManJob")))
            End If
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblManWIPCompInvTotals")) Is Nothing) Then
                MyBase.Tables.Add(New tblManWIPCompInvTotalsDataTable(ds.Tables("tblManWIPCompInvTotals")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblManWIP = CType(MyBase.Tables("tblManWIP"),tblManWIPDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIP) Is Nothing) Then
                Me.tabletblManWIP.InitVars
            End If
        End If
        Me.tabletblManWIPCompInv = CType(MyBase.Tables("tblManWIPCompInv"),tblManWIPCompInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIPCompInv) Is Nothing) Then
                Me.tabletblManWIPCompInv.InitVars
            End If
        End If
        Me.tabletblManWIPCompLab = CType(MyBase.Tables("tblManWIPCompLab"),tblManWIPCompLabDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIPCompLab) Is Nothing) Then
                Me.tabletblManWIPCompLab.InitVars
            End If
        End If
        Me.tabletblManWIPCompMach = CType(MyBase.Tables("tblManWIPCompMach"),tblManWIPCompMachDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIPCompMach) Is Nothing) Then
                Me.tabletblManWIPCompMach.InitVars
            End If
        End If
        Me.tabletblManWIPCompOverhead = CType(MyBase.Tables("tblManWIPCompOverhead"),tblManWIPCompOverheadDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIPCompOverhead) Is Nothing) Then
                Me.tabletblManWIPCompOverhead.InitVars
            End If
        End If
        Me.tabletblManWIPCompInvSerial = CType(MyBase.Tables("tblManWIPCompInvSerial"),tblManWIPCompInvSerialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIPCompInvSerial) Is Nothing) Then
                Me.tabletblManWIPCompInvSerial.InitVars
            End If
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.tabletblManJob = CType(MyBase.Tables("tblManJob"),tblManJobDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJob) Is Nothing) Then
                Me.tabletblManJob.InitVars
            End If
        End If
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCustomers) Is Nothing) Then
                Me.tabletblCustomers.InitVars
            End If
        End If
        Me.tabletblManWIPCompInvTotals = CType(MyBase.Tables("tblManWIPCompInvTotals"),tblManWIPCompInvTotalsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManWIPCompInvTotals) Is Nothing) Then
                Me.tabletblManWIPCompInvTotals.InitVars
            End If
        End If
        Me.relationtblManWIP_tblManWIPCompInv = Me.Relations("tblManWIP_tblManWIPCompInv")
        Me.relationtblManWIP_tblManWIPCompLab = Me.Relations("tblManWIP_tblManWIPCompLab")
        Me.relationtblManWIP_tblManWIPCompMach = Me.Relations("tblManWIP_tblManWIPCompMach")
        Me.relationtblManWIP_tblManWIPCompOverhead = Me.Relations("tblManWIP_tblManWIPCompOverhead")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsManWIP"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsManWIP.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblManWIP = New tblManWIPDataTable()
        MyBase.Tables.Add(Me.tabletblManWIP)
        Me.tabletblManWIPCompInv = New tblManWIPCompInvDataTable()
        MyBase.Tables.Add(Me.tabletblManWIPCompInv)
        Me.tabletblManWIPCompLab = New tblManWIPCompLabDataTable()
        MyBase.Tables.Add(Me.tabletblManWIPCompLab)
        Me.tabletblManWIPCompMach = New tblManWIPCompMachDataTable()
        MyBase.Tables.Add(Me.tabletblManWIPCompMach)
        Me.tabletblManWIPCompOverhead = New tblManWIPCompOverheadDataTable()
        MyBase.Tables.Add(Me.tabletblManWIPCompOverhead)
        Me.tabletblManWIPCompInvSerial = New tblManWIPCompInvSerialDataTable()
        MyBase.Tables.Add(Me.tabletblManWIPCompInvSerial)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblManJob = New tblManJobDataTable()
        MyBase.Tables.Add(Me.tabletblManJob)
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblManWIPCompInvTotals = New tblManWIPCompInvTotalsDataTable()
        MyBase.Tables.Add(Me.tabletblManWIPCompInvTotals)
        Me.relationtblManWIP_tblManWIPCompInv = New Global.System.Data.DataRelation("tblManWIP_tblManWIPCompInv", New Global.System.Data.DataColumn() {Me.tabletblManWIP.strWIPDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblManWIPCompInv.strWIPDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblManWIP_tblManWIPCompInv)
        Me.relationtblManWIP_tblManWIPCompLab = New Global.System.Data.DataRelation("tblManWIP_tblManWIPCompLab", New Global.System.Data.DataColumn() {Me.tabletblManWIP.strWIPDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblManWIPCompLab.strWIPDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblManWIP_tblManWIPCompLab)
        Me.relationtblManWIP_tblManWIPCompMach = New Global.System.Data.DataRelation("tblManWIP_tblManWIPCompMach", New Global.System.Data.DataColumn() {Me.tabletblManWIP.strWIPDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblManWIPCompMach.strWIPDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblManWIP_tblManWIPCompMach)
        Me.relationtblManWIP_tblManWIPCompOverhead = New Global.System.Data.DataRelation("tblManWIP_tblManWIPCompOverhead", New Global.System.Data.DataColumn() {Me.tabletblManWIP.strWIPDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblManWIPCompOverhead.strWIPDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblManWIP_tblManWIPCompOverhead)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIP() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIPCompInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIPCompLab() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIPCompMach() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIPCompOverhead() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIPCompInvSerial() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJob() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCustomers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManWIPCompInvTotals() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As dsManWIP = New dsManWIP()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        xs.Add(dsSchema)
        Return type
    End Function
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblManWIPDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblManWIPRow)
        
        Private columnstrWIPDocID As Global.System.Data.DataColumn
        
        Private columnstrJBDocID As Global.System.Data.DataColumn
        
        Private columnstrWCCode As Global.System.Data.DataColumn
        
        Private columnstrDesc As Global.System.Data.DataColumn
        
        Private columndteSystemDate As Global.System.Data.DataColumn
        
        Private columndteJournalDate As Global.System.Data.DataColumn
        
        Private columnstrUserName As Global.System.Data.DataColumn
        
        Private columnintType As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPRowChanging As tblManWIPRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPRowChanged As tblManWIPRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPRowDeleting As tblManWIPRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManWIPRowDeleted As tblManWIPRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblManWIP"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
End Namespace
