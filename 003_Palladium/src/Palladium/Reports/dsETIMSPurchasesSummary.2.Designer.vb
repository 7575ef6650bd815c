Option Strict Off
Option Explicit On

Namespace Palladium.Reports
Partial Public Class dsETIMSPurchasesSummary
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblETIMSPurchasesItemDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblETIMSPurchasesItemRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblETIMSPurchasesItemRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblETIMSPurchasesItemRowDeleting(Me, New tblETIMSPurchasesItemRowChangeEvent(CType(e.Row,tblETIMSPurchasesItemRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemovetblETIMSPurchasesItemRow(ByVal row As tblETIMSPurchasesItemRow)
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
            attribute2.FixedValue = "tblETIMSPurchasesItemDataTable"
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
    Partial Public Class tblETIMSPurchasesRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblETIMSPurchases As tblETIMSPurchasesDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblETIMSPurchases = CType(Me.Table,tblETIMSPurchasesDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property spplrTin() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.spplrTinColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spplrTin' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.spplrTinColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property spplrNm() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.spplrNmColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spplrNm' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.spplrNmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property spplrBhfId() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.spplrBhfIdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spplrBhfId' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.spplrBhfIdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property spplrInvcNo() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.spplrInvcNoColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'spplrInvcNo' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.spplrInvcNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property rcptTyCd() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.rcptTyCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'rcptTyCd' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.rcptTyCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property pmtTyCd() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.pmtTyCdColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'pmtTyCd' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.pmtTyCdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property cfmDt() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.cfmDtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cfmDt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.cfmDtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property salesDt() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.salesDtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'salesDt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.salesDtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property stockRlsDt() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.stockRlsDtColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'stockRlsDt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.stockRlsDtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property totItemCnt() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.totItemCntColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'totItemCnt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.totItemCntColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxblAmtA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxblAmtAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxblAmtA' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxblAmtAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxblAmtB() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxblAmtBColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxblAmtB' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxblAmtBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxblAmtC() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxblAmtCColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxblAmtC' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxblAmtCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxblAmtD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxblAmtDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxblAmtD' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxblAmtDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxblAmtE() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxblAmtEColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxblAmtE' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxblAmtEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxRtA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxRtAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxRtA' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxRtAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxRtB() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxRtBColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxRtB' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxRtBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxRtC() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxRtCColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxRtC' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxRtCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxRtD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxRtDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxRtD' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxRtDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxRtE() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxRtEColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxRtE' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxRtEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxAmtA() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxAmtAColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxAmtA' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxAmtAColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxAmtB() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxAmtBColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxAmtB' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxAmtBColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxAmtC() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxAmtCColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxAmtC' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxAmtCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxAmtD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxAmtDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxAmtD' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxAmtDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property taxAmtE() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.taxAmtEColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'taxAmtE' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.taxAmtEColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property totTaxblAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.totTaxblAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'totTaxblAmt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.totTaxblAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property totTaxAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.totTaxAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'totTaxAmt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.totTaxAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property totAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.totAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'totAmt' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.totAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Property remark() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblETIMSPurchases.remarkColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'remark' in table 'tblETIMSPurchases' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblETIMSPurchases.remarkColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsspplrTinNull() As Boolean
            Return Me.IsNull(Me.tabletblETIMSPurchases.spplrTinColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub SetspplrTinNull()
            Me(Me.tabletblETIMSPurchases.spplrTinColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function IsspplrNmNull() As Boolean
            Return Me.IsNull(Me.tabletblETIMSPurchases.spplrNmColumn)
        End Function
        
    End Class
    
End Class
End Namespace
