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
 Global.System.Xml.Serialization.XmlRootAttribute("dsManufactureJob"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsManufactureJob
    Inherits Global.System.Data.DataSet
    
    Private tabletblManJobOp As tblManJobOpDataTable
    
    Private tabletblManJobCompInv As tblManJobCompInvDataTable
    
    Private tabletblManJobCompLab As tblManJobCompLabDataTable
    
    Private tabletblManJobCompMach As tblManJobCompMachDataTable
    
    Private tabletblManJobCompOverhead As tblManJobCompOverheadDataTable
    
    Private tabletblManJob As tblManJobDataTable
    
    Private tabletblCustomers As tblCustomersDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private tabletblManJobByProd As tblManJobByProdDataTable
    
    Private tabletblManJobByProdSerial As tblManJobByProdSerialDataTable
    
    Private relationtblManJob_tblManJobOp As Global.System.Data.DataRelation
    
    Private relationtblManJobOp_tblManJobCompInv As Global.System.Data.DataRelation
    
    Private relationtblManJobOp_tblManBOMCompLab As Global.System.Data.DataRelation
    
    Private relationtblManJobOp_tblManJobCompMach As Global.System.Data.DataRelation
    
    Private relationtblManJobOp_tblManJobCompOverhead As Global.System.Data.DataRelation
    
    Private relationtblManJob_tblManJobByProd As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblManJobOp")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobOpDataTable(ds.Tables("tblManJobOp")))
            End If
            If (Not (ds.Tables("tblManJobCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompInvDataTable(ds.Tables("tblManJobCompInv")))
            End If
            If (Not (ds.Tables("tblManJobCompLab")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompLabDataTable(ds.Tables("tblManJobCompLab")))
            End If
            If (Not (ds.Tables("tblManJobCompMach")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompMachDataTable(ds.Tables("tblManJobCompMach")))
            End If
            If (Not (ds.Tables("tblManJobCompOverhead")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompOverheadDataTable(ds.Tables("tblManJobCompOverhead")))
            End If
            If (Not (ds.Tables("tblManJob")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobDataTable(ds.Tables("tblManJob")))
            End If
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblManJobByProd")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobByProdDataTable(ds.Tables("tblManJobByProd")))
            End If
            If (Not (ds.Tables("tblManJobByProdSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobByProdSerialDataTable(ds.Tables("tblManJobByProdSerial")))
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
    Public ReadOnly Property tblManJobOp() As tblManJobOpDataTable
        Get
            Return Me.tabletblManJobOp
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJobCompInv() As tblManJobCompInvDataTable
        Get
            Return Me.tabletblManJobCompInv
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJobCompLab() As tblManJobCompLabDataTable
        Get
            Return Me.tabletblManJobCompLab
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJobCompMach() As tblManJobCompMachDataTable
        Get
            Return Me.tabletblManJobCompMach
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJobCompOverhead() As tblManJobCompOverheadDataTable
        Get
            Return Me.tabletblManJobCompOverhead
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
    Public ReadOnly Property tblInv() As tblInvDataTable
        Get
            Return Me.tabletblInv
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJobByProd() As tblManJobByProdDataTable
        Get
            Return Me.tabletblManJobByProd
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManJobByProdSerial() As tblManJobByProdSerialDataTable
        Get
            Return Me.tabletblManJobByProdSerial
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
        Dim cln As dsManufactureJob = CType(MyBase.Clone,dsManufactureJob)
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
            If (Not (ds.Tables("tblManJobOp")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobOpDataTable(ds.Tables("tblManJobOp")))
            End If
            If (Not (ds.Tables("tblManJobCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompInvDataTable(ds.Tables("tblManJobCompInv")))
            End If
            If (Not (ds.Tables("tblManJobCompLab")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompLabDataTable(ds.Tables("tblManJobCompLab")))
            End If
            If (Not (ds.Tables("tblManJobCompMach")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompMachDataTable(ds.Tables("tblManJobCompMach")))
            End If
            If (Not (ds.Tables("tblManJobCompOverhead")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobCompOverheadDataTable(ds.Tables("tblManJobCompOverhead")))
            End If
            If (Not (ds.Tables("tblManJob")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobDataTable(ds.Tables("tblManJob")))
            End If
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblManJobByProd")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobByProdDataTable(ds.Tables("tblManJobByProd")))
            End If
            If (Not (ds.Tables("tblManJobByProdSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblManJobByProdSerialDataTable(ds.Tables("tblManJobByProdSerial")))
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
        Me.tabletblManJobOp = CType(MyBase.Tables("tblManJobOp"),tblManJobOpDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobOp) Is Nothing) Then
                Me.tabletblManJobOp.InitVars
            End If
        End If
        Me.tabletblManJobCompInv = CType(MyBase.Tables("tblManJobCompInv"),tblManJobCompInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobCompInv) Is Nothing) Then
                Me.tabletblManJobCompInv.InitVars
            End If
        End If
        Me.tabletblManJobCompLab = CType(MyBase.Tables("tblManJobCompLab"),tblManJobCompLabDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobCompLab) Is Nothing) Then
                Me.tabletblManJobCompLab.InitVars
            End If
        End If
        Me.tabletblManJobCompMach = CType(MyBase.Tables("tblManJobCompMach"),tblManJobCompMachDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobCompMach) Is Nothing) Then
                Me.tabletblManJobCompMach.InitVars
            End If
        End If
        Me.tabletblManJobCompOverhead = CType(MyBase.Tables("tblManJobCompOverhead"),tblManJobCompOverheadDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobCompOverhead) Is Nothing) Then
                Me.tabletblManJobCompOverhead.InitVars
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
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.tabletblManJobByProd = CType(MyBase.Tables("tblManJobByProd"),tblManJobByProdDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobByProd) Is Nothing) Then
                Me.tabletblManJobByProd.InitVars
            End If
        End If
        Me.tabletblManJobByProdSerial = CType(MyBase.Tables("tblManJobByProdSerial"),tblManJobByProdSerialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManJobByProdSerial) Is Nothing) Then
                Me.tabletblManJobByProdSerial.InitVars
            End If
        End If
        Me.relationtblManJob_tblManJobOp = Me.Relations("tblManJob_tblManJobOp")
        Me.relationtblManJobOp_tblManJobCompInv = Me.Relations("tblManJobOp_tblManJobCompInv")
        Me.relationtblManJobOp_tblManBOMCompLab = Me.Relations("tblManJobOp_tblManBOMCompLab")
        Me.relationtblManJobOp_tblManJobCompMach = Me.Relations("tblManJobOp_tblManJobCompMach")
        Me.relationtblManJobOp_tblManJobCompOverhead = Me.Relations("tblManJobOp_tblManJobCompOverhead")
        Me.relationtblManJob_tblManJobByProd = Me.Relations("tblManJob_tblManJobByProd")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsManufactureJob"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsManufactureJob.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblManJobOp = New tblManJobOpDataTable()
        MyBase.Tables.Add(Me.tabletblManJobOp)
        Me.tabletblManJobCompInv = New tblManJobCompInvDataTable()
        MyBase.Tables.Add(Me.tabletblManJobCompInv)
        Me.tabletblManJobCompLab = New tblManJobCompLabDataTable()
        MyBase.Tables.Add(Me.tabletblManJobCompLab)
        Me.tabletblManJobCompMach = New tblManJobCompMachDataTable()
        MyBase.Tables.Add(Me.tabletblManJobCompMach)
        Me.tabletblManJobCompOverhead = New tblManJobCompOverheadDataTable()
        MyBase.Tables.Add(Me.tabletblManJobCompOverhead)
        Me.tabletblManJob = New tblManJobDataTable()
        MyBase.Tables.Add(Me.tabletblManJob)
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblManJobByProd = New tblManJobByProdDataTable()
        MyBase.Tables.Add(Me.tabletblManJobByProd)
        Me.tabletblManJobByProdSerial = New tblManJobByProdSerialDataTable()
        MyBase.Tables.Add(Me.tabletblManJobByProdSerial)
        Me.relationtblManJob_tblManJobOp = New Global.System.Data.DataRelation("tblManJob_tblManJobOp", New Global.System.Data.DataColumn() {Me.tabletblManJob.strJBDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblManJobOp.strJBDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblManJob_tblManJobOp)
        Me.relationtblManJobOp_tblManJobCompInv = New Global.System.Data.DataRelation("tblManJobOp_tblManJobCompInv", New Global.System.Data.DataColumn() {Me.tabletblManJobOp.strJBDocIDColumn, Me.tabletblManJobOp.strWCCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblManJobCompInv.strJBDocIDColumn, Me.tabletblManJobCompInv.strWCCodeColumn}, false)
        Me.Relations.Add(Me.relationtblManJobOp_tblManJobCompInv)
        Me.relationtblManJobOp_tblManBOMCompLab = New Global.System.Data.DataRelation("tblManJobOp_tblManBOMCompLab", New Global.System.Data.DataColumn() {Me.tabletblManJobOp.strJBDocIDColumn, Me.tabletblManJobOp.strWCCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblManJobCompLab.strJBDocIDColumn, Me.tabletblManJobCompLab.strWCCodeColumn}, false)
        Me.Relations.Add(Me.relationtblManJobOp_tblManBOMCompLab)
        Me.relationtblManJobOp_tblManJobCompMach = New Global.System.Data.DataRelation("tblManJobOp_tblManJobCompMach", New Global.System.Data.DataColumn() {Me.tabletblManJobOp.strJBDocIDColumn, Me.tabletblManJobOp.strWCCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblManJobCompMach.strJBDocIDColumn, Me.tabletblManJobCompMach.strWCCodeColumn}, false)
        Me.Relations.Add(Me.relationtblManJobOp_tblManJobCompMach)
        Me.relationtblManJobOp_tblManJobCompOverhead = New Global.System.Data.DataRelation("tblManJobOp_tblManJobCompOverhead", New Global.System.Data.DataColumn() {Me.tabletblManJobOp.strJBDocIDColumn, Me.tabletblManJobOp.strWCCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblManJobCompOverhead.strJBDocIDColumn, Me.tabletblManJobCompOverhead.strWCCodeColumn}, false)
        Me.Relations.Add(Me.relationtblManJobOp_tblManJobCompOverhead)
        Me.relationtblManJob_tblManJobByProd = New Global.System.Data.DataRelation("tblManJob_tblManJobByProd", New Global.System.Data.DataColumn() {Me.tabletblManJob.strJBDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblManJobByProd.strJBDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblManJob_tblManJobByProd)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobOp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobCompInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobCompLab() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobCompMach() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobCompOverhead() As Boolean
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
    Private Function ShouldSerializetblInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobByProd() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManJobByProdSerial() As Boolean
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
        Dim ds As dsManufactureJob = New dsManufactureJob()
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
End Class
End Namespace
