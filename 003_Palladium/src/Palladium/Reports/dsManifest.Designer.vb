Namespace Palladium.Reports
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsManifest"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsManifest
    Inherits Global.System.Data.DataSet
    
    Private tabletblCustomers As tblCustomersDataTable
    
    Private tabletblContainers As tblContainersDataTable
    
    Private tabletblContainersDT As tblContainersDTDataTable
    
    Private tabletblShipments As tblShipmentsDataTable
    
    Private tabletblShipmentsDT As tblShipmentsDTDataTable
    
    Private tabletblDeliveryRoutes As tblDeliveryRoutesDataTable
    
    Private tabletblDeliveryVehicles As tblDeliveryVehiclesDataTable
    
    Private tabletblDeliveryDrivers As tblDeliveryDriversDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private relationFK_tblContainers_tblCustomers As Global.System.Data.DataRelation
    
    Private relationFK_tblContainersDT_tblContainers As Global.System.Data.DataRelation
    
    Private relationFK_tblContainersDT_tblShipments As Global.System.Data.DataRelation
    
    Private relationFK_tblShipmentsDT_tblShipments As Global.System.Data.DataRelation
    
    Private relationtblShipmentsDT_tblCustomers As Global.System.Data.DataRelation
    
    Private relationtblDeliveryRoutes_tblShipments As Global.System.Data.DataRelation
    
    Private relationtblDeliveryVehicles_tblShipments As Global.System.Data.DataRelation
    
    Private relationtblDeliveryDrivers_tblShipments As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblContainers")) Is Nothing) Then
                MyBase.Tables.Add(New tblContainersDataTable(ds.Tables("tblContainers")))
            End If
            If (Not (ds.Tables("tblContainersDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblContainersDTDataTable(ds.Tables("tblContainersDT")))
            End If
            If (Not (ds.Tables("tblShipments")) Is Nothing) Then
                MyBase.Tables.Add(New tblShipmentsDataTable(ds.Tables("tblShipments")))
            End If
            If (Not (ds.Tables("tblShipmentsDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblShipmentsDTDataTable(ds.Tables("tblShipmentsDT")))
            End If
            If (Not (ds.Tables("tblDeliveryRoutes")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryRoutesDataTable(ds.Tables("tblDeliveryRoutes")))
            End If
            If (Not (ds.Tables("tblDeliveryVehicles")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryVehiclesDataTable(ds.Tables("tblDeliveryVehicles")))
            End If
            If (Not (ds.Tables("tblDeliveryDrivers")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryDriversDataTable(ds.Tables("tblDeliveryDrivers")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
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
    Public ReadOnly Property tblCustomers() As tblCustomersDataTable
        Get
            Return Me.tabletblCustomers
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblContainers() As tblContainersDataTable
        Get
            Return Me.tabletblContainers
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblContainersDT() As tblContainersDTDataTable
        Get
            Return Me.tabletblContainersDT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblShipments() As tblShipmentsDataTable
        Get
            Return Me.tabletblShipments
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblShipmentsDT() As tblShipmentsDTDataTable
        Get
            Return Me.tabletblShipmentsDT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDeliveryRoutes() As tblDeliveryRoutesDataTable
        Get
            Return Me.tabletblDeliveryRoutes
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDeliveryVehicles() As tblDeliveryVehiclesDataTable
        Get
            Return Me.tabletblDeliveryVehicles
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDeliveryDrivers() As tblDeliveryDriversDataTable
        Get
            Return Me.tabletblDeliveryDrivers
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
        Dim cln As dsManifest = CType(MyBase.Clone,dsManifest)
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
            If (Not (ds.Tables("tblCustomers")) Is Nothing) Then
                MyBase.Tables.Add(New tblCustomersDataTable(ds.Tables("tblCustomers")))
            End If
            If (Not (ds.Tables("tblContainers")) Is Nothing) Then
                MyBase.Tables.Add(New tblContainersDataTable(ds.Tables("tblContainers")))
            End If
            If (Not (ds.Tables("tblContainersDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblContainersDTDataTable(ds.Tables("tblContainersDT")))
            End If
            If (Not (ds.Tables("tblShipments")) Is Nothing) Then
                MyBase.Tables.Add(New tblShipmentsDataTable(ds.Tables("tblShipments")))
            End If
            If (Not (ds.Tables("tblShipmentsDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblShipmentsDTDataTable(ds.Tables("tblShipmentsDT")))
            End If
            If (Not (ds.Tables("tblDeliveryRoutes")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryRoutesDataTable(ds.Tables("tblDeliveryRoutes")))
            End If
            If (Not (ds.Tables("tblDeliveryVehicles")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryVehiclesDataTable(ds.Tables("tblDeliveryVehicles")))
            End If
            If (Not (ds.Tables("tblDeliveryDrivers")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryDriversDataTable(ds.Tables("tblDeliveryDrivers")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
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
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCustomers) Is Nothing) Then
                Me.tabletblCustomers.InitVars
            End If
        End If
        Me.tabletblContainers = CType(MyBase.Tables("tblContainers"),tblContainersDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblContainers) Is Nothing) Then
                Me.tabletblContainers.InitVars
            End If
        End If
        Me.tabletblContainersDT = CType(MyBase.Tables("tblContainersDT"),tblContainersDTDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblContainersDT) Is Nothing) Then
                Me.tabletblContainersDT.InitVars
            End If
        End If
        Me.tabletblShipments = CType(MyBase.Tables("tblShipments"),tblShipmentsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblShipments) Is Nothing) Then
                Me.tabletblShipments.InitVars
            End If
        End If
        Me.tabletblShipmentsDT = CType(MyBase.Tables("tblShipmentsDT"),tblShipmentsDTDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblShipmentsDT) Is Nothing) Then
                Me.tabletblShipmentsDT.InitVars
            End If
        End If
        Me.tabletblDeliveryRoutes = CType(MyBase.Tables("tblDeliveryRoutes"),tblDeliveryRoutesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDeliveryRoutes) Is Nothing) Then
                Me.tabletblDeliveryRoutes.InitVars
            End If
        End If
        Me.tabletblDeliveryVehicles = CType(MyBase.Tables("tblDeliveryVehicles"),tblDeliveryVehiclesDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDeliveryVehicles) Is Nothing) Then
                Me.tabletblDeliveryVehicles.InitVars
            End If
        End If
        Me.tabletblDeliveryDrivers = CType(MyBase.Tables("tblDeliveryDrivers"),tblDeliveryDriversDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDeliveryDrivers) Is Nothing) Then
                Me.tabletblDeliveryDrivers.InitVars
            End If
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.relationFK_tblContainers_tblCustomers = Me.Relations("FK_tblContainers_tblCustomers")
        Me.relationFK_tblContainersDT_tblContainers = Me.Relations("FK_tblContainersDT_tblContainers")
        Me.relationFK_tblContainersDT_tblShipments = Me.Relations("FK_tblContainersDT_tblShipments")
        Me.relationFK_tblShipmentsDT_tblShipments = Me.Relations("FK_tblShipmentsDT_tblShipments")
        Me.relationtblShipmentsDT_tblCustomers = Me.Relations("tblShipmentsDT_tblCustomers")
        Me.relationtblDeliveryRoutes_tblShipments = Me.Relations("tblDeliveryRoutes_tblShipments")
        Me.relationtblDeliveryVehicles_tblShipments = Me.Relations("tblDeliveryVehicles_tblShipments")
        Me.relationtblDeliveryDrivers_tblShipments = Me.Relations("tblDeliveryDrivers_tblShipments")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsManifest"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsManifest.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblContainers = New tblContainersDataTable()
        MyBase.Tables.Add(Me.tabletblContainers)
        Me.tabletblContainersDT = New tblContainersDTDataTable()
        MyBase.Tables.Add(Me.tabletblContainersDT)
        Me.tabletblShipments = New tblShipmentsDataTable()
        MyBase.Tables.Add(Me.tabletblShipments)
        Me.tabletblShipmentsDT = New tblShipmentsDTDataTable()
        MyBase.Tables.Add(Me.tabletblShipmentsDT)
        Me.tabletblDeliveryRoutes = New tblDeliveryRoutesDataTable()
        MyBase.Tables.Add(Me.tabletblDeliveryRoutes)
        Me.tabletblDeliveryVehicles = New tblDeliveryVehiclesDataTable()
        MyBase.Tables.Add(Me.tabletblDeliveryVehicles)
        Me.tabletblDeliveryDrivers = New tblDeliveryDriversDataTable()
        MyBase.Tables.Add(Me.tabletblDeliveryDrivers)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.relationFK_tblContainers_tblCustomers = New Global.System.Data.DataRelation("FK_tblContainers_tblCustomers", New Global.System.Data.DataColumn() {Me.tabletblCustomers.strCustNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblContainers.strCustNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblContainers_tblCustomers)
        Me.relationFK_tblContainersDT_tblContainers = New Global.System.Data.DataRelation("FK_tblContainersDT_tblContainers", New Global.System.Data.DataColumn() {Me.tabletblContainers.strCntDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblContainersDT.strCntDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblContainersDT_tblContainers)
        Me.relationFK_tblContainersDT_tblShipments = New Global.System.Data.DataRelation("FK_tblContainersDT_tblShipments", New Global.System.Data.DataColumn() {Me.tabletblShipments.strShpDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblContainersDT.strShpDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblContainersDT_tblShipments)
        Me.relationFK_tblShipmentsDT_tblShipments = New Global.System.Data.DataRelation("FK_tblShipmentsDT_tblShipments", New Global.System.Data.DataColumn() {Me.tabletblShipments.strShpDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblShipmentsDT.strShpDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblShipmentsDT_tblShipments)
        Me.relationtblShipmentsDT_tblCustomers = New Global.System.Data.DataRelation("tblShipmentsDT_tblCustomers", New Global.System.Data.DataColumn() {Me.tabletblCustomers.strCustNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblShipmentsDT.strCustNameColumn}, false)
        Me.Relations.Add(Me.relationtblShipmentsDT_tblCustomers)
        Me.relationtblDeliveryRoutes_tblShipments = New Global.System.Data.DataRelation("tblDeliveryRoutes_tblShipments", New Global.System.Data.DataColumn() {Me.tabletblDeliveryRoutes.strDelRouteCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblShipments.strDelRouteCodeColumn}, false)
        Me.Relations.Add(Me.relationtblDeliveryRoutes_tblShipments)
        Me.relationtblDeliveryVehicles_tblShipments = New Global.System.Data.DataRelation("tblDeliveryVehicles_tblShipments", New Global.System.Data.DataColumn() {Me.tabletblDeliveryVehicles.strDelVehicleCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblShipments.strDelVehicleCodeColumn}, false)
        Me.Relations.Add(Me.relationtblDeliveryVehicles_tblShipments)
        Me.relationtblDeliveryDrivers_tblShipments = New Global.System.Data.DataRelation("tblDeliveryDrivers_tblShipments", New Global.System.Data.DataColumn() {Me.tabletblDeliveryDrivers.strDelDriverCodeColumn}, New Global.System.Data.DataColumn() {Me.tabletblShipments.strDelDriverCodeColumn}, false)
        Me.Relations.Add(Me.relationtblDeliveryDrivers_tblShipments)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCustomers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblContainers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblContainersDT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblShipments() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblShipmentsDT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblDeliveryRoutes() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblDeliveryVehicles() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblDeliveryDrivers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInv() As Boolean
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
        Dim ds As dsManifest = New dsManifest()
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
