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
 Global.System.Xml.Serialization.XmlRootAttribute("dsGRVDoc"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsGRVDoc
    Inherits Global.System.Data.DataSet
    
    Private tabletblVendors As tblVendorsDataTable
    
    Private tabletblOrderDocPG As tblOrderDocPGDataTable
    
    Private tabletblOrderDocPGDT As tblOrderDocPGDTDataTable
    
    Private tabletblOrderDocPGDTSerial As tblOrderDocPGDTSerialDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private tabletblOrderDocPGDimensions As tblOrderDocPGDimensionsDataTable
    
    Private tabletblCompany As tblCompanyDataTable
    
    Private tabletblOrderDocPGDTBin As tblOrderDocPGDTBinDataTable
    
    Private relationFK_tblOrderDocPG_tblVendors As Global.System.Data.DataRelation
    
    Private relationFK_tblOrderDocPGDT_tblOrderDocPG As Global.System.Data.DataRelation
    
    Private relationtblOrderDocPGDT_tblOrderDocPGDimensions As Global.System.Data.DataRelation
    
    Private relationtblOrderDocPGDT_tblOrderDocPGDTBin As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblVendors")) Is Nothing) Then
                MyBase.Tables.Add(New tblVendorsDataTable(ds.Tables("tblVendors")))
            End If
            If (Not (ds.Tables("tblOrderDocPG")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDataTable(ds.Tables("tblOrderDocPG")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDTDataTable(ds.Tables("tblOrderDocPGDT")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDTSerialDataTable(ds.Tables("tblOrderDocPGDTSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDimensionsDataTable(ds.Tables("tblOrderDocPGDimensions")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDTBinDataTable(ds.Tables("tblOrderDocPGDTBin")))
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
    Public ReadOnly Property tblVendors() As tblVendorsDataTable
        Get
            Return Me.tabletblVendors
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocPG() As tblOrderDocPGDataTable
        Get
            Return Me.tabletblOrderDocPG
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocPGDT() As tblOrderDocPGDTDataTable
        Get
            Return Me.tabletblOrderDocPGDT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocPGDTSerial() As tblOrderDocPGDTSerialDataTable
        Get
            Return Me.tabletblOrderDocPGDTSerial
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
    Public ReadOnly Property tblOrderDocPGDimensions() As tblOrderDocPGDimensionsDataTable
        Get
            Return Me.tabletblOrderDocPGDimensions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCompany() As tblCompanyDataTable
        Get
            Return Me.tabletblCompany
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocPGDTBin() As tblOrderDocPGDTBinDataTable
        Get
            Return Me.tabletblOrderDocPGDTBin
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
        Dim cln As dsGRVDoc = CType(MyBase.Clone,dsGRVDoc)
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
            If (Not (ds.Tables("tblVendors")) Is Nothing) Then
                MyBase.Tables.Add(New tblVendorsDataTable(ds.Tables("tblVendors")))
            End If
            If (Not (ds.Tables("tblOrderDocPG")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDataTable(ds.Tables("tblOrderDocPG")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDTDataTable(ds.Tables("tblOrderDocPGDT")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDTSerialDataTable(ds.Tables("tblOrderDocPGDTSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDimensionsDataTable(ds.Tables("tblOrderDocPGDimensions")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblOrderDocPGDTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocPGDTBinDataTable(ds.Tables("tblOrderDocPGDTBin")))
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
        Me.tabletblVendors = CType(MyBase.Tables("tblVendors"),tblVendorsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblVendors) Is Nothing) Then
                Me.tabletblVendors.InitVars
            End If
        End If
        Me.tabletblOrderDocPG = CType(MyBase.Tables("tblOrderDocPG"),tblOrderDocPGDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocPG) Is Nothing) Then
                Me.tabletblOrderDocPG.InitVars
            End If
        End If
        Me.tabletblOrderDocPGDT = CType(MyBase.Tables("tblOrderDocPGDT"),tblOrderDocPGDTDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocPGDT) Is Nothing) Then
                Me.tabletblOrderDocPGDT.InitVars
            End If
        End If
        Me.tabletblOrderDocPGDTSerial = CType(MyBase.Tables("tblOrderDocPGDTSerial"),tblOrderDocPGDTSerialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocPGDTSerial) Is Nothing) Then
                Me.tabletblOrderDocPGDTSerial.InitVars
            End If
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.tabletblOrderDocPGDimensions = CType(MyBase.Tables("tblOrderDocPGDimensions"),tblOrderDocPGDimensionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocPGDimensions) Is Nothing) Then
                Me.tabletblOrderDocPGDimensions.InitVars
            End If
        End If
        Me.tabletblCompany = CType(MyBase.Tables("tblCompany"),tblCompanyDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCompany) Is Nothing) Then
                Me.tabletblCompany.InitVars
            End If
        End If
        Me.tabletblOrderDocPGDTBin = CType(MyBase.Tables("tblOrderDocPGDTBin"),tblOrderDocPGDTBinDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocPGDTBin) Is Nothing) Then
                Me.tabletblOrderDocPGDTBin.InitVars
            End If
        End If
        Me.relationFK_tblOrderDocPG_tblVendors = Me.Relations("FK_tblOrderDocPG_tblVendors")
        Me.relationFK_tblOrderDocPGDT_tblOrderDocPG = Me.Relations("FK_tblOrderDocPGDT_tblOrderDocPG")
        Me.relationtblOrderDocPGDT_tblOrderDocPGDimensions = Me.Relations("tblOrderDocPGDT_tblOrderDocPGDimensions")
        Me.relationtblOrderDocPGDT_tblOrderDocPGDTBin = Me.Relations("tblOrderDocPGDT_tblOrderDocPGDTBin")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsGRVDoc"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsGRVDoc.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblVendors = New tblVendorsDataTable()
        MyBase.Tables.Add(Me.tabletblVendors)
        Me.tabletblOrderDocPG = New tblOrderDocPGDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDocPG)
        Me.tabletblOrderDocPGDT = New tblOrderDocPGDTDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDocPGDT)
        Me.tabletblOrderDocPGDTSerial = New tblOrderDocPGDTSerialDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDocPGDTSerial)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblOrderDocPGDimensions = New tblOrderDocPGDimensionsDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDocPGDimensions)
        Me.tabletblCompany = New tblCompanyDataTable()
        MyBase.Tables.Add(Me.tabletblCompany)
        Me.tabletblOrderDocPGDTBin = New tblOrderDocPGDTBinDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDocPGDTBin)
        Me.relationFK_tblOrderDocPG_tblVendors = New Global.System.Data.DataRelation("FK_tblOrderDocPG_tblVendors", New Global.System.Data.DataColumn() {Me.tabletblVendors.strVendNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocPG.strVendNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblOrderDocPG_tblVendors)
        Me.relationFK_tblOrderDocPGDT_tblOrderDocPG = New Global.System.Data.DataRelation("FK_tblOrderDocPGDT_tblOrderDocPG", New Global.System.Data.DataColumn() {Me.tabletblOrderDocPG.strOrdPGDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblOrderDocPGDT_tblOrderDocPG)
        Me.relationtblOrderDocPGDT_tblOrderDocPGDimensions = New Global.System.Data.DataRelation("tblOrderDocPGDT_tblOrderDocPGDimensions", New Global.System.Data.DataColumn() {Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn, Me.tabletblOrderDocPGDT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocPGDimensions.strOrdPGDocIDColumn, Me.tabletblOrderDocPGDimensions.intDocLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblOrderDocPGDT_tblOrderDocPGDimensions)
        Me.relationtblOrderDocPGDT_tblOrderDocPGDTBin = New Global.System.Data.DataRelation("tblOrderDocPGDT_tblOrderDocPGDTBin", New Global.System.Data.DataColumn() {Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn, Me.tabletblOrderDocPGDT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocPGDTBin.strOrdPGDocIDColumn, Me.tabletblOrderDocPGDTBin.intLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblOrderDocPGDT_tblOrderDocPGDTBin)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblVendors() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocPG() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocPGDT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocPGDTSerial() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocPGDimensions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCompany() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocPGDTBin() As Boolean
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
        Dim ds As dsGRVDoc = New dsGRVDoc()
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
    Partial Public Class tblVendorsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVendorsRow)
        
        Private columnstrVendName As Global.System.Data.DataColumn
        
        Private columnstrStreet1 As Global.System.Data.DataColumn
        
        Private columnstrStreet2 As Global.System.Data.DataColumn
        
        Private columnstrCity As Global.System.Data.DataColumn
        
        Private columnstrProvince As Global.System.Data.DataColumn
        
        Private columnstrPostal As Global.System.Data.DataColumn
        
        Private columnstrPhone As Global.System.Data.DataColumn
        
        Private columnstrCellPhone As Global.System.Data.DataColumn
        
        Private columnstrFax As Global.System.Data.DataColumn
        
        Private columnstrEmail As Global.System.Data.DataColumn
        
        Private columnstrVAT As Global.System.Data.DataColumn
        
        Private columnstrCK As Global.System.Data.DataColumn
        
        Private columndecBalDue As Global.System.Data.DataColumn
        
        Private columndecYTDPurch As Global.System.Data.DataColumn
        
        Private columndecOpenOrders As Global.System.Data.DataColumn
        
        Private columnintDelMethod As Global.System.Data.DataColumn
        
        Private columnbitInventoryVendor As Global.System.Data.DataColumn
        
        Private columnbitExpenseVendor As Global.System.Data.DataColumn
        
        Private columnintExpAcct As Global.System.Data.DataColumn
        
        Private columnbitInactive As Global.System.Data.DataColumn
        
        Private columndteLastUpdated As Global.System.Data.DataColumn
        
        Private columnstrContact As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrTaxCode As Global.System.Data.DataColumn
        
        Private columndteSince As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnuID As Global.System.Data.DataColumn
        
        Private columnstrVendDesc As Global.System.Data.DataColumn
        
        Private columnstrCountry As Global.System.Data.DataColumn
        
        Private columnstrTerm As Global.System.Data.DataColumn
        
        Private columnintDept As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columndecBalDueF As Global.System.Data.DataColumn
        
        Private columndecYTDPurchF As Global.System.Data.DataColumn
        
        Private columndecOpenOrdersF As Global.System.Data.DataColumn
        
        Private columnstrField7 As Global.System.Data.DataColumn
        
        Private columnstrField8 As Global.System.Data.DataColumn
        
        Private columnstrField9 As Global.System.Data.DataColumn
        
        Private columnstrField10 As Global.System.Data.DataColumn
        
        Private columnstrField11 As Global.System.Data.DataColumn
        
        Private columnstrField12 As Global.System.Data.DataColumn
        
        Private columnstrVendCategory As Global.System.Data.DataColumn
        
        Private columnstrCountryCode As Global.System.Data.DataColumn
        
        Private columnstrTenderType As Global.System.Data.DataColumn
        
        Private columndecTradeDiscPerc As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblVendors"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVendorsRowChanging As tblVendorsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVendorsRowChanged As tblVendorsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVendorsRowDeleting As tblVendorsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVendorsRowDeleted As tblVendorsRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
