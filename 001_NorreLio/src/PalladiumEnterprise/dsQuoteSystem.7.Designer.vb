Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsQuoteSystem
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocQDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocQRow)
        
        Private columnstrOrdDocID As Global.System.Data.DataColumn
        
        Private columndteSystemDate As Global.System.Data.DataColumn
        
        Private columndteJournalDate As Global.System.Data.DataColumn
        
        Private columndteRequired As Global.System.Data.DataColumn
        
        Private columnstrUserName As Global.System.Data.DataColumn
        
        Private columnstrSoldTo As Global.System.Data.DataColumn
        
        Private columnstrShipTo As Global.System.Data.DataColumn
        
        Private columnstrReference As Global.System.Data.DataColumn
        
        Private columndecSubTotal As Global.System.Data.DataColumn
        
        Private columndecVAT As Global.System.Data.DataColumn
        
        Private columndecTotal As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnbitPrinted As Global.System.Data.DataColumn
        
        Private columnbitEmailed As Global.System.Data.DataColumn
        
        Private columnbitCleared As Global.System.Data.DataColumn
        
        Private columnstrSalesName As Global.System.Data.DataColumn
        
        Private columnstrAddInfo As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columnbitIsForeign As Global.System.Data.DataColumn
        
        Private columndecSubTotalF As Global.System.Data.DataColumn
        
        Private columndecVATF As Global.System.Data.DataColumn
        
        Private columndecTotalF As Global.System.Data.DataColumn
        
        Private columndecExchange As Global.System.Data.DataColumn
        
        Private columnstrTerm As Global.System.Data.DataColumn
        
        Private columnintDept As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrField7 As Global.System.Data.DataColumn
        
        Private columnstrField8 As Global.System.Data.DataColumn
        
        Private columnstrField9 As Global.System.Data.DataColumn
        
        Private columnstrField10 As Global.System.Data.DataColumn
        
        Private columnstrField11 As Global.System.Data.DataColumn
        
        Private columnstrField12 As Global.System.Data.DataColumn
        
        Private columnstrSubFormated As Global.System.Data.DataColumn
        
        Private columnstrVATFormatted As Global.System.Data.DataColumn
        
        Private columnstrTotFormatted As Global.System.Data.DataColumn
        
        Private columndecTotalCost As Global.System.Data.DataColumn
        
        Private columndecTotalMarkup As Global.System.Data.DataColumn
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
        Private columndecDiscPerc As Global.System.Data.DataColumn
        
        Private columndecDiscAmt As Global.System.Data.DataColumn
        
        Private columndecDiscAmtF As Global.System.Data.DataColumn
        
        Private columnstrDiscFormatted As Global.System.Data.DataColumn
        
        Private columnstrStatusTypeCode As Global.System.Data.DataColumn
        
        Private columndecTotalWeight As Global.System.Data.DataColumn
        
        Private columndecTotalVolWeight As Global.System.Data.DataColumn
        
        Private columndecDeliveryCost As Global.System.Data.DataColumn
        
        Private columndecDeliveryCostF As Global.System.Data.DataColumn
        
        Private columnstrDeliveryCostFormatted As Global.System.Data.DataColumn
        
        Private columnbitDisplay As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCurrencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCurrency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitIsForeignColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitIsForeign
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSubTotalFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSubTotalF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decVATFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecVATF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotalFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decExchangeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecExchange
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTermColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTerm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intDeptColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDept
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField7
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField8
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField9
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField10
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField11
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField12
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSubFormatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSubFormated
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVATFormattedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVATFormatted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTotFormattedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTotFormatted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotalCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalCost
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotalMarkupColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalMarkup
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscPercColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscPerc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscAmt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDiscAmtFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscAmtF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDiscFormattedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDiscFormatted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStatusTypeCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStatusTypeCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotalWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotalVolWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotalVolWeight
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDeliveryCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDeliveryCost
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDeliveryCostFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDeliveryCostF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDeliveryCostFormattedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDeliveryCostFormatted
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitDisplayColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitDisplay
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblOrderDocQRow
            Get
                Return CType(Me.Rows(index),tblOrderDocQRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocQRowChanging As tblOrderDocQRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocQRowChanged As tblOrderDocQRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocQRowDeleting As tblOrderDocQRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblOrderDocQRowDeleted As tblOrderDocQRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocQRow(ByVal row As tblOrderDocQRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocQRow( _
                    ByVal strOrdDocID As String,  _
                    ByVal dteSystemDate As Date,  _
                    ByVal dteJournalDate As Date,  _
                    ByVal dteRequired As Date,  _
                    ByVal strUserName As String,  _
                    ByVal strSoldTo As String,  _
                    ByVal strShipTo As String,  _
                    ByVal strReference As String,  _
                    ByVal decSubTotal As Decimal,  _
                    ByVal decVAT As Decimal,  _
                    ByVal decTotal As Decimal,  _
                    ByVal strNotes As String,  _
                    ByVal bitPrinted As Boolean,  _
                    ByVal bitEmailed As Boolean,  _
                    ByVal bitCleared As Boolean,  _
                    ByVal strSalesName As String,  _
                    ByVal strAddInfo As String,  _
                    ByVal strCurrency As String,  _
                    ByVal bitIsForeign As Boolean,  _
                    ByVal decSubTotalF As Decimal,  _
                    ByVal decVATF As Decimal,  _
                    ByVal decTotalF As Decimal,  _
                    ByVal decExchange As Decimal,  _
                    ByVal strTerm As String,  _
                    ByVal intDept As Integer,  _
                    ByVal strField1 As String,  _
                    ByVal strField2 As String,  _
                    ByVal strField3 As String,  _
                    ByVal strField4 As String,  _
                    ByVal strField5 As String,  _
                    ByVal strField6 As String,  _
                    ByVal strField7 As String,  _
                    ByVal strField8 As String,  _
                    ByVal strField9 As String,  _
                    ByVal strField10 As String,  _
                    ByVal strField11 As String,  _
                    ByVal strField12 As String,  _
                    ByVal strSubFormated As String,  _
                    ByVal strVATFormatted As String,  _
                    ByVal strTotFormatted As String,  _
                    ByVal decTotalCost As Decimal,  _
                    ByVal decTotalMarkup As Decimal,  _
                    ByVal strCustName As String,  _
                    ByVal decDiscPerc As Decimal,  _
                    ByVal decDiscAmt As Decimal,  _
                    ByVal decDiscAmtF As Decimal,  _
                    ByVal strDiscFormatted As String,  _
                    ByVal strStatusTypeCode As String,  _
                    ByVal decTotalWeight As Decimal,  _
                    ByVal decTotalVolWeight As Decimal,  _
                    ByVal decDeliveryCost As Decimal,  _
                    ByVal decDeliveryCostF As Decimal,  _
                    ByVal strDeliveryCostFormatted As String,  _
                    ByVal bitDisplay As Boolean) As tblOrderDocQRow
            Dim rowtblOrderDocQRow As tblOrderDocQRow = CType(Me.NewRow,tblOrderDocQRow)
            Dim columnValuesArray() As Object = New Object() {strOrdDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, strNotes, bitPrinted, bitEmailed, bitCleared, strSalesName, strAddInfo, strCurrency, bitIsForeign, decSubTotalF, decVATF, decTotalF, decExchange, strTerm, intDept, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strSubFormated, strVATFormatted, strTotFormatted, decTotalCost, decTotalMarkup, strCustName, decDiscPerc, decDiscAmt, decDiscAmtF, strDiscFormatted, strStatusTypeCode, decTotalWeight, decTotalVolWeight, decDeliveryCost, decDeliveryCostF, strDeliveryCostFormatted, bitDisplay}
            rowtblOrderDocQRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocQRow)
            Return rowtblOrderDocQRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrOrdDocID(ByVal strOrdDocID As String) As tblOrderDocQRow
            Return CType(Me.Rows.Find(New Object() {strOrdDocID}),tblOrderDocQRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOrderDocQDataTable = CType(MyBase.Clone,tblOrderDocQDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOrderDocQDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrOrdDocID = MyBase.Columns("strOrdDocID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columndteRequired = MyBase.Columns("dteRequired")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrSoldTo = MyBase.Columns("strSoldTo")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columndecSubTotal = MyBase.Columns("decSubTotal")
            Me.columndecVAT = MyBase.Columns("decVAT")
            Me.columndecTotal = MyBase.Columns("decTotal")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnbitPrinted = MyBase.Columns("bitPrinted")
            Me.columnbitEmailed = MyBase.Columns("bitEmailed")
            Me.columnbitCleared = MyBase.Columns("bitCleared")
            Me.columnstrSalesName = MyBase.Columns("strSalesName")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnstrCurrency = MyBase.Columns("strCurrency")
            Me.columnbitIsForeign = MyBase.Columns("bitIsForeign")
            Me.columndecSubTotalF = MyBase.Columns("decSubTotalF")
            Me.columndecVATF = MyBase.Columns("decVATF")
            Me.columndecTotalF = MyBase.Columns("decTotalF")
            Me.columndecExchange = MyBase.Columns("decExchange")
            Me.columnstrTerm = MyBase.Columns("strTerm")
            Me.columnintDept = MyBase.Columns("intDept")
            Me.columnstrField1 = MyBase.Columns("strField1")
            Me.columnstrField2 = MyBase.Columns("strField2")
            Me.columnstrField3 = MyBase.Columns("strField3")
            Me.columnstrField4 = MyBase.Columns("strField4")
            Me.columnstrField5 = MyBase.Columns("strField5")
            Me.columnstrField6 = MyBase.Columns("strField6")
            Me.columnstrField7 = MyBase.Columns("strField7")
            Me.columnstrField8 = MyBase.Columns("strField8")
            Me.columnstrField9 = MyBase.Columns("strField9")
            Me.columnstrField10 = MyBase.Columns("strField10")
            Me.columnstrField11 = MyBase.Columns("strField11")
            Me.columnstrField12 = MyBase.Columns("strField12")
            Me.columnstrSubFormated = MyBase.Columns("strSubFormated")
            Me.columnstrVATFormatted = MyBase.Columns("strVATFormatted")
            Me.columnstrTotFormatted = MyBase.Columns("strTotFormatted")
            Me.columndecTotalCost = MyBase.Columns("decTotalCost")
            Me.columndecTotalMarkup = MyBase.Columns("decTotalMarkup")
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columndecDiscPerc = MyBase.Columns("decDiscPerc")
            Me.columndecDiscAmt = MyBase.Columns("decDiscAmt")
            Me.columndecDiscAmtF = MyBase.Columns("decDiscAmtF")
            Me.columnstrDiscFormatted = MyBase.Columns("strDiscFormatted")
            Me.columnstrStatusTypeCode = MyBase.Columns("strStatusTypeCode")
            Me.columndecTotalWeight = MyBase.Columns("decTotalWeight")
            Me.columndecTotalVolWeight = MyBase.Columns("decTotalVolWeight")
            Me.columndecDeliveryCost = MyBase.Columns("decDeliveryCost")
            Me.columndecDeliveryCostF = MyBase.Columns("decDeliveryCostF")
            Me.columnstrDeliveryCostFormatted = MyBase.Columns("strDeliveryCostFormatted")
            Me.columnbitDisplay = MyBase.Columns("bitDisplay")
        End Sub
        
    End Class
    
End Class
End Namespace
