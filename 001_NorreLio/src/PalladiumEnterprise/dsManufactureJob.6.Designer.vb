Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsManufactureJob
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblCustomersDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCustomersRow)
        
        Private columnstrCustName As Global.System.Data.DataColumn
        
        Private columnstrStreet1 As Global.System.Data.DataColumn
        
        Private columnstrStreet2 As Global.System.Data.DataColumn
        
        Private columnstrCity As Global.System.Data.DataColumn
        
        Private columnstrProvince As Global.System.Data.DataColumn
        
        Private columnstrPostal As Global.System.Data.DataColumn
        
        Private columnstrPhone As Global.System.Data.DataColumn
        
        Private columnstrCellPhone As Global.System.Data.DataColumn
        
        Private columnstrFax As Global.System.Data.DataColumn
        
        Private columnstrEmail As Global.System.Data.DataColumn
        
        Private columnstrVAT As Global.System.Data.DataColumn
        
        Private columnstrCK As Global.System.Data.DataColumn
        
        Private columndecBalDue As Global.System.Data.DataColumn
        
        Private columndecYTDPurch As Global.System.Data.DataColumn
        
        Private columndecOpenOrders As Global.System.Data.DataColumn
        
        Private columnintDelMethod As Global.System.Data.DataColumn
        
        Private columnbitCreditCtrl As Global.System.Data.DataColumn
        
        Private columndecCreditLimit As Global.System.Data.DataColumn
        
        Private columnbitCreditHold As Global.System.Data.DataColumn
        
        Private columnbitInactive As Global.System.Data.DataColumn
        
        Private columndteUpdated As Global.System.Data.DataColumn
        
        Private columnstrContact As Global.System.Data.DataColumn
        
        Private columnstrField1 As Global.System.Data.DataColumn
        
        Private columnstrField2 As Global.System.Data.DataColumn
        
        Private columnstrField3 As Global.System.Data.DataColumn
        
        Private columnstrField4 As Global.System.Data.DataColumn
        
        Private columnstrField5 As Global.System.Data.DataColumn
        
        Private columnstrField6 As Global.System.Data.DataColumn
        
        Private columnstrTaxCode As Global.System.Data.DataColumn
        
        Private columndteSince As Global.System.Data.DataColumn
        
        Private columnstrNotes As Global.System.Data.DataColumn
        
        Private columnstrPricelist As Global.System.Data.DataColumn
        
        Private columnuID As Global.System.Data.DataColumn
        
        Private columndecIntRate As Global.System.Data.DataColumn
        
        Private columnstrCustDesc As Global.System.Data.DataColumn
        
        Private columnstrCountry As Global.System.Data.DataColumn
        
        Private columnstrTerm As Global.System.Data.DataColumn
        
        Private columnintDept As Global.System.Data.DataColumn
        
        Private columnstrCurrency As Global.System.Data.DataColumn
        
        Private columndecBalDueF As Global.System.Data.DataColumn
        
        Private columndecYTDPurchF As Global.System.Data.DataColumn
        
        Private columndecOpenOrdersF As Global.System.Data.DataColumn
        
        Private columnstrField7 As Global.System.Data.DataColumn
        
        Private columnstrField8 As Global.System.Data.DataColumn
        
        Private columnstrField9 As Global.System.Data.DataColumn
        
        Private columnstrField10 As Global.System.Data.DataColumn
        
        Private columnstrField11 As Global.System.Data.DataColumn
        
        Private columnstrField12 As Global.System.Data.DataColumn
        
        Private columnstrEmailInv As Global.System.Data.DataColumn
        
        Private columnstrEmailStat As Global.System.Data.DataColumn
        
        Private columnstrCustCategory As Global.System.Data.DataColumn
        
        Private columnstrCountryCode As Global.System.Data.DataColumn
        
        Private columnstrTenderType As Global.System.Data.DataColumn
        
        Private columndecTradeDiscPerc As Global.System.Data.DataColumn
        
        Private columnstrWebsite As Global.System.Data.DataColumn
        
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
        Public ReadOnly Property strCurrencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCurrency
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBalDueFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBalDueF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decYTDPurchFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecYTDPurchF
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOpenOrdersFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOpenOrdersF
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
        Public ReadOnly Property strEmailInvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmailInv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strEmailStatColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmailStat
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCustCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustCategory
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCountryCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCountryCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTenderTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTenderType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTradeDiscPercColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTradeDiscPerc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strWebsiteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrWebsite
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCustomersRow
            Get
                Return CType(Me.Rows(index),tblCustomersRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowChanging As tblCustomersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowChanged As tblCustomersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowDeleting As tblCustomersRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCustomersRowDeleted As tblCustomersRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblCustomersRow(ByVal row As tblCustomersRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblCustomersRow(ByVal strCustName As String, ByVal strStreet1 As String, ByVal strStreet2 As String, ByVal strCity As String, ByVal strProvince As String, ByVal strPostal As String, ByVal strPhone As String, ByVal strCellPhone As String, ByVal strFax As String, ByVal strEmail As String, ByVal strVAT As String, ByVal strCK As String, ByVal decBalDue As Decimal, ByVal decYTDPurch As Decimal, ByVal decOpenOrders As Decimal, ByVal intDelMethod As Integer, ByVal bitCreditCtrl As Boolean, ByVal decCreditLimit As Decimal, ByVal bitCreditHold As Boolean, ByVal bitInactive As Boolean, ByVal dteUpdated As Date, ByVal strContact As String, ByVal strField1 As String, ByVal strField2 As String, ByVal strField3 As String, ByVal strField4 As String, ByVal strField5 As String, ByVal strField6 As String, ByVal strTaxCode As String, ByVal dteSince As Date, ByVal strNotes As String, ByVal strPricelist As String, ByVal uID As System.Guid, ByVal decIntRate As Decimal, ByVal strCustDesc As String, ByVal strCountry As String, ByVal strTerm As String, ByVal intDept As Integer, ByVal strCurrency As String, ByVal decBalDueF As Decimal, ByVal decYTDPurchF As Decimal, ByVal decOpenOrdersF As Decimal, ByVal strField7 As String, ByVal strField8 As String, ByVal strField9 As String, ByVal strField10 As String, ByVal strField11 As String, ByVal strField12 As String, ByVal strEmailInv As String, ByVal strEmailStat As String, ByVal strCustCategory As String, ByVal strCountryCode As String, ByVal strTenderType As String, ByVal decTradeDiscPerc As Decimal, ByVal strWebsite As String) As tblCustomersRow
            Dim rowtblCustomersRow As tblCustomersRow = CType(Me.NewRow,tblCustomersRow)
            Dim columnValuesArray() As Object = New Object() {strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, intDelMethod, bitCreditCtrl, decCreditLimit, bitCreditHold, bitInactive, dteUpdated, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strTaxCode, dteSince, strNotes, strPricelist, uID, decIntRate, strCustDesc, strCountry, strTerm, intDept, strCurrency, decBalDueF, decYTDPurchF, decOpenOrdersF, strField7, strField8, strField9, strField10, strField11, strField12, strEmailInv, strEmailStat, strCustCategory, strCountryCode, strTenderType, decTradeDiscPerc, strWebsite}
            rowtblCustomersRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblCustomersRow)
            Return rowtblCustomersRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindBystrCustName(ByVal strCustName As String) As tblCustomersRow
            Return CType(Me.Rows.Find(New Object() {strCustName}),tblCustomersRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCustomersDataTable = CType(MyBase.Clone,tblCustomersDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCustomersDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrStreet1 = MyBase.Columns("strStreet1")
            Me.columnstrStreet2 = MyBase.Columns("strStreet2")
            Me.columnstrCity = MyBase.Columns("strCity")
            Me.columnstrProvince = MyBase.Columns("strProvince")
            Me.columnstrPostal = MyBase.Columns("strPostal")
            Me.columnstrPhone = MyBase.Columns("strPhone")
            Me.columnstrCellPhone = MyBase.Columns("strCellPhone")
            Me.columnstrFax = MyBase.Columns("strFax")
            Me.columnstrEmail = MyBase.Columns("strEmail")
            Me.columnstrVAT = MyBase.Columns("strVAT")
            Me.columnstrCK = MyBase.Columns("strCK")
            Me.columndecBalDue = MyBase.Columns("decBalDue")
            Me.columndecYTDPurch = MyBase.Columns("decYTDPurch")
            Me.columndecOpenOrders = MyBase.Columns("decOpenOrders")
            Me.columnintDelMethod = MyBase.Columns("intDelMethod")
            Me.columnbitCreditCtrl = MyBase.Columns("bitCreditCtrl")
            Me.columndecCreditLimit = MyBase.Columns("decCreditLimit")
            Me.columnbitCreditHold = MyBase.Columns("bitCreditHold")
            Me.columnbitInactive = MyBase.Columns("bitInactive")
            Me.columndteUpdated = MyBase.Columns("dteUpdated")
            Me.columnstrContact = MyBase.Columns("strContact")
            Me.columnstrField1 = MyBase.Columns("strField1")
            Me.columnstrField2 = MyBase.Columns("strField2")
            Me.columnstrField3 = MyBase.Columns("strField3")
            Me.columnstrField4 = MyBase.Columns("strField4")
            Me.columnstrField5 = MyBase.Columns("strField5")
            Me.columnstrField6 = MyBase.Columns("strField6")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
            Me.columndteSince = MyBase.Columns("dteSince")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnstrPricelist = MyBase.Columns("strPricelist")
            Me.columnuID = MyBase.Columns("uID")
            Me.columndecIntRate = MyBase.Columns("decIntRate")
            Me.columnstrCustDesc = MyBase.Columns("strCustDesc")
            Me.columnstrCountry = MyBase.Columns("strCountry")
            Me.columnstrTerm = MyBase.Columns("strTerm")
            Me.columnintDept = MyBase.Columns("intDept")
            Me.columnstrCurrency = MyBase.Columns("strCurrency")
            Me.columndecBalDueF = MyBase.Columns("decBalDueF")
            Me.columndecYTDPurchF = MyBase.Columns("decYTDPurchF")
            Me.columndecOpenOrdersF = MyBase.Columns("decOpenOrdersF")
            Me.columnstrField7 = MyBase.Columns("strField7")
            Me.columnstrField8 = MyBase.Columns("strField8")
            Me.columnstrField9 = MyBase.Columns("strField9")
            Me.columnstrField10 = MyBase.Columns("strField10")
            Me.columnstrField11 = MyBase.Columns("strField11")
            Me.columnstrField12 = MyBase.Columns("strField12")
            Me.columnstrEmailInv = MyBase.Columns("strEmailInv")
            Me.columnstrEmailStat = MyBase.Columns("strEmailStat")
            Me.columnstrCustCategory = MyBase.Columns("strCustCategory")
            Me.columnstrCountryCode = MyBase.Columns("strCountryCode")
            Me.columnstrTenderType = MyBase.Columns("strTenderType")
            Me.columndecTradeDiscPerc = MyBase.Columns("decTradeDiscPerc")
            Me.columnstrWebsite = MyBase.Columns("strWebsite")
        End Sub
        
    End Class
    
End Class
End Namespace
