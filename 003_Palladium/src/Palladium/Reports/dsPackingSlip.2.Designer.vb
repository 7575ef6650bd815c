Option Strict Off
Option Explicit On

Namespace Palladium.Reports
Partial Public Class dsPackingSlip
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblShipmentsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblShipmentsRow)
        
        Private columnstrShpDocID As Global.System.Data.DataColumn
        
        Private columndteSystemDate As Global.System.Data.DataColumn
        
        Private columndteJournalDate As Global.System.Data.DataColumn
        
        Private columndteRequired As Global.System.Data.DataColumn
        
        Private columnstrUserName As Global.System.Data.DataColumn
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
        Private columnstrSoldTo As Global.System.Data.DataColumn
        
        Private columnstrShipTo As Global.System.Data.DataColumn
        
        Private columnstrReference As Global.System.Data.DataColumn
        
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
        
        Private columnstrType As Global.System.Data.DataColumn
        
        Private columnbitCustMultiple As Global.System.Data.DataColumn
        
        Private columnstrDelRouteCode As Global.System.Data.DataColumn
        
        Private columnstrDelVehicleCode As Global.System.Data.DataColumn
        
        Private columnstrDelDriverCode As Global.System.Data.DataColumn
        
        Private columndecVolumetricWeight As Global.System.Data.DataColumn
        
        Private columndecFactor As Global.System.Data.DataColumn
        
        Private columnstrUnitOfMeasure As Global.System.Data.DataColumn
        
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
        Public ReadOnly Property strTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrType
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVolumetricWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVolumetricWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decFactorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecFactor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strUnitOfMeasureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrUnitOfMeasure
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblShipmentsRow
            Get
                Return CType(Me.Rows(index),tblShipmentsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblShipmentsRowChanging As tblShipmentsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblShipmentsRowChanged As tblShipmentsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblShipmentsRowDeleting As tblShipmentsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblShipmentsRowDeleted As tblShipmentsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblShipmentsRow(ByVal row As tblShipmentsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblShipmentsRow( _
                    ByVal strShpDocID As String,  _
                    ByVal dteSystemDate As Date,  _
                    ByVal dteJournalDate As Date,  _
                    ByVal dteRequired As Date,  _
                    ByVal strUserName As String,  _
                    ByVal strCustName As String,  _
                    ByVal strSoldTo As String,  _
                    ByVal strShipTo As String,  _
                    ByVal strReference As String,  _
                    ByVal bitHistoryTrans As Boolean,  _
                    ByVal strNotes As String,  _
                    ByVal strTrackingNo As String,  _
                    ByVal strWayBillNo As String,  _
                    ByVal bitPrinted As Boolean,  _
                    ByVal bitEmailed As Boolean,  _
                    ByVal decTotalValue As Decimal,  _
                    ByVal decVolW As Decimal,  _
                    ByVal decVolH As Decimal,  _
                    ByVal decVolD As Decimal,  _
                    ByVal decCuVol As Decimal,  _
                    ByVal decWeight As Decimal,  _
                    ByVal strType As String,  _
                    ByVal bitCustMultiple As Boolean,  _
                    ByVal parenttblDeliveryRoutesRowBytblDeliveryRoutes_tblShipments As tblDeliveryRoutesRow,  _
                    ByVal parenttblDeliveryVehiclesRowBytblDeliveryVehicles_tblShipments As tblDeliveryVehiclesRow,  _
                    ByVal parenttblDeliveryDriversRowBytblDeliveryDrivers_tblShipments As tblDeliveryDriversRow,  _
                    ByVal decVolumetricWeight As Decimal,  _
                    ByVal decFactor As Decimal,  _
                    ByVal strUnitOfMeasure As String) As tblShipmentsRow
            Dim rowtblShipmentsRow As tblShipmentsRow = CType(Me.NewRow,tblShipmentsRow)
            Dim columnValuesArray() As Object = New Object() {strShpDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, bitHistoryTrans, strNotes, strTrackingNo, strWayBillNo, bitPrinted, bitEmailed, decTotalValue, decVolW, decVolH, decVolD, decCuVol, decWeight, strType, bitCustMultiple, Nothing, Nothing, Nothing, decVolumetricWeight, decFactor, strUnitOfMeasure}
            If (Not (parenttblDeliveryRoutesRowBytblDeliveryRoutes_tblShipments) Is Nothing) Then
                columnValuesArray(23) = parenttblDeliveryRoutesRowBytblDeliveryRoutes_tblShipments(0)
            End If
            If (Not (parenttblDeliveryVehiclesRowBytblDeliveryVehicles_tblShipments) Is Nothing) Then
                columnValuesArray(24) = parenttblDeliveryVehiclesRowBytblDeliveryVehicles_tblShipments(0)
            End If
            If (Not (parenttblDeliveryDriversRowBytblDeliveryDrivers_tblShipments) Is Nothing) Then
                columnValuesArray(25) = parenttblDeliveryDriversRowBytblDeliveryDrivers_tblShipments(0)
            End If
            rowtblShipmentsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblShipmentsRow)
            Return rowtblShipmentsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrShpDocID(ByVal strShpDocID As String) As tblShipmentsRow
            Return CType(Me.Rows.Find(New Object() {strShpDocID}),tblShipmentsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblShipmentsDataTable = CType(MyBase.Clone,tblShipmentsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblShipmentsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrShpDocID = MyBase.Columns("strShpDocID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columndteRequired = MyBase.Columns("dteRequired")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrSoldTo = MyBase.Columns("strSoldTo")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrReference = MyBase.Columns("strReference")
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
            Me.columnstrType = MyBase.Columns("strType")
            Me.columnbitCustMultiple = MyBase.Columns("bitCustMultiple")
            Me.columnstrDelRouteCode = MyBase.Columns("strDelRouteCode")
            Me.columnstrDelVehicleCode = MyBase.Columns("strDelVehicleCode")
            Me.columnstrDelDriverCode = MyBase.Columns("strDelDriverCode")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columndecFactor = MyBase.Columns("decFactor")
            Me.columnstrUnitOfMeasure = MyBase.Columns("strUnitOfMeasure")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrShpDocID = New Global.System.Data.DataColumn("strShpDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrShpDocID)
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
            Me.columnstrType = New Global.System.Data.DataColumn("strType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrType)
            Me.columnbitCustMultiple = New Global.System.Data.DataColumn("bitCustMultiple", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitCustMultiple)
            Me.columnstrDelRouteCode = New Global.System.Data.DataColumn("strDelRouteCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelRouteCode)
            Me.columnstrDelVehicleCode = New Global.System.Data.DataColumn("strDelVehicleCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelVehicleCode)
            Me.columnstrDelDriverCode = New Global.System.Data.DataColumn("strDelDriverCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelDriverCode)
            Me.columndecVolumetricWeight = New Global.System.Data.DataColumn("decVolumetricWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVolumetricWeight)
            Me.columndecFactor = New Global.System.Data.DataColumn("decFactor", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecFactor)
            Me.columnstrUnitOfMeasure = New Global.System.Data.DataColumn("strUnitOfMeasure", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnitOfMeasure)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrShpDocID}, true))
            Me.columnstrShpDocID.AllowDBNull = false
            Me.columnstrShpDocID.Unique = true
            Me.columnstrShpDocID.MaxLength = 50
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
            Me.columnstrType.AllowDBNull = false
            Me.columnstrType.MaxLength = 50
            Me.columnbitCustMultiple.AllowDBNull = false
            Me.columndecVolumetricWeight.AllowDBNull = false
            Me.columndecFactor.AllowDBNull = false
            Me.columnstrUnitOfMeasure.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblShipmentsRow() As tblShipmentsRow
            Return CType(Me.NewRow,tblShipmentsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblShipmentsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblShipmentsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblShipmentsRowChangedEvent) Is Nothing) Then
                RaiseEvent tblShipmentsRowChanged(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblShipmentsRowChangingEvent) Is Nothing) Then
                RaiseEvent tblShipmentsRowChanging(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblShipmentsRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblShipmentsRowDeleted(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblShipmentsRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblShipmentsRowDeleting(Me, New tblShipmentsRowChangeEvent(CType(e.Row,tblShipmentsRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblShipmentsRow(ByVal row As tblShipmentsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
