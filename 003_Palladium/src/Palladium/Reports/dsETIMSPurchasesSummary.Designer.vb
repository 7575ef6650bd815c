Namespace Palladium.Reports
Partial Public Class dsETIMSPurchasesSummary
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblETIMSPurchasesDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblETIMSPurchasesRow)
        
        Private columnspplrTin As Global.System.Data.DataColumn
        
        Private columnspplrNm As Global.System.Data.DataColumn
        
        Private columnspplrBhfId As Global.System.Data.DataColumn
        
        Private columnspplrInvcNo As Global.System.Data.DataColumn
        
        Private columnrcptTyCd As Global.System.Data.DataColumn
        
        Private columnpmtTyCd As Global.System.Data.DataColumn
        
        Private columncfmDt As Global.System.Data.DataColumn
        
        Private columnsalesDt As Global.System.Data.DataColumn
        
        Private columnstockRlsDt As Global.System.Data.DataColumn
        
        Private columntotItemCnt As Global.System.Data.DataColumn
        
        Private columntaxblAmtA As Global.System.Data.DataColumn
        
        Private columntaxblAmtB As Global.System.Data.DataColumn
        
        Private columntaxblAmtC As Global.System.Data.DataColumn
        
        Private columntaxblAmtD As Global.System.Data.DataColumn
        
        Private columntaxblAmtE As Global.System.Data.DataColumn
        
        Private columntaxRtA As Global.System.Data.DataColumn
        
        Private columntaxRtB As Global.System.Data.DataColumn
        
        Private columntaxRtC As Global.System.Data.DataColumn
        
        Private columntaxRtD As Global.System.Data.DataColumn
        
        Private columntaxRtE As Global.System.Data.DataColumn
        
        Private columntaxAmtA As Global.System.Data.DataColumn
        
        Private columntaxAmtB As Global.System.Data.DataColumn
        
        Private columntaxAmtC As Global.System.Data.DataColumn
        
        Private columntaxAmtD As Global.System.Data.DataColumn
        
        Private columntaxAmtE As Global.System.Data.DataColumn
        
        Private columntotTaxblAmt As Global.System.Data.DataColumn
        
        Private columntotTaxAmt As Global.System.Data.DataColumn
        
        Private columntotAmt As Global.System.Data.DataColumn
        
        Private columnremark As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblETIMSPurchasesRowChanged As tblETIMSPurchasesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblETIMSPurchasesRowDeleting As tblETIMSPurchasesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblETIMSPurchasesRowDeleted As tblETIMSPurchasesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddtblETIMSPurchasesRow(ByVal row As tblETIMSPurchasesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function AddtblETIMSPurchasesRow( _
                    ByVal spplrTin As String,  _
                    ByVal spplrNm As String,  _
                    ByVal spplrBhfId As String,  _
                    ByVal spplrInvcNo As Long,  _
                    ByVal rcptTyCd As String,  _
                    ByVal pmtTyCd As String,  _
                    ByVal cfmDt As String,  _
                    ByVal salesDt As String,  _
                    ByVal stockRlsDt As String,  _
                    ByVal totItemCnt As Integer,  _
                    ByVal taxblAmtA As Decimal,  _
                    ByVal taxblAmtB As Decimal,  _
                    ByVal taxblAmtC As Decimal,  _
                    ByVal taxblAmtD As Decimal,  _
                    ByVal taxblAmtE As Decimal,  _
                    ByVal taxRtA As Decimal,  _
                    ByVal taxRtB As Decimal,  _
                    ByVal taxRtC As Decimal,  _
                    ByVal taxRtD As Decimal,  _
                    ByVal taxRtE As Decimal,  _
                    ByVal taxAmtA As Decimal,  _
                    ByVal taxAmtB As Decimal,  _
                    ByVal taxAmtC As Decimal,  _
                    ByVal taxAmtD As Decimal,  _
                    ByVal taxAmtE As Decimal,  _
                    ByVal totTaxblAmt As Decimal,  _
                    ByVal totTaxAmt As Decimal,  _
                    ByVal totAmt As Decimal,  _
                    ByVal remark As String) As tblETIMSPurchasesRow
            Dim rowtblETIMSPurchasesRow As tblETIMSPurchasesRow = CType(Me.NewRow,tblETIMSPurchasesRow)
            Dim columnValuesArray() As Object = New Object() {spplrTin, spplrNm, spplrBhfId, spplrInvcNo, rcptTyCd, pmtTyCd, cfmDt, salesDt, stockRlsDt, totItemCnt, taxblAmtA, taxblAmtB, taxblAmtC, taxblAmtD, taxblAmtE, taxRtA, taxRtB, taxRtC, taxRtD, taxRtE, taxAmtA, taxAmtB, taxAmtC, taxAmtD, taxAmtE, totTaxblAmt, totTaxAmt, totAmt, remark}
            rowtblETIMSPurchasesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblETIMSPurchasesRow)
            Return rowtblETIMSPurchasesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblETIMSPurchasesDataTable = CType(MyBase.Clone,tblETIMSPurchasesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblETIMSPurchasesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnspplrTin = MyBase.Columns("spplrTin")
            Me.columnspplrNm = MyBase.Columns("spplrNm")
            Me.columnspplrBhfId = MyBase.Columns("spplrBhfId")
            Me.columnspplrInvcNo = MyBase.Columns("spplrInvcNo")
            Me.columnrcptTyCd = MyBase.Columns("rcptTyCd")
            Me.columnpmtTyCd = MyBase.Columns("pmtTyCd")
            Me.columncfmDt = MyBase.Columns("cfmDt")
            Me.columnsalesDt = MyBase.Columns("salesDt")
            Me.columnstockRlsDt = MyBase.Columns("stockRlsDt")
            Me.columntotItemCnt = MyBase.Columns("totItemCnt")
            Me.columntaxblAmtA = MyBase.Columns("taxblAmtA")
            Me.columntaxblAmtB = MyBase.Columns("taxblAmtB")
            Me.columntaxblAmtC = MyBase.Columns("taxblAmtC")
            Me.columntaxblAmtD = MyBase.Columns("taxblAmtD")
            Me.columntaxblAmtE = MyBase.Columns("taxblAmtE")
            Me.columntaxRtA = MyBase.Columns("taxRtA")
            Me.columntaxRtB = MyBase.Columns("taxRtB")
            Me.columntaxRtC = MyBase.Columns("taxRtC")
            Me.columntaxRtD = MyBase.Columns("taxRtD")
            Me.columntaxRtE = MyBase.Columns("taxRtE")
            Me.columntaxAmtA = MyBase.Columns("taxAmtA")
            Me.columntaxAmtB = MyBase.Columns("taxAmtB")
            Me.columntaxAmtC = MyBase.Columns("taxAmtC")
            Me.columntaxAmtD = MyBase.Columns("taxAmtD")
            Me.columntaxAmtE = MyBase.Columns("taxAmtE")
            Me.columntotTaxblAmt = MyBase.Columns("totTaxblAmt")
            Me.columntotTaxAmt = MyBase.Columns("totTaxAmt")
            Me.columntotAmt = MyBase.Columns("totAmt")
            Me.columnremark = MyBase.Columns("remark")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnspplrTin = New Global.System.Data.DataColumn("spplrTin", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrTin)
            Me.columnspplrNm = New Global.System.Data.DataColumn("spplrNm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrNm)
            Me.columnspplrBhfId = New Global.System.Data.DataColumn("spplrBhfId", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrBhfId)
            Me.columnspplrInvcNo = New Global.System.Data.DataColumn("spplrInvcNo", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnspplrInvcNo)
            Me.columnrcptTyCd = New Global.System.Data.DataColumn("rcptTyCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrcptTyCd)
            Me.columnpmtTyCd = New Global.System.Data.DataColumn("pmtTyCd", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpmtTyCd)
            Me.columncfmDt = New Global.System.Data.DataColumn("cfmDt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncfmDt)
            Me.columnsalesDt = New Global.System.Data.DataColumn("salesDt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsalesDt)
            Me.columnstockRlsDt = New Global.System.Data.DataColumn("stockRlsDt", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstockRlsDt)
            Me.columntotItemCnt = New Global.System.Data.DataColumn("totItemCnt", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotItemCnt)
            Me.columntaxblAmtA = New Global.System.Data.DataColumn("taxblAmtA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxblAmtA)
            Me.columntaxblAmtB = New Global.System.Data.DataColumn("taxblAmtB", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxblAmtB)
            Me.columntaxblAmtC = New Global.System.Data.DataColumn("taxblAmtC", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxblAmtC)
            Me.columntaxblAmtD = New Global.System.Data.DataColumn("taxblAmtD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxblAmtD)
            Me.columntaxblAmtE = New Global.System.Data.DataColumn("taxblAmtE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxblAmtE)
            Me.columntaxRtA = New Global.System.Data.DataColumn("taxRtA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxRtA)
            Me.columntaxRtB = New Global.System.Data.DataColumn("taxRtB", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxRtB)
            Me.columntaxRtC = New Global.System.Data.DataColumn("taxRtC", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxRtC)
            Me.columntaxRtD = New Global.System.Data.DataColumn("taxRtD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxRtD)
            Me.columntaxRtE = New Global.System.Data.DataColumn("taxRtE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxRtE)
            Me.columntaxAmtA = New Global.System.Data.DataColumn("taxAmtA", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxAmtA)
            Me.columntaxAmtB = New Global.System.Data.DataColumn("taxAmtB", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxAmtB)
            Me.columntaxAmtC = New Global.System.Data.DataColumn("taxAmtC", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxAmtC)
            Me.columntaxAmtD = New Global.System.Data.DataColumn("taxAmtD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxAmtD)
            Me.columntaxAmtE = New Global.System.Data.DataColumn("taxAmtE", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntaxAmtE)
            Me.columntotTaxblAmt = New Global.System.Data.DataColumn("totTaxblAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotTaxblAmt)
            Me.columntotTaxAmt = New Global.System.Data.DataColumn("totTaxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotTaxAmt)
            Me.columntotAmt = New Global.System.Data.DataColumn("totAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntotAmt)
            Me.columnremark = New Global.System.Data.DataColumn("remark", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnremark)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewtblETIMSPurchasesRow() As tblETIMSPurchasesRow
            Return CType(Me.NewRow,tblETIMSPurchasesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblETIMSPurchasesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblETIMSPurchasesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblETIMSPurchasesRowChanged(Me, New tblETIMSPurchasesRowChangeEvent(CType(e.Row,tblETIMSPurchasesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblETIMSPurchasesRowChanging(Me, New tblETIMSPurchasesRowChangeEvent(CType(e.Row,tblETIMSPurchasesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblETIMSPurchasesRowDeleted(Me, New tblETIMSPurchasesRowChangeEvent(CType(e.Row,tblETIMSPurchasesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblETIMSPurchasesRowDeleting(Me, New tblETIMSPurchasesRowChangeEvent(CType(e.Row,tblETIMSPurchasesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemovetblETIMSPurchasesRow(ByVal row As tblETIMSPurchasesRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsETIMSPurchasesSummary = New dsETIMSPurchasesSummary()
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
            attribute2.FixedValue = "tblETIMSPurchasesDataTable"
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
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblETIMSPurchasesItemDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblETIMSPurchasesItemRow)
        
        Private columnitemSeq As Global.System.Data.DataColumn
        
        Private columnitemCd As Global.System.Data.DataColumn
        
        Private columnitemClsCd As Global.System.Data.DataColumn
        
        Private columnitemNm As Global.System.Data.DataColumn
        
        Private columnbcd As Global.System.Data.DataColumn
        
        Private columnpkgUnitCd As Global.System.Data.DataColumn
        
        Private columnpkg As Global.System.Data.DataColumn
        
        Private columnqtyUnitCd As Global.System.Data.DataColumn
        
        Private columnqty As Global.System.Data.DataColumn
        
        Private columnprc As Global.System.Data.DataColumn
        
        Private columnsplyAmt As Global.System.Data.DataColumn
        
        Private columndcRt As Global.System.Data.DataColumn
        
        Private columndcAmt As Global.System.Data.DataColumn
        
        Private columnvatCatCd As Global.System.Data.DataColumn
        
        Private columntaxTyCd As Global.System.Data.DataColumn
        
        Private columnspplrBhfId As Global.System.Data.DataColumn
        
        Private columnrcptTyCd As Global.System.Data.DataColumn
        
        Private columnpmtTyCd As Global.System.Data.DataColumn
        
        Private columncfmDt As Global.System.Data.DataColumn
        
        Private columnsalesDt As Global.System.Data.DataColumn
        
        Private columnstockRlsDt As Global.System.Data.DataColumn
        
        Private columntotItemCnt As Global.System.Data.DataColumn
        
        Private columntotTaxblAmt As Global.System.Data.DataColumn
        
        Private columntotTaxAmt As Global.System.Data.DataColumn
        
        Private columnremark As Global.System.Data.DataColumn
        
        Private columntaxblAmt As Global.System.Data.DataColumn
        
        Private columntaxAmt As Global.System.Data.DataColumn
        
        Private columntotAmt As Global.System.Data.DataColumn
        
        Private columnspplrInvcNo As Global.System.Data.DataColumn
        
        Private columnspplrTin As Global.System.Data.DataColumn
        
        Private columnspplrNm As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblETIMSPurchasesItem"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property itemSeqColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitemSeq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property itemCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitemCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property itemClsCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitemClsCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property itemNmColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnitemNm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property bcdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbcd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property pkgUnitCdColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpkgUnitCd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property pkgColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpkg
            End Get
        End Property
        
    End Class
    
End Class
End Namespace
