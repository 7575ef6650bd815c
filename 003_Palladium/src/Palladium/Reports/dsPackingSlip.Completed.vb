' Members of the typed data set dsPackingSlip that none of its chunks declare (the data set class, the
' tables' constructors, columns and row classes, the row-change events), written in the
' generator's form from the columns the chunks' InitClass methods and the reports name.
Namespace Palladium.Reports
Partial Public Class dsPackingSlip

    ''' <summary>
    ''' Handler signature for tblCustomers row events; the event argument carries the typed row and
    ''' the DataRowAction that caused the event.
    ''' </summary>
    Public Delegate Sub tblCustomersRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCustomersRowChangeEvent)

    Public Delegate Sub tblShipmentsRowChangeEventHandler(ByVal sender As Object, ByVal e As tblShipmentsRowChangeEvent)

    ''' <summary>
    ''' Used by the three events declared on tblShipmentsDTDataTable below.
    ''' </summary>
    Public Delegate Sub tblShipmentsDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblShipmentsDTRowChangeEvent)

    ''' <summary>
    ''' Used by the four events of tblDeliveryRoutesDataTable, which its OnRow overrides raise after
    ''' the base events.
    ''' </summary>
    Public Delegate Sub tblDeliveryRoutesRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDeliveryRoutesRowChangeEvent)

    Public Delegate Sub tblDeliveryVehiclesRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDeliveryVehiclesRowChangeEvent)

    Public Delegate Sub tblDeliveryDriversRowChangeEventHandler(ByVal sender As Object, ByVal e As tblDeliveryDriversRowChangeEvent)

    ''' <summary>
    ''' Used by the four events declared on tblInvDataTable below.
    ''' </summary>
    Public Delegate Sub tblInvRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvRowChangeEvent)

    Partial Public Class tblCustomersDataTable

        ''' <summary>
        ''' Each column property returns the field InitVars last assigned, so after Clone or
        ''' deserialization it is valid only because InitVars ran; a column name not found there
        ''' makes the property return Nothing.
        ''' </summary>
        Public ReadOnly Property strCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCity
            End Get
        End Property

        Public ReadOnly Property strProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProvince
            End Get
        End Property

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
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
        ''' Browsable(False) hides this from property grids; the value is just the number of rows in
        ''' Rows, counting rows marked deleted until changes are accepted.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Default property, so table(i) yields a typed row; an index outside 0 to Count - 1 throws
        ''' from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblCustomersRow
            Get
                Return CType(Me.Rows(index),tblCustomersRow)
            End Get
        End Property

        ''' <summary>
        ''' Rows.Add rejects a row that already belongs to a table or was created by another table.
        ''' </summary>
        Public Overloads Sub AddtblCustomersRow(ByVal row As tblCustomersRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Same rebinding as in every typed table here: the base copy gives the clone new column
        ''' objects, and InitVars points the fields at them.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblCustomersDataTable = CType(MyBase.Clone,tblCustomersDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Lets the base Clone and Copy build a tblCustomersDataTable rather than a plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblCustomersDataTable()
        End Function

        ''' <summary>
        ''' Each lookup uses the exact column name, so renaming a column in the schema without
        ''' changing the matching string here leaves that field Nothing.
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
            Me.columnstrEmailOso = MyBase.Columns("strEmailOso")
        End Sub

    End Class

    ''' <summary>
    ''' Immutable event argument: row and action are fixed at construction and only exposed through
    ''' read-only properties.
    ''' </summary>
    Public Class tblCustomersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCustomersRow

        Private eventAction As Global.System.Data.DataRowAction

        ''' <summary>
        ''' Both values are stored as given, with no checks, so Row is whatever row the raising
        ''' table passed.
        ''' </summary>
        Public Sub New(ByVal row As tblCustomersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        ''' <summary>
        ''' The same row object that changed, so handlers read or edit the live row, not a copy.
        ''' </summary>
        Public ReadOnly Property Row() As tblCustomersRow
            Get
                Return Me.eventRow
            End Get
        End Property

        ''' <summary>
        ''' Tells handlers why the event fired, for example Add, Change or Delete.
        ''' </summary>
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblShipmentsRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Typed reference to the owning table, set once in the constructor.
        ''' </summary>
        Private tabletblShipments As tblShipmentsDataTable

        ''' <summary>
        ''' Rows are built only by their table through a DataRowBuilder, so Me.Table is set before
        ''' the cast runs.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblShipments = CType(Me.Table,tblShipmentsDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Event argument for tblShipments row events, built the same way as the other RowChangeEvent
    ''' classes here.
    ''' </summary>
    Public Class tblShipmentsRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblShipmentsRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblShipmentsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblShipmentsRow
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

    Partial Public Class tblShipmentsDTDataTable

        ''' <summary>
        ''' Declared for handlers of tblShipmentsDT rows; each is raised with a
        ''' tblShipmentsDTRowChangeEvent.
        ''' </summary>
        Public Event tblShipmentsDTRowChanging As tblShipmentsDTRowChangeEventHandler

        Public Event tblShipmentsDTRowChanged As tblShipmentsDTRowChangeEventHandler

        Public Event tblShipmentsDTRowDeleting As tblShipmentsDTRowChangeEventHandler

        ''' <summary>
        ''' TableName is set before InitClass so the columns are created on a table that already has
        ''' its final name; BeginInit and EndInit bracket the schema build.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblShipmentsDT"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies table-level settings from an existing table that must belong to a data set, since
        ''' table.DataSet is read without a check and Nothing there would throw.
        ''' </summary>
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive is copied only when the source overrides its data set's value, so an
            ' inherited setting is left to follow whatever data set this table joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared by culture name, so "en-US" against "en-ZA" differ and the
            ' table's culture is copied, while equal names leave the inherited locale alone.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            ' Same rule as above for the XML namespace: copy only an explicit override.
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            ' Prefix and MinimumCapacity are copied unconditionally because they are not inherited
            ' from the data set.
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        ''' <summary>
        ''' The base constructor restores the table from serialized data, so InitVars only has to
        ''' find the restored columns by name and bind the fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the bound column object, useful for indexing rows by column rather than by name
        ''' string.
        ''' </summary>
        Public ReadOnly Property strShpDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrShpDocID
            End Get
        End Property

        Public ReadOnly Property strPartNumberColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPartNumber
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

        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        ''' <summary>
        ''' Row count as held in Rows, hidden from designers by Browsable(False).
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Typed indexer; the cast succeeds because NewRowFromBuilder makes every row of this table
        ''' a tblShipmentsDTRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblShipmentsDTRow
            Get
                Return CType(Me.Rows(index),tblShipmentsDTRow)
            End Get
        End Property

    End Class

    Partial Public Class tblShipmentsDTRow
        Inherits Global.System.Data.DataRow

        Private tabletblShipmentsDT As tblShipmentsDTDataTable

        ''' <summary>
        ''' Caches the typed owning table for the row's own members to use.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblShipmentsDT = CType(Me.Table,tblShipmentsDTDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Carries the changed tblShipmentsDT row and its action to the three events above.
    ''' </summary>
    Public Class tblShipmentsDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblShipmentsDTRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblShipmentsDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblShipmentsDTRow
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

    Partial Public Class tblDeliveryRoutesDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDeliveryRoutesRow)

        ''' <summary>
        ''' Column fields filled by InitClass on construction and refilled by InitVars after Clone
        ''' or deserialization.
        ''' </summary>
        Private columnstrDelRouteCode As Global.System.Data.DataColumn

        Private columnstrDelRouteDesc As Global.System.Data.DataColumn

        Private columnstrAddInfo As Global.System.Data.DataColumn

        Private columnstrField1 As Global.System.Data.DataColumn

        Private columnstrField2 As Global.System.Data.DataColumn

        Private columnstrField3 As Global.System.Data.DataColumn

        Private columnstrField4 As Global.System.Data.DataColumn

        Private columnstrField5 As Global.System.Data.DataColumn

        Private columnstrField6 As Global.System.Data.DataColumn

        ''' <summary>
        ''' The only non-String column in this table; it holds a Boolean or DBNull.
        ''' </summary>
        Private columnbitInactive As Global.System.Data.DataColumn

        ''' <summary>
        ''' Raised from OnRowChanging, before a change is committed to the row.
        ''' </summary>
        Public Event tblDeliveryRoutesRowChanging As tblDeliveryRoutesRowChangeEventHandler

        ''' <summary>
        ''' Raised from OnRowChanged, after the change has been applied.
        ''' </summary>
        Public Event tblDeliveryRoutesRowChanged As tblDeliveryRoutesRowChangeEventHandler

        ''' <summary>
        ''' Raised from OnRowDeleting, while the row's values can still be read.
        ''' </summary>
        Public Event tblDeliveryRoutesRowDeleting As tblDeliveryRoutesRowChangeEventHandler

        ''' <summary>
        ''' Raised from OnRowDeleted, when the row is already in the Deleted state and its current
        ''' values can no longer be read.
        ''' </summary>
        Public Event tblDeliveryRoutesRowDeleted As tblDeliveryRoutesRowChangeEventHandler

        ''' <summary>
        ''' Sets the name first, then builds the ten columns in InitClass inside BeginInit and
        ''' EndInit.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDeliveryRoutes"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Same copy rules as the tblShipmentsDT copy constructor: only settings that differ from
        ''' the source's data set are carried over, and the source must belong to a data set.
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
        ''' Deserialization path; the base restores columns and rows, then InitVars binds the
        ''' fields.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Column accessors return the fields bound by InitClass or InitVars; strDelRouteDesc is
        ''' bound too but has no accessor here.
        ''' </summary>
        Public ReadOnly Property strDelRouteCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelRouteCode
            End Get
        End Property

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

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        ''' <summary>
        ''' Same as Rows.Count, including rows that are marked deleted until AcceptChanges.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Throws for an index outside 0 to Count - 1, as Rows does.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblDeliveryRoutesRow
            Get
                Return CType(Me.Rows(index),tblDeliveryRoutesRow)
            End Get
        End Property

        ''' <summary>
        ''' Adds a row obtained from NewtblDeliveryRoutesRow; a row already in a table or made by
        ''' another table is rejected.
        ''' </summary>
        Public Overloads Sub AddtblDeliveryRoutesRow(ByVal row As tblDeliveryRoutesRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Rebinds the column fields on the copy so its accessors return the copy's columns, not
        ''' ones from before the schema copy.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblDeliveryRoutesDataTable = CType(MyBase.Clone,tblDeliveryRoutesDataTable)
            cln.InitVars
            Return cln
        End Function

        ''' <summary>
        ''' Used by the base class whenever it needs a fresh table of this type.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblDeliveryRoutesDataTable()
        End Function

        ''' <summary>
        ''' Finds the columns by name; a missing name leaves the field Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnstrDelRouteCode = MyBase.Columns("strDelRouteCode")
            Me.columnstrDelRouteDesc = MyBase.Columns("strDelRouteDesc")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnstrField1 = MyBase.Columns("strField1")
            Me.columnstrField2 = MyBase.Columns("strField2")
            Me.columnstrField3 = MyBase.Columns("strField3")
            Me.columnstrField4 = MyBase.Columns("strField4")
            Me.columnstrField5 = MyBase.Columns("strField5")
            Me.columnstrField6 = MyBase.Columns("strField6")
            Me.columnbitInactive = MyBase.Columns("bitInactive")
        End Sub

        ''' <summary>
        ''' Column order here fixes the ordinals, strDelRouteCode at 0 through bitInactive at 9, and
        ''' every name must match InitVars.
        ''' </summary>
        Private Sub InitClass()
            Me.columnstrDelRouteCode = New Global.System.Data.DataColumn("strDelRouteCode", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelRouteCode)
            Me.columnstrDelRouteDesc = New Global.System.Data.DataColumn("strDelRouteDesc", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrDelRouteDesc)
            Me.columnstrAddInfo = New Global.System.Data.DataColumn("strAddInfo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnstrAddInfo)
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
            Me.columnbitInactive = New Global.System.Data.DataColumn("bitInactive", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbitInactive)
        End Sub

        ''' <summary>
        ''' NewRow goes through NewRowFromBuilder, so the cast holds; the row starts detached and
        ''' counts only after AddtblDeliveryRoutesRow.
        ''' </summary>
        Public Function NewtblDeliveryRoutesRow() As tblDeliveryRoutesRow
            Return CType(Me.NewRow,tblDeliveryRoutesRow)
        End Function

        ''' <summary>
        ''' Makes every row this table creates a tblDeliveryRoutesRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDeliveryRoutesRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base class the row type so arrays of rows it creates are of the typed class.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDeliveryRoutesRow)
        End Function

        ''' <summary>
        ''' The base event is raised first, so plain RowChanged handlers run before the typed event
        ''' handlers.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent tblDeliveryRoutesRowChanged(Me, New tblDeliveryRoutesRowChangeEvent(CType(e.Row,tblDeliveryRoutesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Runs before the change is applied; an exception thrown by a handler of either event
        ''' propagates out of the change being made.
        ''' </summary>
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent tblDeliveryRoutesRowChanging(Me, New tblDeliveryRoutesRowChangeEvent(CType(e.Row,tblDeliveryRoutesRow), e.Action))
        End Sub

        ''' <summary>
        ''' By this point the row is Deleted, so handlers can use the row object but not read its
        ''' current values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent tblDeliveryRoutesRowDeleted(Me, New tblDeliveryRoutesRowChangeEvent(CType(e.Row,tblDeliveryRoutesRow), e.Action))
        End Sub

        ''' <summary>
        ''' The row is not yet deleted here, so handlers can still read its values.
        ''' </summary>
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent tblDeliveryRoutesRowDeleting(Me, New tblDeliveryRoutesRowChangeEvent(CType(e.Row,tblDeliveryRoutesRow), e.Action))
        End Sub

        ''' <summary>
        ''' Rows.Remove takes the row out of the table completely, rather than marking it deleted
        ''' the way Delete does, so it leaves no pending deletion behind.
        ''' </summary>
        Public Sub RemovetblDeliveryRoutesRow(ByVal row As tblDeliveryRoutesRow)
            Me.Rows.Remove(row)
        End Sub

    End Class

    Partial Public Class tblDeliveryRoutesRow

        ''' <summary>
        ''' Typed reference to the owning table, set in the constructor.
        ''' </summary>
        Private tabletblDeliveryRoutes As tblDeliveryRoutesDataTable

        ''' <summary>
        ''' Called only by tblDeliveryRoutesDataTable through NewRowFromBuilder, so the cast of
        ''' Me.Table succeeds.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblDeliveryRoutes = CType(Me.Table,tblDeliveryRoutesDataTable)
        End Sub

    End Class

    ''' <summary>
    ''' Passed to the four tblDeliveryRoutes events; the row is the same live row that raised the
    ''' event.
    ''' </summary>
    Public Class tblDeliveryRoutesRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDeliveryRoutesRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDeliveryRoutesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDeliveryRoutesRow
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

    Partial Public Class tblDeliveryVehiclesDataTable

        ''' <summary>
        ''' Builds the tblDeliveryVehicles schema through InitClass inside BeginInit and EndInit,
        ''' after the name is set.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "tblDeliveryVehicles"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        ''' <summary>
        ''' Copies settings from a table that belongs to a data set, carrying CaseSensitive, Locale
        ''' and Namespace only where they differ from that data set.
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
        ''' Restores the table from serialized data and then rebinds the column fields by name in
        ''' InitVars.
        ''' </summary>
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        ''' <summary>
        ''' Returns the column field bound during construction or by InitVars.
        ''' </summary>
        Public ReadOnly Property strDelVehicleCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelVehicleCode
            End Get
        End Property

        Public ReadOnly Property strDelVehicleDescColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrDelVehicleDesc
            End Get
        End Property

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

    End Class

    ''' <summary>
    ''' Event argument for tblDeliveryVehicles rows; it stores the row and action unchanged.
    ''' </summary>
    Public Class tblDeliveryVehiclesRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDeliveryVehiclesRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDeliveryVehiclesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDeliveryVehiclesRow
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

    ''' <summary>
    ''' Event argument for tblDeliveryDrivers rows, with the same fixed row and action as the other
    ''' event classes.
    ''' </summary>
    Public Class tblDeliveryDriversRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblDeliveryDriversRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblDeliveryDriversRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblDeliveryDriversRow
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
        ''' Declared for tblInv rows and raised with tblInvRowChangeEvent; the first fires before a
        ''' change and the second after.
        ''' </summary>
        Public Event tblInvRowChanging As tblInvRowChangeEventHandler

        Public Event tblInvRowChanged As tblInvRowChangeEventHandler

        ''' <summary>
        ''' The deleting event fires while the row is still readable and the deleted event fires
        ''' after it is marked Deleted.
        ''' </summary>
        Public Event tblInvRowDeleting As tblInvRowChangeEventHandler

        Public Event tblInvRowDeleted As tblInvRowChangeEventHandler

        ''' <summary>
        ''' Returns the column field bound for this table; it is Nothing if no column of that name
        ''' was found when binding.
        ''' </summary>
        Public ReadOnly Property strAddInfoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrAddInfo
            End Get
        End Property

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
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
        ''' Count of Rows, hidden from designers.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Casts the row at the index to tblInvRow; an out-of-range index throws from Rows.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvRow
            Get
                Return CType(Me.Rows(index),tblInvRow)
            End Get
        End Property

        ''' <summary>
        ''' A row already added to a table or created by another table is rejected by Rows.Add.
        ''' </summary>
        Public Overloads Sub AddtblInvRow(ByVal row As tblInvRow)
            Me.Rows.Add(row)
        End Sub

    End Class

    ''' <summary>
    ''' Carries a tblInv row and the action that changed it to the four tblInv events.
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

End Class
End Namespace
