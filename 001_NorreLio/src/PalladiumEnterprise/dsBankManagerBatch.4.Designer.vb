Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsBankManagerBatch
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblBankManagerAllocationsDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblBankManagerAllocationsRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDueAmountInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDueAmountIncl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDueAmountHomeInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDueAmountHomeIncl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOriginalAmountInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOriginalAmountIncl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOriginalAmountHomeInclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOriginalAmountHomeIncl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOriginalAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOriginalAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOriginalAmountExclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOriginalAmountExcl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strOrderNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrOrderNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDocumentNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDocumentNumber
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strJournalNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrJournalNumber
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
        Public ReadOnly Property decReceiptsAmountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecReceiptsAmount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decWithholdingTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecWithholdingTax
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decPaymentAmtExclColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPaymentAmtExcl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strParentCuVeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrParentCuVe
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblBankManagerAllocationsRow
            Get
                Return CType(Me.Rows(index),tblBankManagerAllocationsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblBankManagerAllocationsRowChanging As tblBankManagerAllocationsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblBankManagerAllocationsRowChanged As tblBankManagerAllocationsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblBankManagerAllocationsRowDeleting As tblBankManagerAllocationsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblBankManagerAllocationsRowDeleted As tblBankManagerAllocationsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblBankManagerAllocationsRow(ByVal row As tblBankManagerAllocationsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblBankManagerAllocationsRow(ByVal strBMDocID As String, ByVal lngAllocationID As String, ByVal lngBatchDTLineNo As String, ByVal strCuVe As String, ByVal decReceiptAmount As String, ByVal dteDate As String, ByVal decVarianceHome As String, ByVal decActualPrepayAmountHome As String, ByVal decAcutalAPAmountHome As String, ByVal intCustTransID As String, ByVal decDiscountAvailable As String, ByVal decDiscountAvailableHome As String, ByVal decDiscountTaken As String, ByVal decDiscountTakenHome As String, ByVal intCustTransType As String, ByVal decDueAmountExcl As String, ByVal decDueAmountIncl As String, ByVal decDueAmountHomeIncl As String, ByVal decOriginalAmountIncl As String, ByVal decOriginalAmountHomeIncl As String, ByVal decOriginalAmount As String, ByVal decOriginalAmountExcl As String, ByVal decTax As String, ByVal strOrderNumber As String, ByVal strDocumentNumber As String, ByVal strJournalNumber As String, ByVal strReference As String, ByVal decReceiptsAmount As String, ByVal decWithholdingTax As String, ByVal decPaymentAmtExcl As String, ByVal strParentCuVe As String) As tblBankManagerAllocationsRow
            Dim rowtblBankManagerAllocationsRow As tblBankManagerAllocationsRow = CType(Me.NewRow,tblBankManagerAllocationsRow)
            Dim columnValuesArray() As Object = New Object() {strBMDocID, lngAllocationID, lngBatchDTLineNo, strCuVe, decReceiptAmount, dteDate, decVarianceHome, decActualPrepayAmountHome, decAcutalAPAmountHome, intCustTransID, decDiscountAvailable, decDiscountAvailableHome, decDiscountTaken, decDiscountTakenHome, intCustTransType, decDueAmountExcl, decDueAmountIncl, decDueAmountHomeIncl, decOriginalAmountIncl, decOriginalAmountHomeIncl, decOriginalAmount, decOriginalAmountExcl, decTax, strOrderNumber, strDocumentNumber, strJournalNumber, strReference, decReceiptsAmount, decWithholdingTax, decPaymentAmtExcl, strParentCuVe}
            rowtblBankManagerAllocationsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblBankManagerAllocationsRow)
            Return rowtblBankManagerAllocationsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblBankManagerAllocationsDataTable = CType(MyBase.Clone,tblBankManagerAllocationsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblBankManagerAllocationsDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrBMDocID = MyBase.Columns("strBMDocID")
            Me.columnlngAllocationID = MyBase.Columns("lngAllocationID")
            Me.columnlngBatchDTLineNo = MyBase.Columns("lngBatchDTLineNo")
            Me.columnstrCuVe = MyBase.Columns("strCuVe")
            Me.columndecReceiptAmount = MyBase.Columns("decReceiptAmount")
            Me.columndteDate = MyBase.Columns("dteDate")
            Me.columndecVarianceHome = MyBase.Columns("decVarianceHome")
            Me.columndecActualPrepayAmountHome = MyBase.Columns("decActualPrepayAmountHome")
            Me.columndecAcutalAPAmountHome = MyBase.Columns("decAcutalAPAmountHome")
            Me.columnintCustTransID = MyBase.Columns("intCustTransID")
            Me.columndecDiscountAvailable = MyBase.Columns("decDiscountAvailable")
            Me.columndecDiscountAvailableHome = MyBase.Columns("decDiscountAvailableHome")
            Me.columndecDiscountTaken = MyBase.Columns("decDiscountTaken")
            Me.columndecDiscountTakenHome = MyBase.Columns("decDiscountTakenHome")
            Me.columnintCustTransType = MyBase.Columns("intCustTransType")
            Me.columndecDueAmountExcl = MyBase.Columns("decDueAmountExcl")
            Me.columndecDueAmountIncl = MyBase.Columns("decDueAmountIncl")
            Me.columndecDueAmountHomeIncl = MyBase.Columns("decDueAmountHomeIncl")
            Me.columndecOriginalAmountIncl = MyBase.Columns("decOriginalAmountIncl")
            Me.columndecOriginalAmountHomeIncl = MyBase.Columns("decOriginalAmountHomeIncl")
            Me.columndecOriginalAmount = MyBase.Columns("decOriginalAmount")
            Me.columndecOriginalAmountExcl = MyBase.Columns("decOriginalAmountExcl")
            Me.columndecTax = MyBase.Columns("decTax")
            Me.columnstrOrderNumber = MyBase.Columns("strOrderNumber")
            Me.columnstrDocumentNumber = MyBase.Columns("strDocumentNumber")
            Me.columnstrJournalNumber = MyBase.Columns("strJournalNumber")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columndecReceiptsAmount = MyBase.Columns("decReceiptsAmount")
            Me.columndecWithholdingTax = MyBase.Columns("decWithholdingTax")
            Me.columndecPaymentAmtExcl = MyBase.Columns("decPaymentAmtExcl")
            Me.columnstrParentCuVe = MyBase.Columns("strParentCuVe")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrBMDocID = New Global.System.Data.DataColumn("strBMDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrBMDocID)
            Me.columnlngAllocationID = New Global.System.Data.DataColumn("lngAllocationID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngAllocationID)
            Me.columnlngBatchDTLineNo = New Global.System.Data.DataColumn("lngBatchDTLineNo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnlngBatchDTLineNo)
            Me.columnstrCuVe = New Global.System.Data.DataColumn("strCuVe", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCuVe)
            Me.columndecReceiptAmount = New Global.System.Data.DataColumn("decReceiptAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReceiptAmount)
            Me.columndteDate = New Global.System.Data.DataColumn("dteDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteDate)
            Me.columndecVarianceHome = New Global.System.Data.DataColumn("decVarianceHome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVarianceHome)
            Me.columndecActualPrepayAmountHome = New Global.System.Data.DataColumn("decActualPrepayAmountHome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecActualPrepayAmountHome)
            Me.columndecAcutalAPAmountHome = New Global.System.Data.DataColumn("decAcutalAPAmountHome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecAcutalAPAmountHome)
            Me.columnintCustTransID = New Global.System.Data.DataColumn("intCustTransID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintCustTransID)
            Me.columndecDiscountAvailable = New Global.System.Data.DataColumn("decDiscountAvailable", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscountAvailable)
            Me.columndecDiscountAvailableHome = New Global.System.Data.DataColumn("decDiscountAvailableHome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscountAvailableHome)
            Me.columndecDiscountTaken = New Global.System.Data.DataColumn("decDiscountTaken", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscountTaken)
            Me.columndecDiscountTakenHome = New Global.System.Data.DataColumn("decDiscountTakenHome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDiscountTakenHome)
            Me.columnintCustTransType = New Global.System.Data.DataColumn("intCustTransType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintCustTransType)
            Me.columndecDueAmountExcl = New Global.System.Data.DataColumn("decDueAmountExcl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDueAmountExcl)
            Me.columndecDueAmountIncl = New Global.System.Data.DataColumn("decDueAmountIncl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDueAmountIncl)
            Me.columndecDueAmountHomeIncl = New Global.System.Data.DataColumn("decDueAmountHomeIncl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDueAmountHomeIncl)
            Me.columndecOriginalAmountIncl = New Global.System.Data.DataColumn("decOriginalAmountIncl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOriginalAmountIncl)
            Me.columndecOriginalAmountHomeIncl = New Global.System.Data.DataColumn("decOriginalAmountHomeIncl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOriginalAmountHomeIncl)
            Me.columndecOriginalAmount = New Global.System.Data.DataColumn("decOriginalAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOriginalAmount)
            Me.columndecOriginalAmountExcl = New Global.System.Data.DataColumn("decOriginalAmountExcl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecOriginalAmountExcl)
            Me.columndecTax = New Global.System.Data.DataColumn("decTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTax)
            Me.columnstrOrderNumber = New Global.System.Data.DataColumn("strOrderNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrderNumber)
            Me.columnstrDocumentNumber = New Global.System.Data.DataColumn("strDocumentNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDocumentNumber)
            Me.columnstrJournalNumber = New Global.System.Data.DataColumn("strJournalNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrJournalNumber)
            Me.columnstrReference = New Global.System.Data.DataColumn("strReference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrReference)
            Me.columndecReceiptsAmount = New Global.System.Data.DataColumn("decReceiptsAmount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecReceiptsAmount)
            Me.columndecWithholdingTax = New Global.System.Data.DataColumn("decWithholdingTax", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecWithholdingTax)
            Me.columndecPaymentAmtExcl = New Global.System.Data.DataColumn("decPaymentAmtExcl", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPaymentAmtExcl)
            Me.columnstrParentCuVe = New Global.System.Data.DataColumn("strParentCuVe", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrParentCuVe)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblBankManagerAllocationsRow() As tblBankManagerAllocationsRow
            Return CType(Me.NewRow,tblBankManagerAllocationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblBankManagerAllocationsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblBankManagerAllocationsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblBankManagerAllocationsRowChanged(Me, New tblBankManagerAllocationsRowChangeEvent(CType(e.Row,tblBankManagerAllocationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblBankManagerAllocationsRowChanging(Me, New tblBankManagerAllocationsRowChangeEvent(CType(e.Row,tblBankManagerAllocationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblBankManagerAllocationsRowDeleted(Me, New tblBankManagerAllocationsRowChangeEvent(CType(e.Row,tblBankManagerAllocationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblBankManagerAllocationsRowDeleting(Me, New tblBankManagerAllocationsRowChangeEvent(CType(e.Row,tblBankManagerAllocationsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblBankManagerAllocationsRow(ByVal row As tblBankManagerAllocationsRow)
            Me.Rows.Remove(row)
        End Sub
        
    End Class
    
End Class
End Namespace
