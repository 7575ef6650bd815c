Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsDeliveryAdvice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblManBOMCompInvDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblManBOMCompInvRow)
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManBOMCompInvRowDeleting As tblManBOMCompInvRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblManBOMCompInvRowDeleted As tblManBOMCompInvRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblManBOMCompInvRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblManBOMCompInvRowDeleted(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row,tblManBOMCompInvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblManBOMCompInvRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblManBOMCompInvRowDeleting(Me, New tblManBOMCompInvRowChangeEvent(CType(e.Row,tblManBOMCompInvRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblManBOMCompInvRow(ByVal row As tblManBOMCompInvRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsDeliveryAdvice = New dsDeliveryAdvice
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblManBOMCompInvDataTable"
            type.Attributes.Add(attribute2)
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
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblOrderDocDARow
        Inherits Global.System.Data.DataRow
        
        Private tabletblOrderDocDA As tblOrderDocDADataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocDA = CType(Me.Table,tblOrderDocDADataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdDADocID() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strOrdDADocIDColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strOrdDADocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngInvTrackID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDA.lngInvTrackIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngInvTrackID' in table 'tblOrderDocDA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDA.lngInvTrackIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngJourID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDA.lngJourIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngJourID' in table 'tblOrderDocDA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDA.lngJourIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSystemDate() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocDA.dteSystemDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.dteSystemDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteJournalDate() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocDA.dteJournalDateColumn),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.dteJournalDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteRequired() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocDA.dteRequiredColumn),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.dteRequiredColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strUserNameColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strUserNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCustName() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strCustNameColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strCustNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSoldTo() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strSoldToColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strSoldToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strShipTo() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strShipToColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strShipToColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSubTotal() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decSubTotalColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decSubTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVAT() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decVATColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decVATColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotal() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decTotalColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decTotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitFromSO() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocDA.bitFromSOColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.bitFromSOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDA.strOrdDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdDocID' in table 'tblOrderDocDA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strOrdDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strNotesColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strNotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitPrinted() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocDA.bitPrintedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.bitPrintedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitEmailed() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocDA.bitEmailedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.bitEmailedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCleared() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocDA.bitClearedColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.bitClearedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strCurrencyColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strCurrencyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Return CType(Me(Me.tabletblOrderDocDA.bitIsForeignColumn),Boolean)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.bitIsForeignColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSubTotalF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decSubTotalFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decSubTotalFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVATF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decVATFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decVATFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decTotalFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decTotalFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decExchange() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decExchangeColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decExchangeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTerm() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strTermColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strTermColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDept() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDA.intDeptColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblOrderDocDA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDA.intDeptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField1() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField1Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField2() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField2Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField3() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField3Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField4() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField4Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField5() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField5Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField6() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField6Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField7() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField7Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField7Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField8() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField8Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField8Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField9() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField9Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField9Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField10() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField10Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField10Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField11() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField11Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField11Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField12() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strField12Column),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strField12Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteField13() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDA.dteField13Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteField13' in table 'tblOrderDocDA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDA.dteField13Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteField14() As Date
            Get
                Return CType(Me(Me.tabletblOrderDocDA.dteField14Column),Date)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.dteField14Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSubFormated() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strSubFormatedColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strSubFormatedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVATFormatted() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strVATFormattedColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strVATFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTotFormatted() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strTotFormattedColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strTotFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscPerc() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decDiscPercColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decDiscPercColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscAmt() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decDiscAmtColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decDiscAmtColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscAmtF() As Decimal
            Get
                Return CType(Me(Me.tabletblOrderDocDA.decDiscAmtFColumn),Decimal)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.decDiscAmtFColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDiscFormatted() As String
            Get
                Return CType(Me(Me.tabletblOrderDocDA.strDiscFormattedColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strDiscFormattedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdFQDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocDA.strOrdFQDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdFQDocID' in table 'tblOrderDocDA' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocDA.strOrdFQDocIDColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
