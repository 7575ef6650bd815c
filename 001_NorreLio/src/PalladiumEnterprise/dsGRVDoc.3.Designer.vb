Option Strict Off
Option Explicit On

Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsGRVDoc
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblOrderDocPGDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblOrderDocPGRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitClearedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCleared
            End Get
        End Property
        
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
        Public ReadOnly Property strBoughtFromColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBoughtFrom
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
        Public ReadOnly Property strOrdFQDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrOrdFQDocID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitFQConvertColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitFQConvert
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitSOCopyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitSOCopy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitSOCopyMultiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitSOCopyMulti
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
        Public ReadOnly Property bitBookmarkColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitBookmark
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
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
        Public ReadOnly Property bitPrintAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitPrintAddInfo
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblOrderDocPGRow
            Get
                Return CType(Me.Rows(index),tblOrderDocPGRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocPGRow(ByVal row As tblOrderDocPGRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocPGRow( _
                    ByVal strOrdPGDocID As String,  _
                    ByVal lngInvTrackID As Long,  _
                    ByVal lngJourID As Long,  _
                    ByVal dteSystemDate As Date,  _
                    ByVal dteJournalDate As Date,  _
                    ByVal dteRequired As Date,  _
                    ByVal strUserName As String,  _
                    ByVal parenttblVendorsRowByFK_tblOrderDocPG_tblVendors As tblVendorsRow,  _
                    ByVal strShipTo As String,  _
                    ByVal strDelNoteNo As String,  _
                    ByVal decSubTotal As Decimal,  _
                    ByVal decVAT As Decimal,  _
                    ByVal decTotal As Decimal,  _
                    ByVal bitFromPO As Boolean,  _
                    ByVal strOrdPDocID As String,  _
                    ByVal strNotes As String,  _
                    ByVal bitPrinted As Boolean,  _
                    ByVal bitEmailed As Boolean,  _
                    ByVal bitCleared As Boolean,  _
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
                    ByVal strBoughtFrom As String,  _
                    ByVal decDiscPerc As Decimal,  _
                    ByVal decDiscAmt As Decimal,  _
                    ByVal decDiscAmtF As Decimal,  _
                    ByVal strDiscFormatted As String,  _
                    ByVal strOrdFQDocID As String,  _
                    ByVal bitFQConvert As Boolean,  _
                    ByVal bitSOCopy As Boolean,  _
                    ByVal bitSOCopyMulti As Boolean,  _
                    ByVal strStatusTypeCode As String,  _
                    ByVal bitBookmark As Boolean,  _
                    ByVal strAddInfo As String,  _
                    ByVal strReference As String,  _
                    ByVal bitPrintAddInfo As Boolean,  _
                    ByVal decTotalWeight As Decimal,  _
                    ByVal decTotalVolWeight As Decimal) As tblOrderDocPGRow
            Dim rowtblOrderDocPGRow As tblOrderDocPGRow = CType(Me.NewRow,tblOrderDocPGRow)
            Dim columnValuesArray() As Object = New Object() {strOrdPGDocID, lngInvTrackID, lngJourID, dteSystemDate, dteJournalDate, dteRequired, strUserName, Nothing, strShipTo, strDelNoteNo, decSubTotal, decVAT, decTotal, bitFromPO, strOrdPDocID, strNotes, bitPrinted, bitEmailed, bitCleared, strCurrency, bitIsForeign, decSubTotalF, decVATF, decTotalF, decExchange, strTerm, intDept, strField1, strField2, strField3, strField4, strField5, strField6, strField7, strField8, strField9, strField10, strField11, strField12, strSubFormated, strVATFormatted, strTotFormatted, strBoughtFrom, decDiscPerc, decDiscAmt, decDiscAmtF, strDiscFormatted, strOrdFQDocID, bitFQConvert, bitSOCopy, bitSOCopyMulti, strStatusTypeCode, bitBookmark, strAddInfo, strReference, bitPrintAddInfo, decTotalWeight, decTotalVolWeight}
            If (Not (parenttblVendorsRowByFK_tblOrderDocPG_tblVendors) Is Nothing) Then
                columnValuesArray(7) = parenttblVendorsRowByFK_tblOrderDocPG_tblVendors(0)
            End If
            rowtblOrderDocPGRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocPGRow)
            Return rowtblOrderDocPGRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrOrdPGDocID(ByVal strOrdPGDocID As String) As tblOrderDocPGRow
            Return CType(Me.Rows.Find(New Object() {strOrdPGDocID}),tblOrderDocPGRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOrderDocPGDataTable = CType(MyBase.Clone,tblOrderDocPGDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOrderDocPGDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrOrdPGDocID = MyBase.Columns("strOrdPGDocID")
            Me.columnlngInvTrackID = MyBase.Columns("lngInvTrackID")
            Me.columnlngJourID = MyBase.Columns("lngJourID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columndteRequired = MyBase.Columns("dteRequired")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrVendName = MyBase.Columns("strVendName")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrDelNoteNo = MyBase.Columns("strDelNoteNo")
            Me.columndecSubTotal = MyBase.Columns("decSubTotal")
            Me.columndecVAT = MyBase.Columns("decVAT")
            Me.columndecTotal = MyBase.Columns("decTotal")
            Me.columnbitFromPO = MyBase.Columns("bitFromPO")
            Me.columnstrOrdPDocID = MyBase.Columns("strOrdPDocID")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnbitPrinted = MyBase.Columns("bitPrinted")
            Me.columnbitEmailed = MyBase.Columns("bitEmailed")
            Me.columnbitCleared = MyBase.Columns("bitCleared")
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
            Me.columnstrBoughtFrom = MyBase.Columns("strBoughtFrom")
            Me.columndecDiscPerc = MyBase.Columns("decDiscPerc")
            Me.columndecDiscAmt = MyBase.Columns("decDiscAmt")
            Me.columndecDiscAmtF = MyBase.Columns("decDiscAmtF")
            Me.columnstrDiscFormatted = MyBase.Columns("strDiscFormatted")
            Me.columnstrOrdFQDocID = MyBase.Columns("strOrdFQDocID")
            Me.columnbitFQConvert = MyBase.Columns("bitFQConvert")
            Me.columnbitSOCopy = MyBase.Columns("bitSOCopy")
            Me.columnbitSOCopyMulti = MyBase.Columns("bitSOCopyMulti")
            Me.columnstrStatusTypeCode = MyBase.Columns("strStatusTypeCode")
            Me.columnbitBookmark = MyBase.Columns("bitBookmark")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columnbitPrintAddInfo = MyBase.Columns("bitPrintAddInfo")
            Me.columndecTotalWeight = MyBase.Columns("decTotalWeight")
            Me.columndecTotalVolWeight = MyBase.Columns("decTotalVolWeight")
        End Sub
        
    End Class
    
End Class
End Namespace
