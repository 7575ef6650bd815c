Option Strict Off
Option Explicit On

' Members of the typed DataSet dsGRVDoc that none of its designer pieces holds, written in the
' shape of its sibling classes (columns from its DataTable, Row and AddRow pieces).
Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsGRVDoc
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblVendorsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblVendorsRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblOrderDocPGRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocPGRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblOrderDocPGDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocPGDTRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblOrderDocPGDTSerialRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocPGDTSerialRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblInvRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblOrderDocPGDimensionsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocPGDimensionsRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblCompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCompanyRowChangeEvent)

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub tblOrderDocPGDTBinRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocPGDTBinRowChangeEvent)
    
    Partial Public Class tblVendorsDataTable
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
        Public ReadOnly Property strVendNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVendName
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStreet1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStreet2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCity
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProvince
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPostalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPostal
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPhone
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCellPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCellPhone
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrFax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmail
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVAT
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCKColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCK
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBalDueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBalDue
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decYTDPurchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecYTDPurch
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decOpenOrdersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOpenOrders
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intDelMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDelMethod
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInventoryVendorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInventoryVendor
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitExpenseVendorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitExpenseVendor
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intExpAcctColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintExpAcct
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteLastUpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteLastUpdated
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strContactColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrContact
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
        Public ReadOnly Property strTaxCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTaxCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteSinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteSince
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
        Public ReadOnly Property uIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnuID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVendDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVendDesc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strCountryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCountry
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
        Public ReadOnly Property strVendCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVendCategory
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
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblVendorsRow
            Get
                Return CType(Me.Rows(index),tblVendorsRow)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblVendorsRow(ByVal row As tblVendorsRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblVendorsRow( _
                    ByVal strVendName As String,  _
                    ByVal strStreet1 As String,  _
                    ByVal strStreet2 As String,  _
                    ByVal strCity As String,  _
                    ByVal strProvince As String,  _
                    ByVal strPostal As String,  _
                    ByVal strPhone As String,  _
                    ByVal strCellPhone As String,  _
                    ByVal strFax As String,  _
                    ByVal strEmail As String,  _
                    ByVal strVAT As String,  _
                    ByVal strCK As String,  _
                    ByVal decBalDue As Decimal,  _
                    ByVal decYTDPurch As Decimal,  _
                    ByVal decOpenOrders As Decimal,  _
                    ByVal intDelMethod As Integer,  _
                    ByVal bitInventoryVendor As Boolean,  _
                    ByVal bitExpenseVendor As Boolean,  _
                    ByVal intExpAcct As String,  _
                    ByVal bitInactive As Boolean,  _
                    ByVal dteLastUpdated As Date,  _
                    ByVal strContact As String,  _
                    ByVal strField1 As String,  _
                    ByVal strField2 As String,  _
                    ByVal strField3 As String,  _
                    ByVal strField4 As String,  _
                    ByVal strField5 As String,  _
                    ByVal strField6 As String,  _
                    ByVal strTaxCode As String,  _
                    ByVal dteSince As Date,  _
                    ByVal strNotes As String,  _
                    ByVal uID As Global.System.Guid,  _
                    ByVal strVendDesc As String,  _
                    ByVal strCountry As String,  _
                    ByVal strTerm As String,  _
                    ByVal intDept As Integer,  _
                    ByVal strCurrency As String,  _
                    ByVal decBalDueF As Decimal,  _
                    ByVal decYTDPurchF As Decimal,  _
                    ByVal decOpenOrdersF As Decimal,  _
                    ByVal strField7 As String,  _
                    ByVal strField8 As String,  _
                    ByVal strField9 As String,  _
                    ByVal strField10 As String,  _
                    ByVal strField11 As String,  _
                    ByVal strField12 As String,  _
                    ByVal strVendCategory As String,  _
                    ByVal strCountryCode As String,  _
                    ByVal strTenderType As String,  _
                    ByVal decTradeDiscPerc As Decimal) As tblVendorsRow
            Dim rowtblVendorsRow As tblVendorsRow = CType(Me.NewRow,tblVendorsRow)
            Dim columnValuesArray() As Object = New Object() {strVendName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, intDelMethod, bitInventoryVendor, bitExpenseVendor, intExpAcct, bitInactive, dteLastUpdated, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strTaxCode, dteSince, strNotes, uID, strVendDesc, strCountry, strTerm, intDept, strCurrency, decBalDueF, decYTDPurchF, decOpenOrdersF, strField7, strField8, strField9, strField10, strField11, strField12, strVendCategory, strCountryCode, strTenderType, decTradeDiscPerc}
            rowtblVendorsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblVendorsRow)
            Return rowtblVendorsRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblVendorsDataTable = CType(MyBase.Clone,tblVendorsDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblVendorsDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrVendName = MyBase.Columns("strVendName")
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
            Me.columnbitInventoryVendor = MyBase.Columns("bitInventoryVendor")
            Me.columnbitExpenseVendor = MyBase.Columns("bitExpenseVendor")
            Me.columnintExpAcct = MyBase.Columns("intExpAcct")
            Me.columnbitInactive = MyBase.Columns("bitInactive")
            Me.columndteLastUpdated = MyBase.Columns("dteLastUpdated")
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
            Me.columnuID = MyBase.Columns("uID")
            Me.columnstrVendDesc = MyBase.Columns("strVendDesc")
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
            Me.columnstrVendCategory = MyBase.Columns("strVendCategory")
            Me.columnstrCountryCode = MyBase.Columns("strCountryCode")
            Me.columnstrTenderType = MyBase.Columns("strTenderType")
            Me.columndecTradeDiscPerc = MyBase.Columns("decTradeDiscPerc")
        End Sub
    End Class
    
    Partial Public Class tblVendorsRow
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendCategory() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVendors.strVendCategoryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strVendCategory' in table 'tblVendors' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVendors.strVendCategoryColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCountryCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVendors.strCountryCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCountryCode' in table 'tblVendors' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVendors.strCountryCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTenderType() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVendors.strTenderTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTenderType' in table 'tblVendors' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVendors.strTenderTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTradeDiscPerc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblVendors.decTradeDiscPercColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTradeDiscPerc' in table 'tblVendors' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVendors.decTradeDiscPercColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVendNameNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strVendNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVendNameNull()
            Me(Me.tabletblVendors.strVendNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStreet1Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strStreet1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStreet1Null()
            Me(Me.tabletblVendors.strStreet1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStreet2Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strStreet2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStreet2Null()
            Me(Me.tabletblVendors.strStreet2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCityNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strCityColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCityNull()
            Me(Me.tabletblVendors.strCityColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrProvinceNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strProvinceColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrProvinceNull()
            Me(Me.tabletblVendors.strProvinceColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPostalNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strPostalColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPostalNull()
            Me(Me.tabletblVendors.strPostalColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPhoneNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strPhoneColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPhoneNull()
            Me(Me.tabletblVendors.strPhoneColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCellPhoneNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strCellPhoneColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCellPhoneNull()
            Me(Me.tabletblVendors.strCellPhoneColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrFaxNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strFaxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrFaxNull()
            Me(Me.tabletblVendors.strFaxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrEmailNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strEmailColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrEmailNull()
            Me(Me.tabletblVendors.strEmailColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVATNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strVATColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVATNull()
            Me(Me.tabletblVendors.strVATColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCKNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strCKColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCKNull()
            Me(Me.tabletblVendors.strCKColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecBalDueNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decBalDueColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecBalDueNull()
            Me(Me.tabletblVendors.decBalDueColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecYTDPurchNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decYTDPurchColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecYTDPurchNull()
            Me(Me.tabletblVendors.decYTDPurchColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecOpenOrdersNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decOpenOrdersColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecOpenOrdersNull()
            Me(Me.tabletblVendors.decOpenOrdersColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDelMethodNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.intDelMethodColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDelMethodNull()
            Me(Me.tabletblVendors.intDelMethodColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInventoryVendorNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.bitInventoryVendorColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInventoryVendorNull()
            Me(Me.tabletblVendors.bitInventoryVendorColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitExpenseVendorNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.bitExpenseVendorColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitExpenseVendorNull()
            Me(Me.tabletblVendors.bitExpenseVendorColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintExpAcctNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.intExpAcctColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintExpAcctNull()
            Me(Me.tabletblVendors.intExpAcctColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInactiveNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.bitInactiveColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInactiveNull()
            Me(Me.tabletblVendors.bitInactiveColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteLastUpdatedNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.dteLastUpdatedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteLastUpdatedNull()
            Me(Me.tabletblVendors.dteLastUpdatedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrContactNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strContactColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrContactNull()
            Me(Me.tabletblVendors.strContactColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField1Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField1Null()
            Me(Me.tabletblVendors.strField1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField2Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField2Null()
            Me(Me.tabletblVendors.strField2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField3Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField3Null()
            Me(Me.tabletblVendors.strField3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField4Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField4Null()
            Me(Me.tabletblVendors.strField4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField5Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField5Null()
            Me(Me.tabletblVendors.strField5Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField6Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField6Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField6Null()
            Me(Me.tabletblVendors.strField6Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTaxCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strTaxCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTaxCodeNull()
            Me(Me.tabletblVendors.strTaxCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteSinceNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.dteSinceColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteSinceNull()
            Me(Me.tabletblVendors.dteSinceColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrNotesNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strNotesColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrNotesNull()
            Me(Me.tabletblVendors.strNotesColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsuIDNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.uIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetuIDNull()
            Me(Me.tabletblVendors.uIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVendDescNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strVendDescColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVendDescNull()
            Me(Me.tabletblVendors.strVendDescColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCountryNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strCountryColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCountryNull()
            Me(Me.tabletblVendors.strCountryColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTermNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strTermColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTermNull()
            Me(Me.tabletblVendors.strTermColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDeptNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.intDeptColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDeptNull()
            Me(Me.tabletblVendors.intDeptColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCurrencyNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strCurrencyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCurrencyNull()
            Me(Me.tabletblVendors.strCurrencyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecBalDueFNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decBalDueFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecBalDueFNull()
            Me(Me.tabletblVendors.decBalDueFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecYTDPurchFNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decYTDPurchFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecYTDPurchFNull()
            Me(Me.tabletblVendors.decYTDPurchFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecOpenOrdersFNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decOpenOrdersFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecOpenOrdersFNull()
            Me(Me.tabletblVendors.decOpenOrdersFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField7Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField7Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField7Null()
            Me(Me.tabletblVendors.strField7Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField8Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField8Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField8Null()
            Me(Me.tabletblVendors.strField8Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField9Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField9Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField9Null()
            Me(Me.tabletblVendors.strField9Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField10Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField10Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField10Null()
            Me(Me.tabletblVendors.strField10Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField11Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField11Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField11Null()
            Me(Me.tabletblVendors.strField11Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField12Null() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strField12Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField12Null()
            Me(Me.tabletblVendors.strField12Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVendCategoryNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strVendCategoryColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVendCategoryNull()
            Me(Me.tabletblVendors.strVendCategoryColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCountryCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strCountryCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCountryCodeNull()
            Me(Me.tabletblVendors.strCountryCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTenderTypeNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.strTenderTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTenderTypeNull()
            Me(Me.tabletblVendors.strTenderTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTradeDiscPercNull() As Boolean
            Return Me.IsNull(Me.tabletblVendors.decTradeDiscPercColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTradeDiscPercNull()
            Me(Me.tabletblVendors.decTradeDiscPercColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblVendorsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblVendorsRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblVendorsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblVendorsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblOrderDocPGRow
        Inherits Global.System.Data.DataRow

        Private tabletblOrderDocPG As tblOrderDocPGDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocPG = CType(Me.Table,tblOrderDocPGDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdPGDocID() As String
            Get
                Return CType(Me(Me.tabletblOrderDocPG.strOrdPGDocIDColumn),String)
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strOrdPGDocIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngInvTrackID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.lngInvTrackIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngInvTrackID' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.lngInvTrackIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngJourID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.lngJourIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngJourID' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.lngJourIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSystemDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.dteSystemDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteSystemDate' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.dteSystemDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteJournalDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.dteJournalDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteJournalDate' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.dteJournalDateColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteRequired() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.dteRequiredColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteRequired' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.dteRequiredColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strUserNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUserName' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strUserNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVendName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strVendNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strVendName' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strVendNameColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strShipTo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strShipToColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strShipTo' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strShipToColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDelNoteNo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strDelNoteNoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDelNoteNo' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strDelNoteNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSubTotal() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decSubTotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSubTotal' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decSubTotalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVAT() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decVATColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decVAT' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decVATColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotal() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decTotalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotal' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decTotalColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitFromPO() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitFromPOColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitFromPO' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitFromPOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdPDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strOrdPDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdPDocID' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strOrdPDocIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strNotes() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strNotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strNotes' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strNotesColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitPrinted() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitPrintedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitPrinted' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitPrintedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitEmailed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitEmailedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitEmailed' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitEmailedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitCleared() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitClearedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitCleared' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitClearedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strCurrencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCurrency' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strCurrencyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitIsForeignColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitIsForeign' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitIsForeignColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSubTotalF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decSubTotalFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSubTotalF' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decSubTotalFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVATF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decVATFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decVATF' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decVATFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decTotalFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotalF' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decTotalFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decExchange() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decExchangeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decExchange' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decExchangeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTerm() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strTermColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTerm' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strTermColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDept() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.intDeptColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.intDeptColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField1' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField2' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField3' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField4' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField5' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField5Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField6' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField6Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField7() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField7' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField7Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField8() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField8Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField8' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField8Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField9() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField9Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField9' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField9Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField10() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField10Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField10' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField10Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField11() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField11Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField11' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField11Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField12() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strField12Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField12' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strField12Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSubFormated() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strSubFormatedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSubFormated' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strSubFormatedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVATFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strVATFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strVATFormatted' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strVATFormattedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTotFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strTotFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTotFormatted' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strTotFormattedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBoughtFrom() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strBoughtFromColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBoughtFrom' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strBoughtFromColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscPerc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decDiscPercColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDiscPerc' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decDiscPercColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decDiscAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDiscAmt' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decDiscAmtColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDiscAmtF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decDiscAmtFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDiscAmtF' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decDiscAmtFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDiscFormatted() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strDiscFormattedColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDiscFormatted' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strDiscFormattedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdFQDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strOrdFQDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdFQDocID' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strOrdFQDocIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitFQConvert() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitFQConvertColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitFQConvert' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitFQConvertColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitSOCopy() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitSOCopyColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitSOCopy' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitSOCopyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitSOCopyMulti() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitSOCopyMultiColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitSOCopyMulti' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitSOCopyMultiColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStatusTypeCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strStatusTypeCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStatusTypeCode' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strStatusTypeCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitBookmark() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitBookmarkColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitBookmark' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitBookmarkColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddInfo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strAddInfoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddInfo' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strAddInfoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strReference() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.strReferenceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strReference' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.strReferenceColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitPrintAddInfo() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.bitPrintAddInfoColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitPrintAddInfo' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.bitPrintAddInfoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decTotalWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotalWeight' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decTotalWeightColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalVolWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPG.decTotalVolWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotalVolWeight' in table 'tblOrderDocPG' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPG.decTotalVolWeightColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngInvTrackIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.lngInvTrackIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngInvTrackIDNull()
            Me(Me.tabletblOrderDocPG.lngInvTrackIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngJourIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.lngJourIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngJourIDNull()
            Me(Me.tabletblOrderDocPG.lngJourIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteSystemDateNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.dteSystemDateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteSystemDateNull()
            Me(Me.tabletblOrderDocPG.dteSystemDateColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteJournalDateNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.dteJournalDateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteJournalDateNull()
            Me(Me.tabletblOrderDocPG.dteJournalDateColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteRequiredNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.dteRequiredColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteRequiredNull()
            Me(Me.tabletblOrderDocPG.dteRequiredColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrUserNameNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strUserNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrUserNameNull()
            Me(Me.tabletblOrderDocPG.strUserNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVendNameNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strVendNameColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVendNameNull()
            Me(Me.tabletblOrderDocPG.strVendNameColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrShipToNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strShipToColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrShipToNull()
            Me(Me.tabletblOrderDocPG.strShipToColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrDelNoteNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strDelNoteNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrDelNoteNoNull()
            Me(Me.tabletblOrderDocPG.strDelNoteNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSubTotalNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decSubTotalColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSubTotalNull()
            Me(Me.tabletblOrderDocPG.decSubTotalColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecVATNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decVATColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecVATNull()
            Me(Me.tabletblOrderDocPG.decVATColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decTotalColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalNull()
            Me(Me.tabletblOrderDocPG.decTotalColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitFromPONull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitFromPOColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitFromPONull()
            Me(Me.tabletblOrderDocPG.bitFromPOColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdPDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strOrdPDocIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdPDocIDNull()
            Me(Me.tabletblOrderDocPG.strOrdPDocIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrNotesNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strNotesColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrNotesNull()
            Me(Me.tabletblOrderDocPG.strNotesColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitPrintedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitPrintedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitPrintedNull()
            Me(Me.tabletblOrderDocPG.bitPrintedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitEmailedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitEmailedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitEmailedNull()
            Me(Me.tabletblOrderDocPG.bitEmailedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitClearedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitClearedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitClearedNull()
            Me(Me.tabletblOrderDocPG.bitClearedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCurrencyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strCurrencyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCurrencyNull()
            Me(Me.tabletblOrderDocPG.strCurrencyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitIsForeignNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitIsForeignColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitIsForeignNull()
            Me(Me.tabletblOrderDocPG.bitIsForeignColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSubTotalFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decSubTotalFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSubTotalFNull()
            Me(Me.tabletblOrderDocPG.decSubTotalFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecVATFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decVATFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecVATFNull()
            Me(Me.tabletblOrderDocPG.decVATFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decTotalFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalFNull()
            Me(Me.tabletblOrderDocPG.decTotalFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecExchangeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decExchangeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecExchangeNull()
            Me(Me.tabletblOrderDocPG.decExchangeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTermNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strTermColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTermNull()
            Me(Me.tabletblOrderDocPG.strTermColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDeptNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.intDeptColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDeptNull()
            Me(Me.tabletblOrderDocPG.intDeptColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField1Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField1Null()
            Me(Me.tabletblOrderDocPG.strField1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField2Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField2Null()
            Me(Me.tabletblOrderDocPG.strField2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField3Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField3Null()
            Me(Me.tabletblOrderDocPG.strField3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField4Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField4Null()
            Me(Me.tabletblOrderDocPG.strField4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField5Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField5Null()
            Me(Me.tabletblOrderDocPG.strField5Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField6Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField6Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField6Null()
            Me(Me.tabletblOrderDocPG.strField6Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField7Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField7Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField7Null()
            Me(Me.tabletblOrderDocPG.strField7Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField8Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField8Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField8Null()
            Me(Me.tabletblOrderDocPG.strField8Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField9Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField9Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField9Null()
            Me(Me.tabletblOrderDocPG.strField9Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField10Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField10Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField10Null()
            Me(Me.tabletblOrderDocPG.strField10Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField11Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField11Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField11Null()
            Me(Me.tabletblOrderDocPG.strField11Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField12Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strField12Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField12Null()
            Me(Me.tabletblOrderDocPG.strField12Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSubFormatedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strSubFormatedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSubFormatedNull()
            Me(Me.tabletblOrderDocPG.strSubFormatedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVATFormattedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strVATFormattedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVATFormattedNull()
            Me(Me.tabletblOrderDocPG.strVATFormattedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTotFormattedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strTotFormattedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTotFormattedNull()
            Me(Me.tabletblOrderDocPG.strTotFormattedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBoughtFromNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strBoughtFromColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBoughtFromNull()
            Me(Me.tabletblOrderDocPG.strBoughtFromColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDiscPercNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decDiscPercColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDiscPercNull()
            Me(Me.tabletblOrderDocPG.decDiscPercColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDiscAmtNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decDiscAmtColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDiscAmtNull()
            Me(Me.tabletblOrderDocPG.decDiscAmtColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDiscAmtFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decDiscAmtFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDiscAmtFNull()
            Me(Me.tabletblOrderDocPG.decDiscAmtFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrDiscFormattedNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strDiscFormattedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrDiscFormattedNull()
            Me(Me.tabletblOrderDocPG.strDiscFormattedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdFQDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strOrdFQDocIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdFQDocIDNull()
            Me(Me.tabletblOrderDocPG.strOrdFQDocIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitFQConvertNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitFQConvertColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitFQConvertNull()
            Me(Me.tabletblOrderDocPG.bitFQConvertColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitSOCopyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitSOCopyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitSOCopyNull()
            Me(Me.tabletblOrderDocPG.bitSOCopyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitSOCopyMultiNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitSOCopyMultiColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitSOCopyMultiNull()
            Me(Me.tabletblOrderDocPG.bitSOCopyMultiColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStatusTypeCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strStatusTypeCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStatusTypeCodeNull()
            Me(Me.tabletblOrderDocPG.strStatusTypeCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitBookmarkNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitBookmarkColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitBookmarkNull()
            Me(Me.tabletblOrderDocPG.bitBookmarkColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAddInfoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strAddInfoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAddInfoNull()
            Me(Me.tabletblOrderDocPG.strAddInfoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrReferenceNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.strReferenceColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrReferenceNull()
            Me(Me.tabletblOrderDocPG.strReferenceColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitPrintAddInfoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.bitPrintAddInfoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitPrintAddInfoNull()
            Me(Me.tabletblOrderDocPG.bitPrintAddInfoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalWeightNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decTotalWeightColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalWeightNull()
            Me(Me.tabletblOrderDocPG.decTotalWeightColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalVolWeightNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPG.decTotalVolWeightColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalVolWeightNull()
            Me(Me.tabletblOrderDocPG.decTotalVolWeightColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblOrderDocPGRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocPGRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblOrderDocPGRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblOrderDocPGRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblOrderDocPGDTDataTable
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strStockUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStockUnit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decPriceEaExcColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPriceEaExc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineTotExcColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineTotExc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineTaxAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineTaxAmt
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strTaxCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTaxCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decEaIncTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecEaIncTax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotIncTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotIncTax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property imgTaxObjColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnimgTaxObj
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
        Public ReadOnly Property decPriceEaExcFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecPriceEaExcF
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineTotExcFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineTotExcF
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineTaxAmtFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineTaxAmtF
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decEaIncTaxFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecEaIncTaxF
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decTotIncTaxFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotIncTaxF
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvField1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvField2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvField3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvField4
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvField5
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvField6
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField4
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField5
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField6
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField7
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField8
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField9
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField10
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField11
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strLineField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrLineField12
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineDiscPercColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineDiscPerc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineDiscAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineDiscAmt
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLineDiscAmtFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLineDiscAmtF
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitDiscountTaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitDiscountTax
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strOrdSODocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrOrdSODocID
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBarCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBarCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBarCode2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBarCode2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decItemWeightColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecItemWeight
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
        Public ReadOnly Property strItemCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrItemCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strItemDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrItemDesc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strPartExtendedDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartExtendedDesc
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblOrderDocPGDTRow
            Get
                Return CType(Me.Rows(index),tblOrderDocPGDTRow)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocPGDTRow(ByVal row As tblOrderDocPGDTRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocPGDTRow( _
                    ByVal strOrdPGDocID As String,  _
                    ByVal intLineNo As Integer,  _
                    ByVal strPartNumber As String,  _
                    ByVal strLocation As String,  _
                    ByVal strPartDesc As String,  _
                    ByVal decBuyQty As Decimal,  _
                    ByVal decBuyQtyRemain As Decimal,  _
                    ByVal strBuyUnit As String,  _
                    ByVal decStockQty As Decimal,  _
                    ByVal decStockQtyRemain As Decimal,  _
                    ByVal strStockUnit As String,  _
                    ByVal intType As Byte,  _
                    ByVal decPriceEaExc As Decimal,  _
                    ByVal decLineTotExc As Decimal,  _
                    ByVal decLineTaxAmt As Decimal,  _
                    ByVal strTaxCode As String,  _
                    ByVal decEaIncTax As Decimal,  _
                    ByVal decTotIncTax As Decimal,  _
                    ByVal imgTaxObj As Byte(),  _
                    ByVal strCurrency As String,  _
                    ByVal bitIsForeign As Boolean,  _
                    ByVal decPriceEaExcF As Decimal,  _
                    ByVal decLineTotExcF As Decimal,  _
                    ByVal decLineTaxAmtF As Decimal,  _
                    ByVal decEaIncTaxF As Decimal,  _
                    ByVal decTotIncTaxF As Decimal,  _
                    ByVal strInvField1 As String,  _
                    ByVal strInvField2 As String,  _
                    ByVal strInvField3 As String,  _
                    ByVal strInvField4 As String,  _
                    ByVal strInvField5 As String,  _
                    ByVal strInvField6 As String,  _
                    ByVal strLineField1 As String,  _
                    ByVal strLineField2 As String,  _
                    ByVal strLineField3 As String,  _
                    ByVal strLineField4 As String,  _
                    ByVal strLineField5 As String,  _
                    ByVal strLineField6 As String,  _
                    ByVal strLineField7 As String,  _
                    ByVal strLineField8 As String,  _
                    ByVal strLineField9 As String,  _
                    ByVal strLineField10 As String,  _
                    ByVal strLineField11 As String,  _
                    ByVal strLineField12 As String,  _
                    ByVal decLineDiscPerc As Decimal,  _
                    ByVal decLineDiscAmt As Decimal,  _
                    ByVal decLineDiscAmtF As Decimal,  _
                    ByVal bitDiscountTax As Boolean,  _
                    ByVal strOrdSODocID As String,  _
                    ByVal strBarCode As String,  _
                    ByVal strBarCode2 As String,  _
                    ByVal decItemWeight As Decimal,  _
                    ByVal decVolumetricWeight As Decimal,  _
                    ByVal strItemCode As String,  _
                    ByVal strItemDesc As String,  _
                    ByVal strPartExtendedDesc As String) As tblOrderDocPGDTRow
            Dim rowtblOrderDocPGDTRow As tblOrderDocPGDTRow = CType(Me.NewRow,tblOrderDocPGDTRow)
            Dim columnValuesArray() As Object = New Object() {strOrdPGDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decBuyQty, decBuyQtyRemain, strBuyUnit, decStockQty, decStockQtyRemain, strStockUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, strTaxCode, decEaIncTax, decTotIncTax, imgTaxObj, strCurrency, bitIsForeign, decPriceEaExcF, decLineTotExcF, decLineTaxAmtF, decEaIncTaxF, decTotIncTaxF, strInvField1, strInvField2, strInvField3, strInvField4, strInvField5, strInvField6, strLineField1, strLineField2, strLineField3, strLineField4, strLineField5, strLineField6, strLineField7, strLineField8, strLineField9, strLineField10, strLineField11, strLineField12, decLineDiscPerc, decLineDiscAmt, decLineDiscAmtF, bitDiscountTax, strOrdSODocID, strBarCode, strBarCode2, decItemWeight, decVolumetricWeight, strItemCode, strItemDesc, strPartExtendedDesc}
            rowtblOrderDocPGDTRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocPGDTRow)
            Return rowtblOrderDocPGDTRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOrderDocPGDTDataTable = CType(MyBase.Clone,tblOrderDocPGDTDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOrderDocPGDTDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrOrdPGDocID = MyBase.Columns("strOrdPGDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrLocation = MyBase.Columns("strLocation")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecBuyQty = MyBase.Columns("decBuyQty")
            Me.columndecBuyQtyRemain = MyBase.Columns("decBuyQtyRemain")
            Me.columnstrBuyUnit = MyBase.Columns("strBuyUnit")
            Me.columndecStockQty = MyBase.Columns("decStockQty")
            Me.columndecStockQtyRemain = MyBase.Columns("decStockQtyRemain")
            Me.columnstrStockUnit = MyBase.Columns("strStockUnit")
            Me.columnintType = MyBase.Columns("intType")
            Me.columndecPriceEaExc = MyBase.Columns("decPriceEaExc")
            Me.columndecLineTotExc = MyBase.Columns("decLineTotExc")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columnstrTaxCode = MyBase.Columns("strTaxCode")
            Me.columndecEaIncTax = MyBase.Columns("decEaIncTax")
            Me.columndecTotIncTax = MyBase.Columns("decTotIncTax")
            Me.columnimgTaxObj = MyBase.Columns("imgTaxObj")
            Me.columnstrCurrency = MyBase.Columns("strCurrency")
            Me.columnbitIsForeign = MyBase.Columns("bitIsForeign")
            Me.columndecPriceEaExcF = MyBase.Columns("decPriceEaExcF")
            Me.columndecLineTotExcF = MyBase.Columns("decLineTotExcF")
            Me.columndecLineTaxAmtF = MyBase.Columns("decLineTaxAmtF")
            Me.columndecEaIncTaxF = MyBase.Columns("decEaIncTaxF")
            Me.columndecTotIncTaxF = MyBase.Columns("decTotIncTaxF")
            Me.columnstrInvField1 = MyBase.Columns("strInvField1")
            Me.columnstrInvField2 = MyBase.Columns("strInvField2")
            Me.columnstrInvField3 = MyBase.Columns("strInvField3")
            Me.columnstrInvField4 = MyBase.Columns("strInvField4")
            Me.columnstrInvField5 = MyBase.Columns("strInvField5")
            Me.columnstrInvField6 = MyBase.Columns("strInvField6")
            Me.columnstrLineField1 = MyBase.Columns("strLineField1")
            Me.columnstrLineField2 = MyBase.Columns("strLineField2")
            Me.columnstrLineField3 = MyBase.Columns("strLineField3")
            Me.columnstrLineField4 = MyBase.Columns("strLineField4")
            Me.columnstrLineField5 = MyBase.Columns("strLineField5")
            Me.columnstrLineField6 = MyBase.Columns("strLineField6")
            Me.columnstrLineField7 = MyBase.Columns("strLineField7")
            Me.columnstrLineField8 = MyBase.Columns("strLineField8")
            Me.columnstrLineField9 = MyBase.Columns("strLineField9")
            Me.columnstrLineField10 = MyBase.Columns("strLineField10")
            Me.columnstrLineField11 = MyBase.Columns("strLineField11")
            Me.columnstrLineField12 = MyBase.Columns("strLineField12")
            Me.columndecLineDiscPerc = MyBase.Columns("decLineDiscPerc")
            Me.columndecLineDiscAmt = MyBase.Columns("decLineDiscAmt")
            Me.columndecLineDiscAmtF = MyBase.Columns("decLineDiscAmtF")
            Me.columnbitDiscountTax = MyBase.Columns("bitDiscountTax")
            Me.columnstrOrdSODocID = MyBase.Columns("strOrdSODocID")
            Me.columnstrBarCode = MyBase.Columns("strBarCode")
            Me.columnstrBarCode2 = MyBase.Columns("strBarCode2")
            Me.columndecItemWeight = MyBase.Columns("decItemWeight")
            Me.columndecVolumetricWeight = MyBase.Columns("decVolumetricWeight")
            Me.columnstrItemCode = MyBase.Columns("strItemCode")
            Me.columnstrItemDesc = MyBase.Columns("strItemDesc")
            Me.columnstrPartExtendedDesc = MyBase.Columns("strPartExtendedDesc")
        End Sub
    End Class
    
    Partial Public Class tblOrderDocPGDTRow
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocPGDT = CType(Me.Table,tblOrderDocPGDTDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdPGDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdPGDocID' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.intLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intLineNo' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.intLineNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strPartNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartNumber' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strPartNumberColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLocation() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLocation' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLocationColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strPartDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strPartDesc' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strPartDescColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decBuyQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decBuyQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decBuyQty' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decBuyQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decBuyQtyRemain() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decBuyQtyRemainColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decBuyQtyRemain' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decBuyQtyRemainColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBuyUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strBuyUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBuyUnit' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strBuyUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStockQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decStockQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decStockQty' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decStockQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStockQtyRemain() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decStockQtyRemainColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decStockQtyRemain' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decStockQtyRemainColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStockUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strStockUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStockUnit' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strStockUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.intTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intType' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.intTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decPriceEaExcColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decPriceEaExc' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decPriceEaExcColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decLineTotExcColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineTotExc' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineTotExcColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmt() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decLineTaxAmtColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineTaxAmt' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineTaxAmtColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strTaxCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strTaxCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strTaxCode' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strTaxCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decEaIncTax() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decEaIncTaxColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decEaIncTax' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decEaIncTaxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotIncTax() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decTotIncTaxColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotIncTax' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decTotIncTaxColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgTaxObj() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.imgTaxObjColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgTaxObj' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.imgTaxObjColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCurrency() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strCurrencyColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCurrency' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strCurrencyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitIsForeign() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.bitIsForeignColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitIsForeign' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.bitIsForeignColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decPriceEaExcF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decPriceEaExcFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decPriceEaExcF' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decPriceEaExcFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTotExcF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decLineTotExcFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineTotExcF' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineTotExcFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLineTaxAmtF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decLineTaxAmtFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLineTaxAmtF' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decLineTaxAmtFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decEaIncTaxF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decEaIncTaxFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decEaIncTaxF' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decEaIncTaxFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotIncTaxF() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.decTotIncTaxFColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotIncTaxF' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.decTotIncTaxFColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strInvField1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvField1' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strInvField1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strInvField2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvField2' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strInvField2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strInvField3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvField3' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strInvField3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strInvField4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvField4' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strInvField4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strInvField5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvField5' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strInvField5Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvField6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strInvField6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvField6' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strInvField6Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField1' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField2' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField3' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField4' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField5' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField5Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField6' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField6Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strLineField7() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDT.strLineField7Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strLineField7' in table 'tblOrderDocPGDT' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDT.strLineField7Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdPGDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdPGDocIDNull()
            Me(Me.tabletblOrderDocPGDT.strOrdPGDocIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.intLineNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintLineNoNull()
            Me(Me.tabletblOrderDocPGDT.intLineNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPartNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strPartNumberColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPartNumberNull()
            Me(Me.tabletblOrderDocPGDT.strPartNumberColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrPartDescNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strPartDescColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrPartDescNull()
            Me(Me.tabletblOrderDocPGDT.strPartDescColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecBuyQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decBuyQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecBuyQtyNull()
            Me(Me.tabletblOrderDocPGDT.decBuyQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecBuyQtyRemainNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decBuyQtyRemainColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecBuyQtyRemainNull()
            Me(Me.tabletblOrderDocPGDT.decBuyQtyRemainColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBuyUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strBuyUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBuyUnitNull()
            Me(Me.tabletblOrderDocPGDT.strBuyUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecStockQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decStockQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecStockQtyNull()
            Me(Me.tabletblOrderDocPGDT.decStockQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecStockQtyRemainNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decStockQtyRemainColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecStockQtyRemainNull()
            Me(Me.tabletblOrderDocPGDT.decStockQtyRemainColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStockUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strStockUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStockUnitNull()
            Me(Me.tabletblOrderDocPGDT.strStockUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintTypeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.intTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintTypeNull()
            Me(Me.tabletblOrderDocPGDT.intTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecPriceEaExcNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decPriceEaExcColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecPriceEaExcNull()
            Me(Me.tabletblOrderDocPGDT.decPriceEaExcColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineTotExcNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineTotExcColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineTotExcNull()
            Me(Me.tabletblOrderDocPGDT.decLineTotExcColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineTaxAmtNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineTaxAmtColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineTaxAmtNull()
            Me(Me.tabletblOrderDocPGDT.decLineTaxAmtColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrTaxCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strTaxCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrTaxCodeNull()
            Me(Me.tabletblOrderDocPGDT.strTaxCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecEaIncTaxNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decEaIncTaxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecEaIncTaxNull()
            Me(Me.tabletblOrderDocPGDT.decEaIncTaxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotIncTaxNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decTotIncTaxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotIncTaxNull()
            Me(Me.tabletblOrderDocPGDT.decTotIncTaxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCurrencyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strCurrencyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCurrencyNull()
            Me(Me.tabletblOrderDocPGDT.strCurrencyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitIsForeignNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.bitIsForeignColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitIsForeignNull()
            Me(Me.tabletblOrderDocPGDT.bitIsForeignColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecPriceEaExcFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decPriceEaExcFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecPriceEaExcFNull()
            Me(Me.tabletblOrderDocPGDT.decPriceEaExcFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineTotExcFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineTotExcFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineTotExcFNull()
            Me(Me.tabletblOrderDocPGDT.decLineTotExcFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineTaxAmtFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineTaxAmtFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineTaxAmtFNull()
            Me(Me.tabletblOrderDocPGDT.decLineTaxAmtFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecEaIncTaxFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decEaIncTaxFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecEaIncTaxFNull()
            Me(Me.tabletblOrderDocPGDT.decEaIncTaxFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotIncTaxFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decTotIncTaxFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotIncTaxFNull()
            Me(Me.tabletblOrderDocPGDT.decTotIncTaxFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvField1Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strInvField1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvField1Null()
            Me(Me.tabletblOrderDocPGDT.strInvField1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvField2Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strInvField2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvField2Null()
            Me(Me.tabletblOrderDocPGDT.strInvField2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvField3Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strInvField3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvField3Null()
            Me(Me.tabletblOrderDocPGDT.strInvField3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvField4Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strInvField4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvField4Null()
            Me(Me.tabletblOrderDocPGDT.strInvField4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvField5Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strInvField5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvField5Null()
            Me(Me.tabletblOrderDocPGDT.strInvField5Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvField6Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strInvField6Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvField6Null()
            Me(Me.tabletblOrderDocPGDT.strInvField6Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField1Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField1Null()
            Me(Me.tabletblOrderDocPGDT.strLineField1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField2Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField2Null()
            Me(Me.tabletblOrderDocPGDT.strLineField2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField3Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField3Null()
            Me(Me.tabletblOrderDocPGDT.strLineField3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField4Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField4Null()
            Me(Me.tabletblOrderDocPGDT.strLineField4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField5Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField5Null()
            Me(Me.tabletblOrderDocPGDT.strLineField5Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField6Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField6Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField6Null()
            Me(Me.tabletblOrderDocPGDT.strLineField6Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField7Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField7Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField7Null()
            Me(Me.tabletblOrderDocPGDT.strLineField7Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField8Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField8Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField8Null()
            Me(Me.tabletblOrderDocPGDT.strLineField8Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField9Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField9Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField9Null()
            Me(Me.tabletblOrderDocPGDT.strLineField9Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField10Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField10Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField10Null()
            Me(Me.tabletblOrderDocPGDT.strLineField10Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField11Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField11Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField11Null()
            Me(Me.tabletblOrderDocPGDT.strLineField11Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLineField12Null() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.strLineField12Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLineField12Null()
            Me(Me.tabletblOrderDocPGDT.strLineField12Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineDiscPercNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineDiscPercColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineDiscPercNull()
            Me(Me.tabletblOrderDocPGDT.decLineDiscPercColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineDiscAmtNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineDiscAmtColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineDiscAmtNull()
            Me(Me.tabletblOrderDocPGDT.decLineDiscAmtColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLineDiscAmtFNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decLineDiscAmtFColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLineDiscAmtFNull()
            Me(Me.tabletblOrderDocPGDT.decLineDiscAmtFColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitDiscountTaxNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.bitDiscountTaxColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitDiscountTaxNull()
            Me(Me.tabletblOrderDocPGDT.bitDiscountTaxColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecItemWeightNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decItemWeightColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecItemWeightNull()
            Me(Me.tabletblOrderDocPGDT.decItemWeightColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecVolumetricWeightNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDT.decVolumetricWeightColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecVolumetricWeightNull()
            Me(Me.tabletblOrderDocPGDT.decVolumetricWeightColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblOrderDocPGDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocPGDTRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblOrderDocPGDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblOrderDocPGDTRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblOrderDocPGDTSerialRow
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSerialNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.strSerialNumberColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSerialNumberNull()
            Me(Me.tabletblOrderDocPGDTSerial.strSerialNumberColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.decQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecQtyNull()
            Me(Me.tabletblOrderDocPGDTSerial.decQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.strUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrUnitNull()
            Me(Me.tabletblOrderDocPGDTSerial.strUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.lngIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngIDNull()
            Me(Me.tabletblOrderDocPGDTSerial.lngIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitExpiryDateNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.bitExpiryDateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitExpiryDateNull()
            Me(Me.tabletblOrderDocPGDTSerial.bitExpiryDateColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteExpiryDateNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.dteExpiryDateColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteExpiryDateNull()
            Me(Me.tabletblOrderDocPGDTSerial.dteExpiryDateColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngBinIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.lngBinIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngBinIDNull()
            Me(Me.tabletblOrderDocPGDTSerial.lngBinIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBCBreakdownNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.strBCBreakdownColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBCBreakdownNull()
            Me(Me.tabletblOrderDocPGDTSerial.strBCBreakdownColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitDimensionExistNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.bitDimensionExistColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitDimensionExistNull()
            Me(Me.tabletblOrderDocPGDTSerial.bitDimensionExistColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrDimensionNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTSerial.strDimensionColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrDimensionNull()
            Me(Me.tabletblOrderDocPGDTSerial.strDimensionColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblOrderDocPGDTSerialRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocPGDTSerialRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblOrderDocPGDTSerialRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblOrderDocPGDTSerialRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblInvDataTable
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intReorderQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintReorderQty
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
        Public ReadOnly Property strStockUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStockUnit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decBuyToStockColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBuyToStock
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitAllowPriceChgColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitAllowPriceChg
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteDateLastSaleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteDateLastSale
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteLastPurchaseColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteLastPurchase
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decLastPPUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecLastPPUnit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dteLastUpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteLastUpdated
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitUseBOMColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitUseBOM
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intBOMQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintBOMQty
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
        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumAvailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumAvail
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumAllocColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumAlloc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumOnHandColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumOnHand
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumValue
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumOnOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumOnOrder
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumOpenQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumOpenQty
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumOpenValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumOpenValue
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumValYearStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumValYearStart
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumQtyYearStartColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumQtyYearStart
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumAmtSoldYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumAmtSoldYTD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumAmtSoldLYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumAmtSoldLY
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumQtySoldYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumQtySoldYTD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumQtySoldLYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumQtySoldLY
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumCOGSYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumCOGSYTD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSumCOGSLYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumCOGSLY
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intSumNumTransYTDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintSumNumTransYTD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intSumNumTransLYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintSumNumTransLY
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitAutoBuildColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitAutoBuild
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
        Public ReadOnly Property strBarCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBarCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decStandardCostColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecStandardCost
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBinLocColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBinLoc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitItemNumConvUsedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitItemNumConvUsed
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSellUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSellUnit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strSellStockUnitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSellStockUnit
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decSellFromStockColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSellFromStock
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strItemSegment1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrItemSegment1
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strItemSegment2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrItemSegment2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strItemSegment3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrItemSegment3
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strItemSegment4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrItemSegment4
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvNumConvColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvNumConv
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvSerialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvSerialType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strInvSerialTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvSerialType
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decRepairChargeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecRepairCharge
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strBarCode2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrBarCode2
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitVoucherEnabledColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitVoucherEnabled
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strVoucherCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVoucherCode
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDefSaleQtyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDefSaleQty
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strExtendedDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrExtendedDesc
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSI
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSQ
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnSFHQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnSFHQ
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnCRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnCR
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPIColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnPI
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPOColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnPO
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitInvExtDescOnPQColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInvExtDescOnPQ
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitWebstoreItemColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitWebstoreItem
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decMassColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecMass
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
        Public ReadOnly Property strUnitOfMeasureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrUnitOfMeasure
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decWColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecW
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecH
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecD
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decCubeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCube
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
        Public ReadOnly Property decSumManufColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSumManuf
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRow
            Get
                Return CType(Me.Rows(index),tblInvRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowChanging As tblInvRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowChanged As tblInvRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowDeleting As tblInvRowChangeEventHandler

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblInvRowDeleted As tblInvRowChangeEventHandler

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblInvRow(ByVal row As tblInvRow)
            Me.Rows.Add(row)
        End Sub
    End Class
    
    Partial Public Class tblInvRow
        Inherits Global.System.Data.DataRow

        Private tabletblInv As tblInvDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInv = CType(Me.Table,tblInvDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strPartNumber() As String
            Get
                Return CType(Me(Me.tabletblInv.strPartNumberColumn),String)
            End Get
            Set
                Me(Me.tabletblInv.strPartNumberColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDesc' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strDescColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intType() As Byte
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.intTypeColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intType' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.intTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strCategory() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strCategoryColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strCategory' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strCategoryColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAcctSet() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strAcctSetColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAcctSet' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strAcctSetColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intExpAcct() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.intExpAcctColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intExpAcct' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.intExpAcctColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decCostOnPO() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decCostOnPOColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decCostOnPO' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decCostOnPOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitUseLPPOnPO() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitUseLPPOnPOColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitUseLPPOnPO' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitUseLPPOnPOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intReorderQty() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.intReorderQtyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intReorderQty' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.intReorderQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBuyUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strBuyUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBuyUnit' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strBuyUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strStockUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strStockUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strStockUnit' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strStockUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decBuyToStock() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decBuyToStockColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decBuyToStock' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decBuyToStockColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitAllowPriceChg() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitAllowPriceChgColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitAllowPriceChg' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitAllowPriceChgColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteDateLastSale() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.dteDateLastSaleColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteDateLastSale' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.dteDateLastSaleColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteLastPurchase() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.dteLastPurchaseColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteLastPurchase' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.dteLastPurchaseColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decLastPPUnit() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decLastPPUnitColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decLastPPUnit' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decLastPPUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteLastUpdated() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.dteLastUpdatedColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteLastUpdated' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.dteLastUpdatedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitUseBOM() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitUseBOMColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitUseBOM' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitUseBOMColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intBOMQty() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.intBOMQtyColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intBOMQty' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.intBOMQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strAddInfo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strAddInfoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strAddInfo' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strAddInfoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInactive() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInactiveColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInactive' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInactiveColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumAvail() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumAvailColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumAvail' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumAvailColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumAlloc() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumAllocColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumAlloc' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumAllocColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumOnHand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumOnHandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumOnHand' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumOnHandColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumValue() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumValueColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumValue' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumValueColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumOnOrder() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumOnOrderColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumOnOrder' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumOnOrderColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumOpenQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumOpenQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumOpenQty' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumOpenQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumOpenValue() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumOpenValueColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumOpenValue' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumOpenValueColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumValYearStart() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumValYearStartColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumValYearStart' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumValYearStartColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumQtyYearStart() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumQtyYearStartColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumQtyYearStart' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumQtyYearStartColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumAmtSoldYTD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumAmtSoldYTDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumAmtSoldYTD' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumAmtSoldYTDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumAmtSoldLY() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumAmtSoldLYColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumAmtSoldLY' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumAmtSoldLYColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumQtySoldYTD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumQtySoldYTDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumQtySoldYTD' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumQtySoldYTDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumQtySoldLY() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumQtySoldLYColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumQtySoldLY' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumQtySoldLYColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumCOGSYTD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumCOGSYTDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumCOGSYTD' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumCOGSYTDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumCOGSLY() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumCOGSLYColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumCOGSLY' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumCOGSLYColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intSumNumTransYTD() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.intSumNumTransYTDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intSumNumTransYTD' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.intSumNumTransYTDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intSumNumTransLY() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.intSumNumTransLYColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intSumNumTransLY' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.intSumNumTransLYColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitAutoBuild() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitAutoBuildColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitAutoBuild' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitAutoBuildColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strField1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField1' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strField1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strField2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField2' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strField2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strField3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField3' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strField3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strField4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField4' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strField4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField5() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strField5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField5' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strField5Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strField6() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strField6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strField6' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strField6Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strBarCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strBarCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decStandardCost() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decStandardCostColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decStandardCost' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decStandardCostColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBinLoc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strBinLocColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBinLoc' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strBinLocColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitItemNumConvUsed() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitItemNumConvUsedColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitItemNumConvUsed' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitItemNumConvUsedColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSellUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strSellUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSellUnit' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strSellUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strSellStockUnit() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strSellStockUnitColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strSellStockUnit' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strSellStockUnitColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSellFromStock() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSellFromStockColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSellFromStock' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSellFromStockColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemSegment1() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strItemSegment1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemSegment1' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strItemSegment1Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemSegment2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strItemSegment2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemSegment2' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strItemSegment2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemSegment3() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strItemSegment3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemSegment3' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strItemSegment3Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strItemSegment4() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strItemSegment4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strItemSegment4' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strItemSegment4Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvNumConv() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strInvNumConvColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvNumConv' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strInvNumConvColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvSerialType() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvSerialTypeColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvSerialType' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvSerialTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strInvSerialType() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strInvSerialTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strInvSerialType' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strInvSerialTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decRepairCharge() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decRepairChargeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decRepairCharge' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decRepairChargeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBarCode2() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strBarCode2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBarCode2' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strBarCode2Column) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitVoucherEnabled() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitVoucherEnabledColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitVoucherEnabled' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitVoucherEnabledColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strVoucherCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strVoucherCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strVoucherCode' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strVoucherCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decDefSaleQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decDefSaleQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decDefSaleQty' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decDefSaleQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strExtendedDesc() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strExtendedDescColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strExtendedDesc' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strExtendedDescColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnSI() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnSIColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnSI' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnSIColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnSO() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnSOColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnSO' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnSOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnSQ() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnSQColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnSQ' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnSQColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnSFHQ() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnSFHQColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnSFHQ' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnSFHQColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnCR() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnCRColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnCR' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnCRColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnPI() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnPIColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnPI' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnPIColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnPO() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnPOColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnPO' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnPOColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitInvExtDescOnPQ() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitInvExtDescOnPQColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitInvExtDescOnPQ' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitInvExtDescOnPQColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitWebstoreItem() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.bitWebstoreItemColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitWebstoreItem' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.bitWebstoreItemColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decMass() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decMassColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decMass' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decMassColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decVolumetricWeight() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decVolumetricWeightColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decVolumetricWeight' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decVolumetricWeightColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUnitOfMeasure() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.strUnitOfMeasureColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUnitOfMeasure' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.strUnitOfMeasureColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decW() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decWColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decW' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decWColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decH() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decHColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decH' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decHColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decD() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decDColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decD' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decCube() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decCubeColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decCube' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decCubeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decFactor() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decFactorColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decFactor' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decFactorColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decSumManuf() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInv.decSumManufColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decSumManuf' in table 'tblInv' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInv.decSumManufColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrDescNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strDescColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrDescNull()
            Me(Me.tabletblInv.strDescColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintTypeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.intTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintTypeNull()
            Me(Me.tabletblInv.intTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCategoryNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strCategoryColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCategoryNull()
            Me(Me.tabletblInv.strCategoryColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAcctSetNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strAcctSetColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAcctSetNull()
            Me(Me.tabletblInv.strAcctSetColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintExpAcctNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.intExpAcctColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintExpAcctNull()
            Me(Me.tabletblInv.intExpAcctColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecCostOnPONull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decCostOnPOColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecCostOnPONull()
            Me(Me.tabletblInv.decCostOnPOColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitUseLPPOnPONull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitUseLPPOnPOColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitUseLPPOnPONull()
            Me(Me.tabletblInv.bitUseLPPOnPOColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintReorderQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.intReorderQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintReorderQtyNull()
            Me(Me.tabletblInv.intReorderQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBuyUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strBuyUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBuyUnitNull()
            Me(Me.tabletblInv.strBuyUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrStockUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strStockUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrStockUnitNull()
            Me(Me.tabletblInv.strStockUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecBuyToStockNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decBuyToStockColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecBuyToStockNull()
            Me(Me.tabletblInv.decBuyToStockColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitAllowPriceChgNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitAllowPriceChgColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitAllowPriceChgNull()
            Me(Me.tabletblInv.bitAllowPriceChgColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteDateLastSaleNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.dteDateLastSaleColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteDateLastSaleNull()
            Me(Me.tabletblInv.dteDateLastSaleColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteLastPurchaseNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.dteLastPurchaseColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteLastPurchaseNull()
            Me(Me.tabletblInv.dteLastPurchaseColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecLastPPUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decLastPPUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecLastPPUnitNull()
            Me(Me.tabletblInv.decLastPPUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteLastUpdatedNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.dteLastUpdatedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteLastUpdatedNull()
            Me(Me.tabletblInv.dteLastUpdatedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitUseBOMNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitUseBOMColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitUseBOMNull()
            Me(Me.tabletblInv.bitUseBOMColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintBOMQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.intBOMQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintBOMQtyNull()
            Me(Me.tabletblInv.intBOMQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrAddInfoNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strAddInfoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrAddInfoNull()
            Me(Me.tabletblInv.strAddInfoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInactiveNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInactiveColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInactiveNull()
            Me(Me.tabletblInv.bitInactiveColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumAvailNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumAvailColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumAvailNull()
            Me(Me.tabletblInv.decSumAvailColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumAllocNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumAllocColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumAllocNull()
            Me(Me.tabletblInv.decSumAllocColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumOnHandNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumOnHandColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumOnHandNull()
            Me(Me.tabletblInv.decSumOnHandColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumValueNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumValueColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumValueNull()
            Me(Me.tabletblInv.decSumValueColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumOnOrderNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumOnOrderColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumOnOrderNull()
            Me(Me.tabletblInv.decSumOnOrderColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumOpenQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumOpenQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumOpenQtyNull()
            Me(Me.tabletblInv.decSumOpenQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumOpenValueNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumOpenValueColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumOpenValueNull()
            Me(Me.tabletblInv.decSumOpenValueColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumValYearStartNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumValYearStartColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumValYearStartNull()
            Me(Me.tabletblInv.decSumValYearStartColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumQtyYearStartNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumQtyYearStartColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumQtyYearStartNull()
            Me(Me.tabletblInv.decSumQtyYearStartColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumAmtSoldYTDNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumAmtSoldYTDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumAmtSoldYTDNull()
            Me(Me.tabletblInv.decSumAmtSoldYTDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumAmtSoldLYNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumAmtSoldLYColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumAmtSoldLYNull()
            Me(Me.tabletblInv.decSumAmtSoldLYColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumQtySoldYTDNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumQtySoldYTDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumQtySoldYTDNull()
            Me(Me.tabletblInv.decSumQtySoldYTDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumQtySoldLYNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumQtySoldLYColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumQtySoldLYNull()
            Me(Me.tabletblInv.decSumQtySoldLYColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumCOGSYTDNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumCOGSYTDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumCOGSYTDNull()
            Me(Me.tabletblInv.decSumCOGSYTDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumCOGSLYNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumCOGSLYColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumCOGSLYNull()
            Me(Me.tabletblInv.decSumCOGSLYColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintSumNumTransYTDNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.intSumNumTransYTDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintSumNumTransYTDNull()
            Me(Me.tabletblInv.intSumNumTransYTDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintSumNumTransLYNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.intSumNumTransLYColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintSumNumTransLYNull()
            Me(Me.tabletblInv.intSumNumTransLYColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitAutoBuildNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitAutoBuildColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitAutoBuildNull()
            Me(Me.tabletblInv.bitAutoBuildColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField1Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strField1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField1Null()
            Me(Me.tabletblInv.strField1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField2Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strField2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField2Null()
            Me(Me.tabletblInv.strField2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField3Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strField3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField3Null()
            Me(Me.tabletblInv.strField3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField4Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strField4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField4Null()
            Me(Me.tabletblInv.strField4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField5Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strField5Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField5Null()
            Me(Me.tabletblInv.strField5Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrField6Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strField6Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrField6Null()
            Me(Me.tabletblInv.strField6Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBarCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strBarCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBarCodeNull()
            Me(Me.tabletblInv.strBarCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecStandardCostNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decStandardCostColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecStandardCostNull()
            Me(Me.tabletblInv.decStandardCostColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBinLocNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strBinLocColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBinLocNull()
            Me(Me.tabletblInv.strBinLocColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitItemNumConvUsedNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitItemNumConvUsedColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitItemNumConvUsedNull()
            Me(Me.tabletblInv.bitItemNumConvUsedColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSellUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strSellUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSellUnitNull()
            Me(Me.tabletblInv.strSellUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrSellStockUnitNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strSellStockUnitColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrSellStockUnitNull()
            Me(Me.tabletblInv.strSellStockUnitColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSellFromStockNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSellFromStockColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSellFromStockNull()
            Me(Me.tabletblInv.decSellFromStockColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrItemSegment1Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strItemSegment1Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrItemSegment1Null()
            Me(Me.tabletblInv.strItemSegment1Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrItemSegment2Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strItemSegment2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrItemSegment2Null()
            Me(Me.tabletblInv.strItemSegment2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrItemSegment3Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strItemSegment3Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrItemSegment3Null()
            Me(Me.tabletblInv.strItemSegment3Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrItemSegment4Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strItemSegment4Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrItemSegment4Null()
            Me(Me.tabletblInv.strItemSegment4Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvNumConvNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strInvNumConvColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvNumConvNull()
            Me(Me.tabletblInv.strInvNumConvColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvSerialTypeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvSerialTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvSerialTypeNull()
            Me(Me.tabletblInv.bitInvSerialTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrInvSerialTypeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strInvSerialTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrInvSerialTypeNull()
            Me(Me.tabletblInv.strInvSerialTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecRepairChargeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decRepairChargeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecRepairChargeNull()
            Me(Me.tabletblInv.decRepairChargeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBarCode2Null() As Boolean
            Return Me.IsNull(Me.tabletblInv.strBarCode2Column)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBarCode2Null()
            Me(Me.tabletblInv.strBarCode2Column) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitVoucherEnabledNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitVoucherEnabledColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitVoucherEnabledNull()
            Me(Me.tabletblInv.bitVoucherEnabledColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrVoucherCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strVoucherCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrVoucherCodeNull()
            Me(Me.tabletblInv.strVoucherCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDefSaleQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decDefSaleQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDefSaleQtyNull()
            Me(Me.tabletblInv.decDefSaleQtyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrExtendedDescNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strExtendedDescColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrExtendedDescNull()
            Me(Me.tabletblInv.strExtendedDescColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnSINull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnSIColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnSINull()
            Me(Me.tabletblInv.bitInvExtDescOnSIColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnSONull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnSOColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnSONull()
            Me(Me.tabletblInv.bitInvExtDescOnSOColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnSQNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnSQColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnSQNull()
            Me(Me.tabletblInv.bitInvExtDescOnSQColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnSFHQNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnSFHQColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnSFHQNull()
            Me(Me.tabletblInv.bitInvExtDescOnSFHQColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnCRNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnCRColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnCRNull()
            Me(Me.tabletblInv.bitInvExtDescOnCRColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnPINull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnPIColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnPINull()
            Me(Me.tabletblInv.bitInvExtDescOnPIColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnPONull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnPOColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnPONull()
            Me(Me.tabletblInv.bitInvExtDescOnPOColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitInvExtDescOnPQNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitInvExtDescOnPQColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitInvExtDescOnPQNull()
            Me(Me.tabletblInv.bitInvExtDescOnPQColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitWebstoreItemNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.bitWebstoreItemColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitWebstoreItemNull()
            Me(Me.tabletblInv.bitWebstoreItemColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecMassNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decMassColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecMassNull()
            Me(Me.tabletblInv.decMassColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecVolumetricWeightNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decVolumetricWeightColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecVolumetricWeightNull()
            Me(Me.tabletblInv.decVolumetricWeightColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrUnitOfMeasureNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.strUnitOfMeasureColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrUnitOfMeasureNull()
            Me(Me.tabletblInv.strUnitOfMeasureColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecWNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decWColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecWNull()
            Me(Me.tabletblInv.decWColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecHNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decHColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecHNull()
            Me(Me.tabletblInv.decHColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecDNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecDNull()
            Me(Me.tabletblInv.decDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecCubeNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decCubeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecCubeNull()
            Me(Me.tabletblInv.decCubeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecFactorNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decFactorColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecFactorNull()
            Me(Me.tabletblInv.decFactorColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecSumManufNull() As Boolean
            Return Me.IsNull(Me.tabletblInv.decSumManufColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecSumManufNull()
            Me(Me.tabletblInv.decSumManufColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblInvRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblInvRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblInvRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblOrderDocPGDimensionsDataTable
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
        Public ReadOnly Property intDocLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDocLineNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intDimLineNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDimLineNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property intDimColNoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDimColNo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property decValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecValue
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property strDimColHeadingColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDimColHeading
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitVisibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitVisible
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblOrderDocPGDimensionsRow
            Get
                Return CType(Me.Rows(index),tblOrderDocPGDimensionsRow)
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblOrderDocPGDimensionsRow(ByVal row As tblOrderDocPGDimensionsRow)
            Me.Rows.Add(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblOrderDocPGDimensionsRow( _
                    ByVal strOrdPGDocID As String,  _
                    ByVal intDocLineNo As Integer,  _
                    ByVal intDimLineNo As Integer,  _
                    ByVal intDimColNo As Integer,  _
                    ByVal decValue As Decimal,  _
                    ByVal strDimColHeading As String,  _
                    ByVal bitVisible As String) As tblOrderDocPGDimensionsRow
            Dim rowtblOrderDocPGDimensionsRow As tblOrderDocPGDimensionsRow = CType(Me.NewRow,tblOrderDocPGDimensionsRow)
            Dim columnValuesArray() As Object = New Object() {strOrdPGDocID, intDocLineNo, intDimLineNo, intDimColNo, decValue, strDimColHeading, bitVisible}
            rowtblOrderDocPGDimensionsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblOrderDocPGDimensionsRow)
            Return rowtblOrderDocPGDimensionsRow
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblOrderDocPGDimensionsDataTable = CType(MyBase.Clone,tblOrderDocPGDimensionsDataTable)
            cln.InitVars
            Return cln
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblOrderDocPGDimensionsDataTable()
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnstrOrdPGDocID = MyBase.Columns("strOrdPGDocID")
            Me.columnintDocLineNo = MyBase.Columns("intDocLineNo")
            Me.columnintDimLineNo = MyBase.Columns("intDimLineNo")
            Me.columnintDimColNo = MyBase.Columns("intDimColNo")
            Me.columndecValue = MyBase.Columns("decValue")
            Me.columnstrDimColHeading = MyBase.Columns("strDimColHeading")
            Me.columnbitVisible = MyBase.Columns("bitVisible")
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnstrOrdPGDocID = New Global.System.Data.DataColumn("strOrdPGDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrOrdPGDocID)
            Me.columnintDocLineNo = New Global.System.Data.DataColumn("intDocLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDocLineNo)
            Me.columnintDimLineNo = New Global.System.Data.DataColumn("intDimLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDimLineNo)
            Me.columnintDimColNo = New Global.System.Data.DataColumn("intDimColNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintDimColNo)
            Me.columndecValue = New Global.System.Data.DataColumn("decValue", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecValue)
            Me.columnstrDimColHeading = New Global.System.Data.DataColumn("strDimColHeading", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDimColHeading)
            Me.columnbitVisible = New Global.System.Data.DataColumn("bitVisible", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitVisible)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblOrderDocPGDimensionsRow() As tblOrderDocPGDimensionsRow
            Return CType(Me.NewRow,tblOrderDocPGDimensionsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblOrderDocPGDimensionsRow(builder)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblOrderDocPGDimensionsRow)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblOrderDocPGDimensionsRowChanged(Me, New tblOrderDocPGDimensionsRowChangeEvent(CType(e.Row,tblOrderDocPGDimensionsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblOrderDocPGDimensionsRowChanging(Me, New tblOrderDocPGDimensionsRowChangeEvent(CType(e.Row,tblOrderDocPGDimensionsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblOrderDocPGDimensionsRowDeleted(Me, New tblOrderDocPGDimensionsRowChangeEvent(CType(e.Row,tblOrderDocPGDimensionsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblOrderDocPGDimensionsRowDeleting(Me, New tblOrderDocPGDimensionsRowChangeEvent(CType(e.Row,tblOrderDocPGDimensionsRow), e.Action))
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblOrderDocPGDimensionsRow(ByVal row As tblOrderDocPGDimensionsRow)
            Me.Rows.Remove(row)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As dsGRVDoc = New dsGRVDoc()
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
            attribute2.FixedValue = "tblOrderDocPGDimensionsDataTable"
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
    
    Partial Public Class tblOrderDocPGDimensionsRow
        Inherits Global.System.Data.DataRow

        Private tabletblOrderDocPGDimensions As tblOrderDocPGDimensionsDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocPGDimensions = CType(Me.Table,tblOrderDocPGDimensionsDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdPGDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.strOrdPGDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdPGDocID' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.strOrdPGDocIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDocLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.intDocLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDocLineNo' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.intDocLineNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDimLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.intDimLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDimLineNo' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.intDimLineNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDimColNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.intDimColNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDimColNo' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.intDimColNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decValue() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.decValueColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decValue' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.decValueColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strDimColHeading() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.strDimColHeadingColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strDimColHeading' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.strDimColHeadingColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitVisible() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDimensions.bitVisibleColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitVisible' in table 'tblOrderDocPGDimensions' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDimensions.bitVisibleColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdPGDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.strOrdPGDocIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdPGDocIDNull()
            Me(Me.tabletblOrderDocPGDimensions.strOrdPGDocIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDocLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.intDocLineNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDocLineNoNull()
            Me(Me.tabletblOrderDocPGDimensions.intDocLineNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDimLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.intDimLineNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDimLineNoNull()
            Me(Me.tabletblOrderDocPGDimensions.intDimLineNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDimColNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.intDimColNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDimColNoNull()
            Me(Me.tabletblOrderDocPGDimensions.intDimColNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecValueNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.decValueColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecValueNull()
            Me(Me.tabletblOrderDocPGDimensions.decValueColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrDimColHeadingNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.strDimColHeadingColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrDimColHeadingNull()
            Me(Me.tabletblOrderDocPGDimensions.strDimColHeadingColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitVisibleNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDimensions.bitVisibleColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitVisibleNull()
            Me(Me.tabletblOrderDocPGDimensions.bitVisibleColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblOrderDocPGDimensionsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocPGDimensionsRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblOrderDocPGDimensionsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblOrderDocPGDimensionsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblCompanyDataTable
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCompany"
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
        Public ReadOnly Property imgLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnimgLogo
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bitDisplayLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitDisplayLogo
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCompanyRow
            Get
                Return CType(Me.Rows(index),tblCompanyRow)
            End Get
        End Property

        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblCompanyRowChanging As tblCompanyRowChangeEventHandler
    End Class
    
    Partial Public Class tblCompanyRow
        Inherits Global.System.Data.DataRow

        Private tabletblCompany As tblCompanyDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCompany = CType(Me.Table,tblCompanyDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property imgLogo() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tabletblCompany.imgLogoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'imgLogo' in table 'tblCompany' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCompany.imgLogoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitDisplayLogo() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblCompany.bitDisplayLogoColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitDisplayLogo' in table 'tblCompany' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblCompany.bitDisplayLogoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsimgLogoNull() As Boolean
            Return Me.IsNull(Me.tabletblCompany.imgLogoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetimgLogoNull()
            Me(Me.tabletblCompany.imgLogoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsbitDisplayLogoNull() As Boolean
            Return Me.IsNull(Me.tabletblCompany.bitDisplayLogoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetbitDisplayLogoNull()
            Me(Me.tabletblCompany.bitDisplayLogoColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblCompanyRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCompanyRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblCompanyRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblCompanyRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    Partial Public Class tblOrderDocPGDTBinRow
        Inherits Global.System.Data.DataRow

        Private tabletblOrderDocPGDTBin As tblOrderDocPGDTBinDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocPGDTBin = CType(Me.Table,tblOrderDocPGDTBinDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strOrdPGDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTBin.strOrdPGDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strOrdPGDocID' in table 'tblOrderDocPGDTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTBin.strOrdPGDocIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTBin.intLineNoColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intLineNo' in table 'tblOrderDocPGDTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTBin.intLineNoColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngBinId() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTBin.lngBinIdColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngBinId' in table 'tblOrderDocPGDTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTBin.lngBinIdColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strBinCode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTBin.strBinCodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strBinCode' in table 'tblOrderDocPGDTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTBin.strBinCodeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decQty() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblOrderDocPGDTBin.decQtyColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decQty' in table 'tblOrderDocPGDTBin' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblOrderDocPGDTBin.decQtyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrOrdPGDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTBin.strOrdPGDocIDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrOrdPGDocIDNull()
            Me(Me.tabletblOrderDocPGDTBin.strOrdPGDocIDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTBin.intLineNoColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintLineNoNull()
            Me(Me.tabletblOrderDocPGDTBin.intLineNoColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngBinIdNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTBin.lngBinIdColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngBinIdNull()
            Me(Me.tabletblOrderDocPGDTBin.lngBinIdColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrBinCodeNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTBin.strBinCodeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrBinCodeNull()
            Me(Me.tabletblOrderDocPGDTBin.strBinCodeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecQtyNull() As Boolean
            Return Me.IsNull(Me.tabletblOrderDocPGDTBin.decQtyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecQtyNull()
            Me(Me.tabletblOrderDocPGDTBin.decQtyColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Partial Public Class tblOrderDocPGDTBinRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocPGDTBinRow

        Private eventAction As Global.System.Data.DataRowAction

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblOrderDocPGDTBinRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblOrderDocPGDTBinRow
            Get
                Return Me.eventRow
            End Get
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
End Namespace
