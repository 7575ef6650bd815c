' Members of the typed data set dsContract that none of its chunks declare (the data set class, the
' tables' constructors, columns and row classes, the row-change events), written in the
' generator's form from the columns the chunks' InitClass methods and the reports name.
Namespace Palladium.Reports
Partial Public Class dsContract
    Inherits Global.System.Data.DataSet

    ''' <summary>
    ''' Typed references to the four tables. InitClass assigns them when the data set is built, and
    ''' InitVars re-assigns them from Tables by name.
    ''' </summary>
    Private tabletblCustomers As tblCustomersDataTable

    Private tabletblInv As tblInvDataTable

    Private tabletblContractBill As tblContractBillDataTable

    Private tabletblContractBillDT As tblContractBillDTDataTable

    ''' <summary>
    ''' Builds an empty data set with all four tables. InitClass runs between BeginInit and EndInit,
    ''' so the tables are added while the set is marked as initializing.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    ''' <summary>
    ''' Each of these four properties returns the field that InitClass also added to Tables. The
    ''' property and Tables(name) therefore give the same instance.
    ''' </summary>
    Public ReadOnly Property tblCustomers() As tblCustomersDataTable
        Get
            Return Me.tabletblCustomers
        End Get
    End Property

    Public ReadOnly Property tblInv() As tblInvDataTable
        Get
            Return Me.tabletblInv
        End Get
    End Property

    Public ReadOnly Property tblContractBill() As tblContractBillDataTable
        Get
            Return Me.tabletblContractBill
        End Get
    End Property

    Public ReadOnly Property tblContractBillDT() As tblContractBillDTDataTable
        Get
            Return Me.tabletblContractBillDT
        End Get
    End Property

    ''' <summary>
    ''' The order of the Add calls sets the Tables positions: tblCustomers 0, tblInv 1,
    ''' tblContractBill 2, tblContractBillDT 3. The data set name is set before any table is added.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "dsContract"
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblInv = New tblInvDataTable()
        MyBase.Tables.Add(Me.tabletblInv)
        Me.tabletblContractBill = New tblContractBillDataTable()
        MyBase.Tables.Add(Me.tabletblContractBill)
        Me.tabletblContractBillDT = New tblContractBillDTDataTable()
        MyBase.Tables.Add(Me.tabletblContractBillDT)
    End Sub

    ''' <summary>
    ''' Re-binds the table fields after Tables has been filled by some other route than InitClass.
    ''' Each table is looked up by name and cast to its typed class. Only a table that is found gets
    ''' its own InitVars call to re-bind its columns. A missing table leaves its field as Nothing,
    ''' while a table with the right name but the wrong class makes the CType throw.
    ''' </summary>
    Friend Sub InitVars()
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (Not (Me.tabletblCustomers) Is Nothing) Then
            Me.tabletblCustomers.InitVars
        End If
        Me.tabletblInv = CType(MyBase.Tables("tblInv"),tblInvDataTable)
        If (Not (Me.tabletblInv) Is Nothing) Then
            Me.tabletblInv.InitVars
        End If
        Me.tabletblContractBill = CType(MyBase.Tables("tblContractBill"),tblContractBillDataTable)
        If (Not (Me.tabletblContractBill) Is Nothing) Then
            Me.tabletblContractBill.InitVars
        End If
        Me.tabletblContractBillDT = CType(MyBase.Tables("tblContractBillDT"),tblContractBillDTDataTable)
        If (Not (Me.tabletblContractBillDT) Is Nothing) Then
            Me.tabletblContractBillDT.InitVars
        End If
    End Sub

    ''' <summary>
    ''' The four delegates share one signature: the sender plus a typed event argument that carries
    ''' the row and the DataRowAction.
    ''' </summary>
    Public Delegate Sub tblCustomersRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCustomersRowChangeEvent)

    Public Delegate Sub tblInvRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvRowChangeEvent)

    Public Delegate Sub tblContractBillRowChangeEventHandler(ByVal sender As Object, ByVal e As tblContractBillRowChangeEvent)

    Public Delegate Sub tblContractBillDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblContractBillDTRowChangeEvent)

    Partial Public Class tblCustomersDataTable

        ''' <summary>
        ''' Column fields of tblCustomers. The constructor fills them through InitClass, while Clone
        ''' and the serialization constructor fill them through InitVars by name. A field is Nothing
        ''' until one of these has run.
        ''' </summary>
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

        Private columnstrContact2 As Global.System.Data.DataColumn

        Private columnstrSuburb As Global.System.Data.DataColumn

        Private columnstrEmailOso As Global.System.Data.DataColumn

        ''' <summary>
        ''' The four customer row events take the typed handler. Subscribers get the row already
        ''' cast to tblCustomersRow.
        ''' </summary>
        Public Event tblCustomersRowChanging As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowChanged As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowDeleting As tblCustomersRowChangeEventHandler

        Public Event tblCustomersRowDeleted As tblCustomersRowChangeEventHandler

        ''' <summary>
        ''' Normal construction: names the table "tblCustomers", then creates its columns in
        ''' InitClass inside BeginInit/EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustomers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies the table-level settings of another table but none of its columns or rows.
        ''' CaseSensitive, Locale and Namespace are copied only where the source differs from its
        ''' own data set, so an equal value is left to be inherited. Locales are compared by culture
        ''' name: "en-US" against "en-GB" is copied, while equal names are not. The source must
        ''' belong to a DataSet, since table.DataSet is read in the first comparison.
        ''' </summary>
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

        ''' <summary>
        ''' The base constructor rebuilds the columns from the serialized data. InitVars then binds
        ''' the fields to those existing columns, whereas InitClass would try to add them a second
        ''' time.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Each of these read-only accessors returns the bound column object, which callers can use
        ''' as an index on rows, for example row(table.strCustNameColumn). The result is Nothing if
        ''' binding has not run.
        ''' </summary>
        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property

        Public ReadOnly Property strTermColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTerm
            End Get
        End Property

        Public ReadOnly Property strCurrencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCurrency
            End Get
        End Property

        Public ReadOnly Property strField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField7
            End Get
        End Property

        Public ReadOnly Property strField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField8
            End Get
        End Property

        Public ReadOnly Property strField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField9
            End Get
        End Property

        Public ReadOnly Property strField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField10
            End Get
        End Property

        Public ReadOnly Property strField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField11
            End Get
        End Property

        Public ReadOnly Property strField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField12
            End Get
        End Property

        ''' <summary>
        ''' Hidden from property browsers. The value is Rows.Count, which also counts rows marked
        ''' Deleted until AcceptChanges removes them.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Indexes Rows directly and casts the result. An index below 0 or at Count or above
        ''' throws, because there is no bounds check here.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCustomersRow
            Get
                Return CType(Me.Rows(index),tblCustomersRow)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add rejects a row that already belongs to a table, including this one, so each row
        ''' can be added once.
        ''' </summary>
        Public Overloads Sub AddtblCustomersRow(ByVal row As tblCustomersRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The base Clone copies only the schema into a new instance. InitVars then points the
        ''' column fields of the copy at the copy's own columns instead of leaving them unbound.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCustomersDataTable = CType(MyBase.Clone,tblCustomersDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Used by the base Clone and Copy, so the copies are tblCustomersDataTable and not a plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCustomersDataTable()
        End Function

        ''' <summary>
        ''' Looks up every column by its exact name. A name absent from Columns leaves that field
        ''' Nothing without raising an error, so renaming a column requires changing the string here
        ''' as well.
        ''' </summary>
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
            Me.columnstrContact2 = MyBase.Columns("strContact2")
            Me.columnstrSuburb = MyBase.Columns("strSuburb")
            Me.columnstrEmailOso = MyBase.Columns("strEmailOso")
        End Sub

    End Class

    Partial Public Class tblCustomersRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed back-reference to the table that owns this row.
        ''' </summary>
        Private tabletblCustomers As tblCustomersDataTable

        ''' <summary>
        ''' The builder has already attached the row to its table, so Me.Table is valid here and the
        ''' cast matches the table that creates the row.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCustomers = CType(Me.Table,tblCustomersDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event argument for customer row events. It pairs the affected row with the action, for
    ''' example DataRowAction.Add when a new row is added or Delete when one is deleted.
    ''' </summary>
    Public Class tblCustomersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCustomersRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Stores both values as given. Neither is checked, and both are exposed read-only, so
        ''' handlers cannot swap the row.
        ''' </summary>
        Public Sub New(ByVal row As tblCustomersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCustomersRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblInvDataTable

        ''' <summary>
        ''' Each of these read-only accessors returns the bound column of tblInv, or Nothing if
        ''' binding has not run.
        ''' </summary>
        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        ''' <summary>
        ''' Hidden from property browsers. The value is Rows.Count, so rows marked Deleted are
        ''' counted until AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the given position to tblInvRow. An index out of range throws from
        ''' Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRow
            Get
                Return CType(Me.Rows(index),tblInvRow)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row that is not yet in any table. Rows.Add throws for a row that already belongs
        ''' to a table.
        ''' </summary>
        Public Overloads Sub AddtblInvRow(ByVal row As tblInvRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    Partial Public Class tblInvRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed back-reference to the owning tblInv table.
        ''' </summary>
        Private tabletblInv As tblInvDataTable

        ''' <summary>
        ''' The cast is valid because the row is built by its own table, which the builder has
        ''' already set.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInv = CType(Me.Table,tblInvDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event argument for tblInv row events. It carries the typed row and the DataRowAction, both
    ''' read-only.
    ''' </summary>
    Public Class tblInvRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblContractBillDataTable

        ''' <summary>
        ''' Column fields of tblContractBill, the header table of contract billing documents. They
        ''' stay Nothing until InitClass or InitVars binds them.
        ''' </summary>
        Private columnstrContDocID As Global.System.Data.DataColumn

        Private columndteSystemDate As Global.System.Data.DataColumn

        Private columndteJournalDate As Global.System.Data.DataColumn

        Private columnstrUserName As Global.System.Data.DataColumn

        Private columnstrCustName As Global.System.Data.DataColumn

        Private columnstrContractTo As Global.System.Data.DataColumn

        Private columnstrReference As Global.System.Data.DataColumn

        Private columndecSubTotal As Global.System.Data.DataColumn

        Private columndecTotal As Global.System.Data.DataColumn

        Private columnstrNotes As Global.System.Data.DataColumn

        Private columnstrOrdDocID As Global.System.Data.DataColumn

        Private columnbitPrinted As Global.System.Data.DataColumn

        Private columnbitEmailed As Global.System.Data.DataColumn

        Private columnstrSalesName As Global.System.Data.DataColumn

        Private columnstrAddInfo As Global.System.Data.DataColumn

        Private columnstrCurrency As Global.System.Data.DataColumn

        Private columnstrTerm As Global.System.Data.DataColumn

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

        Private columndtpField13 As Global.System.Data.DataColumn

        Private columndtpField14 As Global.System.Data.DataColumn

        Private columnstrSubFormated As Global.System.Data.DataColumn

        Private columnstrTotFormatted As Global.System.Data.DataColumn

        Private columndecDiscPerc As Global.System.Data.DataColumn

        Private columndecDiscAmt As Global.System.Data.DataColumn

        Private columndecDiscAmtF As Global.System.Data.DataColumn

        Private columnstrDiscFormatted As Global.System.Data.DataColumn

        Private columnstrPaidBy As Global.System.Data.DataColumn

        Private columnstrDelMethodCode As Global.System.Data.DataColumn

        Private columnstrContBillType As Global.System.Data.DataColumn

        Private columnblnAllowAnnualIncrease As Global.System.Data.DataColumn

        Private columnintContractPriceIncrease As Global.System.Data.DataColumn

        Private columndtpIncreaseStartDate As Global.System.Data.DataColumn

        Private columnbitInactive As Global.System.Data.DataColumn

        Private columnstrShipTo As Global.System.Data.DataColumn

        Private columndecVAT As Global.System.Data.DataColumn

        Private columnbitIsForeign As Global.System.Data.DataColumn

        Private columnstrVATFormatted As Global.System.Data.DataColumn

        ''' <summary>
        ''' Typed changing event for contract bill rows. Handlers receive the row cast to
        ''' tblContractBillRow together with its action.
        ''' </summary>
        Public Event tblContractBillRowChanging As tblContractBillRowChangeEventHandler

        ''' <summary>
        ''' Names the table "tblContractBill" first and then creates its columns in InitClass inside
        ''' BeginInit/EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblContractBill"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Takes over only the table settings of the source, not its schema or rows. CaseSensitive,
        ''' Locale (compared by culture name) and Namespace are copied only when they differ from
        ''' the source's data set. The source table must belong to a DataSet, because table.DataSet
        ''' is read for each comparison.
        ''' </summary>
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

        ''' <summary>
        ''' The base constructor restores the columns from the serialized data, and InitVars only
        ''' binds the fields to them.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Each of these read-only accessors returns the bound column object. A caller can pass it
        ''' as a row index or read its DataType.
        ''' </summary>
        Public ReadOnly Property dteSystemDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteSystemDate
            End Get
        End Property

        Public ReadOnly Property dteJournalDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteJournalDate
            End Get
        End Property

        Public ReadOnly Property strUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrUserName
            End Get
        End Property

        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        Public ReadOnly Property strContractToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrContractTo
            End Get
        End Property

        Public ReadOnly Property strReferenceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrReference
            End Get
        End Property

        Public ReadOnly Property decSubTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecSubTotal
            End Get
        End Property

        Public ReadOnly Property decTotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecTotal
            End Get
        End Property

        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property

        Public ReadOnly Property strOrdDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrOrdDocID
            End Get
        End Property

        Public ReadOnly Property bitPrintedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitPrinted
            End Get
        End Property

        Public ReadOnly Property bitEmailedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitEmailed
            End Get
        End Property

        Public ReadOnly Property strSalesNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSalesName
            End Get
        End Property

        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
            End Get
        End Property

        Public ReadOnly Property strCurrencyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCurrency
            End Get
        End Property

        Public ReadOnly Property strTermColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTerm
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
            End Get
        End Property

        Public ReadOnly Property strField6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField6
            End Get
        End Property

        Public ReadOnly Property strField7Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField7
            End Get
        End Property

        Public ReadOnly Property strField8Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField8
            End Get
        End Property

        Public ReadOnly Property strField9Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField9
            End Get
        End Property

        Public ReadOnly Property strField10Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField10
            End Get
        End Property

        Public ReadOnly Property strField11Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField11
            End Get
        End Property

        Public ReadOnly Property strField12Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField12
            End Get
        End Property

        Public ReadOnly Property dtpField13Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndtpField13
            End Get
        End Property

        Public ReadOnly Property dtpField14Column() As Global.System.Data.DataColumn
            Get
                Return Me.columndtpField14
            End Get
        End Property

        ''' <summary>
        ''' strSubFormated keeps its spelling because the property exposes the field of that name.
        ''' </summary>
        Public ReadOnly Property strSubFormatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSubFormated
            End Get
        End Property

        Public ReadOnly Property strTotFormattedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrTotFormatted
            End Get
        End Property

        Public ReadOnly Property decDiscPercColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscPerc
            End Get
        End Property

        Public ReadOnly Property decDiscAmtColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscAmt
            End Get
        End Property

        Public ReadOnly Property decDiscAmtFColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscAmtF
            End Get
        End Property

        Public ReadOnly Property strDiscFormattedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDiscFormatted
            End Get
        End Property

        Public ReadOnly Property strPaidByColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPaidBy
            End Get
        End Property

        Public ReadOnly Property strDelMethodCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelMethodCode
            End Get
        End Property

        Public ReadOnly Property strContBillTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrContBillType
            End Get
        End Property

        ''' <summary>
        ''' Hidden from property browsers. Rows.Count includes rows marked Deleted that have not yet
        ''' been accepted.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the index to tblContractBillRow. Rows throws when the index is outside
        ''' 0 to Count-1.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblContractBillRow
            Get
                Return CType(Me.Rows(index),tblContractBillRow)
            End Get
        End Property

    End Class

    Partial Public Class tblContractBillRow

        ''' <summary>
        ''' Attaches the row to its table and caches the typed owner. The cast is valid because
        ''' tblContractBill builds its own rows.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblContractBill = CType(Me.Table,tblContractBillDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event argument for contract bill row events. It carries the row and the DataRowAction that
    ''' triggered the event.
    ''' </summary>
    Public Class tblContractBillRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblContractBillRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblContractBillRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblContractBillRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblContractBillDTDataTable

        ''' <summary>
        ''' Hidden from property browsers. The value is the raw Rows.Count, including rows marked
        ''' Deleted until AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Returns the line at the given position, cast to tblContractBillDTRow. An out-of-range
        ''' index throws from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblContractBillDTRow
            Get
                Return CType(Me.Rows(index),tblContractBillDTRow)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row created by NewtblContractBillDTRow. Rows.Add throws if that row is already in
        ''' a table.
        ''' </summary>
        Public Overloads Sub AddtblContractBillDTRow(ByVal row As tblContractBillDTRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' The base Clone makes a schema-only copy through CreateInstance. InitVars then binds the
        ''' copy's column fields to its own twelve columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblContractBillDTDataTable = CType(MyBase.Clone,tblContractBillDTDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone and Copy produce tblContractBillDTDataTable instances rather than
        ''' plain DataTables.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblContractBillDTDataTable()
        End Function

        ''' <summary>
        ''' Binds all twelve fields by name in the same order as InitClass. A name that is not found
        ''' gives Nothing, not an error.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnstrContDocID = MyBase.Columns("strContDocID")
            Me.columnintLineNo = MyBase.Columns("intLineNo")
            Me.columnstrPartNumber = MyBase.Columns("strPartNumber")
            Me.columnstrPartDesc = MyBase.Columns("strPartDesc")
            Me.columndecQty = MyBase.Columns("decQty")
            Me.columnstrUnit = MyBase.Columns("strUnit")
            Me.columndecPrice = MyBase.Columns("decPrice")
            Me.columndecLineDiscAmt = MyBase.Columns("decLineDiscAmt")
            Me.columndecLineDiscAmtF = MyBase.Columns("decLineDiscAmtF")
            Me.columndecLineTaxAmt = MyBase.Columns("decLineTaxAmt")
            Me.columndecLineTot = MyBase.Columns("decLineTot")
            Me.columnbitIsForeign = MyBase.Columns("bitIsForeign")
        End Sub

        ''' <summary>
        ''' Position and type of each line column: strContDocID 0 (String), intLineNo 1 (Integer),
        ''' strPartNumber 2 and strPartDesc 3 (String), decQty 4 (Decimal), strUnit 5 (String), and
        ''' then decPrice, decLineDiscAmt, decLineDiscAmtF, decLineTaxAmt and decLineTot at 6 to 10
        ''' (Decimal), with bitIsForeign 11 (Boolean). There are no defaults, so every cell starts
        ''' as DBNull. Assigning text such as "abc" to decQty throws because it cannot convert to
        ''' Decimal.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrContDocID = New Global.System.Data.DataColumn("strContDocID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrContDocID)
            Me.columnintLineNo = New Global.System.Data.DataColumn("intLineNo", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnintLineNo)
            Me.columnstrPartNumber = New Global.System.Data.DataColumn("strPartNumber", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartNumber)
            Me.columnstrPartDesc = New Global.System.Data.DataColumn("strPartDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrPartDesc)
            Me.columndecQty = New Global.System.Data.DataColumn("decQty", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecQty)
            Me.columnstrUnit = New Global.System.Data.DataColumn("strUnit", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrUnit)
            Me.columndecPrice = New Global.System.Data.DataColumn("decPrice", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecPrice)
            Me.columndecLineDiscAmt = New Global.System.Data.DataColumn("decLineDiscAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineDiscAmt)
            Me.columndecLineDiscAmtF = New Global.System.Data.DataColumn("decLineDiscAmtF", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineDiscAmtF)
            Me.columndecLineTaxAmt = New Global.System.Data.DataColumn("decLineTaxAmt", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTaxAmt)
            Me.columndecLineTot = New Global.System.Data.DataColumn("decLineTot", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndecLineTot)
            Me.columnbitIsForeign = New Global.System.Data.DataColumn("bitIsForeign", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitIsForeign)
        End Sub

        ''' <summary>
        ''' NewRow builds the row through NewRowFromBuilder, so the cast always matches. The row is
        ''' detached and all its cells are DBNull until it is filled and passed to
        ''' AddtblContractBillDTRow.
        ''' </summary>
        Public Function NewtblContractBillDTRow() As tblContractBillDTRow
            Return CType(Me.NewRow,tblContractBillDTRow)
        End Function

        ''' <summary>
        ''' Makes every row of this table a tblContractBillDTRow, which the casts in Item and in the
        ''' event methods rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblContractBillDTRow(builder)
        End Function

        ''' <summary>
        ''' Reports the typed row class to the base table when it needs the row type.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblContractBillDTRow)
        End Function

        ''' <summary>
        ''' The base call runs first, so the plain RowChanged event fires before the typed one.
        ''' Typed handlers see the row after the change. Raising the event without subscribers does
        ''' nothing.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblContractBillDTRowChanged(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the change is committed. An exception thrown by a handler of either event
        ''' stops the change from being applied.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblContractBillDTRowChanging(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
        End Sub

        ''' <summary>
        ''' By the time this runs, the row is in the Deleted state. Handlers that read its current
        ''' values get an exception, while original values are still readable.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblContractBillDTRowDeleted(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
        End Sub

        ''' <summary>
        ''' Fires before the delete takes effect, while the row's values are still readable. The
        ''' base event fires first, then the typed one.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblContractBillDTRowDeleting(Me, New tblContractBillDTRowChangeEvent(CType(e.Row,tblContractBillDTRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out at once rather than leaving it marked Deleted. No Deleted
        ''' row is left behind for later change tracking, and the delete events above still fire.
        ''' </summary>
        Public Sub RemovetblContractBillDTRow(ByVal row As tblContractBillDTRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblContractBillDTRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed back-reference to the owning line table.
        ''' </summary>
        Private tabletblContractBillDT As tblContractBillDTDataTable

        ''' <summary>
        ''' The builder has set Me.Table already, and that table is always the line table that
        ''' creates the row, so the cast holds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblContractBillDT = CType(Me.Table,tblContractBillDTDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event argument for line row events. It carries the typed row and the DataRowAction, such as
    ''' Change after an edit or Delete when a line is deleted.
    ''' </summary>
    Public Class tblContractBillDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblContractBillDTRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Both values are stored as given, without checks, and are exposed through read-only
        ''' properties only.
        ''' </summary>
        Public Sub New(ByVal row As tblContractBillDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblContractBillDTRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

End Class
End Namespace
