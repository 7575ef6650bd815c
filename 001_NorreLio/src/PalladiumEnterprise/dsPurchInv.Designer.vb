Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsPurchInv"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsPurchInv
    Inherits Global.System.Data.DataSet
    
    Private tabletblVendors As tblVendorsDataTable
    
    Private tabletblInvoiceDocP As tblInvoiceDocPDataTable
    
    Private tabletblInvoiceDocPDT As tblInvoiceDocPDTDataTable
    
    Private tabletblInvoiceDocPDTSerial As tblInvoiceDocPDTSerialDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private tabletblInvoiceDocPDTAddCosts As tblInvoiceDocPDTAddCostsDataTable
    
    Private tabletblInvoiceDocPDimensions As tblInvoiceDocPDimensionsDataTable
    
    Private tabletblCompany As tblCompanyDataTable
    
    Private tabletblInvoiceDocPDTBin As tblInvoiceDocPDTBinDataTable
    
    Private relationFK_tblInvoiceDocP_tblVendors As Global.System.Data.DataRelation
    
    Private relationFK_tblInvoiceDocPDT_tblInvoiceDocP As Global.System.Data.DataRelation
    
    Private relationtblInvoiceDocP_tblInvoiceDocPDTAddCosts As Global.System.Data.DataRelation
    
    Private relationtblInvoiceDocPDT_tblInvoiceDocPDimensions As Global.System.Data.DataRelation
    
    Private relationtblInvoiceDocPDT_tblInvoiceDocPDTBin As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblInvoiceDocP")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDataTable(ds.Tables("tblInvoiceDocP")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTDataTable(ds.Tables("tblInvoiceDocPDT")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTSerialDataTable(ds.Tables("tblInvoiceDocPDTSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDTAddCosts")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTAddCostsDataTable(ds.Tables("tblInvoiceDocPDTAddCosts")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDimensionsDataTable(ds.Tables("tblInvoiceDocPDimensions")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTBinDataTable(ds.Tables("tblInvoiceDocPDTBin")))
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
    Public ReadOnly Property tblInvoiceDocP() As tblInvoiceDocPDataTable
        Get
            Return Me.tabletblInvoiceDocP
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocPDT() As tblInvoiceDocPDTDataTable
        Get
            Return Me.tabletblInvoiceDocPDT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocPDTSerial() As tblInvoiceDocPDTSerialDataTable
        Get
            Return Me.tabletblInvoiceDocPDTSerial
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
    Public ReadOnly Property tblInvoiceDocPDTAddCosts() As tblInvoiceDocPDTAddCostsDataTable
        Get
            Return Me.tabletblInvoiceDocPDTAddCosts
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocPDimensions() As tblInvoiceDocPDimensionsDataTable
        Get
            Return Me.tabletblInvoiceDocPDimensions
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
    Public ReadOnly Property tblInvoiceDocPDTBin() As tblInvoiceDocPDTBinDataTable
        Get
            Return Me.tabletblInvoiceDocPDTBin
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
        Dim cln As dsPurchInv = CType(MyBase.Clone,dsPurchInv)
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
            If (Not (ds.Tables("tblInvoiceDocP")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDataTable(ds.Tables("tblInvoiceDocP")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTDataTable(ds.Tables("tblInvoiceDocPDT")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTSerialDataTable(ds.Tables("tblInvoiceDocPDTSerial")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDTAddCosts")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTAddCostsDataTable(ds.Tables("tblInvoiceDocPDTAddCosts")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDimensionsDataTable(ds.Tables("tblInvoiceDocPDimensions")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblInvoiceDocPDTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocPDTBinDataTable(ds.Tables("tblInvoiceDocPDTBin")))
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
        Me.tabletblInvoiceDocP = CType(MyBase.Tables("tblInvoiceDocP"),tblInvoiceDocPDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocP) Is Nothing) Then
                Me.tabletblInvoiceDocP.InitVars
            End If
        End If
        Me.tabletblInvoiceDocPDT = CType(MyBase.Tables("tblInvoiceDocPDT"),tblInvoiceDocPDTDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocPDT) Is Nothing) Then
                Me.tabletblInvoiceDocPDT.InitVars
            End If
        End If
        Me.tabletblInvoiceDocPDTSerial = CType(MyBase.Tables("tblInvoiceDocPDTSerial"),tblInvoiceDocPDTSerialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocPDTSerial) Is Nothing) Then
                Me.tabletblInvoiceDocPDTSerial.InitVars
            End If
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.tabletblInvoiceDocPDTAddCosts = CType(MyBase.Tables("tblInvoiceDocPDTAddCosts"),tblInvoiceDocPDTAddCostsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocPDTAddCosts) Is Nothing) Then
                Me.tabletblInvoiceDocPDTAddCosts.InitVars
            End If
        End If
        Me.tabletblInvoiceDocPDimensions = CType(MyBase.Tables("tblInvoiceDocPDimensions"),tblInvoiceDocPDimensionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocPDimensions) Is Nothing) Then
                Me.tabletblInvoiceDocPDimensions.InitVars
            End If
        End If
        Me.tabletblCompany = CType(MyBase.Tables("tblCompany"),tblCompanyDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCompany) Is Nothing) Then
                Me.tabletblCompany.InitVars
            End If
        End If
        Me.tabletblInvoiceDocPDTBin = CType(MyBase.Tables("tblInvoiceDocPDTBin"),tblInvoiceDocPDTBinDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocPDTBin) Is Nothing) Then
                Me.tabletblInvoiceDocPDTBin.InitVars
            End If
        End If
        Me.relationFK_tblInvoiceDocP_tblVendors = Me.Relations("FK_tblInvoiceDocP_tblVendors")
        Me.relationFK_tblInvoiceDocPDT_tblInvoiceDocP = Me.Relations("FK_tblInvoiceDocPDT_tblInvoiceDocP")
        Me.relationtblInvoiceDocP_tblInvoiceDocPDTAddCosts = Me.Relations("tblInvoiceDocP_tblInvoiceDocPDTAddCosts")
        Me.relationtblInvoiceDocPDT_tblInvoiceDocPDimensions = Me.Relations("tblInvoiceDocPDT_tblInvoiceDocPDimensions")
        Me.relationtblInvoiceDocPDT_tblInvoiceDocPDTBin = Me.Relations("tblInvoiceDocPDT_tblInvoiceDocPDTBin")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsPurchInv"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsPurchInv.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblVendors = New tblVendorsDataTable()
        MyBase.Tables.Add(Me.tabletblVendors)
        Me.tabletblInvoiceDocP = New tblInvoiceDocPDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocP)
        Me.tabletblInvoiceDocPDT = New tblInvoiceDocPDTDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocPDT)
        Me.tabletblInvoiceDocPDTSerial = New tblInvoiceDocPDTSerialDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocPDTSerial)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblInvoiceDocPDTAddCosts = New tblInvoiceDocPDTAddCostsDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocPDTAddCosts)
        Me.tabletblInvoiceDocPDimensions = New tblInvoiceDocPDimensionsDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocPDimensions)
        Me.tabletblCompany = New tblCompanyDataTable()
        MyBase.Tables.Add(Me.tabletblCompany)
        Me.tabletblInvoiceDocPDTBin = New tblInvoiceDocPDTBinDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocPDTBin)
        Me.relationFK_tblInvoiceDocP_tblVendors = New Global.System.Data.DataRelation("FK_tblInvoiceDocP_tblVendors", New Global.System.Data.DataColumn() {Me.tabletblVendors.strVendNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocP.strVendNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblInvoiceDocP_tblVendors)
        Me.relationFK_tblInvoiceDocPDT_tblInvoiceDocP = New Global.System.Data.DataRelation("FK_tblInvoiceDocPDT_tblInvoiceDocP", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocP.strInvPDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocPDT.strInvPDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblInvoiceDocPDT_tblInvoiceDocP)
        Me.relationtblInvoiceDocP_tblInvoiceDocPDTAddCosts = New Global.System.Data.DataRelation("tblInvoiceDocP_tblInvoiceDocPDTAddCosts", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocP.strInvPDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocPDTAddCosts.strInvPDocIDColumn}, false)
        Me.Relations.Add(Me.relationtblInvoiceDocP_tblInvoiceDocPDTAddCosts)
        Me.relationtblInvoiceDocPDT_tblInvoiceDocPDimensions = New Global.System.Data.DataRelation("tblInvoiceDocPDT_tblInvoiceDocPDimensions", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocPDT.strInvPDocIDColumn, Me.tabletblInvoiceDocPDT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocPDimensions.strInvPDocIDColumn, Me.tabletblInvoiceDocPDimensions.intDocLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblInvoiceDocPDT_tblInvoiceDocPDimensions)
        Me.relationtblInvoiceDocPDT_tblInvoiceDocPDTBin = New Global.System.Data.DataRelation("tblInvoiceDocPDT_tblInvoiceDocPDTBin", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocPDT.strInvPDocIDColumn, Me.tabletblInvoiceDocPDT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocPDTBin.strInvPDocIdColumn, Me.tabletblInvoiceDocPDTBin.intLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblInvoiceDocPDT_tblInvoiceDocPDTBin)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblVendors() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocP() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocPDT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocPDTSerial() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocPDTAddCosts() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocPDimensions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCompany() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocPDTBin() As Boolean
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
        Dim ds As dsPurchInv = New dsPurchInv()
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
