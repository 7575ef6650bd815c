Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvoiceDocDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvoiceDocRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnlngInvTrackID = MyBase.Columns("lngInvTrackID")
            Me.columnlngJourID = MyBase.Columns("lngJourID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columndteRequired = MyBase.Columns("dteRequired")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrSoldTo = MyBase.Columns("strSoldTo")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columndecSubTotal = MyBase.Columns("decSubTotal")
            Me.columndecVAT = MyBase.Columns("decVAT")
            Me.columndecTotal = MyBase.Columns("decTotal")
            Me.columnbitFromSO = MyBase.Columns("bitFromSO")
            Me.columnstrOrdDocID = MyBase.Columns("strOrdDocID")
            Me.columnbitHistoryTrans = MyBase.Columns("bitHistoryTrans")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnbitPrinted = MyBase.Columns("bitPrinted")
            Me.columnbitEmailed = MyBase.Columns("bitEmailed")
            Me.columnintPaidBy = MyBase.Columns("intPaidBy")
            Me.columnintAccount = MyBase.Columns("intAccount")
            Me.columnstrSalesName = MyBase.Columns("strSalesName")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnbitReserved = MyBase.Columns("bitReserved")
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
            Me.columndteField13 = MyBase.Columns("dteField13")
            Me.columndteField14 = MyBase.Columns("dteField14")
            Me.columndecDiscPerc = MyBase.Columns("decDiscPerc")
            Me.columndecDiscAmt = MyBase.Columns("decDiscAmt")
            Me.columndecDiscAmtF = MyBase.Columns("decDiscAmtF")
            Me.columnstrDiscFormatted = MyBase.Columns("strDiscFormatted")
            Me.columnstrOrdFQDocID = MyBase.Columns("strOrdFQDocID")
            Me.columnstrStatusTypeCode = MyBase.Columns("strStatusTypeCode")
            Me.columnstrCNReasonCode = MyBase.Columns("strCNReasonCode")
            Me.columnbitBookmark = MyBase.Columns("bitBookmark")
            Me.columndteSystemDateTime = MyBase.Columns("dteSystemDateTime")
            Me.columnstrPaidBy = MyBase.Columns("strPaidBy")
            Me.columnintSentDoc = MyBase.Columns("intSentDoc")
            Me.columnstrVAT = MyBase.Columns("strVAT")
            Me.columnstrDelMethodCode = MyBase.Columns("strDelMethodCode")
            Me.columndecTotalWeight = MyBase.Columns("decTotalWeight")
            Me.columndecTotalVolWeight = MyBase.Columns("decTotalVolWeight")
            Me.columndecDeliveryCost = MyBase.Columns("decDeliveryCost")
            Me.columndecDeliveryCostF = MyBase.Columns("decDeliveryCostF")
            Me.columnstrDeliveryCostFormatted = MyBase.Columns("strDeliveryCostFormatted")
            Me.columnbitDisplay = MyBase.Columns("bitDisplay")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrInvDocID = New Global.System.Data.DataColumn("strInvDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrInvDocID)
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
            Me.columnstrCustName = New Global.System.Data.DataColumn("strCustName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCustName)
            Me.columnstrSoldTo = New Global.System.Data.DataColumn("strSoldTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSoldTo)
            Me.columnstrShipTo = New Global.System.Data.DataColumn("strShipTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrShipTo)
            Me.columnstrReference = New Global.System.Data.DataColumn("strReference", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrReference)
            Me.columndecSubTotal = New Global.System.Data.DataColumn("decSubTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecSubTotal)
            Me.columndecVAT = New Global.System.Data.DataColumn("decVAT", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecVAT)
            Me.columndecTotal = New Global.System.Data.DataColumn("decTotal", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotal)
            Me.columnbitFromSO = New Global.System.Data.DataColumn("bitFromSO", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitFromSO)
            Me.columnstrOrdDocID = New Global.System.Data.DataColumn("strOrdDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdDocID)
            Me.columnbitHistoryTrans = New Global.System.Data.DataColumn("bitHistoryTrans", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitHistoryTrans)
            Me.columnstrNotes = New Global.System.Data.DataColumn("strNotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrNotes)
            Me.columnbitPrinted = New Global.System.Data.DataColumn("bitPrinted", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitPrinted)
            Me.columnbitEmailed = New Global.System.Data.DataColumn("bitEmailed", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitEmailed)
            Me.columnintPaidBy = New Global.System.Data.DataColumn("intPaidBy", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintPaidBy)
            Me.columnintAccount = New Global.System.Data.DataColumn("intAccount", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintAccount)
            Me.columnstrSalesName = New Global.System.Data.DataColumn("strSalesName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrSalesName)
            Me.columnstrAddInfo = New Global.System.Data.DataColumn("strAddInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddInfo)
            Me.columnbitReserved = New Global.System.Data.DataColumn("bitReserved", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitReserved)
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
            Me.columndteField13 = New Global.System.Data.DataColumn("dteField13", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteField13)
            Me.columndteField14 = New Global.System.Data.DataColumn("dteField14", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteField14)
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
            Me.columnstrStatusTypeCode = New Global.System.Data.DataColumn("strStatusTypeCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrStatusTypeCode)
            Me.columnstrCNReasonCode = New Global.System.Data.DataColumn("strCNReasonCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrCNReasonCode)
            Me.columnbitBookmark = New Global.System.Data.DataColumn("bitBookmark", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitBookmark)
            Me.columndteSystemDateTime = New Global.System.Data.DataColumn("dteSystemDateTime", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndteSystemDateTime)
            Me.columnstrPaidBy = New Global.System.Data.DataColumn("strPaidBy", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPaidBy)
            Me.columnintSentDoc = New Global.System.Data.DataColumn("intSentDoc", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintSentDoc)
            Me.columnstrVAT = New Global.System.Data.DataColumn("strVAT", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrVAT)
            Me.columnstrDelMethodCode = New Global.System.Data.DataColumn("strDelMethodCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelMethodCode)
            Me.columndecTotalWeight = New Global.System.Data.DataColumn("decTotalWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalWeight)
            Me.columndecTotalVolWeight = New Global.System.Data.DataColumn("decTotalVolWeight", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecTotalVolWeight)
            Me.columndecDeliveryCost = New Global.System.Data.DataColumn("decDeliveryCost", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDeliveryCost)
            Me.columndecDeliveryCostF = New Global.System.Data.DataColumn("decDeliveryCostF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecDeliveryCostF)
            Me.columnstrDeliveryCostFormatted = New Global.System.Data.DataColumn("strDeliveryCostFormatted", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDeliveryCostFormatted)
            Me.columnbitDisplay = New Global.System.Data.DataColumn("bitDisplay", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitDisplay)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnstrInvDocID}, true))
            Me.columnstrInvDocID.AllowDBNull = false
            Me.columnstrInvDocID.Unique = true
            Me.columnstrInvDocID.MaxLength = 50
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
            Me.columndecSubTotal.AllowDBNull = false
            Me.columndecVAT.AllowDBNull = false
            Me.columndecTotal.AllowDBNull = false
            Me.columnbitFromSO.AllowDBNull = false
            Me.columnstrOrdDocID.MaxLength = 50
            Me.columnbitHistoryTrans.AllowDBNull = false
            Me.columnstrNotes.AllowDBNull = false
            Me.columnstrNotes.MaxLength = 4000
            Me.columnbitPrinted.AllowDBNull = false
            Me.columnbitEmailed.AllowDBNull = false
            Me.columnintPaidBy.AllowDBNull = false
            Me.columnstrSalesName.MaxLength = 50
            Me.columnstrAddInfo.AllowDBNull = false
            Me.columnstrAddInfo.MaxLength = 50
            Me.columnbitReserved.AllowDBNull = false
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
            Me.columndteField13.AllowDBNull = false
            Me.columndteField14.AllowDBNull = false
            Me.columndecDiscPerc.AllowDBNull = false
            Me.columndecDiscAmt.AllowDBNull = false
            Me.columndecDiscAmtF.AllowDBNull = false
            Me.columnstrDiscFormatted.AllowDBNull = false
            Me.columnbitBookmark.AllowDBNull = false
            Me.columndteSystemDateTime.AllowDBNull = false
            Me.columnstrPaidBy.AllowDBNull = false
            Me.columnintSentDoc.AllowDBNull = false
            Me.columnstrDelMethodCode.MaxLength = 50
            Me.columndecTotalWeight.AllowDBNull = false
            Me.columndecTotalVolWeight.AllowDBNull = false
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblInvoiceDocRow() As tblInvoiceDocRow
            Return CType(Me.NewRow,tblInvoiceDocRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblInvoiceDocRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblInvoiceDocRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblInvoiceDocRowChanged(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblInvoiceDocRowChanging(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblInvoiceDocRowDeleted(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblInvoiceDocRowDeleting(Me, New tblInvoiceDocRowChangeEvent(CType(e.Row,tblInvoiceDocRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblInvoiceDocRow(ByVal row As tblInvoiceDocRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As dsInvoice = New dsInvoice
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
            attribute2.FixedValue = "tblInvoiceDocDataTable"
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
    
End Class
End Namespace
