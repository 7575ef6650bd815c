Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCustomers) Is Nothing) Then
                Me.tabletblCustomers.InitVars
            End If
        End If
        Me.tabletblInvoiceDoc = CType(MyBase.Tables("tblInvoiceDoc"),tblInvoiceDocDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDoc) Is Nothing) Then
                Me.tabletblInvoiceDoc.InitVars
            End If
        End If
        Me.tabletblInvoiceDocDT = CType(MyBase.Tables("tblInvoiceDocDT"),tblInvoiceDocDTDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocDT) Is Nothing) Then
                Me.tabletblInvoiceDocDT.InitVars
            End If
        End If
        Me.tabletblInvoiceDocDTSerial = CType(MyBase.Tables("tblInvoiceDocDTSerial"),tblInvoiceDocDTSerialDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocDTSerial) Is Nothing) Then
                Me.tabletblInvoiceDocDTSerial.InitVars
            End If
        End If
        Me.tabletblInvoiceDocSplitPmt = CType(MyBase.Tables("tblInvoiceDocSplitPmt"),tblInvoiceDocSplitPmtDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocSplitPmt) Is Nothing) Then
                Me.tabletblInvoiceDocSplitPmt.InitVars
            End If
        End If
        Me.tabletblCompany = CType(MyBase.Tables("tblCompany"),tblCompanyDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblCompany) Is Nothing) Then
                Me.tabletblCompany.InitVars
            End If
        End If
        Me.tabletblInvBOM = CType(MyBase.Tables("tblInvBOM"),tblInvBOMDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvBOM) Is Nothing) Then
                Me.tabletblInvBOM.InitVars
            End If
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInv) Is Nothing) Then
                Me.tabletblInv.InitVars
            End If
        End If
        Me.tabletblInvoiceDocDimensions = CType(MyBase.Tables("tblInvoiceDocDimensions"),tblInvoiceDocDimensionsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocDimensions) Is Nothing) Then
                Me.tabletblInvoiceDocDimensions.InitVars
            End If
        End If
        Me.tabletblSplitPmnt = CType(MyBase.Tables("tblSplitPmnt"),tblSplitPmntDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblSplitPmnt) Is Nothing) Then
                Me.tabletblSplitPmnt.InitVars
            End If
        End If
        Me.tabletblDeliveryMethods = CType(MyBase.Tables("tblDeliveryMethods"),tblDeliveryMethodsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDeliveryMethods) Is Nothing) Then
                Me.tabletblDeliveryMethods.InitVars
            End If
        End If
        Me.tabletblManBOMCompInv = CType(MyBase.Tables("tblManBOMCompInv"),tblManBOMCompInvDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblManBOMCompInv) Is Nothing) Then
                Me.tabletblManBOMCompInv.InitVars
            End If
        End If
        Me.tabletblInstallmentSale = CType(MyBase.Tables("tblInstallmentSale"),tblInstallmentSaleDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInstallmentSale) Is Nothing) Then
                Me.tabletblInstallmentSale.InitVars
            End If
        End If
        Me.tabletblPaymentPlan = CType(MyBase.Tables("tblPaymentPlan"),tblPaymentPlanDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblPaymentPlan) Is Nothing) Then
                Me.tabletblPaymentPlan.InitVars
            End If
        End If
        Me.tabletblInvoiceDocDTBin = CType(MyBase.Tables("tblInvoiceDocDTBin"),tblInvoiceDocDTBinDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblInvoiceDocDTBin) Is Nothing) Then
                Me.tabletblInvoiceDocDTBin.InitVars
            End If
        End If
        Me.tabletblEFD = CType(MyBase.Tables("tblEFD"),tblEFDDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblEFD) Is Nothing) Then
                Me.tabletblEFD.InitVars
            End If
        End If
        Me.tabletblDocuments = CType(MyBase.Tables("tblDocuments"),tblDocumentsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblDocuments) Is Nothing) Then
                Me.tabletblDocuments.InitVars
            End If
        End If
        Me.tabletblEFTDetails = CType(MyBase.Tables("tblEFTDetails"),tblEFTDetailsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblEFTDetails) Is Nothing) Then
                Me.tabletblEFTDetails.InitVars
            End If
        End If
        Me.tabletblSODocuments = CType(MyBase.Tables("tblSODocuments"),tblSODocumentsDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblSODocuments) Is Nothing) Then
                Me.tabletblSODocuments.InitVars
            End If
        End If
        Me.tabletblEFDKenya = CType(MyBase.Tables("tblEFDKenya"),tblEFDKenyaDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblEFDKenya) Is Nothing) Then
                Me.tabletblEFDKenya.InitVars
            End If
        End If
        Me.tabletblEFRISUganda = CType(MyBase.Tables("tblEFRISUganda"),tblEFRISUgandaDataTable)
        If (initTable = true) Then
            If (Not (Me.tabletblEFRISUganda) Is Nothing) Then
                Me.tabletblEFRISUganda.InitVars
            End If
        End If
        Me.relationFK_tblInvoiceDoc_tblCustomers = Me.Relations("FK_tblInvoiceDoc_tblCustomers")
        Me.relationFK_tblInvoiceDocDT_tblInvoiceDoc = Me.Relations("FK_tblInvoiceDocDT_tblInvoiceDoc")
        Me.relationtblInvoiceDocDT_tblInvoiceDocDimensions = Me.Relations("tblInvoiceDocDT_tblInvoiceDocDimensions")
        Me.relationtblInvoiceDocDT_tblInvoiceDocDTBin = Me.Relations("tblInvoiceDocDT_tblInvoiceDocDTBin")
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "dsInvoice"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsInvoice.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblInvoiceDoc = New tblInvoiceDocDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDoc)
        Me.tabletblInvoiceDocDT = New tblInvoiceDocDTDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDT)
        Me.tabletblInvoiceDocDTSerial = New tblInvoiceDocDTSerialDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDTSerial)
        Me.tabletblInvoiceDocSplitPmt = New tblInvoiceDocSplitPmtDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocSplitPmt)
        Me.tabletblCompany = New tblCompanyDataTable()
        MyBase.Tables.Add(Me.tabletblCompany)
        Me.tabletblInvBOM = New tblInvBOMDataTable()
        MyBase.Tables.Add(Me.tabletblInvBOM)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblInvoiceDocDimensions = New tblInvoiceDocDimensionsDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDimensions)
        Me.tabletblSplitPmnt = New tblSplitPmntDataTable()
        MyBase.Tables.Add(Me.tabletblSplitPmnt)
        Me.tabletblDeliveryMethods = New tblDeliveryMethodsDataTable()
        MyBase.Tables.Add(Me.tabletblDeliveryMethods)
        Me.tabletblManBOMCompInv = New tblManBOMCompInvDataTable()
        MyBase.Tables.Add(Me.tabletblManBOMCompInv)
        Me.tabletblInstallmentSale = New tblInstallmentSaleDataTable()
        MyBase.Tables.Add(Me.tabletblInstallmentSale)
        Me.tabletblPaymentPlan = New tblPaymentPlanDataTable()
        MyBase.Tables.Add(Me.tabletblPaymentPlan)
        Me.tabletblInvoiceDocDTBin = New tblInvoiceDocDTBinDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDTBin)
        Me.tabletblEFD = New tblEFDDataTable()
        MyBase.Tables.Add(Me.tabletblEFD)
        Me.tabletblDocuments = New tblDocumentsDataTable()
        MyBase.Tables.Add(Me.tabletblDocuments)
        Me.tabletblEFTDetails = New tblEFTDetailsDataTable()
        MyBase.Tables.Add(Me.tabletblEFTDetails)
        Me.tabletblSODocuments = New tblSODocumentsDataTable()
        MyBase.Tables.Add(Me.tabletblSODocuments)
        Me.tabletblEFDKenya = New tblEFDKenyaDataTable()
        MyBase.Tables.Add(Me.tabletblEFDKenya)
        Me.tabletblEFRISUganda = New tblEFRISUgandaDataTable()
        MyBase.Tables.Add(Me.tabletblEFRISUganda)
        Me.relationFK_tblInvoiceDoc_tblCustomers = New Global.System.Data.DataRelation("FK_tblInvoiceDoc_tblCustomers", New Global.System.Data.DataColumn() {Me.tabletblCustomers.strCustNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDoc.strCustNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblInvoiceDoc_tblCustomers)
        Me.relationFK_tblInvoiceDocDT_tblInvoiceDoc = New Global.System.Data.DataRelation("FK_tblInvoiceDocDT_tblInvoiceDoc", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDoc.strInvDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocDT.strInvDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblInvoiceDocDT_tblInvoiceDoc)
        Me.relationtblInvoiceDocDT_tblInvoiceDocDimensions = New Global.System.Data.DataRelation("tblInvoiceDocDT_tblInvoiceDocDimensions", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocDT.strInvDocIDColumn, Me.tabletblInvoiceDocDT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocDimensions.strInvDocIDColumn, Me.tabletblInvoiceDocDimensions.intDocLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblInvoiceDocDT_tblInvoiceDocDimensions)
        Me.relationtblInvoiceDocDT_tblInvoiceDocDTBin = New Global.System.Data.DataRelation("tblInvoiceDocDT_tblInvoiceDocDTBin", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocDT.strInvDocIDColumn, Me.tabletblInvoiceDocDT.intLineNoColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocDTBin.strInvDocIdColumn, Me.tabletblInvoiceDocDTBin.intLineNoColumn}, false)
        Me.Relations.Add(Me.relationtblInvoiceDocDT_tblInvoiceDocDTBin)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCustomers() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDoc() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocDT() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocDTSerial() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocSplitPmt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblCompany() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvBOM() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocDimensions() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblSplitPmnt() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblDeliveryMethods() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblManBOMCompInv() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInstallmentSale() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblPaymentPlan() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblInvoiceDocDTBin() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblEFD() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblDocuments() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblEFTDetails() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblSODocuments() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblEFDKenya() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblEFRISUganda() As Boolean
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
        Dim ds As dsInvoice = New dsInvoice()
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
    Partial Public Class tblCustomersDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCustomersRow)
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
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
        
        Private columnbitCreditCtrl As Global.System.Data.DataColumn
        
        Private columndecCreditLimit As Global.System.Data.DataColumn
        
        Private columnbitCreditHold As Global.System.Data.DataColumn
        
        Private columnbitInactive As Global.System.Data.DataColumn
        
        Private columndteUpdated As Global.System.Data.DataColumn
        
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
        
        Private columnstrPricelist As Global.System.Data.DataColumn
        
        Private columnuID As Global.System.Data.DataColumn
        
        Private columndecIntRate As Global.System.Data.DataColumn
        
        Private columnstrCustDesc As Global.System.Data.DataColumn
        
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
        
        Private columnstrEmailInv As Global.System.Data.DataColumn
        
        Private columnstrEmailStat As Global.System.Data.DataColumn
        
        Private columnstrCustCategory As Global.System.Data.DataColumn
        
        Private columnstrCountryCode As Global.System.Data.DataColumn
        
        Private columnstrTenderType As Global.System.Data.DataColumn
        
        Private columndecTradeDiscPerc As Global.System.Data.DataColumn
        
        Private columnstrWebsite As Global.System.Data.DataColumn
        
        Private columnstrContact2 As Global.System.Data.DataColumn
        
        Private columnstrSuburb As Global.System.Data.DataColumn
        
        Private columnstrEmailOso As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustomers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStreet1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStreet2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCity
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProvince
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPostalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPostal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPhone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCellPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCellPhone
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrFax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmail
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVAT
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCKColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCK
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBalDueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBalDue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decYTDPurchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecYTDPurch
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOpenOrdersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOpenOrders
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intDelMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDelMethod
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitCreditCtrlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCreditCtrl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCreditLimit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitCreditHoldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCreditHold
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowChanging As tblCustomersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowChanged As tblCustomersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowDeleting As tblCustomersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowDeleted As tblCustomersRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
