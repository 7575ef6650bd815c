Namespace NorreLio.PalladiumEnterprise
'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsInvoice"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Private tabletblCustomers As tblCustomersDataTable
    
    Private tabletblInvoiceDoc As tblInvoiceDocDataTable
    
    Private tabletblInvoiceDocDT As tblInvoiceDocDTDataTable
    
    Private tabletblInvoiceDocDTSerial As tblInvoiceDocDTSerialDataTable
    
    Private tabletblInvoiceDocSplitPmt As tblInvoiceDocSplitPmtDataTable
    
    Private tabletblCompany As tblCompanyDataTable
    
    Private tabletblInvBOM As tblInvBOMDataTable
    
    Private tabletblInv As tblInvDataTable
    
    Private tabletblInvoiceDocDimensions As tblInvoiceDocDimensionsDataTable
    
    Private tabletblSplitPmnt As tblSplitPmntDataTable
    
    Private tabletblDeliveryMethods As tblDeliveryMethodsDataTable
    
    Private tabletblManBOMCompInv As tblManBOMCompInvDataTable
    
    Private tabletblInstallmentSale As tblInstallmentSaleDataTable
    
    Private tabletblPaymentPlan As tblPaymentPlanDataTable
    
    Private tabletblInvoiceDocDTBin As tblInvoiceDocDTBinDataTable
    
    Private tabletblEFD As tblEFDDataTable
    
    Private tabletblDocuments As tblDocumentsDataTable
    
    Private tabletblEFTDetails As tblEFTDetailsDataTable
    
    Private tabletblSODocuments As tblSODocumentsDataTable
    
    Private tabletblEFDKenya As tblEFDKenyaDataTable
    
    Private tabletblEFRISUganda As tblEFRISUgandaDataTable
    
    Private relationFK_tblInvoiceDoc_tblCustomers As Global.System.Data.DataRelation
    
    Private relationFK_tblInvoiceDocDT_tblInvoiceDoc As Global.System.Data.DataRelation
    
    Private relationtblInvoiceDocDT_tblInvoiceDocDimensions As Global.System.Data.DataRelation
    
    Private relationtblInvoiceDocDT_tblInvoiceDocDTBin As Global.System.Data.DataRelation
    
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
            If (Not (ds.Tables("tblInvoiceDoc")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDataTable(ds.Tables("tblInvoiceDoc")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDTDataTable(ds.Tables("tblInvoiceDocDT")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDTSerialDataTable(ds.Tables("tblInvoiceDocDTSerial")))
            End If
            If (Not (ds.Tables("tblInvoiceDocSplitPmt")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocSplitPmtDataTable(ds.Tables("tblInvoiceDocSplitPmt")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblInvBOM")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvBOMDataTable(ds.Tables("tblInvBOM")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDimensionsDataTable(ds.Tables("tblInvoiceDocDimensions")))
            End If
            If (Not (ds.Tables("tblSplitPmnt")) Is Nothing) Then
                MyBase.Tables.Add(New tblSplitPmntDataTable(ds.Tables("tblSplitPmnt")))
            End If
            If (Not (ds.Tables("tblDeliveryMethods")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryMethodsDataTable(ds.Tables("tblDeliveryMethods")))
            End If
            If (Not (ds.Tables("tblManBOMCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManBOMCompInvDataTable(ds.Tables("tblManBOMCompInv")))
            End If
            If (Not (ds.Tables("tblInstallmentSale")) Is Nothing) Then
                MyBase.Tables.Add(New tblInstallmentSaleDataTable(ds.Tables("tblInstallmentSale")))
            End If
            If (Not (ds.Tables("tblPaymentPlan")) Is Nothing) Then
                MyBase.Tables.Add(New tblPaymentPlanDataTable(ds.Tables("tblPaymentPlan")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDTBinDataTable(ds.Tables("tblInvoiceDocDTBin")))
            End If
            If (Not (ds.Tables("tblEFD")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFDDataTable(ds.Tables("tblEFD")))
            End If
            If (Not (ds.Tables("tblDocuments")) Is Nothing) Then
                MyBase.Tables.Add(New tblDocumentsDataTable(ds.Tables("tblDocuments")))
            End If
            If (Not (ds.Tables("tblEFTDetails")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFTDetailsDataTable(ds.Tables("tblEFTDetails")))
            End If
            If (Not (ds.Tables("tblSODocuments")) Is Nothing) Then
                MyBase.Tables.Add(New tblSODocumentsDataTable(ds.Tables("tblSODocuments")))
            End If
            If (Not (ds.Tables("tblEFDKenya")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFDKenyaDataTable(ds.Tables("tblEFDKenya")))
            End If
            If (Not (ds.Tables("tblEFRISUganda")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFRISUgandaDataTable(ds.Tables("tblEFRISUganda")))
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
    Public ReadOnly Property tblInvoiceDoc() As tblInvoiceDocDataTable
        Get
            Return Me.tabletblInvoiceDoc
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocDT() As tblInvoiceDocDTDataTable
        Get
            Return Me.tabletblInvoiceDocDT
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocDTSerial() As tblInvoiceDocDTSerialDataTable
        Get
            Return Me.tabletblInvoiceDocDTSerial
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocSplitPmt() As tblInvoiceDocSplitPmtDataTable
        Get
            Return Me.tabletblInvoiceDocSplitPmt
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
    Public ReadOnly Property tblInvBOM() As tblInvBOMDataTable
        Get
            Return Me.tabletblInvBOM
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
    Public ReadOnly Property tblInvoiceDocDimensions() As tblInvoiceDocDimensionsDataTable
        Get
            Return Me.tabletblInvoiceDocDimensions
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblSplitPmnt() As tblSplitPmntDataTable
        Get
            Return Me.tabletblSplitPmnt
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDeliveryMethods() As tblDeliveryMethodsDataTable
        Get
            Return Me.tabletblDeliveryMethods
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
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInstallmentSale() As tblInstallmentSaleDataTable
        Get
            Return Me.tabletblInstallmentSale
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblPaymentPlan() As tblPaymentPlanDataTable
        Get
            Return Me.tabletblPaymentPlan
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocDTBin() As tblInvoiceDocDTBinDataTable
        Get
            Return Me.tabletblInvoiceDocDTBin
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblEFD() As tblEFDDataTable
        Get
            Return Me.tabletblEFD
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDocuments() As tblDocumentsDataTable
        Get
            Return Me.tabletblDocuments
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblEFTDetails() As tblEFTDetailsDataTable
        Get
            Return Me.tabletblEFTDetails
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblSODocuments() As tblSODocumentsDataTable
        Get
            Return Me.tabletblSODocuments
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblEFDKenya() As tblEFDKenyaDataTable
        Get
            Return Me.tabletblEFDKenya
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblEFRISUganda() As tblEFRISUgandaDataTable
        Get
            Return Me.tabletblEFRISUganda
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
        Dim cln As dsInvoice = CType(MyBase.Clone,dsInvoice)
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
            If (Not (ds.Tables("tblInvoiceDoc")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDataTable(ds.Tables("tblInvoiceDoc")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDT")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDTDataTable(ds.Tables("tblInvoiceDocDT")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDTSerial")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDTSerialDataTable(ds.Tables("tblInvoiceDocDTSerial")))
            End If
            If (Not (ds.Tables("tblInvoiceDocSplitPmt")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocSplitPmtDataTable(ds.Tables("tblInvoiceDocSplitPmt")))
            End If
            If (Not (ds.Tables("tblCompany")) Is Nothing) Then
                MyBase.Tables.Add(New tblCompanyDataTable(ds.Tables("tblCompany")))
            End If
            If (Not (ds.Tables("tblInvBOM")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvBOMDataTable(ds.Tables("tblInvBOM")))
            End If
            If (Not (ds.Tables("tblInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvDataTable(ds.Tables("tblInv")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDimensions")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDimensionsDataTable(ds.Tables("tblInvoiceDocDimensions")))
            End If
            If (Not (ds.Tables("tblSplitPmnt")) Is Nothing) Then
                MyBase.Tables.Add(New tblSplitPmntDataTable(ds.Tables("tblSplitPmnt")))
            End If
            If (Not (ds.Tables("tblDeliveryMethods")) Is Nothing) Then
                MyBase.Tables.Add(New tblDeliveryMethodsDataTable(ds.Tables("tblDeliveryMethods")))
            End If
            If (Not (ds.Tables("tblManBOMCompInv")) Is Nothing) Then
                MyBase.Tables.Add(New tblManBOMCompInvDataTable(ds.Tables("tblManBOMCompInv")))
            End If
            If (Not (ds.Tables("tblInstallmentSale")) Is Nothing) Then
                MyBase.Tables.Add(New tblInstallmentSaleDataTable(ds.Tables("tblInstallmentSale")))
            End If
            If (Not (ds.Tables("tblPaymentPlan")) Is Nothing) Then
                MyBase.Tables.Add(New tblPaymentPlanDataTable(ds.Tables("tblPaymentPlan")))
            End If
            If (Not (ds.Tables("tblInvoiceDocDTBin")) Is Nothing) Then
                MyBase.Tables.Add(New tblInvoiceDocDTBinDataTable(ds.Tables("tblInvoiceDocDTBin")))
            End If
            If (Not (ds.Tables("tblEFD")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFDDataTable(ds.Tables("tblEFD")))
            End If
            If (Not (ds.Tables("tblDocuments")) Is Nothing) Then
                MyBase.Tables.Add(New tblDocumentsDataTable(ds.Tables("tblDocuments")))
            End If
            If (Not (ds.Tables("tblEFTDetails")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFTDetailsDataTable(ds.Tables("tblEFTDetails")))
            End If
            If (Not (ds.Tables("tblSODocuments")) Is Nothing) Then
                MyBase.Tables.Add(New tblSODocumentsDataTable(ds.Tables("tblSODocuments")))
            End If
            If (Not (ds.Tables("tblEFDKenya")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFDKenyaDataTable(ds.Tables("tblEFDKenya")))
            End If
            If (Not (ds.Tables("tblEFRISUganda")) Is Nothing) Then
                MyBase.Tables.Add(New tblEFRISUgandaDataTable(ds.Tables("tblEFRISUganda")))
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
    
End Class
End Namespace
