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
 Global.System.Xml.Serialization.XmlRootAttribute("dsDeliveryAdvice"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsDeliveryAdvice
    Inherits Global.System.Data.DataSet
    
    Private tabletblOrderDocDA As tblOrderDocDADataTable
    
    Private tabletblOrderDocDADT As tblOrderDocDADTDataTable
    
    Private tabletblOrderDocDADTSerial As tblOrderDocDADTSerialDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private tabletblCustomers As tblCustomersDataTable
    
    Private tabletblOrderDocDADimensions As tblOrderDocDADimensionsDataTable
    
    Private tabletblCompany As tblCompanyDataTable
    
    Private tabletblOrderDocDADTBin As tblOrderDocDADTBinDataTable
    
    Private tabletblManBOMCompInv As tblManBOMCompInvDataTable
    
    Private relationtblCustomers_tblOrderDocPG As Global.System.Data.DataRelation
    
    Private relationFK_tblOrderDocPGDT_tblOrderDocPG As Global.System.Data.DataRelation
    
    Private relationtblOrderDocDADT_tblOrderDocDADimensions As Global.System.Data.DataRelation
    
    Private relationtblOrderDocDADT_tblOrderDocDADTBin As Global.System.Data.DataRelation
    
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblOrderDocDA")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADataTable(ds.Tables("tblOrderDocDA")))
            End If
            If (Not (ds.Tables("tblOrderDocDADT")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADTDataTable(ds.Tables("tblOrderDocDADT")))
            End If
            If (Not (ds.Tables("tblOrderDocDADTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADTSerialDataTable(ds.Tables("tblOrderDocDADTSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblOrderDocDADimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADimensionsDataTable(ds.Tables("tblOrderDocDADimensions")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblOrderDocDADTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADTBinDataTable(ds.Tables("tblOrderDocDADTBin")))
            End If
            If (Not (ds.Tables("tblManBOMCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManBOMCompInvDataTable(ds.Tables("tblManBOMCompInv")))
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
    Public ReadOnly Property tblOrderDocDA() As tblOrderDocDADataTable
        Get
            Return Me.tabletblOrderDocDA
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocDADT() As tblOrderDocDADTDataTable
        Get
            Return Me.tabletblOrderDocDADT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocDADTSerial() As tblOrderDocDADTSerialDataTable
        Get
            Return Me.tabletblOrderDocDADTSerial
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
    Public ReadOnly Property tblCustomers() As tblCustomersDataTable
        Get
            Return Me.tabletblCustomers
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocDADimensions() As tblOrderDocDADimensionsDataTable
        Get
            Return Me.tabletblOrderDocDADimensions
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
    Public ReadOnly Property tblOrderDocDADTBin() As tblOrderDocDADTBinDataTable
        Get
            Return Me.tabletblOrderDocDADTBin
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblManBOMCompInv() As tblManBOMCompInvDataTable
        Get
            Return Me.tabletblManBOMCompInv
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
        Dim cln As dsDeliveryAdvice = CType(MyBase.Clone,dsDeliveryAdvice)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblOrderDocDA")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADataTable(ds.Tables("tblOrderDocDA")))
            End If
            If (Not (ds.Tables("tblOrderDocDADT")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADTDataTable(ds.Tables("tblOrderDocDADT")))
            End If
            If (Not (ds.Tables("tblOrderDocDADTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADTSerialDataTable(ds.Tables("tblOrderDocDADTSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblOrderDocDADimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADimensionsDataTable(ds.Tables("tblOrderDocDADimensions")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblOrderDocDADTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblOrderDocDADTBinDataTable(ds.Tables("tblOrderDocDADTBin")))
            End If
            If (Not (ds.Tables("tblManBOMCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManBOMCompInvDataTable(ds.Tables("tblManBOMCompInv")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
        Me.tabletblOrderDocDA = CType(MyBase.Tables("tblOrderDocDA"),tblOrderDocDADataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocDA) Is Nothing) Then
                Me.tabletblOrderDocDA.InitVars
            End If
        End If
        Me.tabletblOrderDocDADT = CType(MyBase.Tables("tblOrderDocDADT"),tblOrderDocDADTDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocDADT) Is Nothing) Then
                Me.tabletblOrderDocDADT.InitVars
            End If
        End If
        Me.tabletblOrderDocDADTSerial = CType(MyBase.Tables("tblOrderDocDADTSerial"),tblOrderDocDADTSerialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocDADTSerial) Is Nothing) Then
                Me.tabletblOrderDocDADTSerial.InitVars
            End If
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCustomers) Is Nothing) Then
                Me.tabletblCustomers.InitVars
            End If
        End If
        Me.tabletblOrderDocDADimensions = CType(MyBase.Tables("tblOrderDocDADimensions"),tblOrderDocDADimensionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocDADimensions) Is Nothing) Then
                Me.tabletblOrderDocDADimensions.InitVars
            End If
        End If
        Me.tabletblCompany = CType(MyBase.Tables("tblCompany"),tblCompanyDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCompany) Is Nothing) Then
                Me.tabletblCompany.InitVars
            End If
        End If
        Me.tabletblOrderDocDADTBin = CType(MyBase.Tables("tblOrderDocDADTBin"),tblOrderDocDADTBinDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblOrderDocDADTBin) Is Nothing) Then
                Me.tabletblOrderDocDADTBin.InitVars
            End If
        End If
        Me.tabletblManBOMCompInv = CType(MyBase.Tables("tblManBOMCompInv"),tblManBOMCompInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManBOMCompInv) Is Nothing) Then
                Me.tabletblManBOMCompInv.InitVars
            End If
        End If
        Me.relationtblCustomers_tblOrderDocPG = Me.Relations("tblCustomers_tblOrderDocPG")
        Me.relationFK_tblOrderDocPGDT_tblOrderDocPG = Me.Relations("FK_tblOrderDocPGDT_tblOrderDocPG")
        Me.relationtblOrderDocDADT_tblOrderDocDADimensions = Me.Relations("tblOrderDocDADT_tblOrderDocDADimensions")
        Me.relationtblOrderDocDADT_tblOrderDocDADTBin = Me.Relations("tblOrderDocDADT_tblOrderDocDADTBin")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsDeliveryAdvice"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsDeliveryAdvice.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblOrderDocDA = New tblOrderDocDADataTable
        MyBase.Tables.Add(Me.tabletblOrderDocDA)
        Me.tabletblOrderDocDADT = New tblOrderDocDADTDataTable
        MyBase.Tables.Add(Me.tabletblOrderDocDADT)
        Me.tabletblOrderDocDADTSerial = New tblOrderDocDADTSerialDataTable
        MyBase.Tables.Add(Me.tabletblOrderDocDADTSerial)
        Me.tabletblInv = New tblInvDataTable
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblCustomers = New tblCustomersDataTable
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblOrderDocDADimensions = New tblOrderDocDADimensionsDataTable
        MyBase.Tables.Add(Me.tabletblOrderDocDADimensions)
        Me.tabletblCompany = New tblCompanyDataTable
        MyBase.Tables.Add(Me.tabletblCompany)
        Me.tabletblOrderDocDADTBin = New tblOrderDocDADTBinDataTable
        MyBase.Tables.Add(Me.tabletblOrderDocDADTBin)
        Me.tabletblManBOMCompInv = New tblManBOMCompInvDataTable
        MyBase.Tables.Add(Me.tabletblManBOMCompInv)
        Me.relationtblCustomers_tblOrderDocPG = New Global.System.Data.DataRelation("tblCustomers_tblOrderDocPG", New Global.System.Data.DataColumn() {Me.tabletblCustomers.strCustNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocDA.strCustNameColumn}, false)
        Me.Relations.Add(Me.relationtblCustomers_tblOrderDocPG)
        Me.relationFK_tblOrderDocPGDT_tblOrderDocPG = New Global.System.Data.DataRelation("FK_tblOrderDocPGDT_tblOrderDocPG", New Global.System.Data.DataColumn() {Me.tabletblOrderDocDA.strOrdDADocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocDADT.strOrdDADocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblOrderDocPGDT_tblOrderDocPG)
        Me.relationtblOrderDocDADT_tblOrderDocDADimensions = New Global.System.Data.DataRelation("tblOrderDocDADT_tblOrderDocDADimensions", New Global.System.Data.DataColumn() {Me.tabletblOrderDocDADT.strOrdDADocIDColumn, Me.tabletblOrderDocDADT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocDADimensions.strOrdDADocIDColumn, Me.tabletblOrderDocDADimensions.intDocLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblOrderDocDADT_tblOrderDocDADimensions)
        Me.relationtblOrderDocDADT_tblOrderDocDADTBin = New Global.System.Data.DataRelation("tblOrderDocDADT_tblOrderDocDADTBin", New Global.System.Data.DataColumn() {Me.tabletblOrderDocDADT.strOrdDADocIDColumn, Me.tabletblOrderDocDADT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocDADTBin.strOrdDADocIDColumn, Me.tabletblOrderDocDADTBin.intLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblOrderDocDADT_tblOrderDocDADTBin)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocDA() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocDADT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocDADTSerial() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCustomers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocDADimensions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCompany() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblOrderDocDADTBin() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManBOMCompInv() As Boolean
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
        Dim ds As dsDeliveryAdvice = New dsDeliveryAdvice
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
