Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsPOSClosing
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblPOSDrsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblPOSDrsRow)
        
        Private columnstrDrawerName As Global.System.Data.DataColumn
        
        Private columnuidSessionID As Global.System.Data.DataColumn
        
        Private columnintStatus As Global.System.Data.DataColumn
        
        Private columnstrAssignedUser As Global.System.Data.DataColumn
        
        Private columndteSessionDate As Global.System.Data.DataColumn
        
        Private columnstrCreateUser As Global.System.Data.DataColumn
        
        Private columndteCreated As Global.System.Data.DataColumn
        
        Private columndteCashedOut As Global.System.Data.DataColumn
        
        Private columnstrClosedUser As Global.System.Data.DataColumn
        
        Private columndteClosed As Global.System.Data.DataColumn
        
        Private columnstrTerminal As Global.System.Data.DataColumn
        
        Private columndecOpenVal As Global.System.Data.DataColumn
        
        Private columndecCashBal As Global.System.Data.DataColumn
        
        Private columndecCkBal As Global.System.Data.DataColumn
        
        Private columndecCCBal As Global.System.Data.DataColumn
        
        Private columndecGiftCouBal As Global.System.Data.DataColumn
        
        Private columndecAccountBal As Global.System.Data.DataColumn
        
        Private columndecTotalDrops As Global.System.Data.DataColumn
        
        Private columndecTotalSales As Global.System.Data.DataColumn
        
        Private columndecCurrentVal As Global.System.Data.DataColumn
        
        Private columndecCloseVal As Global.System.Data.DataColumn
        
        Private columndecOvSht As Global.System.Data.DataColumn
        
        Private columndecActCloseVal As Global.System.Data.DataColumn
        
        Private columnstrOvShtReason As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property decTotalSalesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalSales
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property decCurrentValColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCurrentVal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property decCloseValColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCloseVal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property decOvShtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOvSht
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property decActCloseValColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecActCloseVal
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public ReadOnly Property strOvShtReasonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrOvShtReason
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblPOSDrsRow
            Get
                Return CType(Me.Rows(index),tblPOSDrsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblPOSDrsRowChanging As tblPOSDrsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblPOSDrsRowChanged As tblPOSDrsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblPOSDrsRowDeleting As tblPOSDrsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Event tblPOSDrsRowDeleted As tblPOSDrsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Sub AddtblPOSDrsRow(ByVal row As tblPOSDrsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overloads Function AddtblPOSDrsRow(ByVal strDrawerName As String, ByVal uidSessionID As System.Guid, ByVal intStatus As Integer, ByVal strAssignedUser As String, ByVal dteSessionDate As Date, ByVal strCreateUser As String, ByVal dteCreated As Date, ByVal dteCashedOut As Date, ByVal strClosedUser As String, ByVal dteClosed As Date, ByVal strTerminal As String, ByVal decOpenVal As Decimal, ByVal decCashBal As Decimal, ByVal decCkBal As Decimal, ByVal decCCBal As Decimal, ByVal decGiftCouBal As Decimal, ByVal decAccountBal As Decimal, ByVal decTotalDrops As Decimal, ByVal decTotalSales As Decimal, ByVal decCurrentVal As Decimal, ByVal decCloseVal As Decimal, ByVal decOvSht As Decimal, ByVal decActCloseVal As Decimal, ByVal strOvShtReason As String) As tblPOSDrsRow
            Dim rowtblPOSDrsRow As tblPOSDrsRow = CType(Me.NewRow,tblPOSDrsRow)
            Dim columnValuesArray() As Object = New Object() {strDrawerName, uidSessionID, intStatus, strAssignedUser, dteSessionDate, strCreateUser, dteCreated, dteCashedOut, strClosedUser, dteClosed, strTerminal, decOpenVal, decCashBal, decCkBal, decCCBal, decGiftCouBal, decAccountBal, decTotalDrops, decTotalSales, decCurrentVal, decCloseVal, decOvSht, decActCloseVal, strOvShtReason}
            rowtblPOSDrsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblPOSDrsRow)
            Return rowtblPOSDrsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function FindByuidSessionID(ByVal uidSessionID As System.Guid) As tblPOSDrsRow
            Return CType(Me.Rows.Find(New Object() {uidSessionID}),tblPOSDrsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblPOSDrsDataTable = CType(MyBase.Clone,tblPOSDrsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblPOSDrsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrDrawerName = MyBase.Columns("strDrawerName")
            Me.columnuidSessionID = MyBase.Columns("uidSessionID")
            Me.columnintStatus = MyBase.Columns("intStatus")
            Me.columnstrAssignedUser = MyBase.Columns("strAssignedUser")
            Me.columndteSessionDate = MyBase.Columns("dteSessionDate")
            Me.columnstrCreateUser = MyBase.Columns("strCreateUser")
            Me.columndteCreated = MyBase.Columns("dteCreated")
            Me.columndteCashedOut = MyBase.Columns("dteCashedOut")
            Me.columnstrClosedUser = MyBase.Columns("strClosedUser")
            Me.columndteClosed = MyBase.Columns("dteClosed")
            Me.columnstrTerminal = MyBase.Columns("strTerminal")
            Me.columndecOpenVal = MyBase.Columns("decOpenVal")
            Me.columndecCashBal = MyBase.Columns("decCashBal")
            Me.columndecCkBal = MyBase.Columns("decCkBal")
            Me.columndecCCBal = MyBase.Columns("decCCBal")
            Me.columndecGiftCouBal = MyBase.Columns("decGiftCouBal")
            Me.columndecAccountBal = MyBase.Columns("decAccountBal")
            Me.columndecTotalDrops = MyBase.Columns("decTotalDrops")
            Me.columndecTotalSales = MyBase.Columns("decTotalSales")
            Me.columndecCurrentVal = MyBase.Columns("decCurrentVal")
            Me.columndecCloseVal = MyBase.Columns("decCloseVal")
            Me.columndecOvSht = MyBase.Columns("decOvSht")
            Me.columndecActCloseVal = MyBase.Columns("decActCloseVal")
            Me.columnstrOvShtReason = MyBase.Columns("strOvShtReason")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrDrawerName = New Global.System.Data.DataColumn("strDrawerName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDrawerName)
            Me.columnuidSessionID = New Global.System.Data.DataColumn("uidSessionID", GetType(Global.System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnuidSessionID)
            Me.columnintStatus = New Global.System.Data.DataColumn("intStatus", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintStatus)
            Me.columnstrAssignedUser = New Global.System.Data.DataColumn("strAssignedUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAssignedUser)
            Me.columndteSessionDate = New Global.System.Data.DataColumn("dteSessionDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSessionDate)
            Me.columnstrCreateUser = New Global.System.Data.DataColumn("strCreateUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCreateUser)
            Me.columndteCreated = New Global.System.Data.DataColumn("dteCreated", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteCreated)
            Me.columndteCashedOut = New Global.System.Data.DataColumn("dteCashedOut", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteCashedOut)
            Me.columnstrClosedUser = New Global.System.Data.DataColumn("strClosedUser", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrClosedUser)
            Me.columndteClosed = New Global.System.Data.DataColumn("dteClosed", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteClosed)
            Me.columnstrTerminal = New Global.System.Data.DataColumn("strTerminal", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTerminal)
            Me.columndecOpenVal = New Global.System.Data.DataColumn("decOpenVal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOpenVal)
            Me.columndecCashBal = New Global.System.Data.DataColumn("decCashBal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCashBal)
            Me.columndecCkBal = New Global.System.Data.DataColumn("decCkBal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCkBal)
            Me.columndecCCBal = New Global.System.Data.DataColumn("decCCBal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCCBal)
            Me.columndecGiftCouBal = New Global.System.Data.DataColumn("decGiftCouBal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecGiftCouBal)
            Me.columndecAccountBal = New Global.System.Data.DataColumn("decAccountBal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecAccountBal)
            Me.columndecTotalDrops = New Global.System.Data.DataColumn("decTotalDrops", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalDrops)
            Me.columndecTotalSales = New Global.System.Data.DataColumn("decTotalSales", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalSales)
            Me.columndecCurrentVal = New Global.System.Data.DataColumn("decCurrentVal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCurrentVal)
            Me.columndecCloseVal = New Global.System.Data.DataColumn("decCloseVal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCloseVal)
            Me.columndecOvSht = New Global.System.Data.DataColumn("decOvSht", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOvSht)
            Me.columndecActCloseVal = New Global.System.Data.DataColumn("decActCloseVal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecActCloseVal)
            Me.columnstrOvShtReason = New Global.System.Data.DataColumn("strOvShtReason", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOvShtReason)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnuidSessionID}, true))
            Me.columnstrDrawerName.AllowDBNull = false
            Me.columnstrDrawerName.MaxLength = 35
            Me.columnuidSessionID.AllowDBNull = false
            Me.columnuidSessionID.Unique = true
            Me.columnintStatus.AllowDBNull = false
            Me.columnstrAssignedUser.AllowDBNull = false
            Me.columnstrAssignedUser.MaxLength = 20
            Me.columndteSessionDate.AllowDBNull = false
            Me.columnstrCreateUser.AllowDBNull = false
            Me.columnstrCreateUser.MaxLength = 20
            Me.columndteCreated.AllowDBNull = false
            Me.columnstrClosedUser.MaxLength = 20
            Me.columnstrTerminal.AllowDBNull = false
            Me.columnstrTerminal.MaxLength = 200
            Me.columndecOpenVal.AllowDBNull = false
            Me.columndecCashBal.AllowDBNull = false
            Me.columndecCkBal.AllowDBNull = false
            Me.columndecCCBal.AllowDBNull = false
            Me.columndecGiftCouBal.AllowDBNull = false
            Me.columndecAccountBal.AllowDBNull = false
            Me.columndecTotalDrops.AllowDBNull = false
            Me.columndecTotalSales.AllowDBNull = false
            Me.columndecCurrentVal.AllowDBNull = false
            Me.columndecCloseVal.AllowDBNull = false
            Me.columndecOvSht.AllowDBNull = false
            Me.columndecActCloseVal.AllowDBNull = false
            Me.columnstrOvShtReason.AllowDBNull = false
            Me.columnstrOvShtReason.MaxLength = 300
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Function NewtblPOSDrsRow() As tblPOSDrsRow
            Return CType(Me.NewRow,tblPOSDrsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblPOSDrsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblPOSDrsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblPOSDrsRowChangedEvent) Is Nothing) Then
                RaiseEvent tblPOSDrsRowChanged(Me, New tblPOSDrsRowChangeEvent(CType(e.Row,tblPOSDrsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblPOSDrsRowChangingEvent) Is Nothing) Then
                RaiseEvent tblPOSDrsRowChanging(Me, New tblPOSDrsRowChangeEvent(CType(e.Row,tblPOSDrsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblPOSDrsRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblPOSDrsRowDeleted(Me, New tblPOSDrsRowChangeEvent(CType(e.Row,tblPOSDrsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblPOSDrsRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblPOSDrsRowDeleting(Me, New tblPOSDrsRowChangeEvent(CType(e.Row,tblPOSDrsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub RemovetblPOSDrsRow(ByVal row As tblPOSDrsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsPOSClosing = New dsPOSClosing()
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
            attribute2.FixedValue = "tblPOSDrsDataTable"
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
    Partial Public Class tblPOSDrsCLDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblPOSDrsCLRow)
        
        Private columnuidSessionID As Global.System.Data.DataColumn
        
        Private columndecCash As Global.System.Data.DataColumn
        
        Private columndecCashAct As Global.System.Data.DataColumn
        
        Private columndecCashVar As Global.System.Data.DataColumn
        
        Private columndecDrops As Global.System.Data.DataColumn
        
        Private columndecDropsAct As Global.System.Data.DataColumn
        
        Private columndecDropsVar As Global.System.Data.DataColumn
        
        Private columndecCK As Global.System.Data.DataColumn
        
        Private columndecCKAct As Global.System.Data.DataColumn
        
        Private columndecCKVar As Global.System.Data.DataColumn
        
        Private columndecCC As Global.System.Data.DataColumn
        
        Private columndecCCAct As Global.System.Data.DataColumn
        
        Private columndecCCVar As Global.System.Data.DataColumn
        
        Private columndecGiftCoup As Global.System.Data.DataColumn
        
        Private columndecGiftCoupAct As Global.System.Data.DataColumn
        
        Private columndecGiftCoupVar As Global.System.Data.DataColumn
        
        Private columndecAccount As Global.System.Data.DataColumn
        
        Private columndecAccountAct As Global.System.Data.DataColumn
        
        Private columndecAccountVar As Global.System.Data.DataColumn
        
        Private columndecTotal As Global.System.Data.DataColumn
        
        Private columndecTotalAct As Global.System.Data.DataColumn
        
        Private columndecTotalVar As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "15.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblPOSDrsCL"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
    End Class
    
End Class
End Namespace
