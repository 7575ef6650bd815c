Namespace Palladium.Reports
Partial Public Class dsManifest
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblContainersDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblContainersRow)
        
        Private columnstrCntDocID As Global.System.Data.DataColumn
        
        Private columndteSystemDate As Global.System.Data.DataColumn
        
        Private columndteJournalDate As Global.System.Data.DataColumn
        
        Private columndteRequired As Global.System.Data.DataColumn
        
        Private columnstrUserName As Global.System.Data.DataColumn
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
        Private columnstrSoldTo As Global.System.Data.DataColumn
        
        Private columnstrShipTo As Global.System.Data.DataColumn
        
        Private columnstrReference As Global.System.Data.DataColumn
        
        Private columnstrType As Global.System.Data.DataColumn
        
        Private columnbitHistoryTrans As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnstrTrackingNo As Global.System.Data.DataColumn
        
        Private columnstrWayBillNo As Global.System.Data.DataColumn
        
        Private columnbitPrinted As Global.System.Data.DataColumn
        
        Private columnbitEmailed As Global.System.Data.DataColumn
        
        Private columndecTotalValue As Global.System.Data.DataColumn
        
        Private columndecVolW As Global.System.Data.DataColumn
        
        Private columndecVolH As Global.System.Data.DataColumn
        
        Private columndecVolD As Global.System.Data.DataColumn
        
        Private columndecCuVol As Global.System.Data.DataColumn
        
        Private columndecWeight As Global.System.Data.DataColumn
        
        Private columnbitCustMultiple As Global.System.Data.DataColumn
        
        Private columnstrDelRouteCode As Global.System.Data.DataColumn
        
        Private columnstrDelVehicleCode As Global.System.Data.DataColumn
        
        Private columnstrDelDriverCode As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSoldToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSoldTo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strShipToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrShipTo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strReferenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrReference
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitHistoryTransColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitHistoryTrans
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTrackingNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTrackingNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strWayBillNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWayBillNo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitPrintedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitPrinted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitEmailedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitEmailed
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotalValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalValue
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVolWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVolW
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVolHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVolH
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVolDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVolD
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decCuVolColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCuVol
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitCustMultipleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCustMultiple
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDelRouteCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelRouteCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDelVehicleCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelVehicleCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDelDriverCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelDriverCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblContainersRow
            Get
                Return CType(Me.Rows(index),tblContainersRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblContainersRowChanging As tblContainersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblContainersRowChanged As tblContainersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblContainersRowDeleting As tblContainersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblContainersRowDeleted As tblContainersRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblContainersRow(ByVal row As tblContainersRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblContainersRow(ByVal strCntDocID As String, ByVal dteSystemDate As Date, ByVal dteJournalDate As Date, ByVal dteRequired As Date, ByVal strUserName As String, ByVal parenttblCustomersRowByFK_tblContainers_tblCustomers As tblCustomersRow, ByVal strSoldTo As String, ByVal strShipTo As String, ByVal strReference As String, ByVal strType As String, ByVal bitHistoryTrans As Boolean, ByVal strNotes As String, ByVal strTrackingNo As String, ByVal strWayBillNo As String, ByVal bitPrinted As Boolean, ByVal bitEmailed As Boolean, ByVal decTotalValue As Decimal, ByVal decVolW As Decimal, ByVal decVolH As Decimal, ByVal decVolD As Decimal, ByVal decCuVol As Decimal, ByVal decWeight As Decimal, ByVal bitCustMultiple As Boolean, ByVal strDelRouteCode As String, ByVal strDelVehicleCode As String, ByVal strDelDriverCode As String) As tblContainersRow
            Dim rowtblContainersRow As tblContainersRow = CType(Me.NewRow,tblContainersRow)
            Dim columnValuesArray() As Object = New Object() {strCntDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, Nothing, strSoldTo, strShipTo, strReference, strType, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, bitCustMultiple, strDelRouteCode, strDelVehicleCode, strDelDriverCode}
            If (Not (parenttblCustomersRowByFK_tblContainers_tblCustomers) Is Nothing) Then
                columnValuesArray(5) = parenttblCustomersRowByFK_tblContainers_tblCustomers(0)
            End If
            rowtblContainersRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblContainersRow)
            Return rowtblContainersRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrCntDocID(ByVal strCntDocID As String) As tblContainersRow
            Return CType(Me.Rows.Find(New Object() {strCntDocID}),tblContainersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblContainersDataTable = CType(MyBase.Clone,tblContainersDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblContainersDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrCntDocID = MyBase.Columns("strCntDocID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columndteRequired = MyBase.Columns("dteRequired")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrSoldTo = MyBase.Columns("strSoldTo")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columnstrType = MyBase.Columns("strType")
            Me.columnbitHistoryTrans = MyBase.Columns("bitHistoryTrans")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnstrTrackingNo = MyBase.Columns("strTrackingNo")
            Me.columnstrWayBillNo = MyBase.Columns("strWayBillNo")
            Me.columnbitPrinted = MyBase.Columns("bitPrinted")
            Me.columnbitEmailed = MyBase.Columns("bitEmailed")
            Me.columndecTotalValue = MyBase.Columns("decTotalValue")
            Me.columndecVolW = MyBase.Columns("decVolW")
            Me.columndecVolH = MyBase.Columns("decVolH")
            Me.columndecVolD = MyBase.Columns("decVolD")
            Me.columndecCuVol = MyBase.Columns("decCuVol")
            Me.columndecWeight = MyBase.Columns("decWeight")
            Me.columnbitCustMultiple = MyBase.Columns("bitCustMultiple")
            Me.columnstrDelRouteCode = MyBase.Columns("strDelRouteCode")
            Me.columnstrDelVehicleCode = MyBase.Columns("strDelVehicleCode")
            Me.columnstrDelDriverCode = MyBase.Columns("strDelDriverCode")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrCntDocID = New Global.System.Data.DataColumn("strCntDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCntDocID)
            Me.columndteSystemDate = New Global.System.Data.DataColumn("dteSystemDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSystemDate)
            Me.columndteJournalDate = New Global.System.Data.DataColumn("dteJournalDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteJournalDate)
            Me.columndteRequired = New Global.System.Data.DataColumn("dteRequired", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteRequired)
            Me.columnstrUserName = New Global.System.Data.DataColumn("strUserName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUserName)
            Me.columnstrCustName = New Global.System.Data.DataColumn("strCustName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustName)
            Me.columnstrSoldTo = New Global.System.Data.DataColumn("strSoldTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSoldTo)
            Me.columnstrShipTo = New Global.System.Data.DataColumn("strShipTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrShipTo)
            Me.columnstrReference = New Global.System.Data.DataColumn("strReference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrReference)
            Me.columnstrType = New Global.System.Data.DataColumn("strType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrType)
            Me.columnbitHistoryTrans = New Global.System.Data.DataColumn("bitHistoryTrans", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitHistoryTrans)
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnstrTrackingNo = New Global.System.Data.DataColumn("strTrackingNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrTrackingNo)
            Me.columnstrWayBillNo = New Global.System.Data.DataColumn("strWayBillNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrWayBillNo)
            Me.columnbitPrinted = New Global.System.Data.DataColumn("bitPrinted", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitPrinted)
            Me.columnbitEmailed = New Global.System.Data.DataColumn("bitEmailed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitEmailed)
            Me.columndecTotalValue = New Global.System.Data.DataColumn("decTotalValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalValue)
            Me.columndecVolW = New Global.System.Data.DataColumn("decVolW", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVolW)
            Me.columndecVolH = New Global.System.Data.DataColumn("decVolH", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVolH)
            Me.columndecVolD = New Global.System.Data.DataColumn("decVolD", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVolD)
            Me.columndecCuVol = New Global.System.Data.DataColumn("decCuVol", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecCuVol)
            Me.columndecWeight = New Global.System.Data.DataColumn("decWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecWeight)
            Me.columnbitCustMultiple = New Global.System.Data.DataColumn("bitCustMultiple", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitCustMultiple)
            Me.columnstrDelRouteCode = New Global.System.Data.DataColumn("strDelRouteCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelRouteCode)
            Me.columnstrDelVehicleCode = New Global.System.Data.DataColumn("strDelVehicleCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelVehicleCode)
            Me.columnstrDelDriverCode = New Global.System.Data.DataColumn("strDelDriverCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelDriverCode)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrCntDocID}, true))
            Me.columnstrCntDocID.AllowDBNull = false
            Me.columnstrCntDocID.Unique = true
            Me.columnstrCntDocID.MaxLength = 50
            Me.columndteSystemDate.AllowDBNull = false
            Me.columndteJournalDate.AllowDBNull = false
            Me.columndteRequired.AllowDBNull = false
            Me.columnstrUserName.AllowDBNull = false
            Me.columnstrUserName.MaxLength = 20
            Me.columnstrCustName.MaxLength = 50
            Me.columnstrSoldTo.AllowDBNull = false
            Me.columnstrSoldTo.MaxLength = 500
            Me.columnstrShipTo.AllowDBNull = false
            Me.columnstrShipTo.MaxLength = 500
            Me.columnstrReference.AllowDBNull = false
            Me.columnstrReference.MaxLength = 50
            Me.columnstrType.AllowDBNull = false
            Me.columnstrType.MaxLength = 50
            Me.columnbitHistoryTrans.AllowDBNull = false
            Me.columnstrNotes.AllowDBNull = false
            Me.columnstrNotes.MaxLength = 4000
            Me.columnstrTrackingNo.AllowDBNull = false
            Me.columnstrTrackingNo.MaxLength = 500
            Me.columnstrWayBillNo.AllowDBNull = false
            Me.columnstrWayBillNo.MaxLength = 500
            Me.columnbitPrinted.AllowDBNull = false
            Me.columnbitEmailed.AllowDBNull = false
            Me.columndecTotalValue.AllowDBNull = false
            Me.columndecVolW.AllowDBNull = false
            Me.columndecVolH.AllowDBNull = false
            Me.columndecVolD.AllowDBNull = false
            Me.columndecCuVol.AllowDBNull = false
            Me.columndecWeight.AllowDBNull = false
            Me.columnbitCustMultiple.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblContainersRow() As tblContainersRow
            Return CType(Me.NewRow,tblContainersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblContainersRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblContainersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblContainersRowChanged(Me, New tblContainersRowChangeEvent(CType(e.Row,tblContainersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblContainersRowChanging(Me, New tblContainersRowChangeEvent(CType(e.Row,tblContainersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblContainersRowDeleted(Me, New tblContainersRowChangeEvent(CType(e.Row,tblContainersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblContainersRowDeleting(Me, New tblContainersRowChangeEvent(CType(e.Row,tblContainersRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblContainersRow(ByVal row As tblContainersRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
