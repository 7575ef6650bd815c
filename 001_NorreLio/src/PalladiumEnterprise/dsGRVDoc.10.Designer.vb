Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsGRVDoc
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocPGDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocPGRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrOrdPGDocID = New Global.System.Data.DataColumn("strOrdPGDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdPGDocID)
            Me.columnlngInvTrackID = New Global.System.Data.DataColumn("lngInvTrackID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngInvTrackID)
            Me.columnlngJourID = New Global.System.Data.DataColumn("lngJourID", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngJourID)
            Me.columndteSystemDate = New Global.System.Data.DataColumn("dteSystemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSystemDate)
            Me.columndteJournalDate = New Global.System.Data.DataColumn("dteJournalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteJournalDate)
            Me.columndteRequired = New Global.System.Data.DataColumn("dteRequired", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteRequired)
            Me.columnstrUserName = New Global.System.Data.DataColumn("strUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUserName)
            Me.columnstrVendName = New Global.System.Data.DataColumn("strVendName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrVendName)
            Me.columnstrShipTo = New Global.System.Data.DataColumn("strShipTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrShipTo)
            Me.columnstrDelNoteNo = New Global.System.Data.DataColumn("strDelNoteNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelNoteNo)
            Me.columndecSubTotal = New Global.System.Data.DataColumn("decSubTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSubTotal)
            Me.columndecVAT = New Global.System.Data.DataColumn("decVAT", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVAT)
            Me.columndecTotal = New Global.System.Data.DataColumn("decTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotal)
            Me.columnbitFromPO = New Global.System.Data.DataColumn("bitFromPO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitFromPO)
            Me.columnstrOrdPDocID = New Global.System.Data.DataColumn("strOrdPDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdPDocID)
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnbitPrinted = New Global.System.Data.DataColumn("bitPrinted", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitPrinted)
            Me.columnbitEmailed = New Global.System.Data.DataColumn("bitEmailed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitEmailed)
            Me.columnbitCleared = New Global.System.Data.DataColumn("bitCleared", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitCleared)
            Me.columnstrCurrency = New Global.System.Data.DataColumn("strCurrency", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCurrency)
            Me.columnbitIsForeign = New Global.System.Data.DataColumn("bitIsForeign", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitIsForeign)
            Me.columndecSubTotalF = New Global.System.Data.DataColumn("decSubTotalF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSubTotalF)
            Me.columndecVATF = New Global.System.Data.DataColumn("decVATF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVATF)
            Me.columndecTotalF = New Global.System.Data.DataColumn("decTotalF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalF)
            Me.columndecExchange = New Global.System.Data.DataColumn("decExchange", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecExchange)
            Me.columnstrTerm = New Global.System.Data.DataColumn("strTerm", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTerm)
            Me.columnintDept = New Global.System.Data.DataColumn("intDept", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDept)
            Me.columnstrField1 = New Global.System.Data.DataColumn("strField1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField1)
            Me.columnstrField2 = New Global.System.Data.DataColumn("strField2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField2)
            Me.columnstrField3 = New Global.System.Data.DataColumn("strField3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField3)
            Me.columnstrField4 = New Global.System.Data.DataColumn("strField4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField4)
            Me.columnstrField5 = New Global.System.Data.DataColumn("strField5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField5)
            Me.columnstrField6 = New Global.System.Data.DataColumn("strField6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField6)
            Me.columnstrField7 = New Global.System.Data.DataColumn("strField7", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField7)
            Me.columnstrField8 = New Global.System.Data.DataColumn("strField8", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField8)
            Me.columnstrField9 = New Global.System.Data.DataColumn("strField9", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField9)
            Me.columnstrField10 = New Global.System.Data.DataColumn("strField10", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField10)
            Me.columnstrField11 = New Global.System.Data.DataColumn("strField11", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField11)
            Me.columnstrField12 = New Global.System.Data.DataColumn("strField12", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrField12)
            Me.columnstrSubFormated = New Global.System.Data.DataColumn("strSubFormated", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSubFormated)
            Me.columnstrVATFormatted = New Global.System.Data.DataColumn("strVATFormatted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrVATFormatted)
            Me.columnstrTotFormatted = New Global.System.Data.DataColumn("strTotFormatted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTotFormatted)
            Me.columnstrBoughtFrom = New Global.System.Data.DataColumn("strBoughtFrom", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBoughtFrom)
            Me.columndecDiscPerc = New Global.System.Data.DataColumn("decDiscPerc", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscPerc)
            Me.columndecDiscAmt = New Global.System.Data.DataColumn("decDiscAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscAmt)
            Me.columndecDiscAmtF = New Global.System.Data.DataColumn("decDiscAmtF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscAmtF)
            Me.columnstrDiscFormatted = New Global.System.Data.DataColumn("strDiscFormatted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDiscFormatted)
            Me.columnstrOrdFQDocID = New Global.System.Data.DataColumn("strOrdFQDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdFQDocID)
            Me.columnbitFQConvert = New Global.System.Data.DataColumn("bitFQConvert", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitFQConvert)
            Me.columnbitSOCopy = New Global.System.Data.DataColumn("bitSOCopy", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitSOCopy)
            Me.columnbitSOCopyMulti = New Global.System.Data.DataColumn("bitSOCopyMulti", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitSOCopyMulti)
            Me.columnstrStatusTypeCode = New Global.System.Data.DataColumn("strStatusTypeCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStatusTypeCode)
            Me.columnbitBookmark = New Global.System.Data.DataColumn("bitBookmark", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitBookmark)
            Me.columnstrAddInfo = New Global.System.Data.DataColumn("strAddInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddInfo)
            Me.columnstrReference = New Global.System.Data.DataColumn("strReference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrReference)
            Me.columnbitPrintAddInfo = New Global.System.Data.DataColumn("bitPrintAddInfo", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitPrintAddInfo)
            Me.columndecTotalWeight = New Global.System.Data.DataColumn("decTotalWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalWeight)
            Me.columndecTotalVolWeight = New Global.System.Data.DataColumn("decTotalVolWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalVolWeight)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrOrdPGDocID}, true))
            Me.columnstrOrdPGDocID.AllowDBNull = false
            Me.columnstrOrdPGDocID.Unique = true
            Me.columnstrOrdPGDocID.MaxLength = 50
            Me.columndteSystemDate.AllowDBNull = false
            Me.columndteJournalDate.AllowDBNull = false
            Me.columndteRequired.AllowDBNull = false
            Me.columnstrUserName.AllowDBNull = false
            Me.columnstrUserName.MaxLength = 20
            Me.columnstrVendName.AllowDBNull = false
            Me.columnstrVendName.MaxLength = 50
            Me.columnstrShipTo.AllowDBNull = false
            Me.columnstrShipTo.MaxLength = 500
            Me.columnstrDelNoteNo.AllowDBNull = false
            Me.columnstrDelNoteNo.MaxLength = 50
            Me.columndecSubTotal.AllowDBNull = false
            Me.columndecVAT.AllowDBNull = false
            Me.columndecTotal.AllowDBNull = false
            Me.columnbitFromPO.AllowDBNull = false
            Me.columnstrOrdPDocID.MaxLength = 50
            Me.columnstrNotes.AllowDBNull = false
            Me.columnstrNotes.MaxLength = 4000
            Me.columnbitPrinted.AllowDBNull = false
            Me.columnbitEmailed.AllowDBNull = false
            Me.columnbitCleared.AllowDBNull = false
            Me.columnstrCurrency.AllowDBNull = false
            Me.columnstrCurrency.MaxLength = 3
            Me.columnbitIsForeign.AllowDBNull = false
            Me.columndecSubTotalF.AllowDBNull = false
            Me.columndecVATF.AllowDBNull = false
            Me.columndecTotalF.AllowDBNull = false
            Me.columndecExchange.AllowDBNull = false
            Me.columnstrTerm.AllowDBNull = false
            Me.columnstrTerm.MaxLength = 50
            Me.columnstrField1.AllowDBNull = false
            Me.columnstrField1.MaxLength = 100
            Me.columnstrField2.AllowDBNull = false
            Me.columnstrField2.MaxLength = 100
            Me.columnstrField3.AllowDBNull = false
            Me.columnstrField3.MaxLength = 100
            Me.columnstrField4.AllowDBNull = false
            Me.columnstrField4.MaxLength = 100
            Me.columnstrField5.AllowDBNull = false
            Me.columnstrField5.MaxLength = 100
            Me.columnstrField6.AllowDBNull = false
            Me.columnstrField6.MaxLength = 100
            Me.columnstrField7.AllowDBNull = false
            Me.columnstrField7.MaxLength = 100
            Me.columnstrField8.AllowDBNull = false
            Me.columnstrField8.MaxLength = 100
            Me.columnstrField9.AllowDBNull = false
            Me.columnstrField9.MaxLength = 100
            Me.columnstrField10.AllowDBNull = false
            Me.columnstrField10.MaxLength = 100
            Me.columnstrField11.AllowDBNull = false
            Me.columnstrField11.MaxLength = 100
            Me.columnstrField12.AllowDBNull = false
            Me.columnstrField12.MaxLength = 100
            Me.columnstrSubFormated.AllowDBNull = false
            Me.columnstrSubFormated.MaxLength = 50
            Me.columnstrVATFormatted.AllowDBNull = false
            Me.columnstrVATFormatted.MaxLength = 50
            Me.columnstrTotFormatted.AllowDBNull = false
            Me.columnstrTotFormatted.MaxLength = 50
            Me.columnstrBoughtFrom.AllowDBNull = false
            Me.columnstrBoughtFrom.MaxLength = 500
            Me.columndecDiscPerc.AllowDBNull = false
            Me.columndecDiscAmt.AllowDBNull = false
            Me.columndecDiscAmtF.AllowDBNull = false
            Me.columnstrDiscFormatted.AllowDBNull = false
            Me.columnbitFQConvert.AllowDBNull = false
            Me.columnbitSOCopy.AllowDBNull = false
            Me.columnbitSOCopyMulti.AllowDBNull = false
            Me.columnbitBookmark.AllowDBNull = false
            Me.columnstrAddInfo.AllowDBNull = false
            Me.columnstrReference.AllowDBNull = false
            Me.columnbitPrintAddInfo.AllowDBNull = false
            Me.columndecTotalWeight.AllowDBNull = false
            Me.columndecTotalVolWeight.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblOrderDocPGRow() As tblOrderDocPGRow
            Return CType(Me.NewRow,tblOrderDocPGRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblOrderDocPGRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblOrderDocPGRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblOrderDocPGRowChanged(Me, New tblOrderDocPGRowChangeEvent(CType(e.Row,tblOrderDocPGRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblOrderDocPGRowChanging(Me, New tblOrderDocPGRowChangeEvent(CType(e.Row,tblOrderDocPGRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblOrderDocPGRowDeleted(Me, New tblOrderDocPGRowChangeEvent(CType(e.Row,tblOrderDocPGRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblOrderDocPGRowDeleting(Me, New tblOrderDocPGRowChangeEvent(CType(e.Row,tblOrderDocPGRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblOrderDocPGRow(ByVal row As tblOrderDocPGRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsGRVDoc = New dsGRVDoc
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
            attribute2.FixedValue = "tblOrderDocPGDataTable"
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
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblOrderDocPGDTDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocPGDTRow)
        
        Private columnstrOrdPGDocID As Global.System.Data.DataColumn
        
        Private columnintLineNo As Global.System.Data.DataColumn
        
        Private columnstrPartNumber As Global.System.Data.DataColumn
        
        Private columnstrLocation As Global.System.Data.DataColumn
        
        Private columnstrPartDesc As Global.System.Data.DataColumn
        
        Private columndecBuyQty As Global.System.Data.DataColumn
        
        Private columndecBuyQtyRemain As Global.System.Data.DataColumn
        
        Private columnstrBuyUnit As Global.System.Data.DataColumn
        
        Private columndecStockQty As Global.System.Data.DataColumn
        
        Private columndecStockQtyRemain As Global.System.Data.DataColumn
        
        Private columnstrStockUnit As Global.System.Data.DataColumn
        
        Private columnintType As Global.System.Data.DataColumn
        
        Private columndecPriceEaExc As Global.System.Data.DataColumn
        
        Private columndecLineTotExc As Global.System.Data.DataColumn
        
        Private columndecLineTaxAmt As Global.System.Data.DataColumn
        
        Private columnstrTaxCode As Global.System.Data.DataColumn
        
        Private columndecEaIncTax As Global.System.Data.DataColumn
        
        Private columndecTotIncTax As Global.System.Data.DataColumn
        
        Private columnimgTaxObj As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columnbitIsForeign As Global.System.Data.DataColumn
        
        Private columndecPriceEaExcF As Global.System.Data.DataColumn
        
        Private columndecLineTotExcF As Global.System.Data.DataColumn
        
        Private columndecLineTaxAmtF As Global.System.Data.DataColumn
        
        Private columndecEaIncTaxF As Global.System.Data.DataColumn
        
        Private columndecTotIncTaxF As Global.System.Data.DataColumn
        
        Private columnstrInvField1 As Global.System.Data.DataColumn
        
        Private columnstrInvField2 As Global.System.Data.DataColumn
        
        Private columnstrInvField3 As Global.System.Data.DataColumn
        
        Private columnstrInvField4 As Global.System.Data.DataColumn
        
        Private columnstrInvField5 As Global.System.Data.DataColumn
        
        Private columnstrInvField6 As Global.System.Data.DataColumn
        
        Private columnstrLineField1 As Global.System.Data.DataColumn
        
        Private columnstrLineField2 As Global.System.Data.DataColumn
        
        Private columnstrLineField3 As Global.System.Data.DataColumn
        
        Private columnstrLineField4 As Global.System.Data.DataColumn
        
        Private columnstrLineField5 As Global.System.Data.DataColumn
        
        Private columnstrLineField6 As Global.System.Data.DataColumn
        
        Private columnstrLineField7 As Global.System.Data.DataColumn
        
        Private columnstrLineField8 As Global.System.Data.DataColumn
        
        Private columnstrLineField9 As Global.System.Data.DataColumn
        
        Private columnstrLineField10 As Global.System.Data.DataColumn
        
        Private columnstrLineField11 As Global.System.Data.DataColumn
        
        Private columnstrLineField12 As Global.System.Data.DataColumn
        
        Private columndecLineDiscPerc As Global.System.Data.DataColumn
        
        Private columndecLineDiscAmt As Global.System.Data.DataColumn
        
        Private columndecLineDiscAmtF As Global.System.Data.DataColumn
        
        Private columnbitDiscountTax As Global.System.Data.DataColumn
        
        Private columnstrOrdSODocID As Global.System.Data.DataColumn
        
        Private columnstrBarCode As Global.System.Data.DataColumn
        
        Private columnstrBarCode2 As Global.System.Data.DataColumn
        
        Private columndecItemWeight As Global.System.Data.DataColumn
        
        Private columndecVolumetricWeight As Global.System.Data.DataColumn
        
        Private columnstrItemCode As Global.System.Data.DataColumn
        
        Private columnstrItemDesc As Global.System.Data.DataColumn
        
        Private columnstrPartExtendedDesc As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblOrderDocPGDT"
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
        Public ReadOnly Property strOrdPGDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrOrdPGDocID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintLineNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPartNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPartDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartDesc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBuyQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBuyQty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBuyQtyRemainColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBuyQtyRemain
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBuyUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBuyUnit
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decStockQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecStockQty
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decStockQtyRemainColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecStockQtyRemain
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocPGDTRowChanging As tblOrderDocPGDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocPGDTRowChanged As tblOrderDocPGDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocPGDTRowDeleting As tblOrderDocPGDTRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocPGDTRowDeleted As tblOrderDocPGDTRowChangeEventHandler
        
    End Class
    
End Class
End Namespace
