Namespace Palladium.Reports
Partial Public Class dsAssets
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblCoOptsNDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCoOptsNRow)
        
        Private columnstrDepreciationMethod1 As Global.System.Data.DataColumn
        
        Private columnstrDepreciationMethod2 As Global.System.Data.DataColumn
        
        Private columnstrDepreciationMethod3 As Global.System.Data.DataColumn
        
        Private columnstrDepreciationMethod4 As Global.System.Data.DataColumn
        
        Private columnstrDepreciationMethod5 As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCoOptsNRowChanging As tblCoOptsNRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCoOptsNRowChanged As tblCoOptsNRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCoOptsNRowDeleting As tblCoOptsNRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCoOptsNRowDeleted As tblCoOptsNRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblCoOptsNRow(ByVal row As tblCoOptsNRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblCoOptsNRow(ByVal strDepreciationMethod1 As String, ByVal strDepreciationMethod2 As String, ByVal strDepreciationMethod3 As String, ByVal strDepreciationMethod4 As String, ByVal strDepreciationMethod5 As String) As tblCoOptsNRow
            Dim rowtblCoOptsNRow As tblCoOptsNRow = CType(Me.NewRow,tblCoOptsNRow)
            Dim columnValuesArray() As Object = New Object() {strDepreciationMethod1, strDepreciationMethod2, strDepreciationMethod3, strDepreciationMethod4, strDepreciationMethod5}
            rowtblCoOptsNRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblCoOptsNRow)
            Return rowtblCoOptsNRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCoOptsNDataTable = CType(MyBase.Clone,tblCoOptsNDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCoOptsNDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrDepreciationMethod1 = MyBase.Columns("strDepreciationMethod1")
            Me.columnstrDepreciationMethod2 = MyBase.Columns("strDepreciationMethod2")
            Me.columnstrDepreciationMethod3 = MyBase.Columns("strDepreciationMethod3")
            Me.columnstrDepreciationMethod4 = MyBase.Columns("strDepreciationMethod4")
            Me.columnstrDepreciationMethod5 = MyBase.Columns("strDepreciationMethod5")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrDepreciationMethod1 = New Global.System.Data.DataColumn("strDepreciationMethod1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod1)
            Me.columnstrDepreciationMethod2 = New Global.System.Data.DataColumn("strDepreciationMethod2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod2)
            Me.columnstrDepreciationMethod3 = New Global.System.Data.DataColumn("strDepreciationMethod3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod3)
            Me.columnstrDepreciationMethod4 = New Global.System.Data.DataColumn("strDepreciationMethod4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod4)
            Me.columnstrDepreciationMethod5 = New Global.System.Data.DataColumn("strDepreciationMethod5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDepreciationMethod5)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblCoOptsNRow() As tblCoOptsNRow
            Return CType(Me.NewRow,tblCoOptsNRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblCoOptsNRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblCoOptsNRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblCoOptsNRowChangedEvent) Is Nothing) Then
                RaiseEvent tblCoOptsNRowChanged(Me, New tblCoOptsNRowChangeEvent(CType(e.Row,tblCoOptsNRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblCoOptsNRowChangingEvent) Is Nothing) Then
                RaiseEvent tblCoOptsNRowChanging(Me, New tblCoOptsNRowChangeEvent(CType(e.Row,tblCoOptsNRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblCoOptsNRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblCoOptsNRowDeleted(Me, New tblCoOptsNRowChangeEvent(CType(e.Row,tblCoOptsNRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblCoOptsNRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblCoOptsNRowDeleting(Me, New tblCoOptsNRowChangeEvent(CType(e.Row,tblCoOptsNRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblCoOptsNRow(ByVal row As tblCoOptsNRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsAssets = New dsAssets()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblCoOptsNDataTable"
            type.Attributes.Add(attribute2)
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
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblAssetsRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblAssets As tblAssetsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblAssets = CType(Me.Table,tblAssetsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAssetCode() As String
            Get
                Return CType(Me(Me.tabletblAssets.strAssetCodeColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strAssetCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAssetDesc() As String
            Get
                Return CType(Me(Me.tabletblAssets.strAssetDescColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strAssetDescColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAssetTypeCode() As String
            Get
                Return CType(Me(Me.tabletblAssets.strAssetTypeCodeColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strAssetTypeCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property uidCenterID() As Global.System.Guid
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.uidCenterIDColumn),Global.System.Guid)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'uidCenterID' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.uidCenterIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProjNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.strProjNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProjNumber' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.strProjNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQuantity() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.decQuantityColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decQuantity' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.decQuantityColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteDepreciateFrom() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.dteDepreciateFromColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteDepreciateFrom' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.dteDepreciateFromColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSerialNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.strSerialNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSerialNumber' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.strSerialNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTagNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.strTagNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTagNumber' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.strTagNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteDisposalDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.dteDisposalDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteDisposalDate' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.dteDisposalDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDisposalCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.strDisposalCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDisposalCode' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.strDisposalCodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDisposalAmount() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblAssets.decDisposalAmountColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDisposalAmount' in table 'tblAssets' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblAssets.decDisposalAmountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendNumber() As String
            Get
                Return CType(Me(Me.tabletblAssets.strVendNumberColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strVendNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dtePurchaseDate() As Date
            Get
                Return CType(Me(Me.tabletblAssets.dtePurchaseDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblAssets.dtePurchaseDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strFinanceMethod() As String
            Get
                Return CType(Me(Me.tabletblAssets.strFinanceMethodColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strFinanceMethodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decIntRate() As Decimal
            Get
                Return CType(Me(Me.tabletblAssets.decIntRateColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblAssets.decIntRateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intPeriod() As Integer
            Get
                Return CType(Me(Me.tabletblAssets.intPeriodColumn),Integer)
            End Get
            Set
                Me(Me.tabletblAssets.intPeriodColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAccNumber() As String
            Get
                Return CType(Me(Me.tabletblAssets.strAccNumberColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strAccNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCapexOrder() As String
            Get
                Return CType(Me(Me.tabletblAssets.strCapexOrderColumn),String)
            End Get
            Set
                Me(Me.tabletblAssets.strCapexOrderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPurchasePrice() As Decimal
            Get
                Return CType(Me(Me.tabletblAssets.decPurchasePriceColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblAssets.decPurchasePriceColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
